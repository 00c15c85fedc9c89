' Deletes lockers, locker statuses, rooms, room statuses and therapists in bulk. Each method
' passes a comma-separated list of item numbers to one stored procedure per kind, inside a
' transaction managed by this class through BeginTransaction, Commit and RollBack. Every method
' follows the same path: an optional delete-authorization check, then opening the transaction and
' building four input and three output parameters. It then executes the procedure, reads the
' outputs back from the same parameter objects, commits or leaves the transaction open, reports
' through OnErrorOccured and returns whether anything was deleted. IsCommit chooses between a
' standalone delete, which authorizes, commits and raises the success or no-data message, and a
' non-committing delete, which skips all three. The procedure's XML output is returned to the
' caller through the ByRef OldObject argument.
Imports ZENTAVIO.AlriVio.Common
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Xml
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Data.Common
Imports ZENTAVIO.AlriVio.Modules

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Manual"
    ''' <summary>
    ''' Returns True only when the procedure reports at least one deleted row. A refused
    ''' authorization, a zero count and an exception all give False: the Catch has no Return, so the
    ''' function yields Boolean's default. The caller can tell these apart only through the
    ''' OnErrorOccured events.
    ''' </summary>
    Public Function DeleteLokerWithSP(ByVal EditedLoker As List(Of Loker), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try

            Dim AuthUser As User = Nothing
            ' Authorization is checked only for a committing call, and a non-committing call skips
            ' it. A refusal returns False before any transaction is opened.
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.Locker, AuthUser) Then  'cari authorization
                    Return False
                End If
            End If
            ' The transaction opened here is committed below only when IsCommit is True. Otherwise
            ' it is left open on this object, and the Catch rolls it back if any later step
            ' throws.
            BeginTransaction()
            Dim lokerno As String = ""
            Dim lokernos = From t In EditedLoker Select l = t.LokerNo
            ' For example, lockers numbered A1 and B2 give "A1,B2". The numbers are joined as they
            ' are, without quoting, and an empty list still produces a call with an empty string.
            lokerno = String.Join(",", lokernos.ToArray)
            Dim Params As New List(Of System.Data.Common.DbParameter)
            Dim Param As SqlParameter
            Param = New SqlParameter("@ListNo", lokerno)
            Params.Add(Param)
            ' QuickCalc is instance state, so whatever it holds at call time is sent with every
            ' delete this object makes.
            Param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(Param)
            Param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(Param)
            ' With no logged-in user the procedure receives an empty user name rather than a null.
            Dim username As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlParameter("@UserName", username)
            Params.Add(Param)

            ' Size -1 makes this error-text output a varchar(max), so long messages from the
            ' procedure are not cut to a fixed length.
            Param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            Param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)
            ' The count starts at 0 in the parameter object and is replaced by the procedure's
            ' output once the command has run.
            Param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            Param.Value = 0
            Param.Direction = ParameterDirection.Output
            Params.Add(Param)

            ' ADO.NET writes output values back into these same parameter objects. That is why the
            ' Params list is searched by parameter name afterwards instead of a result set being
            ' read.
            ExecuteNonQuery(CommandType.StoredProcedure, _
                DBStoreProcedure.MultiDeleteLokerWithSP, _
                Params.ToArray(), _
                True)
            Dim ItemParam = (From s In Params
                            Where s.ParameterName = _ErrorParamText
                            Select s).FirstOrDefault
            Dim ErrMsg As String = ""
            ErrMsg = DBParameterValueToString(ItemParam)
            ItemParam = (From s In Params
                            Where s.ParameterName = XMLParameter
                            Select s).FirstOrDefault
            ' OldObject is assigned even when the count is zero. If an exception is thrown before
            ' this line, the caller's previous OldObject is left unchanged.
            OldObject = DBParameterValueToXElement(ItemParam)
            ItemParam = (From s In Params
                            Where s.ParameterName = ParamSuccessCount
                            Select s).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(ItemParam)

            ' Commit runs only after all three outputs have been read and before any event is
            ' raised. In a committing call, handlers are therefore notified after the data is
            ' committed.
            If IsCommit Then
                Commit()
            End If

            ' Any non-blank error text is raised as critical regardless of IsCommit or the count.
            ' A run that deletes some rows can therefore raise both this error and the success
            ' message below. Whitespace-only text is ignored.
            If Not ErrMsg Is Nothing AndAlso Not ErrMsg.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMsg, ErrorInfo.ErrorType.Critical))
            End If

            ' For example, if the procedure reports 2, the method returns True and, when
            ' committing, raises "2" followed by _SuccessDeleteMsg as information. A report of 0
            ' returns False and, when committing, raises the no-data message as critical.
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
            ' Any exception, whether from authorization, parameter building or the procedure,
            ' rolls back and is reported with the exception's own text. The function then ends
            ' without a Return.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Same flow as DeleteLokerWithSP, using the locker-status authorization item, the
    ''' LokerStatusNo of each item and the locker-status procedure.
    ''' </summary>
    Public Function DeleteLokerStatusWithSP(ByVal EditedLokerStatus As List(Of LokerStatus), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try

            Dim AuthUser As User = Nothing
            If IsCommit Then
                ' As with lockers, a non-committing call never reaches this check.
                If Not CheckDeleteAuthorization(ModuleItemTypes.LockerStatus, AuthUser) Then  'cari authorization
                    Return False
                End If
            End If
            BeginTransaction()
            Dim lokerstatusstr As String = ""
            Dim lokerstatuses = From t In EditedLokerStatus Select t.LokerStatusNo
            ' Statuses 3 and 7, for example, become "3,7". An empty list sends an empty string.
            lokerstatusstr = String.Join(",", lokerstatuses.ToArray)
            Dim Params As New List(Of System.Data.Common.DbParameter)
            Dim Param As SqlParameter
            Param = New SqlParameter("@ListNo", lokerstatusstr)
            Params.Add(Param)
            Param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(Param)
            Param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(Param)
            Dim username As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlParameter("@UserName", username)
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

            ' The output parameters are filled in place by this call and read back by name below.
            ExecuteNonQuery(CommandType.StoredProcedure, _
                            DBStoreProcedure.MultiDeleteLokerStatusWithSP, _
                            Params.ToArray(), _
                            True)
            Dim ItemParam = (From s In Params
                            Where s.ParameterName = _ErrorParamText
                            Select s).FirstOrDefault
            Dim ErrMsg As String = ""
            ErrMsg = DBParameterValueToString(ItemParam)
            ItemParam = (From s In Params
                            Where s.ParameterName = XMLParameter
                            Select s).FirstOrDefault
            OldObject = DBParameterValueToXElement(ItemParam)
            ItemParam = (From s In Params
                            Where s.ParameterName = ParamSuccessCount
                            Select s).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(ItemParam)

            ' Without IsCommit the transaction stays open even when the count is zero, because
            ' this method has no rollback branch.
            If IsCommit Then
                Commit()
            End If

            ' The error text is raised before the count is checked, so it appears first when both
            ' are reported.
            If Not ErrMsg Is Nothing AndAlso Not ErrMsg.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMsg, ErrorInfo.ErrorType.Critical))
            End If

            ' Only a committing call raises the count or no-data message. A non-committing call
            ' reports nothing here and leaves the caller to act on the Boolean.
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
            ' The rollback also covers a failure that happens after Commit, such as an exception
            ' thrown by an event handler.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Same flow as DeleteLokerWithSP for rooms, joining each room's RoomNo. A non-committing call
    ''' leaves its transaction open whether or not anything was deleted.
    ''' </summary>
    Public Function DeleteRoomWithSP(ByVal EditedRoom As List(Of Room), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try

            Dim AuthUser As User = Nothing
            If IsCommit Then
                ' The Rooms authorization item governs this delete, and only when committing.
                If Not CheckDeleteAuthorization(ModuleItemTypes.Rooms, AuthUser) Then  'cari authorization
                    Return False
                End If
            End If
            BeginTransaction()
            Dim roomno As String = ""
            Dim roomnos = From t In EditedRoom Select r = t.RoomNo
            ' Rooms R1, R2 and R3, for example, become "R1,R2,R3".
            roomno = String.Join(",", roomnos.ToArray)
            Dim Params As New List(Of System.Data.Common.DbParameter)
            Dim Param As SqlParameter
            Param = New SqlParameter("@ListNo", roomno)
            Params.Add(Param)
            Param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(Param)
            Param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(Param)
            Dim username As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlParameter("@UserName", username)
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

            ' The same four inputs and three outputs go to the room procedure, so the parameter
            ' set must stay in step with that procedure's signature.
            ExecuteNonQuery(CommandType.StoredProcedure, _
                            DBStoreProcedure.MultiDeleteRoomWithSP, _
                            Params.ToArray(), _
                            True)
            Dim ItemParam = (From s In Params
                            Where s.ParameterName = _ErrorParamText
                            Select s).FirstOrDefault
            Dim ErrMsg As String = ""
            ErrMsg = DBParameterValueToString(ItemParam)
            ItemParam = (From s In Params
                            Where s.ParameterName = XMLParameter
                            Select s).FirstOrDefault
            ' OldObject is filled from the XML output before the commit decision, so it is
            ' available to the caller whether or not this call commits.
            OldObject = DBParameterValueToXElement(ItemParam)
            ItemParam = (From s In Params
                            Where s.ParameterName = ParamSuccessCount
                            Select s).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(ItemParam)

            ' Only a committing call ends the transaction here. Otherwise the open transaction is
            ' left for whatever runs next on this object.
            If IsCommit Then
                Commit()
            End If

            If Not ErrMsg Is Nothing AndAlso Not ErrMsg.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMsg, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                ' True here means the procedure counted at least one deleted room, not that all
                ' listed rooms were deleted.
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' A failure anywhere in the Try undoes the transaction opened above and is reported as
            ' critical.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Follows DeleteLokerWithSP for room statuses. The one difference is that a non-committing
    ''' call with a zero count rolls back its own transaction rather than leaving it open.
    ''' </summary>
    Public Function DeleteRoomStatusWithSP(ByVal EditedRoomStatus As List(Of RoomStatus), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try

            Dim AuthUser As User = Nothing
            If IsCommit Then
                ' The RoomStatus authorization item is checked only when committing.
                If Not CheckDeleteAuthorization(ModuleItemTypes.RoomStatus, AuthUser) Then  'cari authorization
                    Return False
                End If
            End If
            BeginTransaction()
            Dim roomstatusstr As String = ""
            Dim roomstatuses = From t In EditedRoomStatus Select t.RoomStatusNo
            ' Each RoomStatusNo is joined with commas, so statuses 1 and 4 become "1,4".
            roomstatusstr = String.Join(",", roomstatuses.ToArray)
            Dim Params As New List(Of System.Data.Common.DbParameter)
            Dim Param As SqlParameter
            Param = New SqlParameter("@ListNo", roomstatusstr)
            Params.Add(Param)
            Param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(Param)
            Param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(Param)
            Dim username As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlParameter("@UserName", username)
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

            ' The room-status procedure receives the same parameter layout as the other deletes.
            ExecuteNonQuery(CommandType.StoredProcedure, _
                            DBStoreProcedure.MultiDeleteRoomStatusWithSP, _
                            Params.ToArray(), _
                            True)
            Dim ItemParam = (From s In Params
                            Where s.ParameterName = _ErrorParamText
                            Select s).FirstOrDefault
            Dim ErrMsg As String = ""
            ErrMsg = DBParameterValueToString(ItemParam)
            ItemParam = (From s In Params
                            Where s.ParameterName = XMLParameter
                            Select s).FirstOrDefault
            OldObject = DBParameterValueToXElement(ItemParam)
            ItemParam = (From s In Params
                            Where s.ParameterName = ParamSuccessCount
                            Select s).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(ItemParam)

            ' Outputs were read above, so they are available whether or not the commit runs.
            ' An edit's delete that removes nothing is rolled back: the edit goes no further.
            If IsCommit Then
                Commit()
            ElseIf SuccessCount = 0 Then
                ' Because this rollback runs before the error and count checks, the False returned
                ' below for a zero count reaches the caller with the transaction already undone.
                RollBack()
            End If

            If Not ErrMsg Is Nothing AndAlso Not ErrMsg.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMsg, ErrorInfo.ErrorType.Critical))
            End If

            ' A count above zero without IsCommit returns True with the transaction still open.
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
    ''' Same flow as DeleteRoomStatusWithSP for therapists, taking each Therapyst item's
    ''' TherapystNo. It too rolls back a non-committing call that deleted nothing.
    ''' </summary>
    Public Function DeleteTherapistWithSP(ByVal EditedTherapist As List(Of Therapyst), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try

            Dim AuthUser As User = Nothing
            If IsCommit Then
                ' The Therapist authorization item is checked only for committing calls.
                If Not CheckDeleteAuthorization(ModuleItemTypes.Therapist, AuthUser) Then  'cari authorization
                    Return False
                End If
            End If
            BeginTransaction()
            Dim therapistno As String = ""
            Dim therapistnos = From t In EditedTherapist Select t.TherapystNo
            ' Therapists T1 and T2, for example, become "T1,T2". An empty list still sends an
            ' empty string to the procedure.
            therapistno = String.Join(",", therapistnos.ToArray)
            Dim Params As New List(Of System.Data.Common.DbParameter)
            Dim Param As SqlParameter
            Param = New SqlParameter("@ListNo", therapistno)
            Params.Add(Param)
            Param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(Param)
            Param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(Param)
            Dim username As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlParameter("@UserName", username)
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

            ' The outputs from the therapist procedure are written back into Params and read by
            ' name next.
            ExecuteNonQuery(CommandType.StoredProcedure, _
                            DBStoreProcedure.MultiDeleteTherapistWithSP, _
                            Params.ToArray(), _
                            True)
            Dim ItemParam = (From s In Params
                            Where s.ParameterName = _ErrorParamText
                            Select s).FirstOrDefault
            Dim ErrMsg As String = ""
            ErrMsg = DBParameterValueToString(ItemParam)
            ItemParam = (From s In Params
                            Where s.ParameterName = XMLParameter
                            Select s).FirstOrDefault
            ' The XML output is handed to the caller through OldObject on every path that gets
            ' this far.
            OldObject = DBParameterValueToXElement(ItemParam)
            ItemParam = (From s In Params
                            Where s.ParameterName = ParamSuccessCount
                            Select s).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(ItemParam)

            ' Without IsCommit, this method leaves the transaction uncommitted for the save that follows, or
            ' rolls it back when nothing was deleted: the edit then goes no further.
            If IsCommit Then
                Commit()
            ElseIf SuccessCount = 0 Then
                RollBack()
            End If

            If Not ErrMsg Is Nothing AndAlso Not ErrMsg.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMsg, ErrorInfo.ErrorType.Critical))
            End If

            ' As in the other deletes, the information and no-data messages are raised only for a
            ' committing call.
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
            ' Rolls back the transaction opened above and reports the exception text as critical.
            ' The function then yields False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

End Class
End Namespace
