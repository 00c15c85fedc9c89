' Partial Query class methods that save and remove service-desk records (request info, brands,
' service histories, work orders, services, therapists, calls) through the transaction helpers
' inherited from SQLFramework. Most methods follow one path: for deletes with IsCommit True, check
' delete rights; begin the shared transaction; capture the old row as XML for deletes; queue
' insert, update and delete work with the Add* and BulkInsertObject calls; write an audit log;
' then commit. Each method wraps its transaction work in a Try that rolls the shared transaction
' back and raises OnErrorOccured, with code 51 for most saves, 52 for deletes and 53 for
' therapists and calls. After that the function falls through and returns the Boolean default,
' False. The IsCommit flag decides whether authorization is checked, which log action is written
' and, for deletes, whether the method commits at all.
Imports ZENTAVIO.AlriVio.SharedClass
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework
#Region "Constructor"
#End Region

#Region "Constants / Global Variables"

#End Region

#Region "Functions"
    ''' <summary>
    ''' Deletes one POS request info row. Authorization is checked only when IsCommit is True. With
    ''' False, the delete is queued but neither logged nor committed by this method, and True then
    ''' means only that the work was queued.
    ''' </summary>
    Public Function DeleteRequestInfo(EditedRequestInfo As POSRequestInfo, ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim EditedUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.POSRequestInfo, EditedUser) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The old row is read as XML before the delete is queued, so both the ByRef OldObject
            ' handed back to the caller and the audit log hold the record as it was.
            OldObject = GetOldObjectXML(EditedRequestInfo.POSRequestInfoNo.ToString, EnumSource.POSRequestInfo)
            AddDeleteTransactionObject(EditedRequestInfo)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedRequestInfo.POSRequestInfoNo.ToString, Nothing, EnumSource.POSRequestInfo, "POS Request Info", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(52, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes a brand only when no product refers to it. The product check and the authorization
    ''' check run only when IsCommit is True, before any transaction is begun, so a refusal returns
    ''' False without a rollback.
    ''' </summary>
    Public Function DeleteBrand(EditedBrand As Brand, ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim EditedUser As User = Nothing
        If IsCommit Then

            Dim RecordCount As Double = 0
            ' SelectRecord with "Count" yields how many Product rows carry this BrandNo, and any
            ' value above zero blocks the delete. For example, 3 products using the brand give
            ' error code 1 naming the brand, and the method returns False.
            RecordCount = SelectRecord("Count", DbTable.Product & _NOLOCK, DbColumns.BrandNo, DbColumns.BrandNo, EditedBrand.BrandNo)
            If RecordCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Brand " & EditedBrand.BrandName & " tidak bisa dihapus karena terdapat di menu Product", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If Not CheckDeleteAuthorization(ModuleItemTypes.Brand, EditedUser) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedBrand.BrandNo.ToString, EnumSource.Brand)
            AddDeleteTransactionObject(EditedBrand)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedBrand.BrandNo.ToString, Nothing, EnumSource.Brand, "Brand", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(52, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a service history header with its detail rows and sets the parent service's status to
    ''' the history's status. IsCommit only chooses whether a transaction is begun here and whether
    ''' the log says Insert (True) or Update (False). Commit runs in both cases.
    ''' </summary>
    Public Function SaveServiceHistory(NewServisHistory As ServiceHistory, ServiceHistoryDetail As List(Of ServiceHistoryDetail), ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewServisHistory.ServiceHistoryNo, NewServisHistory.ServiceHistoryID, EnumSource.ServiceHistory, "Service History", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewServisHistory.ServiceHistoryNo, NewServisHistory.ServiceHistoryID, EnumSource.ServiceHistory, "Service History", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewServisHistory)

            If NewServisHistory.ServiceStatusNo = ServiceStatus.Diganti Then
                ' An exchanged (Diganti) history moves stock. The exchange product leaves the scrap
                ' warehouse (-1 on Product and WarehouseItem), and the serviced product goes back
                ' into the stock warehouse (+1). For example, exchange qty 10 becomes 9 and
                ' serviced qty 4 becomes 5. DeleteServiceHistory applies the exact opposite
                ' deltas, so the two blocks must change together.
                AddIncrementUpdate(DbTable.Product, DbColumns.Qty, DbColumns.ProductNo, NewServisHistory.ExchangeProductNo, -1)
                AddIncrementUpdate(DbTable.WarehouseItem, DbColumns.Qty, DbColumns.WarehouseNo, DbColumns.ProductNo, NewServisHistory.ScrapWarehouseNo, NewServisHistory.ExchangeProductNo, -1)

                ' The serviced product is not stored on the history, so the parent Service is
                ' loaded by ServiceNo to get its ProductNo. If the lookup yields Nothing, reading
                ' ProductNo throws and the whole save rolls back.
                Dim tmpSRV = SelectObject(Of Service)(DbColumns.ServiceNo, NewServisHistory.ServiceNo, "")
                AddIncrementUpdate(DbTable.Product, DbColumns.Qty, DbColumns.ProductNo, tmpSRV.ProductNo, 1)
                AddIncrementUpdate(DbTable.WarehouseItem, DbColumns.Qty, DbColumns.WarehouseNo, DbColumns.ProductNo, NewServisHistory.StockWarehouseNo, tmpSRV.ProductNo, 1)

            End If

            ' The Services row takes the status of the history being saved, so the last saved
            ' history decides the service's current status. DeleteServiceHistory sets it back to
            ' Diterima.
            AddUpdateQuery(DbTable.Services, DbColumns.ServiceStatusNo, DbColumns.ServiceNo, NewServisHistory.ServiceNo, NewServisHistory.ServiceStatusNo)
            ' ServiceHistoryDetail must not be Nothing, because calling ToArray on Nothing throws
            ' and rolls back the header and the stock moves too. An empty list reaches
            ' BulkInsertObject as an empty array.
            BulkInsertObject(ServiceHistoryDetail.ToArray)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(51, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Removes a service history, its detail rows and, for an exchange, its stock moves, and puts
    ''' the parent service back to Diterima. Authorization is checked only when IsCommit is True,
    ''' and only then is the removal logged and committed.
    ''' </summary>
    Public Function DeleteServiceHistory(EditedServiceHistory As ServiceHistory, ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim EditedUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.ServiceHistory, EditedUser) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedServiceHistory.ServiceHistoryNo, EnumSource.ServiceHistory)

            ' This reverses the stock moves made by SaveServiceHistory for an exchanged history. It
            ' must stay the exact mirror of that block.
            If EditedServiceHistory.ServiceStatusNo = ServiceStatus.Diganti Then
                AddIncrementUpdate(DbTable.Product, DbColumns.Qty, DbColumns.ProductNo, EditedServiceHistory.ExchangeProductNo, 1)
                AddIncrementUpdate(DbTable.WarehouseItem, DbColumns.Qty, DbColumns.WarehouseNo, DbColumns.ProductNo, EditedServiceHistory.ScrapWarehouseNo, EditedServiceHistory.ExchangeProductNo, 1)

                ' As in SaveServiceHistory, the serviced product is read from the parent Service.
                ' The +1 made there on that ProductNo and StockWarehouseNo is taken back here as
                ' -1.
                Dim tmpSRV = SelectObject(Of Service)(DbColumns.ServiceNo, EditedServiceHistory.ServiceNo, "")
                AddIncrementUpdate(DbTable.Product, DbColumns.Qty, DbColumns.ProductNo, tmpSRV.ProductNo, -1)
                AddIncrementUpdate(DbTable.WarehouseItem, DbColumns.Qty, DbColumns.WarehouseNo, DbColumns.ProductNo, EditedServiceHistory.StockWarehouseNo, tmpSRV.ProductNo, -1)
            End If

            ' The service is set to Diterima unconditionally, whatever status it held and whether
            ' or not other histories remain for it.
            AddUpdateQuery(DbTable.Services, DbColumns.ServiceStatusNo, DbColumns.ServiceNo, EditedServiceHistory.ServiceNo, ServiceStatus.Diterima)
            ' Detail rows are removed by ServiceHistoryNo before the header is queued for
            ' deletion, so no detail row is left referring to a removed history.
            AddDeleteQuery(DbTable.ServiceHistoryDetail, DbColumns.ServiceHistoryNo, EditedServiceHistory.ServiceHistoryNo)
            AddDeleteTransactionObject(EditedServiceHistory)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedServiceHistory.ServiceHistoryNo, EditedServiceHistory.ServiceHistoryID, EnumSource.ServiceHistory, "Service History", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(52, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function


    ''' <summary>
    ''' Saves a service work order with its files and extra technicians, copies the order's contact
    ''' data onto the customer, links a serial number and, after committing, may send a confirmation
    ''' by email, SMS or both. The database work commits before any message goes out. A failed
    ''' message is reported with code 1, does not undo the save, and the method still returns True.
    ''' </summary>
    Public Function SaveServiceWorkOrder(NewService As ServiceWorkOrder, Files As List(Of ServiceWorkOrderFile), OtherTechnician As List(Of ServiceWorkOrderTechnician), ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean, Optional Async As Boolean = True) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewService.ServiceWorkOrderNo, NewService.ServiceWorkOrderID, EnumSource.ServiceWorkOrder, "Service Work Order", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewService.ServiceWorkOrderNo, NewService.ServiceWorkOrderID, EnumSource.ServiceWorkOrder, "Service Work Order", Nothing, OldObject)
            End If
            ' Files and OtherTechnician may be Nothing or empty, and in that case the bulk insert
            ' is skipped.
            If Files IsNot Nothing AndAlso Files.Count > 0 Then
                BulkInsertObject(Files.ToArray)
            End If
            If OtherTechnician IsNot Nothing AndAlso OtherTechnician.Count > 0 Then
                BulkInsertObject(OtherTechnician.ToArray)
            End If

            ' The customer's address, phones and email are overwritten with the values on the work
            ' order. If no customer matches CustomerNo, this whole block is skipped, including the
            ' contact list rebuild.
            Dim tmpCut As Customer = SelectObject(Of Customer)(DbColumns.CustomerNo, NewService.CustomerNo, "")
            If tmpCut IsNot Nothing Then
                tmpCut.Address = NewService.Address
                tmpCut.HP = NewService.HP
                tmpCut.HP2 = NewService.HP2
                ' A Nothing NewService.Email is copied as Nothing; any other value is trimmed.
                tmpCut.Email = If(NewService.Email IsNot Nothing, NewService.Email.Trim, Nothing)
                AddUpdateTransactionObject(tmpCut)

                ' The contact list is rebuilt: the old entries are removed first, then the list is
                ' saved again from the updated customer.
                DeleteContactList(tmpCut)
                ' A number already held rolls the transaction back in SaveContactList: the save stops.
                If SaveContactList(tmpCut) Is Nothing AndAlso Not (tmpCut.HP Is Nothing OrElse tmpCut.HP.Trim() = "") Then
                    Return False
                End If
            End If

            ' The serial lookup matches on both the entered serial ID and the product, so the same
            ' serial ID under another product does not match. When nothing matches, the order is
            ' saved without a ProductSerialNumberNo and no serial history is written.
            If NewService.ProductSerialNumberID IsNot Nothing AndAlso NewService.ProductSerialNumberID <> "" Then
                Dim PSN = SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, DbColumns.ProductNo, NewService.ProductSerialNumberID, NewService.ProductNo, "")
                If PSN IsNot Nothing Then
                    ' This assignment must come before the order is queued by
                    ' AddInsertTransactionObject, so that the inserted row carries the resolved
                    ' ProductSerialNumberNo.
                    NewService.ProductSerialNumberNo = PSN.ProductSerialNumberNo
                    Dim SNHistoryNo = GenerateSNHistoryNo()
                    CreateSNHistory(SNHistoryNo, 1, PSN.ProductSerialNumberNo, NewService.ServiceWorkOrderDate, NewService.ServiceWorkOrderNo, NewService.ServiceWorkOrderID, EnumSource.ServiceWorkOrder, Nothing, "", "")
                End If
            End If


            AddInsertTransactionObject(NewService)
            ' Commit runs whatever IsCommit is. Failures after this point are caught by the inner
            ' Try, so the outer rollback covers only the database steps above.
            Commit()

            If IsCommit Then
                Try
                    ' The ConfirmationDefault setting picks the channel: 0 means none, 2 email, 3
                    ' SMS and 4 both. A value of 1 raises OnBeforeSendConfirmation so that a
                    ' handler sets ConfirmType and Cancel, and any other value leaves args as
                    ' constructed.
                    Dim tmpSettingConfirmation = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.ConfirmationDefault, "")
                    Dim args As New BeforeSendConfirmationEventArgs
                    If tmpSettingConfirmation.SettingValue = 4 Then
                        args.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS
                        args.Cancel = False
                    ElseIf tmpSettingConfirmation.SettingValue = 0 Then '' No Confirmation
                        args.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.None
                        args.Cancel = False
                    ElseIf tmpSettingConfirmation.SettingValue = 2 Then 'Direct Email
                        args.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.Email
                        args.Cancel = False
                    ElseIf tmpSettingConfirmation.SettingValue = 3 Then
                        args.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.SMS
                        args.Cancel = False
                    ElseIf tmpSettingConfirmation.SettingValue = 1 Then
                        OnBeforeSendConfirmation(Me, args)
                    End If

                    ' Nothing is sent when a handler cancels or the type is None. The customer is
                    ' read again here, so the message uses the contact data written by the commit
                    ' above.
                    If Not args.Cancel AndAlso Not args.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.None Then
                        tmpCut = SelectObject(Of Customer)(DbColumns.CustomerNo, NewService.CustomerNo, "")
                        Dim Title As String = ""
                        Dim Body As String = ""
                        Dim MsgWOTitle As Setting = Nothing
                        Dim tmpTickets As Ticket = Nothing

                        ' A non-blank TicketNo switches body and title to the ticket templates and
                        ' passes the Ticket to ReplaceTemplateParameter; otherwise the plain work
                        ' order templates are used with no ticket. A missing template setting
                        ' leaves that text empty before substitution.
                        If NewService.TicketNo IsNot Nothing AndAlso NewService.TicketNo.Trim <> "" Then
                            MsgWOTitle = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.ServiceWorkOrderEmailFromTicket, "")
                            tmpTickets = SelectObject(Of Ticket)(DbColumns.TicketNo, NewService.TicketNo, "")

                            If MsgWOTitle IsNot Nothing Then Body = MsgWOTitle.SettingValue
                            Body = ReplaceTemplateParameter(Body, Nothing, tmpCut, NewService, Nothing, tmpTickets, Nothing, Nothing)

                            MsgWOTitle = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.SWOFromTicketTitle, "")
                            If MsgWOTitle IsNot Nothing Then Title = MsgWOTitle.SettingValue
                            Title = ReplaceTemplateParameter(Title, Nothing, tmpCut, NewService, Nothing, tmpTickets, Nothing, Nothing)
                        Else
                            MsgWOTitle = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.ServiceWorkOrderEmail, "")
                            If MsgWOTitle IsNot Nothing Then Body = MsgWOTitle.SettingValue
                            Body = ReplaceTemplateParameter(Body, Nothing, tmpCut, NewService, Nothing, Nothing, Nothing, Nothing)

                            MsgWOTitle = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.SWOTitle, "")
                            If MsgWOTitle IsNot Nothing Then Title = MsgWOTitle.SettingValue
                            Title = ReplaceTemplateParameter(Title, Nothing, tmpCut, NewService, Nothing, Nothing, Nothing, Nothing)
                        End If

                        ' Email is sent for the Email and EmailAndSMS types. For example, setting
                        ' value 4 sends the email here and the SMS in the next block, each inside
                        ' its own Try, so a failure in one does not stop the other.
                        If args.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.Email Or args.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS Then
                            Try

                                ' The mail is sent only when the work order's Email is not Nothing
                                ' and the re-read customer's Email is not blank. The recipients
                                ' are the work order's addresses split on _EmailSeparator.
                                If NewService.Email IsNot Nothing AndAlso tmpCut.Email.Trim <> "" Then
                                    Dim EmailTo As New List(Of String)
                                    EmailTo.AddRange(NewService.Email.Trim.Split(_EmailSeparator).ToList)

                                    Dim EmailCC As New List(Of String)
                                    Dim EmailBCC As New List(Of String)

                                    ' The CC and BCC lists come from settings and stay empty when
                                    ' a setting row is absent.
                                    Dim tmpCC = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.CC, "")
                                    If tmpCC IsNot Nothing Then EmailCC.AddRange(tmpCC.SettingValue.Split(_EmailSeparator).ToList)

                                    Dim tmpBCC = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.BCC, "")
                                    If tmpBCC IsNot Nothing Then EmailBCC.AddRange(tmpBCC.SettingValue.Split(_EmailSeparator).ToList)

                                    ' Title becomes the subject and Body the message. Async
                                    ' defaults to True, and a caller can pass False to have it
                                    ' forwarded as False.
                                    SendMail(EmailTo, EmailCC, EmailBCC, Title, Body, Nothing, True, Async)
                                End If

                            Catch ex As Exception
                                OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                            End Try
                        End If

                        If args.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.SMS Or args.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS Then
                            Try

                                ' AndAlso binds tighter than Or, so each phone is tested as its
                                ' own pair. Or does not short-circuit, so all three pairs are
                                ' evaluated; for example, HP "" with HP2 set makes the condition
                                ' true.
                                If tmpCut.HP IsNot Nothing AndAlso tmpCut.HP <> "" _
                                    Or tmpCut.HP2 IsNot Nothing AndAlso tmpCut.HP2 <> "" _
                                    Or tmpCut.HP3 IsNot Nothing AndAlso tmpCut.HP3 <> "" Then

                                    ' The first non-empty number is used, in the order HP, HP2,
                                    ' HP3; for example, HP "" with HP2 set sends only to HP2. The
                                    ' SMS carries Body, and Title is not used.
                                    Dim Phone As String = ""
                                    If tmpCut.HP IsNot Nothing AndAlso tmpCut.HP <> "" Then
                                        Phone = tmpCut.HP
                                    ElseIf tmpCut.HP2 IsNot Nothing AndAlso tmpCut.HP2 <> "" Then
                                        Phone = tmpCut.HP2
                                    ElseIf tmpCut.HP3 IsNot Nothing AndAlso tmpCut.HP3 <> "" Then
                                        Phone = tmpCut.HP3
                                    End If

                                    SendSMS(Phone, Body, True, Nothing, Nothing, Nothing, Nothing)
                                End If

                            Catch ex As Exception
                                OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                            End Try
                        End If
                    End If

                Catch ex As Exception
                    OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                End Try
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(51, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a work order and its child rows. The calling, confirmation, detail, item detail,
    ''' reminder, item combination and item serial tables are cleared only when IsCommit is True.
    ''' The files, the technicians and the order itself are queued for deletion in both modes.
    ''' </summary>
    Public Function DeleteServiceWorkOrder(EditedService As ServiceWorkOrder, ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim EditedUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.ServiceWorkOrder, EditedUser) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedService.ServiceWorkOrderNo, EnumSource.ServiceWorkOrder)
            If IsCommit Then
                AddDeleteQuery(DbTable.ServiceWorkOrderCalling, DbColumns.ServiceWorkOrderNo, EditedService.ServiceWorkOrderNo)
                AddDeleteQuery(DbTable.ServiceWorkOrderConfirmation, DbColumns.ServiceWorkOrderNo, EditedService.ServiceWorkOrderNo)
                AddDeleteQuery(DbTable.ServiceWorkOrderDetail, DbColumns.ServiceWorkOrderNo, EditedService.ServiceWorkOrderNo)
                AddDeleteQuery(DbTable.ServiceWorkOrderItemDetail, DbColumns.ServiceWorkOrderNo, EditedService.ServiceWorkOrderNo)
                AddDeleteQuery(DbTable.ServiceWorkOrderReminder, DbColumns.ServiceWorkOrderNo, EditedService.ServiceWorkOrderNo)
                AddDeleteQuery(DbTable.ServiceWorkOrderItemCombination, DbColumns.ServiceWorkOrderNo, EditedService.ServiceWorkOrderNo)
                AddDeleteQuery(DbTable.ServiceWorkOrderItemSN, DbColumns.ServiceWorkOrderNo, EditedService.ServiceWorkOrderNo)
            End If
            ' These are the two child sets that SaveServiceWorkOrder bulk inserts, and they are
            ' queued for deletion before the order row itself.
            AddDeleteQuery(DbTable.ServiceWorkOrderFiles, DbColumns.ServiceWorkOrderNo, EditedService.ServiceWorkOrderNo)
            AddDeleteQuery(DbTable.ServiceWorkOrderTechnician, DbColumns.ServiceWorkOrderNo, EditedService.ServiceWorkOrderNo)
            AddDeleteTransactionObject(EditedService)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedService.ServiceWorkOrderNo, EditedService.ServiceWorkOrderID, EnumSource.ServiceWorkOrder, "Service Work Order", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(52, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a Service row. IsCommit selects whether a transaction is begun here and whether the
    ''' log records Insert or Update, and Commit is called in both cases.
    ''' </summary>
    Public Function SaveService(NewService As Service, ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewService.ServiceNo, NewService.ServiceID, EnumSource.Services, "Service", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewService.ServiceNo, NewService.ServiceID, EnumSource.Services, "Service", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewService)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(51, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes a Service row in the usual way: authorization and logging happen only when IsCommit
    ''' is True, and the old row is captured as XML before the delete is queued. No service
    ''' histories or other child rows are removed here.
    ''' </summary>
    Public Function DeleteService(EditedService As Service, ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim EditedUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Services, EditedUser) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedService.ServiceNo, EnumSource.Services)
            AddDeleteTransactionObject(EditedService)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedService.ServiceNo, EditedService.ServiceID, EnumSource.Services, "Service", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(52, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a therapist row with the same Insert/Update logging rule as the other saves. The key
    ''' is logged as TherapystNo text with no ID, and failures report code 53.
    ''' </summary>
    Public Function SaveTherapist(NewTherapist As Therapyst, ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewTherapist.TherapystNo.ToString, Nothing, EnumSource.Therapyst, "Therapist", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewTherapist.TherapystNo.ToString, Nothing, EnumSource.Therapyst, "Therapist", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewTherapist)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(53, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves one work order call record without writing an audit log. IsCommit only decides whether
    ''' a transaction is begun here, Commit always follows the queued insert, and failures report
    ''' code 53.
    ''' </summary>
    Public Function SaveServiceWOrkOrderCalling(calling As ServiceWorkOrderCalling, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
            End If
            AddInsertTransactionObject(calling)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(53, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

End Class
End Namespace
