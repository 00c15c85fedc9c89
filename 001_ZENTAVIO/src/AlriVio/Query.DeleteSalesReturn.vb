' Deletes lists of sales returns, customer payments, users, ticket departments and services by
' handing their keys to one stored procedure per kind, inside a transaction opened on this query
' object. Each delete follows the same path: it checks delete authorization when the call will
' commit, opens the transaction, joins the records' keys into one comma-separated string, and adds
' the shared inputs plus three output parameters (error text, an XML snapshot, a success count).
' After the procedure runs, the outputs are found again in the same parameter list by name, using
' the selector and predicate pairs at the end. Results are reported through OnErrorOccured. The
' success count sets the Boolean result, and for sales returns and services it also decides commit
' or rollback.
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Data.Common

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Master Sub Modul"

#Region "PRIVATE VAR"

#End Region

    Public Function DeleteSalesReturnWithSP(ByVal EditedSalesReturn As List(Of SalesReturn), ByVal UpdatedDet As List(Of SalesReturnDetail), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim AuthUser As User = Nothing
            ' Only a committing call checks delete authorization. A refusal returns False before
            ' BeginTransaction, so there is nothing to roll back on that path.
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.ReturJual, AuthUser) Then
                    Return False
                End If
            End If
            ' The postings in the loop below, the procedure call and the output reads all come
            ' after this call and before the commit or rollback decision.
            BeginTransaction()
            Dim ListNo As String = ""
            ' The keys are joined in list order. For example, returns numbered SR01 and SR02 give
            ' "SR01,SR02". An empty list sends an empty string, and the returned count then
            ' decides the outcome.
            Dim ListNos As IEnumerable(Of String) = EditedSalesReturn.Select(New Func(Of SalesReturn, String)(AddressOf SalesReturnNo))
            ListNo = String.Join(",", ListNos.ToArray())
            Dim Params As New List(Of DbParameter)
            Dim Param As SqlParameter
            Param = New SqlParameter("@ListNo", ListNo)
            Params.Add(Param)
            ' QuickCalc is a member of this query object and goes to the procedure unchanged.
            Param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(Param)
            ' The same flag that gates authorization and commit here is also handed to the
            ' procedure.
            Param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(Param)
            Dim UpdatedDetNo As String = ""
            ' A null or empty detail list leaves @UpdatedDet as an empty string rather than a
            ' database null.
            If UpdatedDet IsNot Nothing AndAlso UpdatedDet.Count > 0 Then
                Dim DetNos As IEnumerable(Of String) = UpdatedDet.Select(New Func(Of SalesReturnDetail, String)(AddressOf SalesReturnDetailKey))
                If DetNos IsNot Nothing AndAlso DetNos.Count() > 0 Then UpdatedDetNo = String.Join(",", DetNos.ToArray())
            End If
            Param = New SqlParameter("@UpdatedDet", UpdatedDetNo)
            Params.Add(Param)
            ' With no logged-in user the procedure receives an empty user name.
            Dim LoginName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlParameter("@UserName", LoginName)
            Params.Add(Param)
            ' A size of -1 declares the varchar output with unlimited length, so long error text
            ' is not cut off.
            Param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            ' This XML output is what ends up in the ByRef OldObject after execution.
            Param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            ' The client starts the success count at 0. The value read back after the call decides
            ' the commit and the return value.
            Param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Param.Value = 0
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            ' Each return is posted once with -1 and the shared mResult before the procedure runs,
            ' while the returns it names are still undeleted. An exception here lands in the catch
            ' block and rolls back.
            For Each R In EditedSalesReturn
                PostSalesReturn(R.SalesReturnNo, -1, mResult)
            Next
            ' The procedure writes its outputs into the same parameter objects held in Params,
            ' which is why Params is searched afterwards instead of being rebuilt.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSalesReturnWithSP, Params.ToArray(), True)
            ' Where with the name test, then the identity Select and FirstOrDefault, yields the
            ' parameter named _ErrorParamText, or Nothing if no parameter has that name.
            Dim ResultParam As DbParameter = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsSalesReturnErrorParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf SalesReturnErrorParam)).FirstOrDefault()
            Dim ErrorText As String = ""
            ErrorText = DBParameterValueToString(ResultParam)
            ResultParam = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsSalesReturnXMLParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf SalesReturnXMLParam)).FirstOrDefault()
            ' OldObject is assigned on every path that reaches this line, including zero-count and
            ' non-committing calls.
            OldObject = DBParameterValueToXElement(ResultParam)
            ResultParam = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsSalesReturnSuccessParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf SalesReturnSuccessParam)).FirstOrDefault()
            ' For example, if the procedure deletes two of three listed returns, it reports 2,
            ' which here means commit and True.
            Dim SuccessCount As Integer = DBParameterValueToInteger(ResultParam)
            ' Commit comes after all outputs have been read. With IsCommit False, the transaction
            ' opened above is neither committed nor rolled back here.
            ' A list the procedure refuses (it deletes none) takes back no posting either.
            If IsCommit Then
                If SuccessCount > 0 Then Commit() Else RollBack()
            End If
            ' Error text is raised as Critical even when rows were deleted, so a caller can see an
            ' error and still get True. Text that is only whitespace is ignored.
            If ErrorText IsNot Nothing AndAlso ErrorText.Trim() <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            If SuccessCount > 0 Then
                ' With a count of 3 the message is "3" followed by _SuccessDeleteMsg. A
                ' non-committing call returns True silently.
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            ' A non-committing call with nothing deleted returns False without raising any
            ' message.
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            ' Any exception, from posting, the procedure or reading the outputs, rolls back and is
            ' reported with code 38, then execution falls through to the final Return False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Follows the sales return pattern without detail keys or mResult. Each payment's unposting is
    ''' prepared before the procedure and carried out after it, and a committing call commits
    ''' whatever the count.
    ''' </summary>
    Public Function DeleteCustomerPaymentWithSP(ByVal NewPayment As List(Of CustomerPayment), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim AuthUser As User = Nothing
            If IsCommit Then
                ' A refused authorization returns False before any payment is loaded or unposted.
                If Not CheckDeleteAuthorization(ModuleItemTypes.Pelunasan, AuthUser) Then
                    Return False
                End If
            End If
            BeginTransaction()
            Dim ListNo As String = ""
            Dim ListNos As IEnumerable(Of String) = NewPayment.Select(New Func(Of CustomerPayment, String)(AddressOf CustomerPaymentNo))
            ' For example, payments P1 and P2 give "P1,P2". Duplicated numbers in the list are
            ' sent twice, as they stand.
            ListNo = String.Join(",", ListNos.ToArray())
            Dim Params As New List(Of DbParameter)
            Dim Param As SqlParameter
            Param = New SqlParameter("@ListNo", ListNo)
            Params.Add(Param)
            Param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(Param)
            Param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(Param)
            Dim LoginName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlParameter("@UserName", LoginName)
            Params.Add(Param)
            Param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            Param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            Param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Param.Value = 0
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            ' ToList forces every payment to be reloaded by number with _XLOCK and passed to
            ' UnpostCustomerPayment now, before the procedure deletes the rows. Only the Actions
            ' it returns are kept for later. A lazy Select would run these loads after the
            ' deletion.
            Dim Rest As List(Of System.Action) = NewPayment.Select(Function(P) UnpostCustomerPayment(SelectObject(Of CustomerPayment)(DbColumns.CustomerPaymentNo, P.CustomerPaymentNo, _XLOCK))).ToList
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteCustomerPaymentWithSP, Params.ToArray(), True)
            ' The deferred actions run in list order after the procedure, but before the outputs
            ' are read and before the commit. A failure in one of them still reaches the catch
            ' block's RollBack.
            Rest.ForEach(Sub(A) A())
            Dim ResultParam As DbParameter = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsCustomerPaymentErrorParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf CustomerPaymentErrorParam)).FirstOrDefault()
            Dim ErrorText As String = ""
            ErrorText = DBParameterValueToString(ResultParam)
            ResultParam = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsCustomerPaymentXMLParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf CustomerPaymentXMLParam)).FirstOrDefault()
            OldObject = DBParameterValueToXElement(ResultParam)
            ResultParam = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsCustomerPaymentSuccessParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf CustomerPaymentSuccessParam)).FirstOrDefault()
            Dim SuccessCount As Integer = DBParameterValueToInteger(ResultParam)
            ' Unlike the sales return delete, a committing call commits here even when the count
            ' is 0.
            If IsCommit Then Commit()
            If ErrorText IsNot Nothing AndAlso ErrorText.Trim() <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            If SuccessCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Deletes users keyed by UserName through the same procedure pattern, with no posting or
    ''' unposting around the call.
    ''' </summary>
    Public Function DeleteUser(ByVal EditedUser As List(Of User), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim AuthUser As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.Users, AuthUser) Then
                    Return False
                End If
            End If
            BeginTransaction()
            Dim ListNo As String = ""
            Dim ListNos As IEnumerable(Of String) = EditedUser.Select(New Func(Of User, String)(AddressOf UserKey))
            ' For example, users admin and clerk give "admin,clerk".
            ListNo = String.Join(",", ListNos.ToArray())
            Dim Params As New List(Of DbParameter)
            Dim Param As SqlParameter
            Param = New SqlParameter("@ListNo", ListNo)
            Params.Add(Param)
            Param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(Param)
            Param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(Param)
            Dim LoginName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlParameter("@UserName", LoginName)
            Params.Add(Param)
            Param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            Param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            Param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Param.Value = 0
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            ' Outputs are written back into the objects in Params, and the three lookups below
            ' read them from there.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteUserWithSP, Params.ToArray(), True)
            Dim ResultParam As DbParameter = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsUserErrorParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf UserErrorParam)).FirstOrDefault()
            Dim ErrorText As String = ""
            ErrorText = DBParameterValueToString(ResultParam)
            ResultParam = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsUserXMLParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf UserXMLParam)).FirstOrDefault()
            OldObject = DBParameterValueToXElement(ResultParam)
            ResultParam = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsUserSuccessParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf UserSuccessParam)).FirstOrDefault()
            Dim SuccessCount As Integer = DBParameterValueToInteger(ResultParam)
            ' A committing call commits regardless of SuccessCount, and any error text is raised
            ' after the commit.
            If IsCommit Then Commit()
            If ErrorText IsNot Nothing AndAlso ErrorText.Trim() <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            If SuccessCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                ' True here does not mean committed: a non-committing call also reaches this line
                ' when rows were deleted.
                Return True
            End If
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Deletes ticket departments by their integer numbers. Apart from the key type, the steps and
    ''' the commit rule match the user delete.
    ''' </summary>
    Public Function DeleteTicketDepartmentWithSP(ByVal EditedTicketDepartment As List(Of TicketDepartment), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim AuthUser As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.TicketDepartment, AuthUser) Then
                    Return False
                End If
            End If
            BeginTransaction()
            Dim ListNo As String = ""
            Dim ListIds As IEnumerable(Of Integer) = EditedTicketDepartment.Select(New Func(Of TicketDepartment, Integer)(AddressOf TicketDepartmentId))
            ' The integer overload of String.Join formats each number, so departments 4 and 12
            ' give "4,12".
            ListNo = String.Join(Of Integer)(",", ListIds.ToArray())
            Dim Params As New List(Of DbParameter)
            Dim Param As SqlParameter
            Param = New SqlParameter("@ListNo", ListNo)
            Params.Add(Param)
            Param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(Param)
            Param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(Param)
            Dim LoginName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlParameter("@UserName", LoginName)
            Params.Add(Param)
            Param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            Param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            Param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Param.Value = 0
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            ' The procedure runs under the transaction begun above, and its three outputs are read
            ' back by name below.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTicketDepartmentWithSP, Params.ToArray(), True)
            Dim ResultParam As DbParameter = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsTicketDepartmentErrorParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf TicketDepartmentErrorParam)).FirstOrDefault()
            Dim ErrorText As String = ""
            ErrorText = DBParameterValueToString(ResultParam)
            ResultParam = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsTicketDepartmentXMLParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf TicketDepartmentXMLParam)).FirstOrDefault()
            OldObject = DBParameterValueToXElement(ResultParam)
            ResultParam = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsTicketDepartmentSuccessParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf TicketDepartmentSuccessParam)).FirstOrDefault()
            Dim SuccessCount As Integer = DBParameterValueToInteger(ResultParam)
            ' Commit happens on every committing call, including when nothing was deleted.
            If IsCommit Then Commit()
            If ErrorText IsNot Nothing AndAlso ErrorText.Trim() <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            If SuccessCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Deletes services by ServiceNo. Its commit rule is set apart below: commit when asked,
    ''' otherwise roll back only if nothing was deleted.
    ''' </summary>
    Public Function DeleteServiceWithSP(ByVal EditedService As List(Of Service), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim AuthUser As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.Services, AuthUser) Then
                    Return False
                End If
            End If
            BeginTransaction()
            Dim ListNo As String = ""
            Dim ListNos As IEnumerable(Of String) = EditedService.Select(New Func(Of Service, String)(AddressOf ServiceNo))
            ' For example, services S-1 and S-2 give "S-1,S-2"; an empty list sends an empty
            ' string.
            ListNo = String.Join(",", ListNos.ToArray())
            Dim Params As New List(Of DbParameter)
            Dim Param As SqlParameter
            Param = New SqlParameter("@ListNo", ListNo)
            Params.Add(Param)
            Param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(Param)
            Param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(Param)
            Dim LoginName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlParameter("@UserName", LoginName)
            Params.Add(Param)
            Param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            Param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            Param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Param.Value = 0
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            ' The outputs written back by this call feed the rollback choice that follows.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteServiceWithSP, Params.ToArray(), True)
            Dim ResultParam As DbParameter = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsServiceErrorParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf ServiceErrorParam)).FirstOrDefault()
            Dim ErrorText As String = ""
            ErrorText = DBParameterValueToString(ResultParam)
            ResultParam = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsServiceXMLParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf ServiceXMLParam)).FirstOrDefault()
            OldObject = DBParameterValueToXElement(ResultParam)
            ResultParam = Params.Where(New Func(Of DbParameter, Boolean)(AddressOf IsServiceSuccessParam)).Select(New Func(Of DbParameter, DbParameter)(AddressOf ServiceSuccessParam)).FirstOrDefault()
            Dim SuccessCount As Integer = DBParameterValueToInteger(ResultParam)
            ' Commit follows the output reads. A non-committing call leaves the transaction open
            ' here for the save that follows, unless nothing was deleted: the edit then goes no
            ' further, so it is rolled back.
            If IsCommit Then
                Commit()
            ElseIf SuccessCount = 0 Then
                RollBack()
            End If
            ' Error text is reported after the transaction has been committed or rolled back, so
            ' raising it cannot change that outcome.
            If ErrorText IsNot Nothing AndAlso ErrorText.Trim() <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            If SuccessCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            ' A zero count returns False on both committing and non-committing calls. The
            ' non-committing case has already been rolled back above.
            Return False
        Catch ex As Exception
            ' An exception in the procedure call or the output reads rolls back whatever the
            ' commit flag was.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

#End Region


#Region "Keys and output parameters of the list deletes above"

    ' Each delete above sends its records' keys, then reads its three output parameters back by name.
    Private Shared Function SalesReturnNo(ByVal Item As SalesReturn) As String
        ' These key selectors feed the Select calls through AddressOf. They are Shared because
        ' they read only the record passed in.
        Return Item.SalesReturnNo
    End Function

    Private Shared Function SalesReturnDetailKey(ByVal Item As SalesReturnDetail) As String
        ' Detail records contribute SalesReturnDetailNo, which makes up the @UpdatedDet list.
        Return Item.SalesReturnDetailNo
    End Function

    Private Shared Function CustomerPaymentNo(ByVal Item As CustomerPayment) As String
        ' The same number is used both in @ListNo and for the _XLOCK reload that precedes
        ' unposting.
        Return Item.CustomerPaymentNo
    End Function

    Private Shared Function UserKey(ByVal Item As User) As String
        ' Users are matched by UserName, so @ListNo carries names rather than numbers.
        Return Item.UserName
    End Function

    Private Shared Function TicketDepartmentId(ByVal Item As TicketDepartment) As Integer
        ' Returns TicketDepartmentNo as an Integer, which is why this is the only delete that
        ' joins numbers.
        Return Item.TicketDepartmentNo
    End Function

    Private Shared Function ServiceNo(ByVal Item As Service) As String
        ' Services contribute ServiceNo to their @ListNo.
        Return Item.ServiceNo
    End Function

    Private Function IsSalesReturnErrorParam(ByVal Param As DbParameter) As Boolean
        ' These name tests are instance methods because they compare against the same members the
        ' delete used when naming the outputs. Renaming a member changes both sides together.
        Return Param.ParameterName = _ErrorParamText
    End Function
    Private Shared Function SalesReturnErrorParam(ByVal Param As DbParameter) As DbParameter
        ' Identity selector: it returns the matched parameter unchanged, so FirstOrDefault yields
        ' the parameter itself or Nothing.
        Return Param
    End Function

    Private Function IsSalesReturnXMLParam(ByVal Param As DbParameter) As Boolean
        ' Matches the XML output whose value becomes OldObject.
        Return Param.ParameterName = XMLParameter
    End Function
    Private Shared Function SalesReturnXMLParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsSalesReturnSuccessParam(ByVal Param As DbParameter) As Boolean
        ' Matches the success-count output that decides commit and the return value for sales
        ' returns.
        Return Param.ParameterName = ParamSuccessCount
    End Function
    Private Shared Function SalesReturnSuccessParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsCustomerPaymentErrorParam(ByVal Param As DbParameter) As Boolean
        ' Each delete adds one parameter under _ErrorParamText, so this test picks out that one
        ' output.
        Return Param.ParameterName = _ErrorParamText
    End Function
    Private Shared Function CustomerPaymentErrorParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsCustomerPaymentXMLParam(ByVal Param As DbParameter) As Boolean
        ' Picks out the XML output for the payment delete, which is read only after the unposting
        ' actions have run.
        Return Param.ParameterName = XMLParameter
    End Function
    Private Shared Function CustomerPaymentXMLParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsCustomerPaymentSuccessParam(ByVal Param As DbParameter) As Boolean
        ' Picks out the payment success count. It sets only the return value and messages, because
        ' that delete commits unconditionally.
        Return Param.ParameterName = ParamSuccessCount
    End Function
    Private Shared Function CustomerPaymentSuccessParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsUserErrorParam(ByVal Param As DbParameter) As Boolean
        ' Finds the error-text output after the user procedure has run.
        Return Param.ParameterName = _ErrorParamText
    End Function
    Private Shared Function UserErrorParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsUserXMLParam(ByVal Param As DbParameter) As Boolean
        ' Finds the XML output that becomes OldObject for users.
        Return Param.ParameterName = XMLParameter
    End Function
    Private Shared Function UserXMLParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsUserSuccessParam(ByVal Param As DbParameter) As Boolean
        ' Finds the user success count, which becomes the count in the success message.
        Return Param.ParameterName = ParamSuccessCount
    End Function
    Private Shared Function UserSuccessParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsTicketDepartmentErrorParam(ByVal Param As DbParameter) As Boolean
        ' Finds the error-text output for the ticket department delete.
        Return Param.ParameterName = _ErrorParamText
    End Function
    Private Shared Function TicketDepartmentErrorParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsTicketDepartmentXMLParam(ByVal Param As DbParameter) As Boolean
        ' Finds the XML output for ticket departments.
        Return Param.ParameterName = XMLParameter
    End Function
    Private Shared Function TicketDepartmentXMLParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsTicketDepartmentSuccessParam(ByVal Param As DbParameter) As Boolean
        ' Finds the ticket department success count, which the return value depends on.
        Return Param.ParameterName = ParamSuccessCount
    End Function
    Private Shared Function TicketDepartmentSuccessParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsServiceErrorParam(ByVal Param As DbParameter) As Boolean
        ' Finds the error-text output for the service delete. It is read before the commit or
        ' rollback choice.
        Return Param.ParameterName = _ErrorParamText
    End Function
    Private Shared Function ServiceErrorParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsServiceXMLParam(ByVal Param As DbParameter) As Boolean
        ' Finds the service XML output assigned to OldObject.
        Return Param.ParameterName = XMLParameter
    End Function
    Private Shared Function ServiceXMLParam(ByVal Param As DbParameter) As DbParameter
        Return Param
    End Function

    Private Function IsServiceSuccessParam(ByVal Param As DbParameter) As Boolean
        ' Finds the service success count. A value of 0 makes a non-committing call roll back.
        Return Param.ParameterName = ParamSuccessCount
    End Function
    Private Shared Function ServiceSuccessParam(ByVal Param As DbParameter) As DbParameter
        ' Same identity selector as the others, so the lookup returns the service count parameter
        ' itself.
        Return Param
    End Function

#End Region

End Class
End Namespace
