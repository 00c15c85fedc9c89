' Deletes batches of contacts, templates, news items, e-faktur records and annual SPT records by
' passing a comma-separated ID list to one stored procedure per entity, inside a transaction
' opened through the inherited SQLFramework members. Each method runs the same sequence: an
' optional delete-authorization check, BeginTransaction, building input and output parameters,
' running the procedure, reading back error text, an XML snapshot and a success count, then
' committing only when IsCommit is set. Results reach the caller in three ways: the Boolean
' return, the ByRef OldObject XML, and messages raised through OnErrorOccured. Each procedure is
' called with the same parameter names, so a change to the parameter set or message flow in one
' method normally has to be repeated in the other four.
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports IxroRel.Tools.DBSetting
Imports System.Data.Common
Imports IxroRel.Parsing
Imports System.Xml.Linq
Imports System.Windows.Forms
Imports ZENTAVIO.AlriVio.ConstantModule
Imports IxroRel.Extension

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "DeleteWithSP"

    Function DeleteContactWithSP(EditedContact As List(Of Contact), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim Usr As User = Nothing
            ' The authorization check runs only when committing. A refusal returns False before
            ' BeginTransaction, so there is no open transaction to roll back on that path.
            If IsCommit Then If Not CheckDeleteAuthorization(ModuleItemTypes.Contact, Usr) Then Return False
            BeginTransaction()
            Dim ListNo As String = ""
            Dim QueryParams As New List(Of DbParameter)
            Dim Prm As SqlParameter

            ' Only the key of each item is sent. Contacts with ContactNo 5, 12 and 40 become
            ' "5,12,40". An empty list produces "", and the procedure then decides what that
            ' means.
            Dim EditedContactID = From l In EditedContact Select l.ContactNo
            ListNo = String.Join(",", EditedContactID.ToArray)


            Prm = New SqlParameter("@ListNo", ListNo)
            QueryParams.Add(Prm)

            Prm = New SqlParameter("@QuickCalc", QuickCalc)
            QueryParams.Add(Prm)

            ' The flag goes to the procedure as well as controlling Commit below, so the procedure
            ' can behave differently on a non-committing run.
            Prm = New SqlParameter("@IsCommit", IsCommit)
            QueryParams.Add(Prm)

            ' A missing LoginUser sends an empty user name rather than raising an exception.
            Dim sUserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Prm = New SqlParameter("@UserName", sUserName)
            QueryParams.Add(Prm)

            ' A size of -1 on a VarChar parameter declares varchar(max). Any error message the
            ' procedure writes back is therefore not truncated.
            Prm = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            'menambahkan parameter xml
            Prm = New SqlParameter(XMLParameter, SqlDbType.Xml)
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            ' The success count is seeded with 0 before the call, and the return value depends on
            ' it alone.
            Prm = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Prm.Value = 0
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            ' SqlClient writes output values back into the same parameter objects that are in
            ' QueryParams, which is why they can be read from that list after the call.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteContactWithSP, QueryParams.ToArray, True)

            ' Prm was reused for every parameter, so each output parameter is found again by name.
            ' If a name were changed in one place only, FirstOrDefault would return Nothing here.
            Dim Prmx = (From p In QueryParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault

            Dim ErrorText = ""
            ErrorText = DBParameterValueToString(Prmx)

            'output xml
            Prmx = (From p In QueryParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault
            ' OldObject is assigned only if execution reaches this line. If an exception is thrown
            ' earlier, the caller's original value is kept.
            OldObject = DBParameterValueToXElement(Prmx)

            Prmx = (From p In QueryParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault
            Dim SuccessCount As Integer
            SuccessCount = DBParameterValueToInteger(Prmx)

            ' Commit happens before the error text is examined, so a non-empty error message from
            ' the procedure does not prevent the commit. When IsCommit is False, this method
            ' neither commits nor rolls back on the normal path.
            If IsCommit Then Commit()

            ' The error message and the success count are reported independently. For example,
            ' three IDs sent with two deleted and an error text returned raises a Critical
            ' message, then an Information message of "2" followed by _SuccessDeleteMsg, and the
            ' method returns True.
            If ErrorText IsNot Nothing AndAlso ErrorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            End If

            ' User-facing messages are raised only on committing runs. A non-committing run still
            ' returns True or False from the count, but it is silent.
            If SuccessCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If

                Return True
            Else
                ' A zero count on a committing run is reported as Critical. This covers an empty
                ' ID list, or IDs that the procedure did not delete.
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If

                Return False
            End If
        Catch ex As Exception
            ' On any exception the transaction is rolled back and error 38 is raised. No Return
            ' follows, so the Function returns the default Boolean, False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' This method is the same flow as DeleteContactWithSP, applied to templates. It differs in the
    ''' authorization type, the key field (TemplateID) and the procedure name.
    ''' </summary>
    Function DeleteTemplateWithSP(EditedTemplate As List(Of Template), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim Usr As User = Nothing
            If IsCommit Then If Not CheckDeleteAuthorization(ModuleItemTypes.Template, Usr) Then Return False
            BeginTransaction()
            Dim ListNo As String = ""
            Dim QueryParams As New List(Of DbParameter)
            Dim Prm As SqlParameter

            ' Template IDs are joined in list order. For example, IDs 3 and 9 give "3,9".
            Dim EditedTemplateID = From l In EditedTemplate Select l.TemplateID
            ListNo = String.Join(",", EditedTemplateID.ToArray)


            Prm = New SqlParameter("@ListNo", ListNo)
            QueryParams.Add(Prm)

            Prm = New SqlParameter("@QuickCalc", QuickCalc)
            QueryParams.Add(Prm)

            Prm = New SqlParameter("@IsCommit", IsCommit)
            QueryParams.Add(Prm)

            Dim sUserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Prm = New SqlParameter("@UserName", sUserName)
            QueryParams.Add(Prm)

            Prm = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            'menambahkan parameter xml
            Prm = New SqlParameter(XMLParameter, SqlDbType.Xml)
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            Prm = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Prm.Value = 0
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            ' The procedure MultiDeleteTemplateWithSP receives the same parameter names as the
            ' contact procedure, so the output lookups below rely on it using those names.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTemplateWithSP, QueryParams.ToArray, True)

            Dim Prmx = (From p In QueryParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault

            Dim ErrorText = ""
            ErrorText = DBParameterValueToString(Prmx)

            'output xml
            Prmx = (From p In QueryParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(Prmx)

            Prmx = (From p In QueryParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault
            Dim SuccessCount As Integer
            SuccessCount = DBParameterValueToInteger(Prmx)

            ' Here too, Commit runs before the error text and count are acted on.
            If IsCommit Then Commit()

            If ErrorText IsNot Nothing AndAlso ErrorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If

                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If

                Return False
            End If
        Catch ex As Exception
            ' Rollback followed by error 38 yields an implicit False return, the same as in the
            ' other methods.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function


    ''' <summary>
    ''' This method is the same flow applied to news items, keyed by NewsNo and authorized under
    ''' ModuleItemTypes.News.
    ''' </summary>
    Function DeleteNewsWithSP(EditedNew As List(Of News), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim Usr As User = Nothing
            If IsCommit Then If Not CheckDeleteAuthorization(ModuleItemTypes.News, Usr) Then Return False
            BeginTransaction()
            Dim ListNo As String = ""
            Dim QueryParams As New List(Of DbParameter)
            Dim Prm As SqlParameter

            ' The news keys form the @ListNo string. For example, NewsNo values 7 and 8 give
            ' "7,8".
            Dim EditedNewsID = From l In EditedNew Select l.NewsNo
            ListNo = String.Join(",", EditedNewsID.ToArray)


            Prm = New SqlParameter("@ListNo", ListNo)
            QueryParams.Add(Prm)

            Prm = New SqlParameter("@QuickCalc", QuickCalc)
            QueryParams.Add(Prm)

            Prm = New SqlParameter("@IsCommit", IsCommit)
            QueryParams.Add(Prm)

            Dim sUserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Prm = New SqlParameter("@UserName", sUserName)
            QueryParams.Add(Prm)

            Prm = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            'menambahkan parameter xml
            Prm = New SqlParameter(XMLParameter, SqlDbType.Xml)
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            Prm = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Prm.Value = 0
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            ' Output values from MultiDeleteNewsWithSP are read back by parameter name in the
            ' lines that follow.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteNewsWithSP, QueryParams.ToArray, True)

            Dim Prmx = (From p In QueryParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault

            Dim ErrorText = ""
            ErrorText = DBParameterValueToString(Prmx)

            'output xml
            Prmx = (From p In QueryParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(Prmx)

            Prmx = (From p In QueryParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault
            Dim SuccessCount As Integer
            SuccessCount = DBParameterValueToInteger(Prmx)

            ' Commit is the only step that differs between committing and non-committing runs
            ' before the messages are raised.
            If IsCommit Then Commit()

            If ErrorText IsNot Nothing AndAlso ErrorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If

                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If

                Return False
            End If
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' This method is the same flow applied to EFaktur records. Their key is SPTNo, the same field
    ''' that the SPT method below uses.
    ''' </summary>
    Function DeleteEFakturWithSP(EditedObject As List(Of EFaktur), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim Usr As User = Nothing
            If IsCommit Then If Not CheckDeleteAuthorization(ModuleItemTypes.EFaktur, Usr) Then Return False
            BeginTransaction()
            Dim ListNo As String = ""
            Dim QueryParams As New List(Of DbParameter)
            Dim Prm As SqlParameter

            ' The e-faktur items are identified by SPTNo, not by an EFaktur-specific number, so
            ' the list holds SPTNo values.
            Dim EditedObjectID = From l In EditedObject Select l.SPTNo
            ListNo = String.Join(",", EditedObjectID.ToArray)


            Prm = New SqlParameter("@ListNo", ListNo)
            QueryParams.Add(Prm)

            Prm = New SqlParameter("@QuickCalc", QuickCalc)
            QueryParams.Add(Prm)

            Prm = New SqlParameter("@IsCommit", IsCommit)
            QueryParams.Add(Prm)

            Dim sUserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Prm = New SqlParameter("@UserName", sUserName)
            QueryParams.Add(Prm)

            Prm = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            'menambahkan parameter xml
            Prm = New SqlParameter(XMLParameter, SqlDbType.Xml)
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            Prm = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Prm.Value = 0
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            ' This runs MultiDeleteEFakturWithSP inside the transaction opened above. Whether it
            ' commits depends on IsCommit.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteEFakturWithSP, QueryParams.ToArray, True)

            Dim Prmx = (From p In QueryParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault

            Dim ErrorText = ""
            ErrorText = DBParameterValueToString(Prmx)

            'output xml
            Prmx = (From p In QueryParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(Prmx)

            Prmx = (From p In QueryParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault
            Dim SuccessCount As Integer
            SuccessCount = DBParameterValueToInteger(Prmx)

            ' A procedure error text still allows this commit, as in the other methods.
            If IsCommit Then Commit()

            If ErrorText IsNot Nothing AndAlso ErrorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If

                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If

                Return False
            End If
        Catch ex As Exception
            ' Rollback plus error 38 produces an implicit False return, and OldObject may keep its
            ' old value.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' This method is the same flow applied to annual SPT records, keyed by SPTNo and authorized
    ''' under ModuleItemTypes.SPTTahunan.
    ''' </summary>
    Function DeleteSPTTahunanWithSP(EditedObject As List(Of SPT), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim Usr As User = Nothing
            If IsCommit Then If Not CheckDeleteAuthorization(ModuleItemTypes.SPTTahunan, Usr) Then Return False
            BeginTransaction()
            Dim ListNo As String = ""
            Dim QueryParams As New List(Of DbParameter)
            Dim Prm As SqlParameter

            ' SPTNo values such as 101 and 102 give "101,102" for @ListNo.
            Dim EditedObjectID = From l In EditedObject Select l.SPTNo
            ListNo = String.Join(",", EditedObjectID.ToArray)


            Prm = New SqlParameter("@ListNo", ListNo)
            QueryParams.Add(Prm)

            Prm = New SqlParameter("@QuickCalc", QuickCalc)
            QueryParams.Add(Prm)

            Prm = New SqlParameter("@IsCommit", IsCommit)
            QueryParams.Add(Prm)

            Dim sUserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Prm = New SqlParameter("@UserName", sUserName)
            QueryParams.Add(Prm)

            Prm = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            'menambahkan parameter xml
            Prm = New SqlParameter(XMLParameter, SqlDbType.Xml)
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            Prm = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Prm.Value = 0
            Prm.Direction = ParameterDirection.Output
            QueryParams.Add(Prm)

            ' This calls MultiDeleteSPTTahunanWithSP with the shared parameter set. The success
            ' count read below decides the return value.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSPTTahunanWithSP, QueryParams.ToArray, True)

            Dim Prmx = (From p In QueryParams Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault

            Dim ErrorText = ""
            ErrorText = DBParameterValueToString(Prmx)

            'output xml
            Prmx = (From p In QueryParams Where p.ParameterName = XMLParameter Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(Prmx)

            Prmx = (From p In QueryParams Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault
            Dim SuccessCount As Integer
            SuccessCount = DBParameterValueToInteger(Prmx)

            ' The transaction is committed only when committing was requested. A non-committing
            ' run leaves it as it is.
            If IsCommit Then Commit()

            If ErrorText IsNot Nothing AndAlso ErrorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            End If

            ' A positive count returns True whether or not the procedure also returned error text.
            If SuccessCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If

                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If

                Return False
            End If
        Catch ex As Exception
            ' Every exception, including those thrown by Commit itself, goes through this rollback
            ' and error 38 report before the implicit False return.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

End Class
End Namespace
