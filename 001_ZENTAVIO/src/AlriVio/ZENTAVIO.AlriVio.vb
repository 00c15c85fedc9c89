' Deletes batches of master records (technician types, terms, taxes, currencies and sales teams)
' by passing their numbers to a stored procedure inside a transaction. Each public method follows
' the same path: an optional delete-authorization check, BeginTransaction, a comma-joined key list
' plus flags and the user name sent as inputs, and three output parameters read back by name. The
' XML output goes to the caller through OldObject, and the success count decides the return value
' and the messages. Results and failures are reported through OnErrorOccured instead of
' exceptions, so callers must watch that event and the Boolean result.
Imports IxroRel.AdoNetOOP
Imports IxroRel.ClassDataHelper
Imports System.Data.SqlClient
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Technician Type"

    ''' <summary>
    ''' Removes the given technician types through the multi-delete procedure and returns True only
    ''' when the procedure reports at least one deleted row; OldObject receives the procedure's XML
    ''' output. It is the only method here that also rolls back a non-committing call that deleted
    ''' nothing.
    ''' </summary>
    Public Function DeleteTechnicianTypeWithSP(ByVal EditedTechnician As List(Of TechnicianType), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim tAuthorizedUser As User = Nothing
        ' Authorization is checked only for a committing call; with IsCommit False the delete runs
        ' without CheckDeleteAuthorization, and a denied check returns False before any
        ' transaction is opened.
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.TechnicianType, tAuthorizedUser) Then
                Return False
            End If
        End If

        Try
            ' The transaction is opened inside the Try, so any exception from here onward reaches
            ' the Catch and is rolled back.
            BeginTransaction()
            Dim tListNo As String = ""
            Dim t = From tLbl As TechnicianType In EditedTechnician Select tLbl.TechnicianTypeNo
            ' Keys are joined in list order, so technician types numbered 4, 7 and 9 are sent as
            ' "4,7,9"; an empty list sends "".
            tListNo = String.Join(",", t.ToArray)

            Dim tParams As New List(Of System.Data.Common.DbParameter)

            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", tListNo)
            tParams.Add(param)

            ' QuickCalc and IsCommit are handed to the procedure unchanged, so the database side
            ' also knows whether this is a committing call.
            param = New SqlParameter("@QuickCalc", QuickCalc)
            tParams.Add(param)

            param = New SqlParameter("@IsCommit", IsCommit)
            tParams.Add(param)

            ' Without a logged-in user the procedure gets an empty user name instead of a null
            ' value.
            Dim tUsrName = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", tUsrName)
            tParams.Add(param)

            ' A size of -1 makes this VarChar output parameter VARCHAR(MAX), so a long error text
            ' from the procedure is not cut short.
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            ' The success count starts at 0; if the procedure leaves it untouched, the method
            ' treats the call as having deleted nothing.
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTechnicianTypeWithSP, tParams.ToArray, True)

            Dim Output As System.Data.Common.DbParameter
            ' ToArray copies references, so the output values are read back from the same
            ' parameter objects that were passed to ExecuteNonQuery, found by their names.
            Output = (From tParam As System.Data.Common.DbParameter In tParams
                        Where tParam.ParameterName = _ErrorParamText
                        Select tParam).FirstOrDefault
            Dim tErrorString As String = ""
            tErrorString = DBParameterValueToString(Output)

            Output = (From tParam As System.Data.Common.DbParameter In tParams
                        Where tParam.ParameterName = XMLParameter
                        Select tParam).FirstOrDefault
            ' OldObject is ByRef and is set before the count is checked, so the caller gets the
            ' XML output even when the method returns False.
            OldObject = DBParameterValueToXElement(Output)

            Output = (From tParam As System.Data.Common.DbParameter In tParams
                        Where tParam.ParameterName = ParamSuccessCount
                        Select tParam).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(Output)

            ' All outputs are read before Commit. When IsCommit is False, the transaction is left
            ' to the caller or to the framework, unless nothing was deleted: the edit then goes no
            ' further, so it is rolled back.
            If IsCommit Then
                Commit()
            ElseIf SuccessCount = 0 Then
                RollBack()
            End If

            ' A non-blank error text is raised as Critical on its own, apart from the count, so
            ' one call can report both an error and a success.
            If tErrorString IsNot Nothing AndAlso tErrorString.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, tErrorString, ErrorInfo.ErrorType.Critical))
            End If

            ' Messages are raised only on committing calls; a non-committing call reports its
            ' result only through the return value.
            If SuccessCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' Any exception rolls back and is raised with code 38; the Function then ends without
            ' a Return, so Visual Basic gives the default result False and OldObject keeps
            ' whatever it held at that point.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

#Region "Term"

    ''' <summary>
    ''' Removes the given terms in the same way as the technician-type delete, but authorizes
    ''' against ModuleItemTypes.SyaratPembayaran and takes its messages from the _SuccessDeleteMsg
    ''' and _NoDataDeletedMsg fields.
    ''' </summary>
    Public Function DeleteTermWithSP(ByVal EditedTerm As List(Of Term), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim tAuthorizedUser As User = Nothing
        If IsCommit Then
            ' A failed check returns False with no transaction opened and OldObject untouched.
            If Not CheckDeleteAuthorization(ModuleItemTypes.SyaratPembayaran, tAuthorizedUser) Then
                Return False
            End If
        End If

        Try
            BeginTransaction()
            Dim tListNo As String = ""
            Dim t = From tLbl As Term In EditedTerm Select tLbl.TermNo
            ' TermNos are joined as "1,2,5". An empty list sends "".
            tListNo = String.Join(",", t.ToArray)

            Dim tParams As New List(Of System.Data.Common.DbParameter)

            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", tListNo)
            tParams.Add(param)

            param = New SqlParameter("@QuickCalc", QuickCalc)
            tParams.Add(param)

            param = New SqlParameter("@IsCommit", IsCommit)
            tParams.Add(param)

            Dim tUsrName = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", tUsrName)
            tParams.Add(param)

            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTermWithSP, tParams.ToArray, True)

            Dim Output As System.Data.Common.DbParameter
            Output = (From tPrm As System.Data.Common.DbParameter In tParams
                        Where tPrm.ParameterName = _ErrorParamText
                        Select tPrm).FirstOrDefault
            Dim tErrorString As String = ""
            ' The error text is read first, then the XML, then the count; each lookup depends on
            ' the name given when the parameter was built above.
            tErrorString = DBParameterValueToString(Output)

            Output = (From tPrm As System.Data.Common.DbParameter In tParams
                        Where tPrm.ParameterName = XMLParameter
                        Select tPrm).FirstOrDefault
            OldObject = DBParameterValueToXElement(Output)

            Output = (From tPrm As System.Data.Common.DbParameter In tParams
                        Where tPrm.ParameterName = ParamSuccessCount
                        Select tPrm).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(Output)

            ' Unlike the technician-type delete, a non-committing call leaves the transaction open
            ' whatever the count, so its outcome is decided by the caller or the framework.
            If IsCommit Then
                Commit()
            End If

            If tErrorString IsNot Nothing AndAlso tErrorString.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, tErrorString, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessCount > 0 Then
                If IsCommit Then
                    ' The count is put in front of the message text, so 2 deleted rows show as "2"
                    ' followed by _SuccessDeleteMsg.
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                ' A zero count returns False even when the procedure sent no error text.
                Return False
            End If
        Catch ex As Exception
            ' Rolls back and raises code 38; the Function falls through to its default result
            ' False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region


#Region "Tax"

    ''' <summary>
    ''' Removes the given taxes by the Term pattern, authorizing against ModuleItemTypes.Pajak and
    ''' calling the multi-delete tax procedure.
    ''' </summary>
    Public Function DeleteTaxWithSP(ByVal EditedTax As List(Of Tax), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim tAuthorizedUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Pajak, tAuthorizedUser) Then
                Return False
            End If
        End If

        Try
            BeginTransaction()
            Dim tListNo As String = ""
            Dim t = From tLbl As Tax In EditedTax Select tLbl.TaxNo
            ' TaxNos are joined with commas. An empty list sends "".
            tListNo = String.Join(",", t.ToArray)

            Dim tParams As New List(Of System.Data.Common.DbParameter)

            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", tListNo)
            tParams.Add(param)

            param = New SqlParameter("@QuickCalc", QuickCalc)
            tParams.Add(param)

            param = New SqlParameter("@IsCommit", IsCommit)
            tParams.Add(param)

            ' An empty string stands in for the user name when no one is logged in.
            Dim tUsrName = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", tUsrName)
            tParams.Add(param)

            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            ' All seven parameters go in one array; the three output parameters are read back
            ' after this call.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTaxWithSP, tParams.ToArray, True)

            Dim Output As System.Data.Common.DbParameter
            Output = (From tPrm As System.Data.Common.DbParameter In tParams
                        Where tPrm.ParameterName = _ErrorParamText
                        Select tPrm).FirstOrDefault
            Dim tErrorString As String = ""
            tErrorString = DBParameterValueToString(Output)

            Output = (From tPrm As System.Data.Common.DbParameter In tParams
                        Where tPrm.ParameterName = XMLParameter
                        Select tPrm).FirstOrDefault
            ' The XML output is passed to the caller whether the delete succeeded or not.
            OldObject = DBParameterValueToXElement(Output)

            Output = (From tPrm As System.Data.Common.DbParameter In tParams
                        Where tPrm.ParameterName = ParamSuccessCount
                        Select tPrm).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(Output)

            ' Commit runs only after every output has been read; a non-committing call leaves the
            ' transaction open for the caller.
            If IsCommit Then
                Commit()
            End If

            If tErrorString IsNot Nothing AndAlso tErrorString.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, tErrorString, ErrorInfo.ErrorType.Critical))
            End If

            ' True needs a count above zero; a count of 0 returns False and, on a committing call,
            ' raises _NoDataDeletedMsg as Critical.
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
            ' The rollback covers everything since BeginTransaction, and the method then returns
            ' the default False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

#Region "Currency"

    ''' <summary>
    ''' Removes the given currencies by the Term pattern, authorizing against
    ''' ModuleItemTypes.MataUang and calling the multi-delete currency procedure.
    ''' </summary>
    Public Function DeleteCurrencyWithSP(ByVal EditedCurrency As List(Of Currency), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim tAuthorizedUser As User = Nothing
        If IsCommit Then
            ' The check runs only when committing; a denied user gets False before any database
            ' work.
            If Not CheckDeleteAuthorization(ModuleItemTypes.MataUang, tAuthorizedUser) Then
                Return False
            End If
        End If

        Try
            BeginTransaction()
            Dim tListNo As String = ""
            Dim t = From tLbl As Currency In EditedCurrency Select tLbl.CurrencyNo
            ' CurrencyNos are joined with commas. An empty list sends "".
            tListNo = String.Join(",", t.ToArray)

            Dim tParams As New List(Of System.Data.Common.DbParameter)

            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", tListNo)
            tParams.Add(param)

            param = New SqlParameter("@QuickCalc", QuickCalc)
            tParams.Add(param)

            param = New SqlParameter("@IsCommit", IsCommit)
            tParams.Add(param)

            Dim tUsrName = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", tUsrName)
            tParams.Add(param)

            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            ' The procedure receives the joined CurrencyNo list and fills the error text, the XML
            ' and the count.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteCurrencyWithSP, tParams.ToArray, True)

            Dim Output As System.Data.Common.DbParameter
            Output = (From tParam As System.Data.Common.DbParameter In tParams
                        Where tParam.ParameterName = _ErrorParamText
                        Select tParam).FirstOrDefault
            Dim tErrorString As String = ""
            tErrorString = DBParameterValueToString(Output)

            Output = (From tParam As System.Data.Common.DbParameter In tParams
                        Where tParam.ParameterName = XMLParameter
                        Select tParam).FirstOrDefault
            ' OldObject carries the XML output back to the caller.
            OldObject = DBParameterValueToXElement(Output)

            Output = (From tParam As System.Data.Common.DbParameter In tParams
                        Where tParam.ParameterName = ParamSuccessCount
                        Select tParam).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(Output)

            ' The transaction is committed only on a committing call; otherwise it stays open
            ' after the method returns.
            If IsCommit Then
                Commit()
            End If

            ' Error text from the procedure is raised as Critical even if some rows were deleted.
            If tErrorString IsNot Nothing AndAlso tErrorString.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, tErrorString, ErrorInfo.ErrorType.Critical))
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
            ' The exception message is raised with code 38 after rollback, and the result defaults
            ' to False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

#Region "Sales Team"
    ''' <summary>
    ''' Removes the given sales teams by the Term pattern, authorizing against
    ''' ModuleItemTypes.SalesTeam and calling the multi-delete sales-team procedure.
    ''' </summary>
    Public Function DeleteSalesTeamWithSP(ByVal EditedSalesTeam As List(Of SalesTeam), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim tAuthorizedUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.SalesTeam, tAuthorizedUser) Then
                Return False
            End If
        End If

        Try
            BeginTransaction()
            Dim tListNo As String = ""
            Dim t = From tLbl As SalesTeam In EditedSalesTeam Select tLbl.SalesTeamNo
            ' SalesTeamNos are joined with commas. An empty list sends "".
            tListNo = String.Join(",", t.ToArray)

            Dim tParams As New List(Of System.Data.Common.DbParameter)

            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", tListNo)
            tParams.Add(param)

            param = New SqlParameter("@QuickCalc", QuickCalc)
            tParams.Add(param)

            param = New SqlParameter("@IsCommit", IsCommit)
            tParams.Add(param)

            ' The user name goes to the procedure as @UserName, and is empty when LoginUser is
            ' Nothing.
            Dim tUsrName = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", tUsrName)
            tParams.Add(param)

            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            tParams.Add(param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSalesTeamWithSP, tParams.ToArray, True)

            Dim Output As System.Data.Common.DbParameter
            Output = (From tPrm As System.Data.Common.DbParameter In tParams
                        Where tPrm.ParameterName = _ErrorParamText
                        Select tPrm).FirstOrDefault
            Dim tErrorString As String = ""
            tErrorString = DBParameterValueToString(Output)

            Output = (From tPrm As System.Data.Common.DbParameter In tParams
                        Where tPrm.ParameterName = XMLParameter
                        Select tPrm).FirstOrDefault
            OldObject = DBParameterValueToXElement(Output)

            Output = (From tPrm As System.Data.Common.DbParameter In tParams
                        Where tPrm.ParameterName = ParamSuccessCount
                        Select tPrm).FirstOrDefault
            ' Whatever integer the procedure puts in the count output decides the result below.
            Dim SuccessCount As Integer = DBParameterValueToInteger(Output)

            ' Commit comes before any messages are raised, so event handlers see a committed
            ' delete on committing calls.
            If IsCommit Then
                Commit()
            End If

            If tErrorString IsNot Nothing AndAlso tErrorString.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, tErrorString, ErrorInfo.ErrorType.Critical))
            End If

            ' Only a committing call raises the success or no-data message; a non-committing call
            ' returns the Boolean alone.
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
            ' Rolls back the open transaction, raises code 38 with the exception text, and returns
            ' the default False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

End Class
End Namespace
