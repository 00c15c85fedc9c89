' Deletes batches of region, brand, branch, city and other-payment records, with one stored
' procedure per kind and the same flow in every method. A method checks delete rights only when
' IsCommit is True. It then opens a transaction, joins the selected keys into a comma-separated
' list and calls the procedure with that list, QuickCalc, IsCommit and the login user's name. The
' procedure returns an error text, an XML snapshot of the old data and a deleted-row count through
' output parameters, and the snapshot goes back to the caller through OldObject. The transaction
' is committed only when IsCommit is True. Results and failures are reported through
' OnErrorOccured events, not through thrown exceptions.
Imports System.Data.Common
Imports System.Transactions
Imports System.Web
Imports Microsoft.SqlServer.Management.Smo
Imports IxroRel
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP.clsDBParameter
Imports ZENTAVIO.AlriVio.Constants
Imports Microsoft.SqlServer.Management.Common
Imports IxroRel.AdoNetOOP
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Delete Multiple Data"

    ''' <summary>
    ''' Menghapus data Region
    ''' </summary>
    ''' <param name="EditedRegion">Region yang ingin dihapus</param>
    ''' <param name="OldObject">object xml</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function DeleteRegionWithSP(ByVal EditedRegion As List(Of Region), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        ' Rights are checked only for a committing call, so a call with IsCommit False still runs
        ' the procedure. A failed check returns False before any transaction is opened.
        If IsCommit AndAlso Not CheckDeleteAuthorization(ModuleItemTypes.Region, Nothing) Then
            Return False
        End If
        Try
            ' Everything after this line runs after the transaction is opened, so any exception
            ' below reaches the Catch and is rolled back.
            BeginTransaction()
            Dim ListNo As String = ""
            Dim Lists = From ld In EditedRegion Select ld.RegionNo
            ' Keys go to the procedure as one comma-separated string, e.g. RegionNo values R01 and
            ' R02 become "R01,R02". An empty list gives an empty string, and the procedure is
            ' still called.
            ListNo = String.Join(",", Lists.ToArray())
            Dim DBParam As New List(Of DbParameter)
            Dim DBParameter As SqlParameter
            DBParameter = New SqlParameter("@ListNo", ListNo)
            DBParam.Add(DBParameter)
            ' QuickCalc and IsCommit are forwarded so the procedure itself knows whether this run
            ' is meant to be committed.
            DBParameter = New SqlParameter("@QuickCalc", QuickCalc)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter("@IsCommit", IsCommit)
            DBParam.Add(DBParameter)
            Dim UserN As String
            ' With no logged-in user, the procedure receives an empty user name instead of a null.
            UserN = If(LoginUser Is Nothing, "", LoginUser.UserName)
            DBParameter = New SqlParameter("@UserName", UserN)
            DBParam.Add(DBParameter)
            ' Size -1 makes this a varchar(max) output, so the procedure's error text is not cut
            ' to a fixed length.
            DBParameter = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(XMLParameter, SqlDbType.Xml)
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            ' The deleted-row count is an Int output seeded with 0 before the call.
            DBParameter = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            DBParameter.Value = 0
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            ' The array holds the same parameter objects as DBParam, so after execution the output
            ' values can be read back by searching the list by parameter name.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteRegionWithSP, DBParam.ToArray, True)
            Dim Err As DbParameter
            ' Each output is picked out of DBParam by its name with FirstOrDefault and then
            ' converted by the matching DBParameterValueTo helper.
            Err = (From P In DBParam Where P.ParameterName = _ErrorParamText Select P).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(Err)
            Dim OldData As DbParameter
            OldData = (From P In DBParam Where P.ParameterName = XMLParameter Select P).FirstOrDefault
            ' OldObject is ByRef, so on the normal path the caller receives the XML snapshot even
            ' when this method returns False.
            OldObject = DBParameterValueToXElement(OldData)
            Dim intSuccessDeleteCount As DbParameter
            intSuccessDeleteCount = (From P In DBParam Where P.ParameterName = ParamSuccessCount Select P).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(intSuccessDeleteCount)
            ' Commit comes before the error text and count are inspected, so a non-empty error
            ' text from the procedure does not stop the commit. When IsCommit is False, this
            ' method neither commits nor rolls back the transaction it opened.
            If IsCommit Then Commit()

            ' Only a non-blank error text is raised as a Critical event. Null or whitespace-only
            ' text is ignored, and either way the return value is unaffected.
            If Not ErrorMessage Is Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            ' The return value depends only on the count. For example, a count of 3 raises "3"
            ' followed by _SuccessDeleteMsg and returns True, while 0 returns False. Both messages
            ' are raised only when IsCommit is True.
            If SuccessCount > 0 Then
                If IsCommit Then : OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then : OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' Rollback undoes the work since BeginTransaction, and the exception becomes an event
            ' with code 38. The function then ends without a Return, so it yields False, the
            ' Boolean default, and OldObject is left unassigned.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Menghapus data Branding
    ''' </summary>
    ''' <param name="EditedBrand">Branding yang ingin dihapus</param>
    ''' <param name="OldObject">object xml</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function DeleteBrandWithSP(ByVal EditedBrand As List(Of Brand), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        ' Same flow as DeleteRegionWithSP, but the rights check uses the Brand module type. It
        ' still runs only for a committing call.
        If IsCommit AndAlso Not CheckDeleteAuthorization(ModuleItemTypes.Brand, Nothing) Then
            Return False
        End If
        Try
            ' The transaction is opened before the parameters are built, so a failure while
            ' reading BrandNo values is also rolled back.
            BeginTransaction()
            Dim ListNo As String = ""
            Dim Lists = From ld In EditedBrand Select ld.BrandNo
            ' Brand keys are joined the same way, e.g. B1, B2 and B3 give "B1,B2,B3".
            ListNo = String.Join(",", Lists.ToArray())
            Dim DBParam As New List(Of DbParameter)
            Dim DBParameter As SqlParameter
            DBParameter = New SqlParameter("@ListNo", ListNo)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter("@QuickCalc", QuickCalc)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter("@IsCommit", IsCommit)
            DBParam.Add(DBParameter)
            Dim UserN As String
            UserN = If(LoginUser Is Nothing, "", LoginUser.UserName)
            DBParameter = New SqlParameter("@UserName", UserN)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(XMLParameter, SqlDbType.Xml)
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            DBParameter.Value = 0
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            ' Calls the brand multi-delete procedure. The parameter names match the region call,
            ' so this procedure has to accept the same names.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteBrandWithSP, DBParam.ToArray, True)
            Dim Err As DbParameter
            Err = (From P In DBParam Where P.ParameterName = _ErrorParamText Select P).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(Err)
            Dim OldData As DbParameter
            OldData = (From P In DBParam Where P.ParameterName = XMLParameter Select P).FirstOrDefault
            OldObject = DBParameterValueToXElement(OldData)
            Dim intSuccessDeleteCount As DbParameter
            intSuccessDeleteCount = (From P In DBParam Where P.ParameterName = ParamSuccessCount Select P).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(intSuccessDeleteCount)
            ' As with regions, committing happens before the error text and count are checked.
            If IsCommit Then Commit()

            If Not ErrorMessage Is Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            ' A positive count returns True whatever error text was reported above.
            If SuccessCount > 0 Then
                If IsCommit Then : OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then : OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' After an exception the function returns the default False and does not assign
            ' OldObject.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Menghapus data Branch
    ''' </summary>
    ''' <param name="EditedBranch">Branch ingin dihapus</param>
    ''' <param name="OldObject">object xml</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function DeleteBranchWithSP(ByVal EditedBranch As List(Of Branch), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        ' Branches are authorized against the Cabang module type, again only when the call
        ' commits.
        If IsCommit AndAlso Not CheckDeleteAuthorization(ModuleItemTypes.Cabang, Nothing) Then
            Return False
        End If
        Try
            BeginTransaction()
            Dim ListNo As String = ""
            Dim Lists = From ld In EditedBranch Select ld.BranchNo
            ' BranchNo values are sent as one joined string, e.g. two branches 10 and 11 give
            ' "10,11".
            ListNo = String.Join(",", Lists.ToArray())
            Dim DBParam As New List(Of DbParameter)
            Dim DBParameter As SqlParameter
            DBParameter = New SqlParameter("@ListNo", ListNo)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter("@QuickCalc", QuickCalc)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter("@IsCommit", IsCommit)
            DBParam.Add(DBParameter)
            Dim UserN As String
            UserN = If(LoginUser Is Nothing, "", LoginUser.UserName)
            DBParameter = New SqlParameter("@UserName", UserN)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(XMLParameter, SqlDbType.Xml)
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            DBParameter.Value = 0
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            ' Calls the branch multi-delete procedure with the same seven parameters used for
            ' regions and brands.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteBranchWithSP, DBParam.ToArray, True)
            Dim Err As DbParameter
            Err = (From P In DBParam Where P.ParameterName = _ErrorParamText Select P).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(Err)
            Dim OldData As DbParameter
            OldData = (From P In DBParam Where P.ParameterName = XMLParameter Select P).FirstOrDefault
            ' The branch snapshot from the procedure's XML output is handed to the caller through
            ' OldObject.
            OldObject = DBParameterValueToXElement(OldData)
            Dim intSuccessDeleteCount As DbParameter
            intSuccessDeleteCount = (From P In DBParam Where P.ParameterName = ParamSuccessCount Select P).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(intSuccessDeleteCount)
            ' A non-committing call leaves the branch deletions uncommitted here.
            If IsCommit Then Commit()

            If Not ErrorMessage Is Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessCount > 0 Then
                ' With IsCommit False this branch raises no message, and the caller learns the
                ' result only from the return value.
                If IsCommit Then : OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then : OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' Rollback runs for any exception from BeginTransaction onward, including one from the
            ' procedure call.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Menghapus data kota
    ''' </summary>
    ''' <param name="EditedCity">Kota yang ingin dihapus</param>
    ''' <param name="OldObject">object xml</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function DeleteCityWithSP(ByVal EditedCity As List(Of City), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        ' Cities are authorized against the Kota module type, only when IsCommit is True.
        If IsCommit AndAlso Not CheckDeleteAuthorization(ModuleItemTypes.Kota, Nothing) Then
            Return False
        End If
        Try
            BeginTransaction()
            Dim ListNo As String = ""
            Dim Lists = From ld In EditedCity Select ld.CityNo
            ' CityNo values are joined with commas and no spaces, e.g. "C1,C2".
            ListNo = String.Join(",", Lists.ToArray())
            Dim DBParam As New List(Of DbParameter)
            Dim DBParameter As SqlParameter
            DBParameter = New SqlParameter("@ListNo", ListNo)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter("@QuickCalc", QuickCalc)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter("@IsCommit", IsCommit)
            DBParam.Add(DBParameter)
            Dim UserN As String
            UserN = If(LoginUser Is Nothing, "", LoginUser.UserName)
            DBParameter = New SqlParameter("@UserName", UserN)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(XMLParameter, SqlDbType.Xml)
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            DBParameter.Value = 0
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            ' Calls the city multi-delete procedure. Outputs are read back from the same DBParam
            ' list afterwards.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteCityWithSP, DBParam.ToArray, True)
            Dim Err As DbParameter
            Err = (From P In DBParam Where P.ParameterName = _ErrorParamText Select P).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(Err)
            Dim OldData As DbParameter
            OldData = (From P In DBParam Where P.ParameterName = XMLParameter Select P).FirstOrDefault
            OldObject = DBParameterValueToXElement(OldData)
            Dim intSuccessDeleteCount As DbParameter
            intSuccessDeleteCount = (From P In DBParam Where P.ParameterName = ParamSuccessCount Select P).FirstOrDefault
            ' The count from the procedure alone decides between True and False below.
            Dim SuccessCount As Integer = DBParameterValueToInteger(intSuccessDeleteCount)
            If IsCommit Then Commit()

            If Not ErrorMessage Is Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessCount > 0 Then
                ' Success is reported as the count followed by _SuccessDeleteMsg, e.g. "2" plus
                ' the message for two cities.
                If IsCommit Then : OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then : OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' The exception message is passed on as a Critical event with code 38, and the
            ' function returns False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Menghapus data Pembayaran Lainnya
    ''' </summary>
    ''' <param name="EditedOP">Pembayaran Lainnya object yang ingin dihapus</param>
    ''' <param name="OldObject">object xml</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function DeleteOtherPaymentWithSP(ByVal EditedOP As List(Of OtherPayment), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        ' Other payments are authorized against the PembayaranLainnya module type, only on
        ' committing calls.
        If IsCommit AndAlso Not CheckDeleteAuthorization(ModuleItemTypes.PembayaranLainnya, Nothing) Then
            Return False
        End If
        Try
            BeginTransaction()
            Dim ListNo As String = ""
            ' The OtherPaymentNo values collected here are joined for the procedure, and the same
            ' items are used again for the per-item call below.
            Dim Lists = From ld In EditedOP Select ld.OtherPaymentNo
            ListNo = String.Join(",", Lists.ToArray())
            Dim DBParam As New List(Of DbParameter)
            Dim DBParameter As SqlParameter
            DBParameter = New SqlParameter("@ListNo", ListNo)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter("@QuickCalc", QuickCalc)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter("@IsCommit", IsCommit)
            DBParam.Add(DBParameter)
            Dim UserN As String
            UserN = If(LoginUser Is Nothing, "", LoginUser.UserName)
            DBParameter = New SqlParameter("@UserName", UserN)
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(XMLParameter, SqlDbType.Xml)
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            DBParameter = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            DBParameter.Value = 0
            DBParameter.Direction = ParameterDirection.Output
            DBParam.Add(DBParameter)
            ' DeleteAccountHistory runs once per selected payment, in list order, after
            ' BeginTransaction and before the procedure, regardless of IsCommit. If any call
            ' throws, the procedure is never executed and the Catch rolls back.
            EditedOP.ForEach(Sub(P) DeleteAccountHistory(P.OtherPaymentNo))
            ' The other-payment procedure runs only after every per-item call above has returned.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteOtherPaymentWithSP, DBParam.ToArray, True)
            Dim Err As DbParameter
            Err = (From P In DBParam Where P.ParameterName = _ErrorParamText Select P).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(Err)
            Dim OldData As DbParameter
            OldData = (From P In DBParam Where P.ParameterName = XMLParameter Select P).FirstOrDefault
            OldObject = DBParameterValueToXElement(OldData)
            Dim intSuccessDeleteCount As DbParameter
            intSuccessDeleteCount = (From P In DBParam Where P.ParameterName = ParamSuccessCount Select P).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(intSuccessDeleteCount)
            ' Commit covers the procedure's work and comes after all DeleteAccountHistory calls,
            ' but only when IsCommit is True.
            If IsCommit Then Commit()

            If Not ErrorMessage Is Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessCount > 0 Then
                If IsCommit Then : OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                ' A count of 0 returns False even though DeleteAccountHistory has already run for
                ' each selected item.
                If IsCommit Then : OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' Rollback here also covers failures raised by DeleteAccountHistory, and the function
            ' returns the default False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region


End Class
End Namespace
