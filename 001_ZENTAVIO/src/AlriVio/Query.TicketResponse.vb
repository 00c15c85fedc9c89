' Partial Query class members that save ticket responses, favourites, read flags and category
' deletions, and notify recipients by SMS and email. They use the base framework's
' queued-transaction pattern: a transaction is opened with _TransactionIsoLevel, and delete,
' insert and update operations are queued with the AddXxx calls. An IsCommit-style flag then
' decides whether the method commits or leaves the transaction open for the caller. Audit entries
' go through InsertLog, and responses also get a customer log entry. Errors inside the Try blocks
' are reported through OnErrorOccured rather than thrown, after a RollBack where one applies. In
' SaveTicketRespon the mail notifications run only after the commit, so a failed notification
' cannot undo the saved response.
Imports System.Data.SqlClient
Imports IxroRel

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Formatting
Imports System.Xml.Linq

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Property"

#End Region

#Region "Function"

#Region "SMS"

    ''' <summary>
    ''' Texts Message to the technicians and collectors behind a ticket's recipients. Usernames come
    ''' from the direct recipients and from the members of the recipient departments, are resolved
    ''' to User rows, and are then mapped by UserSourceNo and UserRefNo to Technician and Collector
    ''' rows whose HP numbers get the SMS.
    ''' </summary>
    Private Sub SentSMStoUser(Ticket As Ticket, SentToDept As List(Of TicketDepartmentTo), SentToUser As List(Of TicketTo), Message As String)
        Try


            Dim ListUser As New List(Of User)
            Dim Recipients As String = ""
            ' Direct recipients count only when the ticket targets users or both, and department
            ' members follow under the same rule, so a Both ticket collects from both lists.
            If Ticket.TicketDestinationNo = Query.EnumTicketDestinationNo.User Or Ticket.TicketDestinationNo = Query.EnumTicketDestinationNo.Both Then
                If SentToUser IsNot Nothing AndAlso SentToUser.Count > 0 Then
                    ListUser.AddRange((From c In SentToUser Select New User With {.UserName = c.ToUsername}))
                End If
            End If
            If Ticket.TicketDestinationNo = Query.EnumTicketDestinationNo.Department Or Ticket.TicketDestinationNo = Query.EnumTicketDestinationNo.Both Then
                If SentToDept IsNot Nothing AndAlso SentToDept.Count > 0 Then
                    Dim EnumDeptNo = (From c In SentToDept Select c.ToTicketDepartmentNo)
                    If EnumDeptNo IsNot Nothing AndAlso EnumDeptNo.Count > 0 Then
                        Dim DeptNo As String = ""
                        ' Department numbers are joined without quotes, so 3, 7 and 12 become IN(
                        ' 3,7,12).
                        DeptNo = String.Join(",", EnumDeptNo.ToArray)
                        Dim SentToUserbyDept = SelectTable(Of TicketDepartmentDetail)(DbColumns.TicketDepartmentNo & " IN( " & DeptNo & ")", -1, "")
                        If SentToUserbyDept IsNot Nothing AndAlso SentToUserbyDept.Count > 0 Then
                            ListUser.AddRange((From c In SentToUserbyDept Select New User With {.UserName = c.Username}))
                        End If
                    End If

                End If
            End If
            Dim ListDetailUser As List(Of User) = Nothing
            If ListUser IsNot Nothing AndAlso ListUser.Count > 0 Then
                ' Usernames are single-quoted in the IN list with embedded quotes doubled, so
                ' O'Neil becomes 'O''Neil', and a Nothing name becomes an empty string. A user
                ' listed both directly and through a department still matches the IN filter only
                ' once.
                Dim ListTemp = (From c In ListUser Select If(c.UserName, "").Replace("'", "''"))
                Recipients = String.Join("','", ListTemp.ToArray)
                ListDetailUser = SelectTable(Of User)(DbColumns.UserName & " IN ('" & Recipients & "')", -1, "")
            End If
            If ListDetailUser IsNot Nothing AndAlso ListDetailUser.Count > 0 Then
                Dim Tempvalue As String = ""
                Dim Tempvalue2 As String = ""
                Dim TempvalueT As String = ""
                ' The reference numbers of technician users are matched against TechnicianNo,
                ' and those of collector users against CollectorNo.
                Dim ArrayString2 = (From Td In ListDetailUser Where Td.UserSourceNo IsNot Nothing AndAlso Td.UserSourceNo = EnumUserSourceNo.Teknisi Select If(Td.UserRefNo, "").Replace("'", "''")).ToArray
                If ArrayString2 IsNot Nothing AndAlso ArrayString2.Count > 0 Then
                    Tempvalue2 = String.Join("','", ArrayString2)
                End If
                Dim ArrayString3 = (From Td In ListDetailUser Where Td.UserSourceNo IsNot Nothing AndAlso Td.UserSourceNo = EnumUserSourceNo.Kolektor Select If(Td.UserRefNo, "").Replace("'", "''")).ToArray
                If ArrayString3 IsNot Nothing AndAlso ArrayString3.Count > 0 Then
                    TempvalueT = String.Join("','", ArrayString3)
                End If
                ' Both statements are sent as one batch. When a group has no reference numbers,
                ' its joined list stays empty and the filter becomes IN (''), which matches only
                ' an empty key.
                Dim SelectCommandTechnician As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.Technician, DbColumns.TechnicianNo, Tempvalue2)
                Dim SelectCommandcollector As String = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.Collector, DbColumns.CollectorNo, TempvalueT)
                Dim Result As List(Of Object)
                ' The two-type SelectTable returns the rows of both result sets in one List(Of
                ' Object), and OfType then splits them by class.
                Result = SelectTable(Of Technician, Collector)(SelectCommandTechnician & SelectCommandcollector)
                Dim listtechnician As List(Of Technician) = Result.OfType(Of Technician)().ToList()
                Dim listCollector As List(Of Collector) = Result.OfType(Of Collector)().ToList()
                If listtechnician IsNot Nothing AndAlso listtechnician.Count > 0 Then
                    For Each r In listtechnician
                        Dim Sender As String = ""
                        If r.HP IsNot Nothing AndAlso r.HP <> "" Then
                            Sender = r.HP
                        End If
                        ' A number made only of spaces is skipped here, because the earlier check
                        ' rejects only Nothing and the empty string.
                        If Sender Is Nothing OrElse Sender.Trim = "" Then
                            Continue For
                        End If
                        SendSMS(Sender, Message, True, Nothing, Nothing, Nothing, Nothing)
                    Next
                End If
                If listCollector IsNot Nothing AndAlso listCollector.Count > 0 Then
                    For Each r In listCollector
                        Dim Sender As String = ""
                        If r.HP IsNot Nothing AndAlso r.HP <> "" Then
                            Sender = r.HP
                        End If
                        If Sender Is Nothing OrElse Sender.Trim = "" Then
                            Continue For
                        End If
                        SendSMS(Sender, Message, True, Nothing, Nothing, Nothing, Nothing)
                    Next
                End If
            End If
        Catch ex As Exception
            ' If any step throws, including a send, the loops stop, numbers not yet reached get no
            ' SMS, and the error is reported instead of propagated.
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ERR_UnhandledException, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' With IsCommit True this opens its own transaction and logs an Insert. With False it begins
    ''' no transaction and logs an Update. In both cases the favourite is queued as an insert and
    ''' Commit is called.
    ''' </summary>
    Public Function SaveTicketFavourite(NewTicketFavourite As TicketFavourite, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                Me.BeginTransaction(_TransactionIsoLevel)
                Me.InsertLog(EnumActionType.Insert, NewTicketFavourite.No.ToString, Nothing, EnumSource.TicketFavourite, "Ticket Favourite", Nothing, OldObject)
            Else
                Me.InsertLog(EnumActionType.Update, NewTicketFavourite.No.ToString, Nothing, EnumSource.TicketFavourite, "Ticket Favourite", Nothing, OldObject)
            End If
            Me.AddInsertTransactionObject(NewTicketFavourite)
            Me.Commit()
            Return True
        Catch ex As Exception
            ' The catch has no Return, so the function ends with Boolean's default value, False.
            Me.RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ERR_UnhandledException, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Always begins a transaction and queues the delete, but logs and commits only when IsCommit
    ''' is True. With False it returns True while the delete is still pending in the open
    ''' transaction.
    ''' </summary>
    Public Function DeleteTicketFavourite(EditedTicketFavourite As TicketFavourite, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Me.BeginTransaction(_TransactionIsoLevel)
            Me.AddDeleteTransactionObject(EditedTicketFavourite)
            If IsCommit Then
                Me.InsertLog(EnumActionType.Delete, EditedTicketFavourite.No.ToString, Nothing, EnumSource.TicketFavourite, "Ticket Favourite", Nothing, OldObject)
                Me.Commit()

            End If
            Return True
        Catch ex As Exception
            Me.RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ERR_UnhandledException, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Replaces the ticket row by deleting it and inserting NewTicket. Every response of the same
    ''' ticket is rewritten the same way with IsRead set, and all of it commits together.
    ''' </summary>
    Public Function UpdateTicketIsRead(NewTicket As Ticket) As Boolean
        Try
            Me.BeginTransaction(_TransactionIsoLevel)
            Me.AddDeleteQuery(DbTable.Ticket, DbColumns.TicketNo, NewTicket.TicketNo)
            Me.AddInsertTransactionObject(NewTicket)
            'update ticket repond
            Dim TicketRespon = SelectTable(Of TicketReponse)(DbColumns.TicketNo, NewTicket.TicketNo, "")
            ' There is no null check on the lookup result, so a Nothing result would throw here
            ' and roll the whole update back.
            If TicketRespon.Count > 0 Then
                Me.AddDeleteQuery(DbTable.TicketResponse, DbColumns.TicketNo, NewTicket.TicketNo)
                For Each r In TicketRespon
                    ' Read time and reader are stamped only when both are empty, so a first read
                    ' is never overwritten. For example, a response with ReadBy set but ReadOn
                    ' Nothing keeps both values unchanged, yet still gets IsRead True.
                    If Not (r.ReadOn IsNot Nothing Or r.ReadBy IsNot Nothing) Then
                        r.ReadOn = Me.GetServerDateTime
                        r.ReadBy = Me.LoginUser.UserName
                    End If
                    r.IsRead = True
                    AddInsertTransactionObject(r)
                Next
            End If
            Me.Commit()
            Return True
        Catch ex As Exception
            Me.RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ERR_UnhandledException, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' BeginTransaction is outside the Try, so a failure to open the transaction reaches the caller
    ''' instead of OnErrorOccured.
    ''' </summary>
    Public Function DeleteTicketRespon(OldRepondTicket As TicketReponse, Iscommit As Boolean) As Boolean
        BeginTransaction(_TransactionIsoLevel)
        Try
            AddDeleteTransactionObject(OldRepondTicket)
            ' Attached file rows are removed by matching the TicketNo column of the files table
            ' against this response's TicketReplyNo.
            AddDeleteQuery(DbTable.TicketResponseFiles, DbColumns.TicketNo, CStr(OldRepondTicket.TicketReplyNo))
            ' With Iscommit False both deletes stay queued in the open transaction.
            If Iscommit Then
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ERR_UnhandledException, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores a ticket response along with its files, its audit and customer log entries, and the
    ''' ticket's new status and recipient or sender rows, then commits. For a new response it also
    ''' emails the customer, the CC and BCC lists and the addressed users and departments. Returns
    ''' False only when the save itself fails.
    ''' </summary>
    Public Function SaveTicketRespon(NewTicket As TicketReponse, Ticketpicture As List(Of TicketResponseFile), ByRef OldObject As XElement, IsCommit As Boolean, ticketinfo As Ticket, isreply As Boolean _
                                  , touser As List(Of TicketTo), todepartment As List(Of TicketDepartmentTo), fromuser As List(Of TicketFromUser), fromdepartment As List(Of TicketFromDepartment), Optional Async As Boolean = True) As Boolean

        If IsCommit Then
        End If
        Try
            ' A new response (IsCommit True) opens the transaction and logs an Insert keyed by
            ' TicketReplyNo. Otherwise no transaction is begun here, an Update is logged keyed by
            ' TicketNo, and this reply's customer log entry is replaced.
            If IsCommit Then

                Me.BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewTicket.TicketReplyNo, Nothing, Query.EnumSource.Ticket, "Ticket", Nothing, OldObject)
                Dim NewLogs As CustomerLog = InsertCustomerLog(ticketinfo.CustomerNo.ToString, NewTicket.TicketReplyNo.ToString, ticketinfo.TicketID.ToString, NewTicket.ReplyDate, Query.EnumSource.TicketRespon, NewTicket.TicketMessage)
                AddInsertTransactionObject(NewLogs)
            Else
                InsertLog(EnumActionType.Update, NewTicket.TicketNo.ToString, Nothing, Query.EnumSource.Ticket, "Ticket", Nothing, OldObject)
                Dim newlog2 As CustomerLog = InsertCustomerLog(ticketinfo.CustomerNo.ToString, NewTicket.TicketReplyNo.ToString, ticketinfo.TicketID.ToString, NewTicket.ReplyDate, Query.EnumSource.TicketRespon, NewTicket.TicketMessage)
                ' Removes the earlier customer log rows whose RefNo is this reply number and whose
                ' SourceNo is TicketRespon, so the insert below leaves one entry per reply. The
                ' reply number is quoted with embedded quotes doubled.
                AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & If(CStr(NewTicket.TicketReplyNo), "").Replace("'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.TicketRespon)
                AddInsertTransactionObject(newlog2)
            End If
            ' Ticketpicture must not be Nothing. Each file's id combines the reply number and the
            ' file's position, so reply 57 with two files gives 57-0 and 57-1.
            For i As Integer = 0 To Ticketpicture.Count - 1
                Ticketpicture(i).TicketReplyDetailNo = NewTicket.TicketReplyNo & "-" & i
                AddInsertTransactionObject(Ticketpicture(i))
            Next
            ' A reply sets the status to Replied and rewrites the recipient rows. Otherwise the
            ' status becomes Respon and the sender rows are rewritten. Only the two lists of the
            ' chosen branch are read, and a Nothing list throws and rolls back.
            If isreply Then
                AddUpdateQuery(DbTable.Ticket, DbColumns.TicketStatusNo, DbColumns.TicketNo, ticketinfo.TicketNo, Query.EnumTicketStatus.Replied)
                'delete to user/department
                AddDeleteQuery(DbTable.TicketTo, DbColumns.TicketNo, ticketinfo.TicketNo)
                AddDeleteQuery(DbTable.TicketDepartmentto, DbColumns.TicketNo, ticketinfo.TicketNo)
                'insert to user/department
                If touser.Count > 0 And todepartment.Count > 0 Then
                    AddUpdateQuery(DbTable.Ticket, DbColumns.TicketDestinationNo, DbColumns.TicketNo, ticketinfo.TicketNo, Query.EnumTicketDestinationNo.Both)
                    For Each du In touser
                        AddInsertTransactionObject(du)
                    Next
                    For Each dd In todepartment
                        AddInsertTransactionObject(dd)
                    Next
                ElseIf touser.Count > 0 Then
                    AddUpdateQuery(DbTable.Ticket, DbColumns.TicketDestinationNo, DbColumns.TicketNo, ticketinfo.TicketNo, Query.EnumTicketDestinationNo.User)
                    For Each du In touser
                        AddInsertTransactionObject(du)
                    Next

                ElseIf todepartment.Count > 0 Then
                    AddUpdateQuery(DbTable.Ticket, DbColumns.TicketDestinationNo, DbColumns.TicketNo, ticketinfo.TicketNo, Query.EnumTicketDestinationNo.Department)
                    For Each dd In todepartment
                        AddInsertTransactionObject(dd)
                    Next
                End If
            Else
                AddUpdateQuery(DbTable.Ticket, DbColumns.TicketStatusNo, DbColumns.TicketNo, ticketinfo.TicketNo, Query.EnumTicketStatus.Respon)
                AddDeleteQuery(DbTable.TicketFromDepartment, DbColumns.TicketNo, ticketinfo.TicketNo)
                AddDeleteQuery(DbTable.TicketFromUser, DbColumns.TicketNo, ticketinfo.TicketNo)
                'insert to user/department
                If fromuser.Count > 0 And fromdepartment.Count > 0 Then
                    ' TicketFromNo takes its values from EnumTicketDestinationNo, chosen the same
                    ' way as the destination above.
                    AddUpdateQuery(DbTable.Ticket, DbColumns.TicketFromNo, DbColumns.TicketNo, ticketinfo.TicketNo, Query.EnumTicketDestinationNo.Both)
                    For Each du In fromuser
                        AddInsertTransactionObject(du)
                    Next
                    For Each dd In fromdepartment
                        AddInsertTransactionObject(dd)
                    Next
                ElseIf fromuser.Count > 0 Then
                    AddUpdateQuery(DbTable.Ticket, DbColumns.TicketFromNo, DbColumns.TicketNo, ticketinfo.TicketNo, Query.EnumTicketDestinationNo.User)
                    For Each du In fromuser
                        AddInsertTransactionObject(du)
                    Next

                ElseIf fromdepartment.Count > 0 Then
                    AddUpdateQuery(DbTable.Ticket, DbColumns.TicketFromNo, DbColumns.TicketNo, ticketinfo.TicketNo, Query.EnumTicketDestinationNo.Department)
                    For Each dd In fromdepartment
                        AddInsertTransactionObject(dd)
                    Next
                End If
            End If
            ' The response row is queued last, and Commit runs whatever the value of IsCommit.
            AddInsertTransactionObject(NewTicket)
            Me.Commit()
            ' Notifications follow only a new response and run after the commit inside their own
            ' Try, so an error here is reported but the method still returns True.
            If IsCommit Then
                Try
                    Dim Subject As String = ticketinfo.TicketID
                    Dim Message As String = ""
                    Dim Customer As Customer = SelectObject(Of Customer)(DbColumns.CustomerNo, ticketinfo.CustomerNo, "")
                    If Customer IsNot Nothing Then
                        ' When the template settings are absent, the subject defaults to the
                        ' TicketID and the message to an empty string. Both then have their
                        ' parameters filled from the customer, the ticket and the response.
                        Dim Setting As Setting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.TicketReponseTemplate, "")
                        If Setting IsNot Nothing Then
                            Message = Setting.SettingValue
                        End If
                        Setting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.TicketReponseSubject, "")
                        If Setting IsNot Nothing Then
                            Subject = Setting.SettingValue
                        End If
                        Subject = ReplaceTemplateParameter(Subject, Nothing, Customer, Nothing, Nothing, ticketinfo, Nothing, NewTicket)
                        Message = ReplaceTemplateParameter(Message, Nothing, Customer, Nothing, Nothing, ticketinfo, Nothing, NewTicket)
                        Dim ListSendTo As New List(Of String)
                        Dim ListBCC As New List(Of String)
                        Try
                            ' Sending depends on the customer having an email, but the To
                            ' addresses come from the ticket's Email, split on _EmailSeparator. CC
                            ' and BCC addresses come from settings, split the same way.
                            If Customer.Email IsNot Nothing AndAlso Customer.Email.Trim <> "" Then
                                ListSendTo.AddRange(ticketinfo.Email.Trim.Split(CChar(_EmailSeparator)).ToList)
                                Dim ListCCSet As New List(Of String)
                                Dim SettingCC As Setting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.CC, "")
                                If SettingCC IsNot Nothing Then
                                    ListCCSet.AddRange(SettingCC.SettingValue.Split(CChar(_EmailSeparator)).ToList)
                                End If
                                Dim SettingBCC As Setting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.BCC, "")
                                If SettingBCC IsNot Nothing Then
                                    ListBCC.AddRange(SettingBCC.SettingValue.Split(CChar(_EmailSeparator)).ToList)
                                End If
                                SendMail(ListSendTo, ListCCSet, ListBCC, Subject, Message, Nothing, True, Async)
                            End If

                        Catch ex As Exception
                            ' A mail failure is reported here so that the user and department
                            ' emails below are still attempted.
                            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ERR_UnhandledException, ex.Message, ErrorInfo.ErrorType.Critical))

                        End Try
                        ' Users and departments receive the same subject and message that were
                        ' built from the customer template.
                        SentEmailtoUser(ticketinfo, todepartment, touser, Subject, Message, Async)
                    End If


                Catch ex As Exception
                    OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ERR_UnhandledException, ex.Message, ErrorInfo.ErrorType.Critical))

                End Try
            End If

            Return True
        Catch ex As Exception

            ' Any exception before or during the commit rolls back the queued work and returns
            ' False.
            Me.RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ERR_UnhandledException, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes a category, its language rows and its count on the parent, refusing categories that
    ''' are still in use. Usage and authorization are checked only when IsCommit is True.
    ''' </summary>
    Public Function DeleteCategory(EditedCategory As Category, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        If IsCommit Then
            ' Each guard reports a message that names the category and returns False before any
            ' transaction starts. The guards refuse a category still used by products or by
            ' payment method discount categories, one that is still a parent, and a user without
            ' delete rights for Kategori.
            If SelectRecord("Count", DbTable.Product + _NOLOCK, DbColumns.CategoryNo, DbColumns.CategoryNo, EditedCategory.CategoryNo) > 0 Then
                OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ERR_MainformError, "Kategori " & EditedCategory.CategoryName & " tidak bisa dihapus karena terdapat di menu produk", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If SelectRecord("Count", DbTable.PaymentMethodDiscountCategory + _NOLOCK, DbColumns.CategoryNo, DbColumns.CategoryNo, EditedCategory.CategoryNo) > 0 Then
                OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ERR_MainformError, "Kategori " & EditedCategory.CategoryName & " tidak bisa dihapus karena terdapat di menu kategori metode pembayaran", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' This check reads TotalChild from the object that was passed in, not from a fresh
            ' database read.
            If EditedCategory.TotalChild > 0 Then
                OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ERR_MainformError, "Kategori " & EditedCategory.CategoryName & " tidak bisa dihapus karena merupakan induk kategori lainnya", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            Dim User As User = Nothing
            If Not CheckDeleteAuthorization(ModuleItemTypes.Kategori, User) Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The old-state XML is read before the delete is queued. It is returned to the caller
            ' through OldObject and is what the log below records.
            OldObject = GetOldObjectXML(EditedCategory.CategoryNo.ToString, EnumSource.Category)
            AddDeleteTransactionObject(EditedCategory)
            AddDeleteQuery(DbTable.CategoryLanguage, DbColumns.CategoryNo, EditedCategory.CategoryNo)
            ' Lowering the parent's TotalChild by one keeps the count that the parent guard relies
            ' on when that parent is deleted later. For example, a parent with 3 children drops to
            ' 2.
            If EditedCategory.ParentCategoryNo IsNot Nothing Then
                AddIncrementUpdate(DbTable.Category, DbColumns.TotalChild, DbColumns.CategoryNo, EditedCategory.ParentCategoryNo, -1)
            End If
            ' With IsCommit False nothing is logged and the transaction stays open for the caller.
            If IsCommit Then
                Me.InsertLog(EnumActionType.Delete, EditedCategory.CategoryNo.ToString, Nothing, EnumSource.Category, "Kategori", Nothing, OldObject)
                Me.Commit()
            End If
            Return True
        Catch ex As Exception
            Me.RollBack()
            ' Failures here report ERR_CannotDeleteCategory instead of the generic
            ' unhandled-exception code.
            OnErrorOccured(Me, New ErrorInfo(EnumErrorCode.ERR_CannotDeleteCategory, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

#End Region

End Class
End Namespace
