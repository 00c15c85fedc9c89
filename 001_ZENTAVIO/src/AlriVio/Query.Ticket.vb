' Saves a support ticket with its pictures, routing rows, customer log and the customer's contact
' data, then, for new tickets, tells the customer and the chosen staff by e-mail and SMS.
' SaveTicket passes each row to the inherited transaction helpers and calls Commit once; if a step
' throws before the commit, it rolls back and reports error 37. Notification starts only after the
' commit and takes its mode and templates from Setting rows. Its failures are reported through
' OnErrorOccured and never undo the save. SentEmailtoUser turns the ticket's target users and
' departments into User, Technician and Collector records and mails each address separately.
Imports ZENTAVIO.AlriVio.Modul
Imports System.Net.Mail
Imports IxroRel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Linq
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Math
Imports Newtonsoft.Json
Imports ZENTAVIO.AlriVio.Geocoding.RajaOngkir
Imports System.Web
Imports System.Transactions
Imports CalcEngine

Namespace AlriVio
    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Ticket"
        ''' <summary>
        ''' IsCommit selects a new ticket (Insert log, fresh transaction, notifications) or an
        ''' update (Update log, old customer log replaced, no notifications). The result is True
        ''' only on reaching Return True. An exception, a clash in the contact list, or a missing
        ''' ConfirmationDefault setting ends at Selese with the Boolean default, False.
        ''' </summary>
        Public Function SaveTicket(NewTicket As Ticket,
                                   Ticketpicture As List(Of TicketFile),
                                   ByRef OldObject As XElement,
                                   IsCommit As Boolean,
                                   Optional SentToDept As List(Of TicketDepartmentTo) = Nothing,
                                   Optional SentToUser As List(Of TicketTo) = Nothing,
                                   Optional FromDepartment As List(Of TicketFromDepartment) = Nothing,
                                   Optional FromUser As List(Of TicketFromUser) = Nothing,
                                   Optional Async As Boolean = True) As Boolean
            If IsCommit Then
            End If

            Try

                If IsCommit Then
                    ' A transaction is begun only for new tickets. On the update path, the Commit
                    ' below runs without a BeginTransaction in this method.
                    BeginTransaction(_TransactionIsoLevel)
                    InsertLog(EnumActionType.Insert, NewTicket.TicketNo.ToString, NewTicket.TicketID, EnumSource.Ticket, "Ticket", Nothing, OldObject)

                    Dim customerlog = InsertCustomerLog(NewTicket.CustomerNo.ToString, NewTicket.TicketNo.ToString, NewTicket.TicketID.ToString, NewTicket.TicketDate, EnumSource.Ticket, NewTicket.TicketMessage)
                    AddInsertTransactionObject(customerlog)
                Else
                    InsertLog(EnumActionType.Update, NewTicket.TicketNo.ToString, NewTicket.TicketID, EnumSource.Ticket, "Ticket", Nothing, OldObject)
                    Dim customerlog = InsertCustomerLog(NewTicket.CustomerNo.ToString, NewTicket.TicketNo.ToString, NewTicket.TicketID.ToString, NewTicket.TicketDate, EnumSource.Ticket, NewTicket.TicketMessage)

                    ' Before the fresh log is added, this removes the ticket's earlier
                    ' customer-log rows of source Ticket. The ticket number has its apostrophes
                    ' doubled, so A'1 is matched as 'A''1'.
                    AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & NewTicket.TicketNo.Replace("'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.Ticket)
                    AddInsertTransactionObject(customerlog)
                End If


                ' Ticketpicture must not be Nothing. If it is, Count throws and the outer Catch
                ' rolls back. With ticket T001 and three pictures, the detail numbers become
                ' T001-0, T001-1 and T001-2.
                For i = 0 To Ticketpicture.Count - 1
                    Ticketpicture(i).TicketDetailNo = NewTicket.TicketNo & "-" & i
                    AddInsertTransactionObject(Ticketpicture(i))
                Next

                ' Each routing list is optional, and Nothing simply adds no rows. These rows are
                ' later read back by SentEmailtoUser and SentSMStoUser only through the lists
                ' passed in, not from the database.
                If Not SentToDept Is Nothing Then
                    For i = 0 To SentToDept.Count - 1
                        AddInsertTransactionObject(SentToDept(i))
                    Next
                End If

                If Not SentToUser Is Nothing Then
                    For i = 0 To SentToUser.Count - 1
                        AddInsertTransactionObject(SentToUser(i))
                    Next
                End If

                If Not FromUser Is Nothing Then
                    For i = 0 To FromUser.Count - 1
                        AddInsertTransactionObject(FromUser(i))
                    Next
                End If

                If Not FromDepartment Is Nothing Then
                    For i = 0 To FromDepartment.Count - 1
                        AddInsertTransactionObject(FromDepartment(i))
                    Next
                End If

                ' The ticket's address and phones overwrite the customer record. An e-mail that is
                ' Nothing or only spaces clears the customer's e-mail to an empty string rather
                ' than leaving the old one.
                Dim mCustomer = SelectObject(Of Customer)(DbColumns.CustomerNo, NewTicket.CustomerNo, "")
                If Not mCustomer Is Nothing Then
                    mCustomer.Address = NewTicket.Address
                    mCustomer.HP = NewTicket.HP
                    mCustomer.HP2 = NewTicket.HP2
                    If Not NewTicket.Email Is Nothing AndAlso NewTicket.Email.Trim <> "" Then
                        mCustomer.Email = NewTicket.Email.Trim
                    Else
                        mCustomer.Email = ""
                    End If
                    AddUpdateTransactionObject(mCustomer)
                    DeleteContactList(mCustomer)
                    ' A number already held rolls the transaction back in SaveContactList: the save stops.
                    If SaveContactList(mCustomer) Is Nothing AndAlso Not (mCustomer.HP Is Nothing OrElse mCustomer.HP.Trim() = "") Then
                        Return False
                    End If
                End If

                ' ProductSerialNumberNo is filled only when a serial number row matches both the
                ' ID and the ticket's ProductNo. Otherwise the ticket keeps whatever value it came
                ' with.
                If NewTicket.ProductSerialNumberID IsNot Nothing AndAlso NewTicket.ProductSerialNumberID <> "" Then
                    Dim mProductSerialNumber = SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, DbColumns.ProductNo, NewTicket.ProductSerialNumberID, NewTicket.ProductNo, "")
                    If Not mProductSerialNumber Is Nothing Then
                        NewTicket.ProductSerialNumberNo = mProductSerialNumber.ProductSerialNumberNo
                    End If
                End If

                ' The ticket row itself is added last, after all dependent rows, and then
                ' everything is committed together.
                AddInsertTransactionObject(NewTicket)
                Commit()

                ' Everything below runs after the commit, so its errors are caught here and
                ' reported with code 1 instead of reaching the outer Catch that rolls back.
                If IsCommit Then
                    Try
                        Dim mSetting As Setting
                        mSetting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.ConfirmationDefault, "")
                        If mSetting Is Nothing Then
                            ' Without a ConfirmationDefault setting, no notification is sent. The
                            ' jump to Selese skips Return True, so the function returns False even
                            ' though the ticket is already committed.
                            GoTo Selese
                        End If
                        Dim confirm As New BeforeSendConfirmationEventArgs
                        ' Setting values map to modes: 0 none, 2 e-mail, 3 SMS, 4 both. Value 1
                        ' lets the OnBeforeSendConfirmation handler fill ConfirmType and Cancel.
                        ' Any other value leaves confirm as constructed.
                        If mSetting.SettingValue = 4 Then
                            confirm.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS
                            confirm.Cancel = False
                        ElseIf mSetting.SettingValue = 0 Then
                            confirm.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.None
                            confirm.Cancel = False
                        ElseIf mSetting.SettingValue = 2 Then
                            confirm.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.Email
                            confirm.Cancel = False
                        ElseIf mSetting.SettingValue = 3 Then
                            confirm.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.SMS
                            confirm.Cancel = False
                        ElseIf mSetting.SettingValue = 1 Then
                            OnBeforeSendConfirmation(Me, confirm)
                        End If

                        If confirm.Cancel = False AndAlso confirm.ConfirmType <> BeforeSendConfirmationEventArgs.ConfirmationTypes.None Then
                            ' The subject falls back to the ticket ID when no TicketTitle setting
                            ' exists, while the body falls back to an empty string. Both are then
                            ' filled with customer and ticket fields.
                            Dim tmpSubject As String = NewTicket.TicketID
                            Dim tmpMessage As String = ""
                            Dim tmpSettingEmailTemplate As Setting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.TicketEmail, "")
                            If Not tmpSettingEmailTemplate Is Nothing Then
                                tmpMessage = tmpSettingEmailTemplate.SettingValue
                            End If
                            Dim tmpSettingEmailSubjectTemplate As Setting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.TicketTitle, "")
                            If Not tmpSettingEmailSubjectTemplate Is Nothing Then
                                tmpSubject = tmpSettingEmailSubjectTemplate.SettingValue
                            End If

                            tmpSubject = ReplaceTemplateParameter(tmpSubject, Nothing, mCustomer, Nothing, Nothing, NewTicket, Nothing, Nothing)
                            tmpMessage = ReplaceTemplateParameter(tmpMessage, Nothing, mCustomer, Nothing, Nothing, NewTicket, Nothing, Nothing)


                            If confirm.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.Email Or confirm.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS Then
                                Try

                                    Dim ListTo As New List(Of String)
                                    Dim ListBcc As New List(Of String)

                                    ' The customer is mailed only when the ticket has an e-mail.
                                    ' The field may hold several addresses joined by
                                    ' _EmailSeparator, and all of them go into one message with
                                    ' the CC and BCC settings attached.
                                    If Not NewTicket.Email Is Nothing AndAlso NewTicket.Email.Trim <> "" Then
                                        ListTo.AddRange(NewTicket.Email.Trim.Split(_EmailSeparator).ToList)

                                        Dim Listcc As New List(Of String)
                                        Dim settingcc = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.CC, "")
                                        If Not settingcc Is Nothing Then
                                            Listcc.AddRange(settingcc.SettingValue.Split(_EmailSeparator).ToList)
                                        End If

                                        settingcc = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.BCC, "")
                                        If Not settingcc Is Nothing Then
                                            ListBcc.AddRange(settingcc.SettingValue.Split(_EmailSeparator).ToList)
                                        End If

                                        SendMail(ListTo, Listcc, ListBcc, tmpSubject, tmpMessage, Nothing, True, Async)
                                    End If
                                Catch ex As Exception
                                    ' A mail failure is reported but does not stop the staff
                                    ' mailing on the next line, which runs even when the ticket
                                    ' has no e-mail.
                                    OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                                End Try

                                SentEmailtoUser(NewTicket, SentToDept, SentToUser, tmpSubject, tmpMessage, Async)
                            End If

                            If confirm.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.SMS Or confirm.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS Then
                                Dim tmpMessageSMS As String = ""
                                Dim tmpSettingSMS As Setting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.TicketSMSTemplate, "")
                                If Not tmpSettingSMS Is Nothing Then
                                    tmpMessageSMS = tmpSettingSMS.SettingValue
                                End If

                                tmpMessageSMS = ReplaceTemplateParameter(tmpMessageSMS, Nothing, mCustomer, Nothing, Nothing, NewTicket, Nothing, Nothing)

                                Try
                                    ' The SMS goes to the first non-blank of HP, HP2 and HP3. With
                                    ' HP empty and HP2 set, HP2 is used. If no customer was found,
                                    ' mCustomer is Nothing, reading HP throws, the Catch reports
                                    ' it, and SentSMStoUser still runs.
                                    If (Not mCustomer.HP Is Nothing AndAlso mCustomer.HP <> "") Or (Not mCustomer.HP2 Is Nothing AndAlso mCustomer.HP2 <> "") Or (Not mCustomer.HP3 Is Nothing AndAlso mCustomer.HP3 <> "") Then
                                        Dim hp As String = ""
                                        If Not mCustomer.HP Is Nothing AndAlso mCustomer.HP <> "" Then
                                            hp = mCustomer.HP
                                        ElseIf Not mCustomer.HP2 Is Nothing AndAlso mCustomer.HP2 <> "" Then
                                            hp = mCustomer.HP2
                                        ElseIf Not mCustomer.HP3 Is Nothing AndAlso mCustomer.HP3 <> "" Then
                                            hp = mCustomer.HP3
                                        End If

                                        SendSMS(hp, tmpMessageSMS, True, Nothing, Nothing, Nothing, Nothing)
                                    End If
                                Catch ex As Exception
                                    OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                                End Try
                                SentSMStoUser(NewTicket, SentToDept, SentToUser, tmpMessageSMS)
                            End If
                        End If
                    Catch ex As Exception
                        OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                    End Try

                End If
                Return True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
Selese:
        End Function

        ''' <summary>
        ''' Errors anywhere here are reported with code 37 and swallowed, so SaveTicket goes on to
        ''' the SMS step afterwards.
        ''' </summary>
        Private Sub SentEmailtoUser(Ticket As Ticket, SentToDept As List(Of TicketDepartmentTo), SentToUser As List(Of TicketTo), Subject As String, Message As String, Optional Async As Boolean = True)
            Try
                Dim ListTo As New List(Of String)
                Dim ListBcc As New List(Of String)

                ' The CC setting is gathered into ListBcc and the BCC setting into ListTo. Because
                ' SendMail below receives them as its second and third arguments, they land in the
                ' same positions SaveTicket uses for cc and bcc.
                Dim settingcc = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.CC, "")
                If Not settingcc Is Nothing Then
                    ListBcc.AddRange(settingcc.SettingValue.Split(_EmailSeparator).ToList)
                End If

                settingcc = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.BCC, "")
                If Not settingcc Is Nothing Then
                    ListTo.AddRange(settingcc.SettingValue.Split(_EmailSeparator).ToList)
                End If

                Dim FilteredUser As New List(Of User)
                Dim FilterCriteria As String = ""

                ' EnumTicketDestinationNo.Both gathers recipients from both the user list and the
                ' department members.
                If Ticket.TicketDestinationNo = EnumTicketDestinationNo.User OrElse Ticket.TicketDestinationNo = EnumTicketDestinationNo.Both Then
                    If Not SentToUser Is Nothing AndAlso SentToUser.Count > 0 Then
                        FilteredUser.AddRange(SentToUser.Select(Function(x) New User With {.UserName = x.ToUsername}))
                    End If
                End If

                ' Department numbers are joined with plain commas, so departments 3 and 7 give the
                ' filter "IN( 3,7)". The members of those departments are then added as user
                ' names.
                If Ticket.TicketDestinationNo = EnumTicketDestinationNo.Department OrElse Ticket.TicketDestinationNo = EnumTicketDestinationNo.Both Then
                    If Not SentToDept Is Nothing AndAlso SentToDept.Count > 0 Then
                        Dim Departments = SentToDept.Select(Function(x) x.ToTicketDepartmentNo)
                        If Not Departments Is Nothing AndAlso Departments.Count > 0 Then
                            Dim FilterCriteriadept As String = ""
                            FilterCriteriadept = String.Join(",", Departments.ToArray)
                            Dim detail = SelectTable(Of TicketDepartmentDetail)(DbColumns.TicketDepartmentNo & " IN( " & FilterCriteriadept & ")", -1, "")
                            If Not detail Is Nothing AndAlso detail.Count > 0 Then
                                FilteredUser.AddRange(detail.Select(Function(x) New User With {.UserName = x.UserName}))
                            End If
                        End If
                    End If
                End If

                Dim users As List(Of User) = Nothing
                If Not FilteredUser Is Nothing AndAlso FilteredUser.Count > 0 Then
                    Dim listusername = FilteredUser.Select(Function(x) x.UserName)
                    ' Names may repeat when a user is both listed directly and a department
                    ' member. A name that is Nothing becomes an empty string, and apostrophes are
                    ' doubled. The names O'Neil and ann give IN ('O''Neil','ann').
                    FilterCriteria = String.Join("','", listusername.Select(Function(n) If(n, "").Replace("'", "''")).ToArray)
                    users = SelectTable(Of User)(DbColumns.UserName & " IN ('" & FilterCriteria & "')", -1, "")
                End If


                If Not users Is Nothing AndAlso users.Count > 0 Then

                    Dim ListTechnicianID = ""
                    Dim ListCollectorID = ""

                    ' Only users found in the User table are mailed. A name in the routing lists
                    ' with no matching User row is dropped here.
                    Dim AllTechnicianEmail As IEnumerable(Of String) = users.Where(Function(x) x.Email IsNot Nothing AndAlso x.Email.Trim <> "").Select(Function(x) x.Email)
                    If Not AllTechnicianEmail Is Nothing AndAlso AllTechnicianEmail.Count > 0 Then
                        ' Each user with an e-mail gets a message of their own, as each technician
                        ' and collector below does.
                        For Each e As String In AllTechnicianEmail
                            Dim Lista As New List(Of String)
                            Lista.AddRange(e.Trim.Split(_EmailSeparator).ToList)
                            SendMail(Lista, ListBcc, ListTo, Subject, Message, Nothing, True, Async)
                        Next
                    End If

                    ' Users whose source is Teknisi or Kolektor and who have a non-blank UserRefNo
                    ' point at a technician or collector record. These references are collected so
                    ' those records' own e-mails can be mailed as well.
                    Dim AllTechnicianID As IEnumerable(Of String) = users.Where(Function(x) x.UserSourceNo IsNot Nothing AndAlso x.UserSourceNo = EnumUserSourceNo.Teknisi AndAlso x.UserRefNo IsNot Nothing AndAlso x.UserRefNo.Trim <> "").Select(Function(x) x.UserRefNo)
                    If Not AllTechnicianID Is Nothing AndAlso AllTechnicianID.Count > 0 Then
                        ListTechnicianID = String.Join("','", AllTechnicianID.Select(Function(v) v.Replace("'", "''")))
                    End If

                    Dim AllCollectorID As IEnumerable(Of String) = users.Where(Function(x) x.UserSourceNo IsNot Nothing AndAlso x.UserSourceNo = EnumUserSourceNo.Kolektor AndAlso x.UserRefNo IsNot Nothing AndAlso x.UserRefNo.Trim <> "").Select(Function(x) x.UserRefNo)
                    If Not AllCollectorID Is Nothing AndAlso AllCollectorID.Count > 0 Then
                        ListCollectorID = String.Join("','", AllCollectorID.Select(Function(v) v.Replace("'", "''")))
                    End If

                    ' When no reference of a kind was found, the list stays empty and the query
                    ' reads IN (''), which matches only a blank key. Both SELECTs go in one batch,
                    ' and OfType splits the mixed result back into the two lists.
                    Dim SQL = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.Technician, DbColumns.TechnicianNo, ListTechnicianID)
                    Dim SQLCollector = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.Collector, DbColumns.CollectorNo, ListCollectorID)
                    Dim Result = SelectTable(Of Technician, Collector)(SQL & SQLCollector)
                    Dim TechnicianList As List(Of Technician) = Result.OfType(Of Technician).ToList
                    Dim CollectorList As List(Of Collector) = Result.OfType(Of Collector).ToList

                    If Not TechnicianList Is Nothing AndAlso TechnicianList.Count > 0 Then
                        Dim listemail = TechnicianList.Where(Function(x) x.Email IsNot Nothing AndAlso x.Email.Trim <> "").Select(Function(x) x.Email)
                        ' Each technician address gets its own message, and a field holding
                        ' several addresses joined by _EmailSeparator sends one message to all of
                        ' them.
                        For Each e As String In listemail
                            Dim Lista As New List(Of String)
                            Lista.AddRange(e.Trim.Split(_EmailSeparator).ToList)
                            SendMail(Lista, ListBcc, ListTo, Subject, Message, Nothing, True, Async)
                        Next
                    End If

                    If Not CollectorList Is Nothing AndAlso CollectorList.Count > 0 Then
                        Dim listemail = CollectorList.Where(Function(x) x.Email IsNot Nothing AndAlso x.Email.Trim <> "").Select(Function(x) x.Email)
                        ' Collectors are mailed the same way as technicians, each address in its
                        ' own message, with the same cc and bcc lists.
                        For Each e As String In listemail
                            Dim Lista As New List(Of String)
                            Lista.AddRange(e.Trim.Split(_EmailSeparator).ToList)
                            SendMail(Lista, ListBcc, ListTo, Subject, Message, Nothing, True, Async)
                        Next
                    End If

                End If
            Catch ex As Exception
                OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Sub

#End Region


    End Class


End Namespace
