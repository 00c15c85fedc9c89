' Deletes batches of records of five kinds (transaction point types, table statuses,
' TherapystStatus rows, history points and sales vouchers) by sending their numbers to a stored
' procedure in one call per batch. Every method follows the same path: an optional
' delete-permission check, BeginTransaction, a comma-joined number list plus session values as
' inputs, and three output parameters for error text, old-row XML and a success count. Commit runs
' only when IsCommit is true. Results reach the caller three ways: the Boolean return, the ByRef
' OldObject, and messages raised through OnErrorOccured. All five rely on the inherited
' transaction helpers, LoginUser and QuickCalc.
Imports ZENTAVIO.AlriVio.DBTableName
Imports System.Drawing.Design
Imports System.Linq.Dynamic
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports IxroRel.BaseClass
Imports System.Xml.Linq
Imports System.Data.Common
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Variables"
#End Region

#Region "Methods"
    ''' <summary>
    ''' Returns True only when the procedure reports at least one deleted row. With IsCommit false
    ''' it skips the permission check, the commit and the count messages, but a non-blank error text
    ''' is still raised.
    ''' </summary>
    Public Function DeleteTransactionPointTypeWithSP(ByVal EditedTransactionPointType As List(Of TransactionPointType), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim UserAuth As User = Nothing
            If IsCommit Then
                ' The permission check runs before BeginTransaction, so a refusal returns False
                ' with no transaction open and OldObject left as the caller passed it.
                If Not CheckDeleteAuthorization(ModuleItemTypes.JenisTransaksiPoin, UserAuth) Then Return False
            End If
            ' Everything from here up to Commit runs inside the transaction; any exception is
            ' caught below and rolled back.
            BeginTransaction()
            Dim StringItemDeleted As String = ""
            Dim ListTransactionPointTypeNo = From Item In EditedTransactionPointType Select Item.TransactionPointTypeNo
            ' The numbers become the single @ListNo value, e.g. items numbered 3, 7 and 12 give
            ' "3,7,12". An empty list gives an empty string, and the count check below then
            ' decides the result.
            StringItemDeleted = String.Join(",", ListTransactionPointTypeNo.ToArray)
            Dim DBParam As New List(Of DbParameter)
            Dim SQLParam As SqlClient.SqlParameter
            SQLParam = New SqlClient.SqlParameter("@ListNo", StringItemDeleted)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter("@QuickCalc", QuickCalc)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter("@IsCommit", IsCommit)
            DBParam.Add(SQLParam)
            ' With no LoginUser the procedure receives an empty user name rather than null.
            Dim _UserName As String = If(LoginUser Is Nothing, "", LoginUser.UserName)
            SQLParam = New SqlClient.SqlParameter("@UserName", _UserName)
            DBParam.Add(SQLParam)
            ' Size -1 declares the error output as varchar(max), so long messages from the
            ' procedure are not cut off.
            SQLParam = New SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml)
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int)
            SQLParam.Value = 0
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            ' All seven parameters go in one array, so the procedure sees the inputs and fills the
            ' outputs in a single round trip.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTransactionPointTypeWihtSP, DBParam.ToArray, True)
            Dim PObj As DbParameter
            ' The list holds the same parameter objects that were passed in the array, so values
            ' written during execution are read back here by name.
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = _ErrorParamText Select item).FirstOrDefault
            Dim ErrMessage As String = ""
            ErrMessage = DBParameterValueToString(PObj)
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = XMLParameter Select item).FirstOrDefault
            OldObject = DBParameterValueToXElement(PObj)
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = ParamSuccessCount Select item).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(PObj)
            ' Commit happens before any message is raised, so OnErrorOccured handlers see the
            ' deletion already committed. When IsCommit is false this method neither commits nor
            ' rolls back unless an exception occurs.
            If IsCommit Then Commit()
            ' A non-blank error text is raised as Critical but does not stop the method. The
            ' success count still decides the result, so one batch can raise both an error and a
            ' success message.
            If Not ErrMessage Is Nothing AndAlso Not ErrMessage.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMessage, ErrorInfo.ErrorType.Critical))
            End If
            If SuccessCount > 0 Then
                ' The count is prefixed to the message text, e.g. 4 deleted rows gives "4"
                ' followed by _SuccessDeleteMsg.
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            ' Any exception, including one thrown by Commit, is rolled back and raised with code
            ' 38. The function then leaves the Try without a Return and yields False, the Boolean
            ' default. OldObject keeps whatever value it held when the failure happened.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes TableStatus items by their TableStatusNo, using the same permission, transaction and
    ''' output-parameter flow as DeleteTransactionPointTypeWithSP.
    ''' </summary>
    Public Function DeleteTableStatusWithSP(ByVal EditedTableStatus As List(Of TableStatus), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim UserAuth As User = Nothing
            If IsCommit Then
                ' The authorization is checked against ModuleItemTypes.TableStatus, and only when
                ' the call will commit.
                If Not CheckDeleteAuthorization(ModuleItemTypes.TableStatus, UserAuth) Then Return False
            End If
            BeginTransaction()
            Dim StringItemDeleted As String = ""
            Dim ListTableStatusNo = From Item In EditedTableStatus Select Item.TableStatusNo
            ' Duplicate numbers are not removed, e.g. 5, 5 and 9 are sent as "5,5,9"; any handling
            ' of repeats is left to the procedure.
            StringItemDeleted = String.Join(",", ListTableStatusNo.ToArray)
            Dim DBParam As New List(Of DbParameter)
            Dim SQLParam As SqlClient.SqlParameter
            SQLParam = New SqlClient.SqlParameter("@ListNo", StringItemDeleted)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter("@QuickCalc", QuickCalc)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter("@IsCommit", IsCommit)
            DBParam.Add(SQLParam)
            Dim _UserName As String = If(LoginUser Is Nothing, "", LoginUser.UserName)
            SQLParam = New SqlClient.SqlParameter("@UserName", _UserName)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            ' The XML output carries the procedure's snapshot of the affected rows, which becomes
            ' OldObject.
            SQLParam = New SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml)
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int)
            SQLParam.Value = 0
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            ' MultiDeleteTableStatusWithSP receives @IsCommit as well, so the procedure itself
            ' also knows whether this call will be committed.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTableStatusWithSP, DBParam.ToArray, True)
            Dim PObj As DbParameter
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = _ErrorParamText Select item).FirstOrDefault
            Dim ErrMessage As String = ""
            ErrMessage = DBParameterValueToString(PObj)
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = XMLParameter Select item).FirstOrDefault
            OldObject = DBParameterValueToXElement(PObj)
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = ParamSuccessCount Select item).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(PObj)
            ' The commit depends only on IsCommit, not on SuccessCount, so a batch that deleted
            ' nothing is still committed.
            If IsCommit Then Commit()
            If Not ErrMessage Is Nothing AndAlso Not ErrMessage.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMessage, ErrorInfo.ErrorType.Critical))
            End If
            If SuccessCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            Else
                ' The no-data message is Critical and raised only for committing calls. A
                ' non-committing call that deleted nothing returns False silently, apart from any
                ' error text.
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            ' RollBack undoes the transaction opened at BeginTransaction; a refused permission
            ' check never reaches this point because it returns earlier.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes TherapystStatus items by their TherapystStatusNo through
    ''' MultiDeleteTherapystStatusWithSP, with results reported the same way as for the other four
    ''' kinds.
    ''' </summary>
    Public Function DeleteTherapystStatusWithSP(ByVal EditedTherapystStatus As List(Of TherapystStatus), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim UserAuth As User = Nothing
            If IsCommit Then
                ' Permission is looked up for ModuleItemTypes.TherapystStatus. A False here is
                ' indistinguishable to the caller from a batch that deleted nothing.
                If Not CheckDeleteAuthorization(ModuleItemTypes.TherapystStatus, UserAuth) Then Return False
            End If
            BeginTransaction()
            Dim StringItemDeleted As String = ""
            Dim ListTherapystStatusNo = From Item In EditedTherapystStatus Select Item.TherapystStatusNo
            StringItemDeleted = String.Join(",", ListTherapystStatusNo.ToArray)
            Dim DBParam As New List(Of DbParameter)
            Dim SQLParam As SqlClient.SqlParameter
            SQLParam = New SqlClient.SqlParameter("@ListNo", StringItemDeleted)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter("@QuickCalc", QuickCalc)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter("@IsCommit", IsCommit)
            DBParam.Add(SQLParam)
            ' The user name is read from LoginUser at call time, so a change of login between
            ' calls changes what the procedure records.
            Dim _UserName As String = If(LoginUser Is Nothing, "", LoginUser.UserName)
            SQLParam = New SqlClient.SqlParameter("@UserName", _UserName)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml)
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            ' Only this count, not a rows-affected figure from ExecuteNonQuery, decides the return
            ' value below.
            SQLParam = New SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int)
            SQLParam.Value = 0
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTherapystStatusWithSP, DBParam.ToArray, True)
            Dim PObj As DbParameter
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = _ErrorParamText Select item).FirstOrDefault
            Dim ErrMessage As String = ""
            ErrMessage = DBParameterValueToString(PObj)
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = XMLParameter Select item).FirstOrDefault
            ' If the procedure leaves the XML output empty, OldObject receives whatever
            ' DBParameterValueToXElement yields for that value.
            OldObject = DBParameterValueToXElement(PObj)
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = ParamSuccessCount Select item).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(PObj)
            If IsCommit Then Commit()
            If Not ErrMessage Is Nothing AndAlso Not ErrMessage.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMessage, ErrorInfo.ErrorType.Critical))
            End If
            ' A count of 2 out of 3 requested rows still returns True; partial success is only
            ' visible through the number in the message.
            If SuccessCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes HistoryPoint items listed by HistoryPointNo in one stored-procedure call, checked
    ''' against ModuleItemTypes.HistoryPoint when committing.
    ''' </summary>
    Public Function DeleteHistoryPointWithSP(ByVal EditedHistoryPoint As List(Of HistoryPoint), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim UserAuth As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.HistoryPoint, UserAuth) Then Return False
            End If
            BeginTransaction()
            Dim StringItemDeleted As String = ""
            Dim ListHistoryPointNo = From Item In EditedHistoryPoint Select Item.HistoryPointNo
            ' String.Join takes the numbers in list order, so the procedure receives them in the
            ' order the caller supplied.
            StringItemDeleted = String.Join(",", ListHistoryPointNo.ToArray)
            Dim DBParam As New List(Of DbParameter)
            Dim SQLParam As SqlClient.SqlParameter
            SQLParam = New SqlClient.SqlParameter("@ListNo", StringItemDeleted)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter("@QuickCalc", QuickCalc)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter("@IsCommit", IsCommit)
            DBParam.Add(SQLParam)
            ' Only the name is sent, never the User object itself.
            Dim _UserName As String = If(LoginUser Is Nothing, "", LoginUser.UserName)
            SQLParam = New SqlClient.SqlParameter("@UserName", _UserName)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml)
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int)
            SQLParam.Value = 0
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteHistoryPointWithSP, DBParam.ToArray, True)
            Dim PObj As DbParameter
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = _ErrorParamText Select item).FirstOrDefault
            Dim ErrMessage As String = ""
            ErrMessage = DBParameterValueToString(PObj)
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = XMLParameter Select item).FirstOrDefault
            ' OldObject is assigned before the commit, so a failing Commit still leaves it holding
            ' the returned XML.
            OldObject = DBParameterValueToXElement(PObj)
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = ParamSuccessCount Select item).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(PObj)
            If IsCommit Then Commit()
            If Not ErrMessage Is Nothing AndAlso Not ErrMessage.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMessage, ErrorInfo.ErrorType.Critical))
            End If
            ' SuccessCount stays 0 unless the procedure sets it, so a procedure that reports
            ' nothing makes the method return False.
            If SuccessCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes SalesVoucher items by SalesVoucherNo via MultiDeleteSalesVoucherWithSP. It returns
    ''' True for a positive reported count, False for zero, a refused permission or an exception.
    ''' </summary>
    Public Function DeleteSalesVoucherWithSP(ByVal EditedSalesVoucher As List(Of SalesVoucher), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim UserAuth As User = Nothing
            If IsCommit Then
                ' With IsCommit false this check is skipped entirely, so non-committing calls run
                ' the procedure for users without delete rights.
                If Not CheckDeleteAuthorization(ModuleItemTypes.SalesVoucher, UserAuth) Then Return False
            End If
            BeginTransaction()
            Dim StringItemDeleted As String = ""
            Dim ListSalesVoucherNo = From Item In EditedSalesVoucher Select Item.SalesVoucherNo
            ' Numbers are not quoted or escaped, so any number containing a comma would be split
            ' into separate entries when the procedure reads the list.
            StringItemDeleted = String.Join(",", ListSalesVoucherNo.ToArray)
            Dim DBParam As New List(Of DbParameter)
            Dim SQLParam As SqlClient.SqlParameter
            SQLParam = New SqlClient.SqlParameter("@ListNo", StringItemDeleted)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter("@QuickCalc", QuickCalc)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter("@IsCommit", IsCommit)
            DBParam.Add(SQLParam)
            Dim _UserName As String = If(LoginUser Is Nothing, "", LoginUser.UserName)
            SQLParam = New SqlClient.SqlParameter("@UserName", _UserName)
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml)
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            SQLParam = New SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int)
            SQLParam.Value = 0
            SQLParam.Direction = ParameterDirection.Output
            DBParam.Add(SQLParam)
            ' Output values are only meaningful after this call returns, which is why the
            ' read-backs follow it.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSalesVoucherWithSP, DBParam.ToArray, True)
            Dim PObj As DbParameter
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = _ErrorParamText Select item).FirstOrDefault
            Dim ErrMessage As String = ""
            ErrMessage = DBParameterValueToString(PObj)
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = XMLParameter Select item).FirstOrDefault
            OldObject = DBParameterValueToXElement(PObj)
            PObj = (From item As DbParameter In DBParam Where item.ParameterName = ParamSuccessCount Select item).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(PObj)
            ' Committing first means a failure while raising the messages below cannot undo the
            ' deletion.
            If IsCommit Then Commit()
            If Not ErrMessage Is Nothing AndAlso Not ErrMessage.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMessage, ErrorInfo.ErrorType.Critical))
            End If
            If SuccessCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            Else
                ' A zero count with IsCommit true raises the no-data message after the commit has
                ' already run.
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            ' Error code 38 marks exceptions caught here, while messages from the procedure and
            ' the count checks use code 1.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

End Class
End Namespace
