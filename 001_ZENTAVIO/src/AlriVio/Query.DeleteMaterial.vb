' Deletes batches of material releases, material results, suppliers, cost centers and accounts by
' passing a comma-joined key list to one stored procedure per kind, inside a transaction opened
' with BeginTransaction. Every method follows the same path. When IsCommit is True it checks
' delete authorization first. It then builds input parameters plus three output parameters,
' executes the procedure, and reads back the error text, an XML snapshot returned through
' OldObject, and a success count. The count decides the Boolean result and the messages raised
' through OnErrorOccured. Whether the method commits, rolls back or leaves the transaction open
' depends on the method and on IsCommit. The two material methods also run a posting call for each
' header before the procedure executes.
Imports System.Data.Common
Imports ZENTAVIO.AlriVio.Transaction
Imports ZENTAVIO.AlriVio.Master
Imports IxroRel.AdoNetOOP


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Deletes the given material releases, plus any detail lines listed in UpdatedDet, in one
    ''' procedure call. Of all the methods here, this is the only one whose committing call also
    ''' rolls back when the procedure reports zero deletions.
    ''' </summary>
    Public Function DeleteMaterialReleaseWithSP(EditedMaterialRelease As List(Of MaterialRelease), UpdatedDet As List(Of MaterialReleaseDetail), ByRef MCogs As List(Of COGSAverage), mResult As List(Of RefProcess), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim authUser As User = Nothing
        ' Authorization is checked only for a committing call, so with IsCommit False the delete
        ' runs without it. A refusal returns False before any transaction begins.
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.MaterialRelease, authUser) Then Return False
        End If
        ' Any exception below is caught, including a Nothing list reaching the LINQ query. The
        ' function then ends without a Return, so it yields the Boolean default, False.
        Try
            BeginTransaction()

            Dim MaterialReleaseNos As String = ""
            Dim QMaterialRelease = From p In EditedMaterialRelease Select p.MaterialReleaseNo
            ' Keys are joined with bare commas and no spaces or quoting, so releases A and B give
            ' "A,B". An empty list gives an empty join, which the procedure receives unchanged.
            MaterialReleaseNos = String.Join(",", QMaterialRelease.ToArray)
            ''add Lines Deletion

            Dim LineDeletion As String = ""
            ' Detail lines are optional. When UpdatedDet is Nothing or empty, @UpdatedDet keeps
            ' its initial value. Otherwise details 5 and 7 become "5,7".
            If UpdatedDet IsNot Nothing AndAlso UpdatedDet.Count > 0 Then
                Dim Q_Upd = From p In UpdatedDet Select "" & p.MaterialReleaseDetailNo & ""
                If Q_Upd IsNot Nothing AndAlso Q_Upd.Count > 0 Then
                    LineDeletion = String.Join(",", Q_Upd.ToArray)
                End If
            End If

            Dim SQLQueryParams As New List(Of System.Data.Common.DbParameter)
            Dim Param As System.Data.SqlClient.SqlParameter
            Param = New System.Data.SqlClient.SqlParameter("@MaterialReleaseNo", MaterialReleaseNos)
            SQLQueryParams.Add(Param)
            ' QuickCalc and LoginUser come from the class, not from the arguments. A missing login
            ' user sends an empty user name rather than throwing.
            Param = New System.Data.SqlClient.SqlParameter("@QuickCalc", QuickCalc)
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter("@IsCommit", IsCommit)
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter("@UpdatedDet", LineDeletion)
            SQLQueryParams.Add(Param)
            Dim loginUserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New System.Data.SqlClient.SqlParameter("@UserName", loginUserName)
            SQLQueryParams.Add(Param)

            ' Size -1 makes this a max-length varchar output, so long procedure messages are not
            ' truncated.
            Param = New System.Data.SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            ' The XML output carries the snapshot that is handed back through OldObject after
            ' execution.
            Param = New System.Data.SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml)
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            ' The count output starts at 0. Every branch after execution is decided by the value
            ' the procedure leaves here.
            Param = New System.Data.SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Param.Value = 0
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            ' Each release is posted with -1 after BeginTransaction and before the procedure runs,
            ' in list order, with the same mResult list passed to every call.
            EditedMaterialRelease.ForEach(Sub(R) PostMaterialRelease(R.MaterialReleaseNo, -1, mResult))
            ' The array holds references to the same parameter objects, so output values written
            ' during execution are read back from SQLQueryParams by name below.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteMaterialRelease, SQLQueryParams.ToArray, True)
            Dim dbParam As DbParameter
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = _ErrorParamText) Select p).FirstOrDefault
            Dim errorText As String = ""
            errorText = DBParameterValueToString(dbParam)
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = XMLParameter) Select p).FirstOrDefault
            ' OldObject is overwritten whenever execution succeeds, so any value the caller passed
            ' in is replaced.
            OldObject = DBParameterValueToXElement(dbParam)
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = ParamSuccessCount) Select p).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(dbParam)
            ' A list the procedure refuses (it deletes none) takes back no posting either.
            If IsCommit Then
                ' With IsCommit True, a count of 3 commits and a count of 0 rolls back. With
                ' IsCommit False neither call is made, so the transaction is still open when the
                ' method returns.
                If SuccessCount > 0 Then Commit() Else RollBack()
            End If
            ' Procedure error text is raised as Critical regardless of the count or IsCommit, so
            ' it can precede a success message in the same call.
            If errorText IsNot Nothing AndAlso errorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, errorText, ErrorInfo.ErrorType.Critical))
            End If

            ' The return value depends only on the count.
            If (SuccessCount > 0) Then
                ' Count messages go out only for committing calls, and only after Commit or
                ' RollBack has run, so handlers see the final state.
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            ' Rolls back everything since BeginTransaction and reports the exception as error 38;
            ' with no Return after it, the caller gets False.
            Me.RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes material results and optional detail lines the same way as the release delete. Two
    ''' things differ: mResult is passed ByRef, and a committing call commits whatever the count is.
    ''' </summary>
    Public Function DeleteMaterialResultWithSP(EditedMaterialResult As List(Of MaterialResult), UpdatedDet As List(Of MaterialResultDetail), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim authUser As User = Nothing
        If IsCommit Then
            ' A refused authorization returns False before BeginTransaction, so nothing needs to
            ' be undone.
            If Not CheckDeleteAuthorization(ModuleItemTypes.MaterialResult, authUser) Then Return False
        End If
        Try
            BeginTransaction()

            Dim MaterialResultNos As String = ""
            Dim QMaterialResult = From p In EditedMaterialResult Select p.MaterialResultNo
            ' Result numbers are joined with bare commas, for example X and Y become "X,Y".
            MaterialResultNos = String.Join(",", QMaterialResult.ToArray)
            ''add Lines Deletion

            Dim LineDeletion As String = ""
            If UpdatedDet IsNot Nothing AndAlso UpdatedDet.Count > 0 Then
                ' Detail numbers are converted to strings and joined the same way as the headers.
                ' A Nothing or empty UpdatedDet leaves @UpdatedDet at its initial value.
                Dim Q_Upd = From p In UpdatedDet Select "" & p.MaterialResultDetailNo & ""
                If Q_Upd IsNot Nothing AndAlso Q_Upd.Count > 0 Then
                    LineDeletion = String.Join(",", Q_Upd.ToArray)
                End If
            End If

            Dim SQLQueryParams As New List(Of System.Data.Common.DbParameter)
            Dim Param As System.Data.SqlClient.SqlParameter
            Param = New System.Data.SqlClient.SqlParameter("@MaterialResultNo", MaterialResultNos)
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter("@QuickCalc", QuickCalc)
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter("@IsCommit", IsCommit)
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter("@UpdatedDet", LineDeletion)
            SQLQueryParams.Add(Param)
            ' An absent LoginUser sends an empty user name instead of failing.
            Dim loginUserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New System.Data.SqlClient.SqlParameter("@UserName", loginUserName)
            SQLQueryParams.Add(Param)

            Param = New System.Data.SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml)
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            ' Initialized to 0 before execution, so the count read back is whatever the procedure
            ' assigns.
            Param = New System.Data.SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Param.Value = 0
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            ' Posting runs for every result after the transaction starts and before the procedure
            ' executes, always with -1 and the shared mResult.
            For Each R In EditedMaterialResult
                PostMaterialResult(R.MaterialResultNo, -1, mResult)
            Next
            ' Output values are taken from the same parameter objects afterwards, looked up by
            ' name with FirstOrDefault.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteMaterialResult, SQLQueryParams.ToArray, True)
            Dim dbParam As DbParameter
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = _ErrorParamText) Select p).FirstOrDefault
            Dim errorText As String = ""
            errorText = DBParameterValueToString(dbParam)
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = XMLParameter) Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(dbParam)
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = ParamSuccessCount) Select p).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(dbParam)
            ' A committing call commits even when the count is 0, unlike the release delete. With
            ' IsCommit False the transaction stays open on return.
            If IsCommit Then
                Commit()
            End If
            ' Non-blank error text is reported as Critical even when the count is positive.
            If errorText IsNot Nothing AndAlso errorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, errorText, ErrorInfo.ErrorType.Critical))
            End If

            ' With IsCommit True, a count of 2 raises an Information message and returns True, and
            ' a count of 0 raises a Critical message and returns False. With IsCommit False only
            ' the Boolean differs.
            If (SuccessCount > 0) Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            ' Reached on any exception after BeginTransaction, including one raised after Commit.
            ' The function then returns False by default.
            Me.RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    Public Function DeleteSupplierWithSP(EditedSupplier As List(Of Supplier), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim authUser As User = Nothing
        If IsCommit Then
            ' The supplier delete right is checked only when IsCommit is True.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Supplier, authUser) Then Return False
        End If
        Try
            BeginTransaction()
            Dim SupplierNos As String = ""
            Dim QSupp = From p In EditedSupplier Select p.SupplierNo
            ' Supplier numbers S1 and S2 go to @ListNo as "S1,S2". This parameter name is shared
            ' with the cost center and account deletes.
            SupplierNos = String.Join(",", QSupp.ToArray)
            Dim SQLQueryParams As New List(Of System.Data.Common.DbParameter)
            Dim Param As System.Data.SqlClient.SqlParameter
            Param = New System.Data.SqlClient.SqlParameter("@ListNo", SupplierNos)
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter("@QuickCalc", QuickCalc)
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter("@IsCommit", IsCommit)
            SQLQueryParams.Add(Param)
            ' The contact source is a fixed byte taken from EnumContactSource.Supplier, not from
            ' the arguments.
            Param = New System.Data.SqlClient.SqlParameter("@ContactSourceNo", CByte(EnumContactSource.Supplier))
            SQLQueryParams.Add(Param)
            Dim loginUserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New System.Data.SqlClient.SqlParameter("@UserName", loginUserName)
            SQLQueryParams.Add(Param)

            Param = New System.Data.SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml)
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            ' Starts at 0. The procedure's final value alone decides the result.
            Param = New System.Data.SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Param.Value = 0
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            ' The three outputs are read back by name from the same parameter objects after this
            ' call.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSupplierWithSP, SQLQueryParams.ToArray, True)
            Dim dbParam As DbParameter
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = _ErrorParamText) Select p).FirstOrDefault
            Dim errorText As String = ""
            errorText = DBParameterValueToString(dbParam)
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = XMLParameter) Select p).FirstOrDefault
            ' OldObject receives the XML snapshot converted by DBParameterValueToXElement.
            OldObject = DBParameterValueToXElement(dbParam)
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = ParamSuccessCount) Select p).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(dbParam)
            ' Committing calls commit at any count. With IsCommit False the transaction is left
            ' open.
            If IsCommit Then
                Commit()
            End If
            If errorText IsNot Nothing AndAlso errorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, errorText, ErrorInfo.ErrorType.Critical))
            End If

            ' Messages follow only for committing calls. The Boolean result is True exactly when
            ' the count is above 0.
            If (SuccessCount > 0) Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            ' Any failure rolls back and reports error 38, and the function falls through to
            ' return False.
            Me.RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes cost centers through one procedure call. Of all the methods here, this is the only
    ''' one that rolls back an uncommitted call when nothing was deleted.
    ''' </summary>
    Public Function DeleteCostCenterWithSP(EditedCostCenter As List(Of CostCenter), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim authUser As User = Nothing
        If IsCommit Then
            ' Authorization applies only to committing calls. A refusal returns False before the
            ' transaction opens.
            If Not CheckDeleteAuthorization(ModuleItemTypes.CostCenter, authUser) Then Return False
        End If
        Try
            BeginTransaction()
            Dim CostCenterNos As String = ""
            Dim QCostCenter = From p In EditedCostCenter Select p.CostCenterNo
            ' Cost center numbers C1 and C2 become "C1,C2" in @ListNo. An empty list sends an
            ' empty join.
            CostCenterNos = String.Join(",", QCostCenter.ToArray)
            Dim SQLQueryParams As New List(Of System.Data.Common.DbParameter)
            Dim Param As System.Data.SqlClient.SqlParameter
            Param = New System.Data.SqlClient.SqlParameter("@ListNo", CostCenterNos)
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter("@QuickCalc", QuickCalc)
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter("@IsCommit", IsCommit)
            SQLQueryParams.Add(Param)
            ' Falls back to an empty user name when no LoginUser is set.
            Dim loginUserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New System.Data.SqlClient.SqlParameter("@UserName", loginUserName)
            SQLQueryParams.Add(Param)

            Param = New System.Data.SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml)
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            ' The count output starts at 0 and drives both the rollback choice and the result
            ' below.
            Param = New System.Data.SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Param.Value = 0
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            ' Outputs are read back afterwards by name from the parameter list.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteCostCenterWithSP, SQLQueryParams.ToArray, True)
            Dim dbParam As DbParameter
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = _ErrorParamText) Select p).FirstOrDefault
            Dim errorText As String = ""
            errorText = DBParameterValueToString(dbParam)
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = XMLParameter) Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(dbParam)
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = ParamSuccessCount) Select p).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(dbParam)
            ' An edit's delete that removes nothing is rolled back: the edit goes no further.
            If IsCommit Then
                ' IsCommit True commits at any count. IsCommit False with a count of 0 rolls back,
                ' while with a count of 2 the transaction stays open on return.
                Commit()
            ElseIf SuccessCount = 0 Then
                RollBack()
            End If
            ' Procedure error text is raised as Critical in every mode, before the count messages.
            If errorText IsNot Nothing AndAlso errorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, errorText, ErrorInfo.ErrorType.Critical))
            End If

            ' Count messages are raised only when IsCommit is True. Either way the method returns
            ' True exactly when the count is positive.
            If (SuccessCount > 0) Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            ' Rolls back and reports error 38; no Return follows, so the result is False.
            Me.RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes accounts through one procedure call, using the same parameter layout as the cost
    ''' center delete. The difference is that an uncommitted call is never rolled back here.
    ''' </summary>
    Public Function DeleteAccountWithSP(EditedAccount As List(Of Account), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim authUser As User = Nothing
        If IsCommit Then
            ' The account delete right is checked only for committing calls.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Akun, authUser) Then Return False
        End If
        Try
            BeginTransaction()
            Dim AccountNos As String = ""
            Dim QAccount = From p In EditedAccount Select p.AccountNo
            ' Account numbers are joined with bare commas, for example 1101 and 1102 become
            ' "1101,1102".
            AccountNos = String.Join(",", QAccount.ToArray)
            Dim SQLQueryParams As New List(Of System.Data.Common.DbParameter)
            Dim Param As System.Data.SqlClient.SqlParameter
            Param = New System.Data.SqlClient.SqlParameter("@ListNo", AccountNos)
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter("@QuickCalc", QuickCalc)
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter("@IsCommit", IsCommit)
            SQLQueryParams.Add(Param)
            ' A missing LoginUser sends an empty user name.
            Dim loginUserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New System.Data.SqlClient.SqlParameter("@UserName", loginUserName)
            SQLQueryParams.Add(Param)

            Param = New System.Data.SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            Param = New System.Data.SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml)
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            ' Initialized to 0. The procedure's value alone sets the Boolean result.
            Param = New System.Data.SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Param.Value = 0
            Param.Direction = ParameterDirection.Output
            SQLQueryParams.Add(Param)
            ' The outputs are read afterwards from the same parameter objects by name.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteAccountWithSP, SQLQueryParams.ToArray, True)
            Dim dbParam As DbParameter
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = _ErrorParamText) Select p).FirstOrDefault
            Dim errorText As String = ""
            errorText = DBParameterValueToString(dbParam)
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = XMLParameter) Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(dbParam)
            dbParam = (From p In SQLQueryParams Where (p.ParameterName = ParamSuccessCount) Select p).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(dbParam)
            ' A committing call commits at any count. With IsCommit False the transaction is
            ' neither committed nor rolled back here.
            If IsCommit Then
                Commit()
            End If
            ' Non-blank error text is raised as Critical even when some accounts were deleted.
            If errorText IsNot Nothing AndAlso errorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, errorText, ErrorInfo.ErrorType.Critical))
            End If

            ' With IsCommit True, a count of 4 raises an Information message and returns True, and
            ' a count of 0 raises a Critical message and returns False.
            If (SuccessCount > 0) Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            ' Any exception rolls back, is reported as error 38, and leaves the Boolean default
            ' False as the result.
            Me.RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

End Class
End Namespace
