' Partial Query class methods that write service work orders, sales orders, user logs, salesman
' attendance and reject reasons through the SQLFramework transaction helpers, plus one price
' lookup. Most write methods follow the same pattern: BeginTransaction at _TransactionIsoLevel,
' queue work with AddInsert/AddUpdate/AddDeleteTransactionObject or AddDeleteQuery, optionally
' call InsertLog, then Commit. Inside their Try blocks, any exception rolls back, raises
' OnErrorOccured and returns False. Methods taking IsCommit let a caller run them inside its own
' transaction, and updateSWOStatus calls UpdateSWOReport inside its own open transaction.
' updateSWOStatus also sends an email or SMS confirmation after its commit, so a notification
' failure is reported but does not undo the status change.
Imports IxroRel
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Transaction"
#End Region

#Region "Insert_Update_Delete"

    ''' <summary>
    ''' Moves a work order to status updateto, records the change, then may notify the customer. The
    ''' database work (confirmation record, possible Ticket closure, reminders, work order update)
    ''' runs in one transaction. The notification runs only after Commit inside its own Try, so a
    ''' mail or SMS failure raises OnErrorOccured while the method still returns True. False comes
    ''' back only when the database part fails and is rolled back. Async is passed through to
    ''' SendMail.
    ''' </summary>
    Public Function updateSWOStatus(ByVal serviceworkorder As ServiceWorkOrder, ByVal updateto As Byte, ByVal remarks As String,
                                    ByVal reminder As List(Of ServiceWorkOrderReminder), Optional ByVal Async As Boolean = True) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)

            ' The confirmation captures both the old status, which is still on the object here,
            ' and updateto; its CreatedOn is reused below as LastUpdateStatusDate.
            Dim serviceworkorderconfir As ServiceWorkOrderConfirmation = CreateServiceWorkOrderConfirmations(serviceworkorder.ServiceWorkOrderNo, _
                                                                                                                   serviceworkorder.ServiceWorkOrderStatusNo, _
                                                                                                                   updateto, _
                                                                                                                   remarks)

            ' For status codes 5, 6 and 7, the linked Ticket is closed in this same transaction
            ' when the work order has a TicketNo, so a later failure rolls the closure back too.
            If updateto = 6 OrElse updateto = 7 OrElse updateto = 5 Then
                If serviceworkorder.TicketNo IsNot Nothing Then
                    Dim connServiceReport As ConnectedSWOReport = UpdateSWOReport(serviceworkorder.TicketNo)
                End If
            End If

            ' Reminders are bulk inserted only when the list is non-empty; Nothing or an empty
            ' list skips the insert.
            If reminder IsNot Nothing AndAlso reminder.Count > 0 Then
                BulkInsertObject(reminder.ToArray)
            End If

            ' This is read before the status is overwritten below; it is the previous status
            ' handed to ReplaceTemplateParameter, so templates can refer to the status being left.
            Dim previoustatus As ServiceWorkOrderStatus = SelectObject(Of ServiceWorkOrderStatus)(DbColumns.ServiceWorkOrderStatusNo, serviceworkorder.ServiceWorkOrderStatusNo)

            serviceworkorder.ServiceWorkOrderStatusNo = updateto
            serviceworkorder.LastRemarks = remarks
            serviceworkorder.LastUpdateStatusDate = serviceworkorderconfir.CreatedOn
            ' For status 12, IndentDate is set to today's server date, but only when
            ' JumlahHariIndent has a value.
            If updateto = 12 Then
                If serviceworkorder.JumlahHariIndent IsNot Nothing Then
                    serviceworkorder.IndentDate = GetServerDateTime.Date()
                End If
            End If
            AddUpdateTransactionObject(serviceworkorder)

            ' Everything queued above is committed here; after this point no path rolls back.
            Commit()

            Try
                ' Notification settings come from the new status, and nothing is sent unless its
                ' ISSend flag is set.
                Dim currentstatus As ServiceWorkOrderStatus = SelectObject(Of ServiceWorkOrderStatus)(DbColumns.ServiceWorkOrderStatusNo, updateto)
                If currentstatus.ISSend Then
                    Dim stt As Setting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.ConfirmationDefault)
                    Dim e1 As BeforeSendConfirmationEventArgs = New BeforeSendConfirmationEventArgs
                    ' The ConfirmationDefault setting picks the channel: 4 means email and SMS, 2
                    ' email, 3 SMS and 0 none. Value 1 raises OnBeforeSendConfirmation so a
                    ' handler can set ConfirmType or Cancel on e1.
                    If stt.SettingValue = 4 Then
                        e1.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS
                    ElseIf stt.SettingValue = 0 Then
                        e1.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.None
                    ElseIf stt.SettingValue = 2 Then
                        e1.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.Email
                    ElseIf stt.SettingValue = 3 Then
                        e1.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.SMS
                    ElseIf stt.SettingValue = 1 Then
                        OnBeforeSendConfirmation(Me, e1)
                    End If

                    ' A cancelled or None confirmation still returns True because the status
                    ' change is already committed.
                    If e1.Cancel OrElse e1.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.None Then
                        Return True
                    End If

                    Dim customer As Customer = SelectObject(Of Customer)(DbColumns.CustomerNo, serviceworkorder.CustomerNo)
                    ' Subject, email and SMS texts come from the new status's Title, EmailTemplate
                    ' and SMSTemplate, filled with customer, work order and previous status data.
                    Dim subject As String = currentstatus.Title
                    Dim emailbody As String = currentstatus.EmailTemplate
                    Dim smsbody As String = currentstatus.SMSTemplate
                    emailbody = ReplaceTemplateParameter(emailbody, Nothing, customer, serviceworkorder, previoustatus, Nothing)
                    smsbody = ReplaceTemplateParameter(smsbody, Nothing, customer, serviceworkorder, previoustatus, Nothing)

                    ' The subject also receives the Ticket record when TicketNo is non-blank and a
                    ' stored Ticket matches; otherwise it is filled the same way as the bodies.
                    If Not serviceworkorder.TicketNo Is Nothing AndAlso serviceworkorder.TicketNo.Trim <> "" Then
                        Dim ticket As Ticket = SelectObject(Of Ticket)(DbColumns.TicketNo, serviceworkorder.TicketNo)
                        If ticket IsNot Nothing Then
                            subject = ReplaceTemplateParameter(subject, Nothing, customer, serviceworkorder, previoustatus, ticket)
                        Else
                            subject = ReplaceTemplateParameter(subject, Nothing, customer, serviceworkorder, previoustatus, Nothing)
                        End If
                    Else
                        subject = ReplaceTemplateParameter(subject, Nothing, customer, serviceworkorder, previoustatus, Nothing)
                    End If

                    ' Email goes out only when the channel includes email, the filled body is
                    ' non-blank and the work order has a non-blank Email. Each piece of Email
                    ' split on _EmailSeparator becomes a recipient.
                    If e1.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.Email Or e1.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS Then
                        Try
                            If Not emailbody Is Nothing AndAlso emailbody.Trim <> "" Then
                                If Not serviceworkorder.Email Is Nothing AndAlso serviceworkorder.Email.Trim <> "" Then
                                    Dim MailTos As New List(Of String)
                                    MailTos.AddRange(serviceworkorder.Email.Trim.Split(_EmailSeparator).ToList)
                                    Dim mailCC As New List(Of String)
                                    Dim mailBcc As New List(Of String)
                                    ' CC and BCC lists come from the CC and BCC settings, split
                                    ' the same way; a missing setting leaves that list empty.
                                    Dim st As Setting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.CC)
                                    If st IsNot Nothing Then mailCC.AddRange(st.SettingValue.Split(_EmailSeparator).ToList)
                                    st = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.BCC)
                                    If st IsNot Nothing Then mailBcc.AddRange(st.SettingValue.Split(_EmailSeparator).ToList)

                                    SendMail(MailTos, mailCC, mailBcc, subject, emailbody, Nothing, True, Async)
                                End If
                            End If
                        Catch ExM As Exception
                            ' Email errors are reported here so that an email failure does not
                            ' stop the SMS branch below.
                            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.Custom, ExM.Message))
                        End Try
                    End If

                    If e1.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.SMS Or e1.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS Then
                        Try
                            If Not smsbody Is Nothing AndAlso smsbody.Trim <> "" Then
                                ' Sends when at least one of HP, HP2 or HP3 is non-empty, using
                                ' the first non-empty one in that order. For example, an empty HP
                                ' with filled HP2 and HP3 sends to HP2 only.
                                If Not customer.HP Is Nothing AndAlso customer.HP <> "" OrElse Not customer.HP2 Is Nothing AndAlso customer.HP2 <> "" OrElse Not customer.HP3 Is Nothing AndAlso customer.HP3 <> "" Then

                                    Dim Mobile = ""
                                    If Not customer.HP Is Nothing AndAlso customer.HP <> "" Then
                                        Mobile = customer.HP
                                    ElseIf Not customer.HP2 Is Nothing AndAlso customer.HP2 <> "" Then
                                        Mobile = customer.HP2
                                    ElseIf Not customer.HP3 Is Nothing AndAlso customer.HP3 <> "" Then
                                        Mobile = customer.HP3
                                    End If

                                    SendSMS(Mobile, smsbody, True)
                                End If
                            End If
                        Catch ExS As Exception
                            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.Custom, ExS.Message))
                        End Try
                    End If
                End If
            Catch ex As Exception
                ' Any other failure while reading the status, settings or customer is only
                ' reported; the committed status change stands and True is returned.
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.Custom, ex.Message))
            End Try

            Return True
        Catch ex As Exception
            ' Undoes the confirmation, Ticket closure, reminders and work order update together.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.SQLError, ex.Message))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes the ticket that the work order was opened from, inside the caller's transaction
    ''' (the caller commits). Returns the ticket, or Nothing when no stored ticket has that number.
    ''' </summary>
    Public Function UpdateSWOReport(ByVal TicketNo As String) As ConnectedSWOReport
        Dim TicketData As Ticket = SelectObject(Of Ticket)(DbColumns.TicketNo, TicketNo, "")
        If TicketData IsNot Nothing Then
            TicketData.TicketStatusNo = EnumTicketStatus.Closed
            TicketData.CloseBy = LoginUser.UserName
            TicketData.CloseOn = GetServerDateTime()
            AddUpdateTransactionObject(TicketData)
        End If
        Return TicketData
    End Function

    ''' <summary>
    ''' Stores a comment tagged with the work order's current status, read fresh from the database
    ''' rather than taken from the caller. Returns True when the comment is saved and also when no
    ''' work order matches ObjComment.ServiceWorkOrderNo, in which case nothing is written. A
    ''' Nothing comment reaches the end of the function and yields False without raising an error.
    ''' </summary>
    Public Function saveSwoComment(ByVal ObjComment As ServiceWorkOrderComment) As Boolean
        Try
            If Not ObjComment Is Nothing Then
                Dim ObjswoHead As ServiceWorkOrder = SelectTable(Of ServiceWorkOrder)(DbColumns.ServiceWorkOrderNo, ObjComment.ServiceWorkOrderNo, "").FirstOrDefault

                If Not ObjswoHead Is Nothing Then
                    BeginTransaction(_TransactionIsoLevel)

                    ' The status is copied from the stored work order so the comment records the
                    ' status at the time it was written.
                    ObjComment.ServiceWorkOrderStatusNo = ObjswoHead.ServiceWorkOrderStatusNo
                    AddInsertTransactionObject(ObjComment)
                    ' The log entry is in the same transaction, so it is committed or rolled back
                    ' with the comment.
                    InsertLog(Query.EnumActionType.Insert, ObjComment.ServiceWorkOrderNo, Nothing, Query.EnumSource.NoSource, "SWO Comment", Nothing, Nothing)
                    Commit()
                End If

                Return True
            End If
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.SQLError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the sales total onto a work order only when its status is Closed_RepaidNo or
    ''' Closed_ReplacedNo. In any other status the work order is still saved as passed, with
    ''' TotalPrice and SalesNo left as they were.
    ''' </summary>
    Public Function updateSWOSalesinfo(ByVal serviceworkorder As ServiceWorkOrder, ByVal sales As Sales) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)

            If serviceworkorder.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Closed_RepaidNo Or serviceworkorder.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Closed_ReplacedNo Then
                If sales IsNot Nothing Then
                    ' The rounded total is written back onto the sales object before being copied,
                    ' so both hold the same value. With no sales, TotalPrice becomes 0 and SalesNo
                    ' keeps its old value.
                    sales.GrandTotal = RoundDecimal(sales.GrandTotal, 4)

                    serviceworkorder.SalesNo = sales.SalesNo
                    serviceworkorder.TotalPrice = sales.GrandTotal
                Else
                    serviceworkorder.TotalPrice = 0
                End If
            End If
            AddUpdateTransactionObject(serviceworkorder)

            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.SQLError, ex.Message))
            Return False
        End Try
    End Function

#End Region

#Region "QUERIES"

    ''' <summary>
    ''' Marks a sales order as CancelIndent and stamps each of its detail rows with the same
    ''' CancelIndentDate, all in one transaction.
    ''' </summary>
    Public Function SetSOToCancelIndent(ByVal SO As SalesOrder) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)

            ' The server time is read once so all detail rows get an identical value.
            Dim now As DateTime = GetServerDateTime()

            Dim SODetails As List(Of SalesOrderDetail) = SelectTable(Of SalesOrderDetail)(DbColumns.SalesOrderNo, SO.SalesOrderNo, "")
            ' With no details, only the header is updated.
            If SODetails IsNot Nothing Then
                For Each d As SalesOrderDetail In SODetails
                    d.CancelIndentDate = now
                    AddUpdateTransactionObject(d)
                Next
            End If

            SO.IndentStatusNo = EnumIndentStatus.CancelIndent
            AddUpdateTransactionObject(SO)

            Commit()

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.SQLError, ex.Message))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes the UserLog rows for the given user name and logs that deletion, both in one
    ''' transaction. A failure is reported with the DeleteUserLog error code instead of SQLError.
    ''' </summary>
    Public Function DeleteUserLog(ByVal DeletedLogUser As User) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)

            InsertLog(Query.EnumActionType.DeleteUserLog, DeletedLogUser.UserName, DeletedLogUser.UserName, Query.EnumSource.NoSource, "User Log", Nothing, Nothing)
            AddDeleteQuery(DbTable.UserLog, DbColumns.UserName, DeletedLogUser.UserName)

            Commit()

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.DeleteUserLog, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes an attendance record and its product rows. With IsCommit True, the user's delete
    ''' permission is checked first and the method logs and commits itself. With IsCommit False it
    ''' skips both, queues the deletes on a transaction it begins and leaves committing to the
    ''' caller.
    ''' </summary>
    Public Function DeleteSalesmanAttendance(ByVal SalesmanAttendance As SalesmanAttendence, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim Usr As User = Nothing

        ' A failed authorization returns False before any transaction is begun.
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.SalesmanAttendence, Usr) Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)

            ' OldObject is captured before the delete is queued, so the caller and the log receive
            ' the record as it was.
            OldObject = GetOldObjectXML(SalesmanAttendance.No.ToString, Query.EnumSource.SalesmanAttendence)
            AddDeleteTransactionObject(SalesmanAttendance)
            ' Product rows are removed where SalesmanAttendencesNo equals the attendance No.
            AddDeleteQuery(DbTable.SalesmanAttendencesProducts, DbColumns.SalesmanAttendencesNo, SalesmanAttendance.No)

            If IsCommit Then
                InsertLog(Query.EnumActionType.Deleted, SalesmanAttendance.No.ToString, Nothing, Query.EnumSource.SalesmanAttendence, "SalesmanAttendance", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.SQLError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

#End Region

#Region "Custom Generated"

    ''' <summary>
    ''' Inserts a reject reason. IsCommit True opens its own transaction and logs Created; IsCommit
    ''' False uses the caller's transaction and logs Update.
    ''' </summary>
    Public Function SaveRejectReason(ByVal NewrejectReason As RejectReason, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean

        Try
            If IsCommit Then BeginTransaction(_TransactionIsoLevel)

            AddInsertTransactionObject(NewrejectReason)

            If IsCommit Then
                InsertLog(Query.EnumActionType.Created, NewrejectReason.RejectReasonNo.ToString, Nothing, Query.EnumSource.RejectReason, "Reject Reason", Nothing, OldObject)
            Else
                InsertLog(Query.EnumActionType.Update, NewrejectReason.RejectReasonNo.ToString, Nothing, Query.EnumSource.RejectReason, "Reject Reason", Nothing, OldObject)
            End If

            Commit()

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.SQLError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes a reject reason. When IsCommit is True it first refuses, with a critical error, any
    ''' reason still used by the salesman attendance data, then checks delete authorization; both
    ''' checks are skipped when IsCommit is False.
    ''' </summary>
    Public Function DeleteRejectReason(ByVal EditedRejcetReason As RejectReason, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim Usr As User = Nothing
        If IsCommit Then
            Dim pair As Double = 0

            ' Counts SalesmanAttendences rows whose RejectReasonNo equals this reason's number;
            ' any count above 0 blocks the delete.
            pair = SelectRecord("Count", DbTable.SalesmanAttendences & _NOLOCK, DbColumns.RejectReasonNo, DbColumns.RejectReasonNo, EditedRejcetReason.RejectReasonNo)
            If pair > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.SQLError, "Reject Reason " + EditedRejcetReason.RejectReasonName + " tidak bisa dihapus karena terdapat di menu Salesman Attendance", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If Not CheckDeleteAuthorization(ModuleItemTypes.RejectReason, Usr) Then
                Return False
            End If
        End If

        Try

            BeginTransaction(_TransactionIsoLevel)

            ' Captured before the delete is queued so the log keeps the old record; without
            ' IsCommit, nothing is logged or committed here.
            OldObject = GetOldObjectXML(EditedRejcetReason.RejectReasonNo.ToString, Query.EnumSource.RejectReason)
            AddDeleteTransactionObject(EditedRejcetReason)

            If IsCommit Then
                InsertLog(Query.EnumActionType.Deleted, EditedRejcetReason.RejectReasonNo.ToString, Nothing, Query.EnumSource.RejectReason, "RejectReason", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.SQLError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inserts an attendance record and its product rows in one transaction, with the same IsCommit
    ''' handling as SaveRejectReason: True begins a transaction and logs Created, False joins the
    ''' caller's and logs Update.
    ''' </summary>
    Public Function SaveSalesmanAttendance(ByVal SalesmanAttendance As SalesmanAttendence, ByVal Products As List(Of SalesmanAttendenceProduct), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean

        Try
            If IsCommit Then BeginTransaction(_TransactionIsoLevel)

            AddInsertTransactionObject(SalesmanAttendance)

            ' Each product is linked by copying SalesmanAttendance.No as it stands after the
            ' header is queued, then all products are bulk inserted; an empty list inserts only
            ' the header.
            If Products.Count > 0 Then
                For Each Product As SalesmanAttendenceProduct In Products
                    Product.SalesmanAttendanceNo = SalesmanAttendance.No
                Next
                BulkInsertObject(Products.ToArray)
            End If

            If IsCommit Then
                InsertLog(Query.EnumActionType.Created, SalesmanAttendance.No.ToString, Nothing, Query.EnumSource.SalesmanAttendence, "SalesmanAttendance", Nothing, OldObject)
            Else
                InsertLog(Query.EnumActionType.Update, SalesmanAttendance.No.ToString, Nothing, Query.EnumSource.SalesmanAttendence, "SalesmanAttendance", Nothing, OldObject)
            End If

            Commit()

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.SQLError, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the extra room price for a price level. A level above 0 reads the
    ''' RoomAdditionalPriceLevel row for that room and level, while level 0 uses the Room's own
    ''' AdditionalPrice. A missing row yields 0 with no fallback to the room price; for example,
    ''' level 3 with no row gives 0 even if the room has a price.
    ''' </summary>
    Public Function GetRoomAdditionalPrice(ByVal erSalesPriceLevel As Byte, ByVal RoomNo As Integer) As Decimal
        Dim AdditionalPrice As Decimal = 0

        If erSalesPriceLevel > 0 Then
            Dim PriceLevel As RoomAdditionalPriceLevel = SelectTable(Of RoomAdditionalPriceLevel)(DbColumns.RoomNo, DbColumns.AdditionalPriceLevelNo, RoomNo, erSalesPriceLevel, "")
            If PriceLevel IsNot Nothing Then AdditionalPrice = PriceLevel.AdditionalPrice
        Else
            Dim ObjRoom As Room = SelectObject(Of Room)(DbColumns.RoomNo, RoomNo, "")
            If ObjRoom IsNot Nothing Then AdditionalPrice = ObjRoom.AdditionalPrice
        End If

        Return AdditionalPrice
    End Function
#End Region

End Class
End Namespace
