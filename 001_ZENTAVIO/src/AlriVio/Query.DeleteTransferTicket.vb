' Deletes batches of outgoing item transfers, warehouse transfers, customer down payments, ticket
' categories and tickets, each batch through one stored procedure call. Every method joins the
' record numbers into a comma-separated list. It passes that list to the procedure with QuickCalc,
' IsCommit and the login user name, then reads back three output parameters: error text, an XML
' value handed to the caller through OldObject, and a count of deleted records. The item transfer,
' warehouse transfer and down payment deletes first reverse each record's stock or posting inside
' the transaction begun for the call. With IsCommit True, the delete authorization is checked
' before anything starts and every outcome is raised through OnErrorOccured. An exception rolls
' back, is raised with code CR00040, and the function returns False.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel
Imports System.Transactions
Imports System.Windows.Forms

Namespace AlriVio
Partial Public Class Query
    Inherits AdoNetOOP.SQLFramework


    ''' <summary>
    ''' Deletes the given outgoing item transfers in one stored procedure call, their stock taken back
    ''' first as DeleteItemTransferOut does, and returns True when at least one was deleted. OldObject
    ''' receives the XML the procedure returns. With IsCommit False, the authorization check, Commit and
    ''' all outcome messages are skipped, so only the return value and OldObject carry the result. After an exception the Catch falls through and
    ''' the function returns False.
    ''' </summary>
    Public Function DeleteItemTransferOutWithSP(ByVal EditedItemTransferOut As List(Of ItemTransferOut), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim user As User = Nothing
            If IsCommit Then
                ' A failed check returns False before BeginTransaction, so there is nothing to
                ' commit or roll back.
                If Not CheckDeleteAuthorization(ModuleItemTypes.BarangKeluar, user) Then Return False
            End If
            BeginTransaction()
            Dim ListNo As String = ""
            ' Numbers are joined in list order, e.g. TO-1 and TO-2 become "TO-1,TO-2"; an empty
            ' list gives an empty @ListNo.
            ListNo = String.Join(",", EditedItemTransferOut.Select(Function(p) p.ItemTransferOutNo).ToArray())

            Dim param As List(Of DbParameter) = New List(Of DbParameter)
            Dim objParam As SqlParameter

            objParam = New SqlParameter("@ListNo", ListNo)
            param.Add(objParam)

            objParam = New SqlParameter("@QuickCalc", QuickCalc)
            param.Add(objParam)

            objParam = New SqlParameter("@IsCommit", IsCommit)
            param.Add(objParam)

            ' Without a logged-in user the procedure gets an empty string, not a null parameter.
            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            objParam = New SqlParameter("@UserName", UserName)
            param.Add(objParam)

            ' In SqlClient a size of -1 makes this a varchar(max) output, so the procedure's error
            ' text is not cut to a fixed length.
            objParam = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            ' The XML returned in this output is what reaches the caller through OldObject.
            objParam = New SqlParameter(XMLParameter, SqlDbType.Xml)
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            ' The deleted-record count decides the commit or rollback below and the Boolean
            ' result.
            objParam = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            objParam.Value = 0
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            ' As DeleteItemTransferOut: each transfer's quantities are taken back out of the stock totals.
            For Each T In EditedItemTransferOut
                ' This runs before the procedure call, so each transfer is taken back while its
                ' rows still exist.
                TakeBackItemTransferOut(T)
            Next
            ' When the call returns, ADO.NET has written the output values into the same parameter
            ' objects held in param, so they are found again below by name.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteItemTransferOutWithSP, param.ToArray, True)

            Dim dbParam As DbParameter = (From p In param Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault
            Dim errorText As String = ""
            errorText = DBParameterValueToString(dbParam)
            dbParam = (From p In param Where p.ParameterName = XMLParameter Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(dbParam)
            dbParam = (From p In param Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault
            Dim successCount As Int32 = DBParameterValueToInteger(dbParam)
            ' A list the procedure refuses (it deletes none) takes back no stock either.
            If IsCommit Then
                ' The transaction is ended here only when IsCommit is True; with False, this
                ' method calls neither Commit nor RollBack.
                If successCount > 0 Then Commit() Else RollBack()
            End If
            ' Error text is reported on its own; a list the procedure refuses deletes none.
            If errorText IsNot Nothing AndAlso errorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, errorText, ErrorInfo.ErrorType.Critical))
            End If
            If successCount > 0 Then
                If IsCommit Then
                    ' Example: a count of 3 raises the text "3" followed by _SuccessDeleteMsg, as
                    ' Information.
                    OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, successCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    ' A zero count is raised only when committing; with IsCommit False, the False
                    ' return is the caller's only sign.
                    OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.CR00040, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes the listed warehouse transfers through MultiDeleteWarehouseTransferWithSP, after
    ''' calling PostWarehouseTransfer with -1 for each, and returns True when the procedure reports
    ''' at least one deletion.
    ''' </summary>
    Public Function DeleteWarehouseTransferWithSP(ByVal EditedWarehouseTransfer As List(Of WarehouseTransfer), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim user As User = Nothing
        If IsCommit Then
            ' The check and BeginTransaction sit outside the Try, so an exception from either goes
            ' to the caller instead of to the Catch below.
            If Not CheckDeleteAuthorization(ModuleItemTypes.BarangKeluar, user) Then Return False
        End If
        BeginTransaction()
        Try

            Dim ListNo As String = ""
            ' Example: WT-7 and WT-9 become "WT-7,WT-9"; the procedure receives the whole batch in
            ' this single string.
            ListNo = String.Join(",", EditedWarehouseTransfer.Select(Function(p) p.WarehouseTransferNo).ToArray())

            Dim param As List(Of DbParameter) = New List(Of DbParameter)
            Dim objParam As SqlParameter

            objParam = New SqlParameter("@ListNo", ListNo)
            param.Add(objParam)

            objParam = New SqlParameter("@QuickCalc", QuickCalc)
            param.Add(objParam)

            objParam = New SqlParameter("@IsCommit", IsCommit)
            param.Add(objParam)

            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            objParam = New SqlParameter("@UserName", UserName)
            param.Add(objParam)

            objParam = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            objParam = New SqlParameter(XMLParameter, SqlDbType.Xml)
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            objParam = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            objParam.Value = 0
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            ' Each transfer is posted with -1 by its number before the procedure deletes it,
            ' inside the transaction begun above.
            EditedWarehouseTransfer.ForEach(Sub(T) PostWarehouseTransfer(T.WarehouseTransferNo, -1))
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteWarehouseTransferWithSP, param.ToArray, True)

            Dim dbParam As DbParameter = (From p In param Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault
            Dim errorText As String = ""
            errorText = DBParameterValueToString(dbParam)
            dbParam = (From p In param Where p.ParameterName = XMLParameter Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(dbParam)
            dbParam = (From p In param Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault
            Dim successCount As Int32 = DBParameterValueToInteger(dbParam)
            ' The count is not consulted here: with IsCommit True the transaction always commits,
            ' the PostWarehouseTransfer calls above included, and with False it is neither
            ' committed nor rolled back.
            If IsCommit Then Commit()
            If errorText IsNot Nothing AndAlso errorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, errorText, ErrorInfo.ErrorType.Critical))
            End If
            If successCount > 0 Then
                If IsCommit Then
                    ' Example: a count of 2 raises "2" followed by _SuccessDeleteMsg.
                    OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, successCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            RollBack()
            ' No Return follows the Catch, so the function ends with its default value False.
            OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.CR00040, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes the listed customer down payments through MultiDeleteCustomerDPWithSP after
    ''' reversing each one's posting, and returns True when at least one was deleted.
    ''' </summary>
    Public Function DeleteCustomerDPWithSP(ByVal EditedDP As List(Of CustomerDownPayment), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim user As User = Nothing
        If IsCommit Then
            ' Down payments are checked against the DPPenjualan module type, unlike the two
            ' transfer deletes.
            If Not CheckDeleteAuthorization(ModuleItemTypes.DPPenjualan, user) Then Return False
        End If
        BeginTransaction()
        Try

            Dim ListNo As String = ""
            ' Example: down payments DP-1, DP-2 and DP-3 become "DP-1,DP-2,DP-3".
            ListNo = String.Join(",", EditedDP.Select(Function(p) p.CustomerDownPaymentNo).ToArray())

            Dim param As List(Of DbParameter) = New List(Of DbParameter)
            Dim objParam As SqlParameter

            objParam = New SqlParameter("@ListNo", ListNo)
            param.Add(objParam)

            objParam = New SqlParameter("@QuickCalc", QuickCalc)
            param.Add(objParam)

            objParam = New SqlParameter("@IsCommit", IsCommit)
            param.Add(objParam)

            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            objParam = New SqlParameter("@UserName", UserName)
            param.Add(objParam)

            objParam = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            objParam = New SqlParameter(XMLParameter, SqlDbType.Xml)
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            objParam = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            objParam.Value = 0
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            ' Each down payment is read again from the database by its number with _XLOCK, rather
            ' than taken from the edited object, and that stored copy is passed to PostDownPayment
            ' with True and -1.
            EditedDP.ForEach(Sub(D) PostDownPayment(SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, D.CustomerDownPaymentNo, _XLOCK), True, -1))
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteCustomerDPWithSP, param.ToArray, True)

            Dim dbParam As DbParameter = (From p In param Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault
            Dim errorText As String = ""
            errorText = DBParameterValueToString(dbParam)
            dbParam = (From p In param Where p.ParameterName = XMLParameter Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(dbParam)
            dbParam = (From p In param Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault
            Dim successCount As Int32 = DBParameterValueToInteger(dbParam)
            ' A list the procedure refuses (it deletes none) takes back no posting either, nor does an
            ' edit's delete that removes nothing: its caller goes no further.
            If IsCommit Then
                If successCount > 0 Then Commit() Else RollBack()
            ElseIf successCount = 0 Then
                ' This is the only method here that rolls back a zero count when IsCommit is
                ' False, which also undoes the PostDownPayment calls above.
                RollBack()
            End If
            If errorText IsNot Nothing AndAlso errorText.Trim <> "" Then
                ' Error text is raised even when the count is positive, so one call can report
                ' both an error and a success.
                OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, errorText, ErrorInfo.ErrorType.Critical))
            End If
            If successCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, successCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                ' With IsCommit False a False result is already rolled back, so the caller sees no
                ' posting change.
                Return False
            End If
        Catch ex As Exception
            RollBack()
            ' After this the function ends with its default False.
            OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.CR00040, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes ticket categories through MultiDeleteTicketCategoryWithSP. No posting is reversed
    ''' beforehand, so the procedure call is the only change this method makes in its transaction.
    ''' </summary>
    Public Function DeleteTicketCategoryWithSP(ByVal EditedTicketCategory As List(Of TicketCategory), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim user As User = Nothing
            If IsCommit Then
                ' Here the check sits inside the Try, so an exception it throws reaches the Catch
                ' and its RollBack.
                If Not CheckDeleteAuthorization(ModuleItemTypes.TicketCategory, user) Then Return False
            End If
            BeginTransaction()
            Dim ListNo As String = ""
            ' Example: categories C1 and C2 become "C1,C2".
            ListNo = String.Join(",", EditedTicketCategory.Select(Function(p) p.TicketCategoryNo).ToArray())

            Dim param As List(Of DbParameter) = New List(Of DbParameter)
            Dim objParam As SqlParameter

            objParam = New SqlParameter("@ListNo", ListNo)
            param.Add(objParam)

            objParam = New SqlParameter("@QuickCalc", QuickCalc)
            param.Add(objParam)

            objParam = New SqlParameter("@IsCommit", IsCommit)
            param.Add(objParam)

            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            objParam = New SqlParameter("@UserName", UserName)
            param.Add(objParam)

            objParam = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            objParam = New SqlParameter(XMLParameter, SqlDbType.Xml)
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            objParam = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            objParam.Value = 0
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTicketCategoryWithSP, param.ToArray, True)

            Dim dbParam As DbParameter = (From p In param Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault
            Dim errorText As String = ""
            errorText = DBParameterValueToString(dbParam)
            dbParam = (From p In param Where p.ParameterName = XMLParameter Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(dbParam)
            dbParam = (From p In param Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault
            Dim successCount As Int32 = DBParameterValueToInteger(dbParam)
            ' As in the warehouse transfer delete, IsCommit True commits whatever the count, and
            ' IsCommit False leaves the transaction without Commit or RollBack.
            If IsCommit Then Commit()
            If errorText IsNot Nothing AndAlso errorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, errorText, ErrorInfo.ErrorType.Critical))
            End If
            If successCount > 0 Then
                If IsCommit Then
                    ' Example: a count of 4 raises "4" followed by _SuccessDeleteMsg.
                    OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, successCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            RollBack()
            ' No Return follows, so the function yields False after an exception.
            OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.CR00040, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes tickets through MultiDeleteTicketWithSP. The flow matches the ticket category
    ''' delete, with the Ticket module type and its own procedure.
    ''' </summary>
    Public Function DeleteTicketWithSP(ByVal EditedTicket As List(Of Ticket), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim user As User = Nothing
            If IsCommit Then
                ' The Ticket module type governs this check; a refusal returns False before
                ' BeginTransaction.
                If Not CheckDeleteAuthorization(ModuleItemTypes.Ticket, user) Then Return False
            End If
            BeginTransaction()
            Dim ListNo As String = ""
            ' Example: tickets T-10 and T-11 become "T-10,T-11".
            ListNo = String.Join(",", EditedTicket.Select(Function(p) p.TicketNo).ToArray())

            Dim param As List(Of DbParameter) = New List(Of DbParameter)
            Dim objParam As SqlParameter

            objParam = New SqlParameter("@ListNo", ListNo)
            param.Add(objParam)

            objParam = New SqlParameter("@QuickCalc", QuickCalc)
            param.Add(objParam)

            objParam = New SqlParameter("@IsCommit", IsCommit)
            param.Add(objParam)

            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            objParam = New SqlParameter("@UserName", UserName)
            param.Add(objParam)

            objParam = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            objParam = New SqlParameter(XMLParameter, SqlDbType.Xml)
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            objParam = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            objParam.Value = 0
            objParam.Direction = ParameterDirection.Output
            param.Add(objParam)

            ' Only the procedure acts on the tickets; no stock or posting is reversed first.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTicketWithSP, param.ToArray, True)

            Dim dbParam As DbParameter = (From p In param Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault
            Dim errorText As String = ""
            errorText = DBParameterValueToString(dbParam)
            dbParam = (From p In param Where p.ParameterName = XMLParameter Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(dbParam)
            dbParam = (From p In param Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault
            Dim successCount As Int32 = DBParameterValueToInteger(dbParam)
            ' IsCommit True commits even when the count is zero.
            If IsCommit Then Commit()
            If errorText IsNot Nothing AndAlso errorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, errorText, ErrorInfo.ErrorType.Critical))
            End If
            If successCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, successCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    ' A zero count is raised as Critical only when committing.
                    OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.RH00001, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            RollBack()
            ' The function then ends with its default value False.
            OnErrorOccured(Me, New ErrorInfo(MessageGeneratorCode.CR00040, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

End Class
End Namespace
