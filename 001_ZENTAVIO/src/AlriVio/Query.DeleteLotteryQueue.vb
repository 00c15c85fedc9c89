' Deletes batches of records through stored procedures, one public method per record kind, all
' sharing the transaction, login user and QuickCalc value inherited from SQLFramework. Each method
' takes the keys from the given entity list and joins them into one comma-separated string. It
' sends that string to its stored procedure with the commit flag, the user name and three output
' parameters (error text, XML and success count), then reads the outputs back by name.
' Authorization is checked only when IsCommit is True, and it comes before BeginTransaction, so a
' refused delete never opens a transaction. After the call, notices are raised through
' OnErrorOccured, and the method returns True only when the procedure reports at least one row
' deleted.
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports CalcEngine.FormulaEvaluator
Imports System.Data.Common
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Math
Imports System.Transactions
Imports System.Web
Imports System.Windows.Forms

Namespace AlriVio

Partial Public Class Query
    Inherits SQLFramework
#Region "Properties"
#End Region
#Region "Method"
    ''' <summary>
    ''' Deletes the Feedback rows named by FeedbackNo through MultiDeleteFeedbackWithSP. With
    ''' IsCommit False it runs the same procedure and still fills OldObject and returns the
    ''' count-based result, but it skips the authorization check, the commit and the count notices.
    ''' Returns False on refusal, on a zero count or when an exception is caught.
    ''' </summary>
    Public Function DeleteFeedbackWithSP(EditedFeedback As List(Of Feedback), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try


            Dim CurrentUser As User = Nothing
            ' CurrentUser starts as Nothing and is handed to CheckDeleteAuthorization. A refusal
            ' returns False before BeginTransaction, and this method raises no notice of its own
            ' in that case.
            If IsCommit Then If Not CheckDeleteAuthorization(ModuleItemTypes.Feedback, CurrentUser) Then Return False

            BeginTransaction()

            Dim ListNo As String = ""
            Dim ListDetail As IEnumerable(Of Integer) = From row In EditedFeedback Select row.FeedbackNo
            ' The keys are sent as text, so FeedbackNo values 3, 7 and 12 become "3,7,12". An
            ' empty list sends "", and duplicate keys pass through unchanged, for example "5,5".
            ListNo = String.Join(",", ListDetail.ToArray)

            Dim ListParam As New List(Of DbParameter)
            Dim param As New SqlParameter("@ListNo", ListNo)
            ListParam.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            ListParam.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            ListParam.Add(param)
            Dim _AuthUser As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", _AuthUser)
            ListParam.Add(param)
            ' A size of -1 on a VarChar parameter means varchar(max), so the procedure's error
            ' text is not cut to a fixed length.
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)
            ' This XML output is what the caller gets back through OldObject. It is read in both
            ' commit and non-commit modes.
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)

            ' Runs inside the transaction opened just above. The parameter objects stay in
            ' ListParam, so their output values can be read from that list afterwards.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteFeedbackWithSP, ListParam.ToArray, True)

            ' Outputs are found by parameter name, not by position, so the order in which
            ' parameters were added to ListParam does not matter here. FirstOrDefault yields
            ' Nothing if no parameter has that name.
            Dim ParamError As DbParameter = (From row In ListParam Where row.ParameterName = _ErrorParamText Select row).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(ParamError)

            ParamError = (From row In ListParam Where row.ParameterName = XMLParameter Select row).FirstOrDefault
            OldObject = DBParameterValueToXElement(ParamError)

            ParamError = (From row In ListParam Where row.ParameterName = ParamSuccessCount Select row).FirstOrDefault
            Dim SuccessRow As Integer = DBParameterValueToInteger(ParamError)

            ' With IsCommit False this method neither commits nor rolls back, so the transaction
            ' is left as BeginTransaction opened it.
            If IsCommit Then Commit()

            ' The procedure's error text is raised as Critical whatever the count is. A single
            ' call can therefore raise both this notice and the success notice below.
            If ErrorMessage IsNot Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            ' For a count of 2 the information notice reads "2" followed by _SuccessDeleteMsg. The
            ' True result does not depend on IsCommit; only the notices do.
            If SuccessRow > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessRow & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' The catch rolls back and reports code 38. The function then reaches End Function
            ' without a Return, so it gives the default False. If the failure came before
            ' OldObject was assigned, OldObject keeps the caller's value.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes LotterySchedule rows by their Long No through MultiDeleteLotteryScheduleWithSP,
    ''' using ModuleItemTypes.JadwalUndian for the authorization check. Parameters, outputs, notices
    ''' and results follow the same flow as the feedback delete, except for the extra branch after
    ''' the outputs are read.
    ''' </summary>
    Public Function DeleteLotteryScheduleWithSP(EditedLotterySchedule As List(Of LotterySchedule), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try


            Dim CurrentUser As User = Nothing
            If IsCommit Then If Not CheckDeleteAuthorization(ModuleItemTypes.JadwalUndian, CurrentUser) Then Return False

            BeginTransaction()

            Dim ListNo As String = ""
            Dim ListDetail As IEnumerable(Of Long) = From row In EditedLotterySchedule Select row.No
            ' No is a Long, so keys beyond the Integer range join into ListNo the same way. For
            ' example, 3000000000 and 4 give "3000000000,4".
            ListNo = String.Join(",", ListDetail.ToArray)

            Dim ListParam As New List(Of DbParameter)
            Dim param As New SqlParameter("@ListNo", ListNo)
            ListParam.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            ListParam.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            ListParam.Add(param)
            Dim _AuthUser As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", _AuthUser)
            ListParam.Add(param)
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteLotteryScheduleWithSP, ListParam.ToArray, True)

            Dim ParamError As DbParameter = (From row In ListParam Where row.ParameterName = _ErrorParamText Select row).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(ParamError)

            ParamError = (From row In ListParam Where row.ParameterName = XMLParameter Select row).FirstOrDefault
            OldObject = DBParameterValueToXElement(ParamError)

            ParamError = (From row In ListParam Where row.ParameterName = ParamSuccessCount Select row).FirstOrDefault
            ' SuccessRow is read before the commit-or-rollback choice below because that choice
            ' depends on it in non-commit mode.
            Dim SuccessRow As Integer = DBParameterValueToInteger(ParamError)

            ' The commit happens only when IsCommit is True and comes before any notice. An edit's delete
            ' that removes nothing is rolled back: the edit goes no further.
            If IsCommit Then
                Commit()
            ElseIf SuccessRow = 0 Then
                RollBack()
            End If

            ' The error text is still raised after a non-commit rollback, so a caller can see why
            ' nothing was removed.
            If ErrorMessage IsNot Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessRow > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessRow & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' Reached also when an exception comes after the rollback above, so RollBack can be
            ' called a second time in that path.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes Prize rows by PrizeNo through MultiDeletePrizeWithSP, using ModuleItemTypes.Hadiah
    ''' for authorization. It follows the feedback delete step for step, with no rollback branch in
    ''' non-commit mode.
    ''' </summary>
    Public Function DeletePrizeWithSP(EditedPrize As List(Of Prize), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try


            Dim CurrentUser As User = Nothing
            If IsCommit Then If Not CheckDeleteAuthorization(ModuleItemTypes.Hadiah, CurrentUser) Then Return False

            BeginTransaction()

            Dim ListNo As String = ""
            Dim ListDetail As IEnumerable(Of Integer) = From row In EditedPrize Select row.PrizeNo
            ' With PrizeNo values 10 and 11, ListNo becomes "10,11", and the procedure receives
            ' that single string.
            ListNo = String.Join(",", ListDetail.ToArray)

            Dim ListParam As New List(Of DbParameter)
            Dim param As New SqlParameter("@ListNo", ListNo)
            ListParam.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            ListParam.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            ListParam.Add(param)
            Dim _AuthUser As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", _AuthUser)
            ListParam.Add(param)
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeletePrizeWithSP, ListParam.ToArray, True)

            Dim ParamError As DbParameter = (From row In ListParam Where row.ParameterName = _ErrorParamText Select row).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(ParamError)

            ParamError = (From row In ListParam Where row.ParameterName = XMLParameter Select row).FirstOrDefault
            OldObject = DBParameterValueToXElement(ParamError)

            ParamError = (From row In ListParam Where row.ParameterName = ParamSuccessCount Select row).FirstOrDefault
            ' SuccessRow is the procedure's own count in the output parameter, not a value
            ' returned by ExecuteNonQuery.
            Dim SuccessRow As Integer = DBParameterValueToInteger(ParamError)

            ' Outside commit mode the transaction stays open after this point, as in the feedback
            ' delete.
            If IsCommit Then Commit()

            If ErrorMessage IsNot Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessRow > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessRow & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' Any exception, including one raised by CheckDeleteAuthorization before a transaction
            ' exists, ends here with a rollback and code 38.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes QueueDepartment rows by QueueDepartmentNo through MultiDeleteQueueDepartmentWithSP,
    ''' using ModuleItemTypes.AntrianDepartment for authorization. The key list, output parameters
    ''' and notice order match the other deletes here.
    ''' </summary>
    Public Function DeleteQueueDepartmentWithSP(EditedQueue As List(Of QueueDepartment), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try


            Dim CurrentUser As User = Nothing
            If IsCommit Then If Not CheckDeleteAuthorization(ModuleItemTypes.AntrianDepartment, CurrentUser) Then Return False

            BeginTransaction()

            Dim ListNo As String = ""
            Dim ListDetail As IEnumerable(Of Integer) = From row In EditedQueue Select row.QueueDepartmentNo
            ' Integer keys are joined in list order, so the procedure sees them in the order the
            ' caller supplied them.
            ListNo = String.Join(",", ListDetail.ToArray)

            Dim ListParam As New List(Of DbParameter)
            Dim param As New SqlParameter("@ListNo", ListNo)
            ListParam.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            ListParam.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            ListParam.Add(param)
            Dim _AuthUser As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", _AuthUser)
            ListParam.Add(param)
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)

            ' The same three output names (_ErrorParamText, XMLParameter and ParamSuccessCount)
            ' are shared by each delete here, so the read-back steps below are identical.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteQueueDepartmentWithSP, ListParam.ToArray, True)

            Dim ParamError As DbParameter = (From row In ListParam Where row.ParameterName = _ErrorParamText Select row).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(ParamError)

            ParamError = (From row In ListParam Where row.ParameterName = XMLParameter Select row).FirstOrDefault
            OldObject = DBParameterValueToXElement(ParamError)

            ParamError = (From row In ListParam Where row.ParameterName = ParamSuccessCount Select row).FirstOrDefault
            Dim SuccessRow As Integer = DBParameterValueToInteger(ParamError)

            If IsCommit Then Commit()

            If ErrorMessage IsNot Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            ' A count of 0 in commit mode raises _NoDataDeletedMsg as Critical and returns False,
            ' even though the commit above has already run.
            If SuccessRow > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessRow & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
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
    ''' Deletes Queue rows by their Long QueueNo through MultiDeleteQueueWithSP, using
    ''' ModuleItemTypes.Antrian for authorization. The flow matches the prize and feedback deletes,
    ''' including leaving the transaction uncommitted when IsCommit is False.
    ''' </summary>
    Public Function DeleteQueueWithSP(EditedQueue As List(Of Queue), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try


            Dim CurrentUser As User = Nothing
            If IsCommit Then If Not CheckDeleteAuthorization(ModuleItemTypes.Antrian, CurrentUser) Then Return False

            BeginTransaction()

            Dim ListNo As String = ""
            Dim ListDetail As IEnumerable(Of Long) = From row In EditedQueue Select row.QueueNo
            ' Each QueueNo becomes one comma-separated entry, so QueueNo 100 and 101 give
            ' "100,101".
            ListNo = String.Join(",", ListDetail.ToArray)

            Dim ListParam As New List(Of DbParameter)
            Dim param As New SqlParameter("@ListNo", ListNo)
            ListParam.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            ListParam.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            ListParam.Add(param)
            Dim _AuthUser As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", _AuthUser)
            ListParam.Add(param)
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            ListParam.Add(param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteQueueWithSP, ListParam.ToArray, True)

            Dim ParamError As DbParameter = (From row In ListParam Where row.ParameterName = _ErrorParamText Select row).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(ParamError)

            ParamError = (From row In ListParam Where row.ParameterName = XMLParameter Select row).FirstOrDefault
            OldObject = DBParameterValueToXElement(ParamError)

            ParamError = (From row In ListParam Where row.ParameterName = ParamSuccessCount Select row).FirstOrDefault
            Dim SuccessRow As Integer = DBParameterValueToInteger(ParamError)

            ' The commit comes before any notice, so the notices below are raised after the
            ' deletion is already permanent in commit mode.
            If IsCommit Then Commit()

            If ErrorMessage IsNot Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            ' The count alone decides the result, so a non-empty error text together with a
            ' positive count still returns True.
            If SuccessRow > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessRow & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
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
            ' Code 38 marks a caught exception, unlike code 1, which the notices above use for
            ' procedure results.
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

End Class
End Namespace
