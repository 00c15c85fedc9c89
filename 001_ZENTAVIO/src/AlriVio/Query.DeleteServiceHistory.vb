' Deletes batches of service histories, service work orders, recurring entries, ChangeSN entries
' and work orders by passing a comma-joined list of their numbers to one stored procedure per
' kind. Every method runs the same steps in the same order: a delete-rights check (only when
' IsCommit is True), BeginTransaction, input and output parameters, one ExecuteNonQuery, reading
' the outputs back, Commit when IsCommit is True, then OnErrorOccured messages. The procedure's
' XML output goes back through the ByRef OldObject. The Boolean result is True only when the
' procedure's success count is above zero, and any exception rolls back and yields False.
' DeleteRecurringWithSP also takes back each entry's journal first, and it rolls back instead of
' committing when nothing was deleted.
Imports System.Data.SqlClient
Imports CalcEngine
Imports IxroRel.AdoNetOOP
Imports System.Linq.Dynamic
Imports System.Linq.Expressions
Imports System.Xml.Linq
Imports System.Data.Common
Imports System.Web
Imports System.Linq
Imports System.Drawing
Imports ZENTAVIO.AlriVio.DBTable
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Behaviour"

#End Region

#Region "METHOD"
#Region "ServiceHistory"
    Public Function DeleteServiceHistoryWithSP(EditedServiceHistory As List(Of ServiceHistory), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim AuthUser As User = Nothing

            ' The rights check comes before BeginTransaction, so a refused user returns before any
            ' transaction is opened.
            If IsCommit = True Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.ServiceHistory, AuthUser) Then
                    Return False
                End If
            End If

            ' The method ends this transaction itself only through Commit when IsCommit is True,
            ' or through RollBack in the Catch. A non-committing call returns without doing
            ' either.
            BeginTransaction()
            Dim ListNo = ""
            ' A Nothing list makes this query throw ArgumentNullException, which the Catch reports
            ' as error 38 with a False result.
            Dim lst As IEnumerable(Of String) = From amb As ServiceHistory In EditedServiceHistory
                                                Select amb.ServiceHistoryNo

            ' All numbers travel in one string, so the procedure runs once for the whole batch.
            ' Entries 5, 7 and 9 give "5,7,9", an empty list gives an empty string, and a number
            ' listed twice appears twice.
            ListNo = String.Join(",", lst.ToArray)

            Dim listOfParam As New List(Of DbParameter)

            Dim objParam As SqlParameter = Nothing
            objParam = New SqlParameter("@ListNo", ListNo)
            listOfParam.Add(objParam)

            objParam = New SqlParameter("@QuickCalc", QuickCalc)
            listOfParam.Add(objParam)

            objParam = New SqlParameter("@IsCommit", IsCommit)
            listOfParam.Add(objParam)
            ' Only this method sends these two ServiceStatus members. CByte turns them into Byte
            ' values, which SqlClient sends as tinyint.
            objParam = New SqlParameter("@ReplacedStatusNo", CByte(ServiceStatus.Diganti))
            listOfParam.Add(objParam)
            objParam = New SqlParameter("@ReceivedStatusNo", CByte(ServiceStatus.Diterima))
            listOfParam.Add(objParam)

            ' An empty string stands in when nobody is logged in, because a parameter whose Value
            ' is Nothing is left out of the call altogether.
            Dim UserName As String = If(LoginUser Is Nothing, "", LoginUser.UserName)
            objParam = New SqlParameter("@UserName", UserName)
            listOfParam.Add(objParam)

            ' Size -1 makes this a varchar(max) output, so the procedure's error text is not cut
            ' to a fixed length.
            objParam = New SqlParameter(_ErrorParamText,
                                        SqlDbType.VarChar, -1)
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            ' This XML output is what OldObject receives below.
            objParam = New SqlParameter(XMLParameter,
                                        SqlDbType.Xml)
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            ' Of the three outputs, only this count decides the return value.
            objParam = New SqlParameter(ParamSuccessCount,
                                        SqlDbType.Int)
            objParam.Value = 0
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            ' The outputs below are read from the same parameter objects passed here, so this step
            ' relies on the helper leaving the procedure's output values in them.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteServiceHistoryWithSP, listOfParam.ToArray, True)

            ' Each output is found again by name in listOfParam. ErrorParam is then reused for the
            ' XML and count parameters as well.
            Dim ErrorParam = (From c As DbParameter In listOfParam
                              Where c.ParameterName = _ErrorParamText
                              Select c).FirstOrDefault
            Dim ErrorString = ""
            ErrorString = DBParameterValueToString(ErrorParam)

            ErrorParam = (From c As DbParameter In listOfParam
                          Where c.ParameterName = XMLParameter
                          Select c).FirstOrDefault
            ' OldObject is set whether or not IsCommit is True, so a trial call also hands back
            ' the procedure's XML.
            OldObject = DBParameterValueToXElement(ErrorParam)

            Dim nSuccessCount As Integer
            ErrorParam = (From c As DbParameter In listOfParam
                          Where c.ParameterName = ParamSuccessCount
                          Select c).FirstOrDefault
            nSuccessCount = DBParameterValueToInteger(ErrorParam)

            ' Commit happens before any message is raised, so handlers of OnErrorOccured see work
            ' that is already committed.
            If IsCommit = True Then
                Commit()
            End If

            ' Error text from the procedure is raised as Critical, but it neither stops the Commit
            ' above nor changes the result. A count of 2 with error text raises this Critical
            ' message, then the success message, and returns True.
            If Not ErrorString Is Nothing AndAlso Not ErrorString.Trim = "" Then
                Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                    ErrorString,
                                                    ErrorInfo.ErrorType.Critical))
            End If
            If nSuccessCount > 0 Then
                If IsCommit = True Then
                    ' The count is joined directly in front of _SuccessDeleteMsg, so a count of 3
                    ' yields "3" followed by that text as one Information message.
                    Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                        nSuccessCount & _SuccessDeleteMsg,
                                                        ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                ' A count of 0 always returns False, but only a committing call raises
                ' _NoDataDeletedMsg, so a trial call that deletes nothing returns False without a
                ' message.
                If IsCommit = True Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                        _NoDataDeletedMsg,
                                                        ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' After RollBack and error 38, the function reaches its end with no Return, so it
            ' gives back False, the Boolean default.
            RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message,
                                                ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
#Region "ServiceWorkOrder"
    ''' <summary>
    ''' Same steps, rules and results as DeleteServiceHistoryWithSP, but checked against the
    ''' ServiceWorkOrder delete right and run through MultiDeleteServiceWorkOrderWithSP. No status
    ''' numbers are sent, so the procedure gets only the list, QuickCalc, IsCommit, the user name
    ''' and the three outputs.
    ''' </summary>
    Public Function DeleteServiceWorkOrderWithSP(EditedService As List(Of ServiceWorkOrder), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim AuthUser As User = Nothing

            If IsCommit = True Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.ServiceWorkOrder, AuthUser) Then
                    Return False
                End If
            End If

            BeginTransaction()
            Dim ListNo = ""
            Dim lst As IEnumerable(Of String) = From amb As ServiceWorkOrder In EditedService
                                                Select amb.ServiceWorkOrderNo

            ' Work orders 12 and 15 become "12,15", and the procedure receives that single string.
            ListNo = String.Join(",", lst.ToArray)

            Dim listOfParam As New List(Of DbParameter)

            Dim objParam As SqlParameter = Nothing
            objParam = New SqlParameter("@ListNo", ListNo)
            listOfParam.Add(objParam)

            objParam = New SqlParameter("@QuickCalc", QuickCalc)
            listOfParam.Add(objParam)

            objParam = New SqlParameter("@IsCommit", IsCommit)
            listOfParam.Add(objParam)

            Dim UserName As String = If(LoginUser Is Nothing, "", LoginUser.UserName)
            objParam = New SqlParameter("@UserName", UserName)
            listOfParam.Add(objParam)

            objParam = New SqlParameter(_ErrorParamText,
                                        SqlDbType.VarChar, -1)
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            objParam = New SqlParameter(XMLParameter,
                                        SqlDbType.Xml)
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            objParam = New SqlParameter(ParamSuccessCount,
                                        SqlDbType.Int)
            objParam.Value = 0
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            ' Runs once for the whole batch; the outputs are then read back by name exactly as in
            ' DeleteServiceHistoryWithSP.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteServiceWorkOrderWithSP, listOfParam.ToArray, True)

            Dim ErrorParam = (From c As DbParameter In listOfParam
                              Where c.ParameterName = _ErrorParamText
                              Select c).FirstOrDefault
            Dim ErrorString = ""
            ErrorString = DBParameterValueToString(ErrorParam)

            ErrorParam = (From c As DbParameter In listOfParam
                          Where c.ParameterName = XMLParameter
                          Select c).FirstOrDefault
            ' Set only once the procedure has run, so after a refused rights check the caller's
            ' OldObject is untouched.
            OldObject = DBParameterValueToXElement(ErrorParam)

            Dim nSuccessCount As Integer
            ErrorParam = (From c As DbParameter In listOfParam
                          Where c.ParameterName = ParamSuccessCount
                          Select c).FirstOrDefault
            nSuccessCount = DBParameterValueToInteger(ErrorParam)

            ' A non-committing call leaves the transaction opened above neither committed nor
            ' rolled back.
            If IsCommit = True Then
                Commit()
            End If

            If Not ErrorString Is Nothing AndAlso Not ErrorString.Trim = "" Then
                Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                    ErrorString,
                                                    ErrorInfo.ErrorType.Critical))
            End If
            ' The result depends only on this count, not on whether error text came back.
            If nSuccessCount > 0 Then
                If IsCommit = True Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                        nSuccessCount & _SuccessDeleteMsg,
                                                        ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit = True Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                        _NoDataDeletedMsg,
                                                        ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' An exception anywhere after BeginTransaction is rolled back here, and the function
            ' returns False.
            RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message,
                                                ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
#Region "Recurring"
    ''' <summary>
    ''' Follows the same steps and rules as DeleteServiceHistoryWithSP for recurring entries, using
    ''' the Recurring delete right and its own procedure; it takes back each entry's journal first.
    ''' </summary>
    Public Function DeleteRecurringWithSP(EditedRecurring As List(Of Recurring), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim AuthUser As User = Nothing

            If IsCommit = True Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.Recurring, AuthUser) Then
                    Return False
                End If
            End If

            ' Opened before the journal loop, so the Commit or RollBack further down comes after
            ' both the journal removals and the procedure.
            BeginTransaction()
            Dim ListNo = ""
            Dim lst As IEnumerable(Of String) = From amb As Recurring In EditedRecurring
                                                Select amb.RecurringNo

            ' Recurring numbers 4 and 8 give "4,8". The same numbers are passed one at a time to
            ' DeleteAccountHistory below.
            ListNo = String.Join(",", lst.ToArray)

            Dim listOfParam As New List(Of DbParameter)

            Dim objParam As SqlParameter = Nothing
            objParam = New SqlParameter("@ListNo", ListNo)
            listOfParam.Add(objParam)

            objParam = New SqlParameter("@QuickCalc", QuickCalc)
            listOfParam.Add(objParam)

            objParam = New SqlParameter("@IsCommit", IsCommit)
            listOfParam.Add(objParam)

            Dim UserName As String = If(LoginUser Is Nothing, "", LoginUser.UserName)
            objParam = New SqlParameter("@UserName", UserName)
            listOfParam.Add(objParam)

            objParam = New SqlParameter(_ErrorParamText,
                                        SqlDbType.VarChar, -1)
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            objParam = New SqlParameter(XMLParameter,
                                        SqlDbType.Xml)
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            objParam = New SqlParameter(ParamSuccessCount,
                                        SqlDbType.Int)
            objParam.Value = 0
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            ' As DeleteRecurring: each entry's posted journal is taken back.
            For Each R In EditedRecurring
                ' Runs once per entry, before the procedure reports whether anything can be
                ' deleted. A number listed twice gets two calls, and with IsCommit False these
                ' calls still run and are neither committed nor rolled back here.
                DeleteAccountHistory(R.RecurringNo)
            Next
            ' Besides that journal, only the rights module and this procedure differ from the other delete
            ' methods. A change to the shared steps has to be made in all five.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteRecurringWithSP, listOfParam.ToArray, True)

            Dim ErrorParam = (From c As DbParameter In listOfParam
                              Where c.ParameterName = _ErrorParamText
                              Select c).FirstOrDefault
            Dim ErrorString = ""
            ErrorString = DBParameterValueToString(ErrorParam)

            ErrorParam = (From c As DbParameter In listOfParam
                          Where c.ParameterName = XMLParameter
                          Select c).FirstOrDefault
            ' As in the other methods, the XML comes back even when the count is zero and the work
            ' is then rolled back.
            OldObject = DBParameterValueToXElement(ErrorParam)

            Dim nSuccessCount As Integer
            ErrorParam = (From c As DbParameter In listOfParam
                          Where c.ParameterName = ParamSuccessCount
                          Select c).FirstOrDefault
            nSuccessCount = DBParameterValueToInteger(ErrorParam)

            ' A list the procedure deletes none of takes back no journal either.
            If IsCommit = True Then
                If nSuccessCount > 0 Then Commit() Else RollBack()
            End If

            If Not ErrorString Is Nothing AndAlso Not ErrorString.Trim = "" Then
                Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                    ErrorString,
                                                    ErrorInfo.ErrorType.Critical))
            End If
            ' A committing call with a count of 0 has already rolled back above, so this branch
            ' only reports and returns False.
            If nSuccessCount > 0 Then
                If IsCommit = True Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                        nSuccessCount & _SuccessDeleteMsg,
                                                        ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit = True Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                        _NoDataDeletedMsg,
                                                        ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' An exception from DeleteAccountHistory also lands here, before the procedure has
            ' run, so OldObject keeps the caller's value and False is returned.
            RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message,
                                                ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
#Region "ChangeSN"
    ''' <summary>
    ''' Same steps, rules and results as DeleteServiceHistoryWithSP, but checked against the
    ''' ChangeSN delete right and run through MultiDeleteChangeSNWithSP, without the two status
    ''' numbers.
    ''' </summary>
    Public Function DeleteChangeSNMultiWithSP(EditedChangeSN As List(Of ChangeSN), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim AuthUser As User = Nothing

            If IsCommit = True Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.ChangeSN, AuthUser) Then
                    Return False
                End If
            End If

            BeginTransaction()
            Dim ListNo = ""
            Dim lst As IEnumerable(Of String) = From amb As ChangeSN In EditedChangeSN
                                                Select amb.ChangeSNNo

            ' Built from each entry's ChangeSNNo, so entries 21 and 22 give "21,22". An element
            ' that is Nothing throws here and is caught below.
            ListNo = String.Join(",", lst.ToArray)

            Dim listOfParam As New List(Of DbParameter)

            Dim objParam As SqlParameter = Nothing
            objParam = New SqlParameter("@ListNo", ListNo)
            listOfParam.Add(objParam)

            objParam = New SqlParameter("@QuickCalc", QuickCalc)
            listOfParam.Add(objParam)

            objParam = New SqlParameter("@IsCommit", IsCommit)
            listOfParam.Add(objParam)

            Dim UserName As String = If(LoginUser Is Nothing, "", LoginUser.UserName)
            objParam = New SqlParameter("@UserName", UserName)
            listOfParam.Add(objParam)

            objParam = New SqlParameter(_ErrorParamText,
                                        SqlDbType.VarChar, -1)
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            objParam = New SqlParameter(XMLParameter,
                                        SqlDbType.Xml)
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            objParam = New SqlParameter(ParamSuccessCount,
                                        SqlDbType.Int)
            objParam.Value = 0
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            ' One procedure call covers every listed ChangeSN entry, and its outputs are read back
            ' from listOfParam by name.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteChangeSNWithSP, listOfParam.ToArray, True)

            Dim ErrorParam = (From c As DbParameter In listOfParam
                              Where c.ParameterName = _ErrorParamText
                              Select c).FirstOrDefault
            Dim ErrorString = ""
            ErrorString = DBParameterValueToString(ErrorParam)

            ErrorParam = (From c As DbParameter In listOfParam
                          Where c.ParameterName = XMLParameter
                          Select c).FirstOrDefault
            OldObject = DBParameterValueToXElement(ErrorParam)

            Dim nSuccessCount As Integer
            ErrorParam = (From c As DbParameter In listOfParam
                          Where c.ParameterName = ParamSuccessCount
                          Select c).FirstOrDefault
            nSuccessCount = DBParameterValueToInteger(ErrorParam)

            ' Commit follows the procedure whatever its count or error text. Only the Recurring
            ' method rolls back on a zero count.
            If IsCommit = True Then
                Commit()
            End If

            ' Procedure error text is raised as Critical even when some entries were deleted and
            ' True is returned.
            If Not ErrorString Is Nothing AndAlso Not ErrorString.Trim = "" Then
                Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                    ErrorString,
                                                    ErrorInfo.ErrorType.Critical))
            End If
            If nSuccessCount > 0 Then
                If IsCommit = True Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                        nSuccessCount & _SuccessDeleteMsg,
                                                        ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit = True Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                        _NoDataDeletedMsg,
                                                        ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' RollBack undoes whatever the procedure did in this transaction before error 38 is
            ' raised.
            RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message,
                                                ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
#Region "WorkOrder"
    ''' <summary>
    ''' Same steps, rules and results as DeleteServiceHistoryWithSP, but checked against the
    ''' WorkOrder delete right and run through MultiDeleteWorkOrderWithSP, without the two status
    ''' numbers.
    ''' </summary>
    Public Function DeleteWorkOrderWithSP(EditedWO As List(Of WorkOrder), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim AuthUser As User = Nothing

            If IsCommit = True Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.WorkOrder, AuthUser) Then
                    Return False
                End If
            End If

            BeginTransaction()
            Dim ListNo = ""
            Dim lst As IEnumerable(Of String) = From amb As WorkOrder In EditedWO
                                                Select amb.WorkOrderNo

            ' Joined from each WorkOrderNo, so three orders 1, 2 and 3 give "1,2,3", and an empty
            ' list gives an empty string.
            ListNo = String.Join(",", lst.ToArray)

            Dim listOfParam As New List(Of DbParameter)

            Dim objParam As SqlParameter = Nothing
            objParam = New SqlParameter("@ListNo", ListNo)
            listOfParam.Add(objParam)

            objParam = New SqlParameter("@QuickCalc", QuickCalc)
            listOfParam.Add(objParam)

            objParam = New SqlParameter("@IsCommit", IsCommit)
            listOfParam.Add(objParam)

            Dim UserName As String = If(LoginUser Is Nothing, "", LoginUser.UserName)
            objParam = New SqlParameter("@UserName", UserName)
            listOfParam.Add(objParam)

            objParam = New SqlParameter(_ErrorParamText,
                                        SqlDbType.VarChar, -1)
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            objParam = New SqlParameter(XMLParameter,
                                        SqlDbType.Xml)
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            objParam = New SqlParameter(ParamSuccessCount,
                                        SqlDbType.Int)
            objParam.Value = 0
            objParam.Direction = ParameterDirection.Output
            listOfParam.Add(objParam)

            ' The last step that writes data. Nothing after it changes the database except Commit
            ' or RollBack.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteWorkOrderWithSP, listOfParam.ToArray, True)

            Dim ErrorParam = (From c As DbParameter In listOfParam
                              Where c.ParameterName = _ErrorParamText
                              Select c).FirstOrDefault
            Dim ErrorString = ""
            ErrorString = DBParameterValueToString(ErrorParam)

            ErrorParam = (From c As DbParameter In listOfParam
                          Where c.ParameterName = XMLParameter
                          Select c).FirstOrDefault
            OldObject = DBParameterValueToXElement(ErrorParam)

            Dim nSuccessCount As Integer
            ErrorParam = (From c As DbParameter In listOfParam
                          Where c.ParameterName = ParamSuccessCount
                          Select c).FirstOrDefault
            nSuccessCount = DBParameterValueToInteger(ErrorParam)

            ' With IsCommit True, work is committed even when the count is zero. The no-data
            ' message below then reports it.
            If IsCommit = True Then
                Commit()
            End If

            If Not ErrorString Is Nothing AndAlso Not ErrorString.Trim = "" Then
                Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                    ErrorString,
                                                    ErrorInfo.ErrorType.Critical))
            End If
            ' For example, a count of 1 returns True and, when committing, raises "1" joined to
            ' _SuccessDeleteMsg.
            If nSuccessCount > 0 Then
                If IsCommit = True Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                        nSuccessCount & _SuccessDeleteMsg,
                                                        ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit = True Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1,
                                                        _NoDataDeletedMsg,
                                                        ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' The Catch gives back False even when some orders had already been counted as
            ' deleted, since that work is rolled back here.
            RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message,
                                                ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
#End Region
End Class
End Namespace
