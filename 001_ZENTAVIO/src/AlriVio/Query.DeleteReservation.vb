' Deletes batches of room reservations, areas, tables, table reservations and voucher types by
' passing their keys to one stored procedure per entity type. Each method follows the same path:
' an optional delete-permission check, a transaction opened through the inherited
' BeginTransaction, and the keys joined into a comma list. Output parameters are then read back
' for an error text, an XML result and a success count, followed by commit, event reporting and a
' Boolean result. The IsCommit flag switches between a standalone delete, which checks rights,
' commits and reports its outcome, and a nested delete, which does none of these. Exceptions in
' the body are caught, rolled back and raised through OnErrorOccured rather than thrown to the
' caller.
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Transactions
Imports System.Xml
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Const Names"
    '//new 20140318 untuk kurangi hard assign
#End Region

    ''' <summary>
    ''' Returns True only when the procedure's success count is above zero. OldObject receives the
    ''' XML output parameter on both the True and the False path.
    ''' </summary>
    Public Function DeleteRoomReservationWithSP(EditedReservasi As List(Of RoomReservation), ByRef OldObject As XElement, Optional IsCommit As Boolean = True) As Boolean
        Try
            Dim AuthorizedUser As User = Nothing
            ' The permission check runs only for standalone deletes, so with IsCommit False it is
            ' skipped. A refusal returns False before any transaction is opened.
            If IsCommit AndAlso CheckDeleteAuthorization(ModuleItemTypes.RoomReservation, AuthorizedUser) = False Then Return False
            '//creating transaction object instance.
            BeginTransaction()

            Dim ListNo As String = ""
            ' Keys are projected as Long and joined with commas, e.g. reservations 101, 102 and
            ' 105 give ListNo "101,102,105". An empty list gives an empty string, and the result
            ' then rests entirely on the count the procedure returns.
            Dim SuccessDeleted As IEnumerable(Of Long) =
            From x In EditedReservasi
            Select x.RoomReservationNo

            ListNo = String.Join(",", SuccessDeleted.ToArray())

            Dim multiParams As New List(Of DbParameter)
            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", ListNo)
            multiParams.Add(param)

            ' QuickCalc from this instance and the IsCommit flag are both forwarded, so the
            ' procedure receives the same mode this method runs in.
            param = New SqlParameter("@QuickCalc", QuickCalc)
            multiParams.Add(param)

            param = New SqlParameter("@IsCommit", IsCommit)
            multiParams.Add(param)

            ' With no logged-in user the procedure receives an empty user name rather than a null
            ' value.
            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", UserName)
            multiParams.Add(param)

            ' Size -1 makes this a varchar(max) output, so error text of any length comes back
            ' untruncated.
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            ' The three output parameters are found again after execution by matching
            ' ParameterName with FirstOrDefault. Their names must therefore stay distinct from
            ' each other and from the input names, or the wrong parameter would be read.
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            ' The count read back from this parameter alone decides the Boolean result and the
            ' message raised below.
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            ' ToArray copies only references, so the values the procedure writes into the output
            ' parameters can still be read through multiParams afterwards.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteRoomReservationWithSP, multiParams.ToArray, True)

            Dim _Temp As DbParameter = (From MP As DbParameter In multiParams
                                        Where MP.ParameterName = _ErrorParamText
                                        Select MP).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(_Temp)

            _Temp = (From MP As DbParameter In multiParams
                              Where MP.ParameterName = XMLParameter
                              Select MP).FirstOrDefault
            ' OldObject is assigned before the commit and before the success test. An exception
            ' before this point leaves it as the caller passed it in.
            OldObject = DBParameterValueToXElement(_Temp)

            _Temp = (From MP As DbParameter In multiParams
                               Where MP.ParameterName = ParamSuccessCount
                               Select MP).FirstOrDefault
            Dim Success As Integer = DBParameterValueToInteger(_Temp)

            ' The commit happens before any event is raised, so OnErrorOccured handlers run after
            ' the deletion is committed. With IsCommit False, this method neither commits nor
            ' rolls back the transaction it began.
            If IsCommit Then Commit()
            ' Error text from the procedure is raised as Critical even when rows were deleted and
            ' committed, so one call can raise both an error and the success message. Nothing and
            ' blank text are both ignored.
            If ErrorMessage IsNot Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            If Success > 0 Then
                ' The message is the count followed by _SuccessDeleteMsg, e.g. 3 deleted rows give
                ' "3" and then that text. Only standalone calls raise these outcome messages;
                ' nested calls report through the return value and the procedure's error text.
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, Success & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            ' This also catches a failure in Commit itself. After raising code 38, the function
            ' ends without a Return, so Visual Basic returns False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Same flow as DeleteRoomReservationWithSP for areas: the check uses ModuleItemTypes.Area and
    ''' the keys go to MultiDeleteAreaWithSP.
    ''' </summary>
    Public Function DeleteAreaWithSP(EditedArea As List(Of Area), ByRef OldObject As XElement, Optional IsCommit As Boolean = True) As Boolean
        Try
            Dim AuthorizedUser As User = Nothing
            If IsCommit AndAlso CheckDeleteAuthorization(ModuleItemTypes.Area, AuthorizedUser) = False Then Return False
            '//creating transaction object instance.
            BeginTransaction()

            Dim ListNo As String = ""
            ' AreaNo values are Byte, so each key is 0 to 255, e.g. areas 3 and 7 give ListNo
            ' "3,7".
            Dim SuccessDeleted As IEnumerable(Of Byte) =
            From x In EditedArea
            Select x.AreaNo

            ListNo = String.Join(",", SuccessDeleted.ToArray())

            Dim multiParams As New List(Of DbParameter)
            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", ListNo)
            multiParams.Add(param)

            param = New SqlParameter("@QuickCalc", QuickCalc)
            multiParams.Add(param)

            param = New SqlParameter("@IsCommit", IsCommit)
            multiParams.Add(param)

            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", UserName)
            multiParams.Add(param)

            ' The error, XML and count outputs must use the same names as the lookups below,
            ' because each value is found by name after execution.
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteAreaWithSP, multiParams.ToArray, True)

            Dim _Temp As DbParameter = (From MP As DbParameter In multiParams
                                        Where MP.ParameterName = _ErrorParamText
                                        Select MP).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(_Temp)

            _Temp = (From MP As DbParameter In multiParams
                              Where MP.ParameterName = XMLParameter
                              Select MP).FirstOrDefault
            ' OldObject is set whether or not anything was deleted, since this runs before the
            ' success test.
            OldObject = DBParameterValueToXElement(_Temp)

            _Temp = (From MP As DbParameter In multiParams
                               Where MP.ParameterName = ParamSuccessCount
                               Select MP).FirstOrDefault
            Dim Success As Integer = DBParameterValueToInteger(_Temp)

            ' A nested call (IsCommit False) leaves the transaction open here, even when the count
            ' is zero.
            If IsCommit Then Commit()
            If ErrorMessage IsNot Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            ' A zero count returns False, and only a standalone call also raises
            ' _NoDataDeletedMsg.
            If Success > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, Success & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            ' RollBack runs for any exception in the body, including one from the authorization
            ' check before BeginTransaction.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Same flow for tables: ModuleItemTypes.Table is checked and the keys go to
    ''' MultiDeleteTableWithSP.
    ''' </summary>
    Public Function DeleteTableWithSP(EditedTable As List(Of Table), ByRef OldObject As XElement, Optional IsCommit As Boolean = True) As Boolean
        Try
            Dim AuthorizedUser As User = Nothing
            If IsCommit AndAlso CheckDeleteAuthorization(ModuleItemTypes.Table, AuthorizedUser) = False Then Return False
            '//creating transaction object instance.
            BeginTransaction()

            Dim ListNo As String = ""
            ' TableNo values are Integer, so tables 12 and 40 give ListNo "12,40".
            Dim SuccessDeleted As IEnumerable(Of Integer) =
            From x In EditedTable
            Select x.TableNo

            ListNo = String.Join(",", SuccessDeleted.ToArray())

            Dim multiParams As New List(Of DbParameter)
            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", ListNo)
            multiParams.Add(param)

            param = New SqlParameter("@QuickCalc", QuickCalc)
            multiParams.Add(param)

            param = New SqlParameter("@IsCommit", IsCommit)
            multiParams.Add(param)

            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", UserName)
            multiParams.Add(param)

            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTableWithSP, multiParams.ToArray, True)

            Dim _Temp As DbParameter = (From MP As DbParameter In multiParams
                                        Where MP.ParameterName = _ErrorParamText
                                        Select MP).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(_Temp)

            _Temp = (From MP As DbParameter In multiParams
                              Where MP.ParameterName = XMLParameter
                              Select MP).FirstOrDefault
            ' Assigned before commit, so the caller receives the XML on both the True and the
            ' False path.
            OldObject = DBParameterValueToXElement(_Temp)

            _Temp = (From MP As DbParameter In multiParams
                               Where MP.ParameterName = ParamSuccessCount
                               Select MP).FirstOrDefault
            Dim Success As Integer = DBParameterValueToInteger(_Temp)

            ' As in the methods above, the commit precedes the events, and a nested call returns
            ' with the transaction still open.
            If IsCommit Then Commit()
            If ErrorMessage IsNot Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            ' Success, not the error text, decides the result, so a call that reports an error but
            ' deleted rows still returns True.
            If Success > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, Success & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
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
    ''' Same flow for table reservations, checked against ModuleItemTypes.TableReservation and keyed
    ''' by Long TableReservationNo.
    ''' </summary>
    Public Function DeleteTableReservationWithSP(EditedReservasi As List(Of TableReservation), ByRef OldObject As XElement, Optional IsCommit As Boolean = True) As Boolean
        Try
            Dim AuthorizedUser As User = Nothing
            If IsCommit AndAlso CheckDeleteAuthorization(ModuleItemTypes.TableReservation, AuthorizedUser) = False Then Return False
            '//creating transaction object instance.
            BeginTransaction()

            Dim ListNo As String = ""
            ' Long keys join the same way, e.g. 5001 and 5002 give ListNo "5001,5002".
            Dim SuccessDeleted As IEnumerable(Of Long) =
            From x In EditedReservasi
            Select x.TableReservationNo

            ListNo = String.Join(",", SuccessDeleted.ToArray())

            Dim multiParams As New List(Of DbParameter)
            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", ListNo)
            multiParams.Add(param)

            param = New SqlParameter("@QuickCalc", QuickCalc)
            multiParams.Add(param)

            param = New SqlParameter("@IsCommit", IsCommit)
            multiParams.Add(param)

            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", UserName)
            multiParams.Add(param)

            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            ' All four inputs and three outputs are sent to MultiDeleteTableReservationWithSP in a
            ' single call.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTableReservationWithSP, multiParams.ToArray, True)

            Dim _Temp As DbParameter = (From MP As DbParameter In multiParams
                                        Where MP.ParameterName = _ErrorParamText
                                        Select MP).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(_Temp)

            _Temp = (From MP As DbParameter In multiParams
                              Where MP.ParameterName = XMLParameter
                              Select MP).FirstOrDefault
            OldObject = DBParameterValueToXElement(_Temp)

            _Temp = (From MP As DbParameter In multiParams
                               Where MP.ParameterName = ParamSuccessCount
                               Select MP).FirstOrDefault
            Dim Success As Integer = DBParameterValueToInteger(_Temp)

            ' A nested call leaves the transaction uncommitted, whatever the count.
            If IsCommit Then Commit()
            If ErrorMessage IsNot Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            If Success > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, Success & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            ' Reached on any exception, and the function then returns False by default.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Same flow for voucher types, keyed by Integer VoucherTypeNo. It differs from the other four
    ''' methods only in how a nested call with zero deleted rows ends its transaction.
    ''' </summary>
    Public Function DeleteVoucherTypeWithSP(EditedVoucherType As List(Of VoucherType), ByRef OldObject As XElement, Optional IsCommit As Boolean = True) As Boolean
        Try
            Dim AuthorizedUser As User = Nothing
            If IsCommit AndAlso CheckDeleteAuthorization(ModuleItemTypes.VoucherType, AuthorizedUser) = False Then Return False
            '//creating transaction object instance.
            BeginTransaction()

            Dim ListNo As String = ""
            Dim SuccessDeleted As IEnumerable(Of Integer) =
            From x In EditedVoucherType
            Select x.VoucherTypeNo

            ' Voucher types 2 and 9 give ListNo "2,9"; an empty list gives an empty string.
            ListNo = String.Join(",", SuccessDeleted.ToArray())

            Dim multiParams As New List(Of DbParameter)
            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", ListNo)
            multiParams.Add(param)

            param = New SqlParameter("@QuickCalc", QuickCalc)
            multiParams.Add(param)

            param = New SqlParameter("@IsCommit", IsCommit)
            multiParams.Add(param)

            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", UserName)
            multiParams.Add(param)

            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            multiParams.Add(param)

            ' The call goes to MultiDeleteVoucherTypeWithSP with the same seven parameters as the
            ' other methods.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteVoucherTypeWithSP, multiParams.ToArray, True)

            Dim _Temp As DbParameter = (From MP As DbParameter In multiParams
                                        Where MP.ParameterName = _ErrorParamText
                                        Select MP).FirstOrDefault
            Dim ErrorMessage As String = ""
            ErrorMessage = DBParameterValueToString(_Temp)

            _Temp = (From MP As DbParameter In multiParams
                              Where MP.ParameterName = XMLParameter
                              Select MP).FirstOrDefault
            ' Assigned before the commit or rollback below, so OldObject is set even when the
            ' transaction is then rolled back.
            OldObject = DBParameterValueToXElement(_Temp)

            _Temp = (From MP As DbParameter In multiParams
                               Where MP.ParameterName = ParamSuccessCount
                               Select MP).FirstOrDefault
            Dim Success As Integer = DBParameterValueToInteger(_Temp)

            ' An edit's delete that removes nothing is rolled back: the edit goes no further.
            If IsCommit Then
                Commit()
            ElseIf Success = 0 Then
                ' A nested call that returns False has therefore already had its transaction
                ' rolled back here. In the other four methods, a nested False leaves the
                ' transaction open.
                RollBack()
            End If
            If ErrorMessage IsNot Nothing AndAlso ErrorMessage.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            ' With IsCommit False and Success above zero, the transaction stays open and the
            ' method returns True without raising a message.
            If Success > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, Success & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If
        Catch ex As Exception
            ' Like the other methods, this returns False after the rollback, because the Catch
            ' block has no Return.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
End Class
End Namespace
