' Saves and deletes business records (therapists, tables, news, column settings, points of
' interest, job types, technician field reports) and filters chart-of-accounts lists for the
' annual tax forms. Each save or delete opens a transaction, queues work through the SQLFramework
' helpers (AddInsertTransactionObject, AddDeleteTransactionObject, AddDeleteQuery, AddQuery,
' BulkInsertObject), may write an audit entry with InsertLog, then commits. Any exception calls
' RollBack and raises OnErrorOccured instead of propagating. The IsCommit flag changes behaviour
' per method: it can pick the logged action, decide whether pre-delete checks run, or leave a
' transaction open for the caller to commit.
Imports System.Data.SqlClient
Imports System.Linq.Expressions
Imports ZENTAVIO.AlriVio.Query
Imports System.Transactions
Imports System.Web
Imports System.Xml.Serialization
Imports CalcEngine
Imports Microsoft.SqlServer.Management.Smo
Imports Newtonsoft.Json
Imports IxroRel.AdoNetOOP
Imports IxroRel.Cryptography
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Posting Method"

#Region "Therapist"
    ''' <summary>
    ''' With IsCommit True, deletion is refused when any POS sales detail row references the
    ''' therapist, and then delete authorization is required. With IsCommit False, both checks and
    ''' the log are skipped and the transaction is left uncommitted, so the caller must commit or
    ''' roll back. OldObject receives the record's XML snapshot.
    ''' </summary>
    Public Function DeleteTherapist(ByVal EditedTherapist As Therapyst, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _admin As User = Nothing
        If IsCommit Then
            Dim _count As Double = 0
            ' SelectRecord with "Count" yields the number of matching rows as a Double; any value
            ' above zero, for example a single sale line, blocks the delete.
            _count = SelectRecord("Count", DbTable.POSSalesDetail & _NOLOCK, DbColumns.TherapystNo, DbColumns.TherapystNo, EditedTherapist.TherapystNo)
            If _count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Therapist " & EditedTherapist.TherapystName & " tidak bisa dihapus karena terdapat di menu POS Sales", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' Authorization is checked only after the reference check passes, so a referenced
            ' therapist is rejected without any authorization check.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Therapist, _admin) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The snapshot is read before the delete is queued, so it holds the record's current
            ' values for the audit log.
            OldObject = GetOldObjectXML(EditedTherapist.TherapystNo.ToString, EnumSource.Therapyst)
            AddDeleteTransactionObject(EditedTherapist)
            If IsCommit Then
                ' The log entry is written only on the committing path, before Commit.
                InsertLog(EnumActionType.Delete, EditedTherapist.TherapystNo.ToString, Nothing, EnumSource.Therapyst, "Therapist", Nothing, OldObject)
                Commit()

            End If
            Return True
        Catch ex As Exception
            ' The Catch has no Return, so after rolling back the Boolean function returns its
            ' default, False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(54, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "Table"
    ''' <summary>
    ''' IsCommit selects the logged action: True opens a transaction and logs an Insert, while False
    ''' logs an Update without calling BeginTransaction. Both paths queue the object with
    ''' AddInsertTransactionObject and call Commit, so one call persists both new and edited tables.
    ''' OldObject is passed to the log but never assigned here.
    ''' </summary>
    Public Function SaveTable(ByVal NewTable As Table, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewTable.TableNo.ToString, Nothing, EnumSource.Table, "Table", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewTable.TableNo.ToString, Nothing, EnumSource.Table, "Table", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewTable)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(55, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Two reference checks run, against POS sales headers and against POS table rows, and a count
    ''' above zero in either stops the delete with a message naming the table.
    ''' </summary>
    Public Function DeleteTable(ByVal EditedTable As Table, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _admin As User = Nothing
        If IsCommit Then
            Dim _count As Double = 0
            _count = SelectRecord("Count", DbTable.POSSales & _NOLOCK, DbColumns.TableNo, DbColumns.TableNo, EditedTable.TableNo)
            If _count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Meja " & EditedTable.TableName & " tidak bisa dihapus karena terdapat di menu POS Sales", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' _count is reused, so the second query's result alone decides this check.
            _count = SelectRecord("Count", DbTable.POSTable & _NOLOCK, DbColumns.TableNo, DbColumns.TableNo, EditedTable.TableNo)
            If _count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Meja " & EditedTable.TableName & " tidak bisa dihapus karena terdapat di menu POS Table", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If Not CheckDeleteAuthorization(ModuleItemTypes.Table, _admin) Then
                Return False
            End If
        End If
        Try
            ' The transaction opens without _TransactionIsoLevel, unlike the other methods here.
            BeginTransaction()
            OldObject = GetOldObjectXML(EditedTable.TableNo.ToString, EnumSource.Table)
            AddDeleteTransactionObject(EditedTable)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedTable.TableNo.ToString, Nothing, EnumSource.Table, "Table", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(56, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "News"
    ''' <summary>
    ''' The header is queued first, then both detail lists are bulk inserted, and one Commit covers
    ''' all of it. A Nothing or empty list is skipped, so a news item without details saves just the
    ''' header.
    ''' </summary>
    Public Function SaveNews(ByVal NewNews As News, ByVal NewDetail As List(Of NewsDetail), ByVal NewSourceDetail As List(Of NewsSourceDetail), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewNews.NewsNo.ToString, Nothing, EnumSource.News, "News", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewNews.NewsNo.ToString, Nothing, EnumSource.News, "News", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewNews)
            If NewDetail IsNot Nothing AndAlso NewDetail.Count > 0 Then
                BulkInsertObject(NewDetail.ToArray)
            End If
            If NewSourceDetail IsNot Nothing AndAlso NewSourceDetail.Count > 0 Then
                BulkInsertObject(NewSourceDetail.ToArray)
            End If

            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(57, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Only the authorization check depends on IsCommit. There is no reference check before
    ''' deleting news.
    ''' </summary>
    Public Function DeleteNews(ByVal EditedNew As News, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim _admin As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.News, _admin) Then
                Return False
            End If
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedNew.NewsNo.ToString, EnumSource.News)
            ' Child rows in both detail tables are queued for deletion by NewsNo before the
            ' header's delete.
            AddDeleteQuery(DbTable.NewDetail, DbColumns.NewsNo, EditedNew.NewsNo)
            AddDeleteQuery(DbTable.NewsSourceDetail, DbColumns.NewsNo, EditedNew.NewsNo)
            AddDeleteTransactionObject(EditedNew)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedNew.NewsNo.ToString, Nothing, EnumSource.News, "News", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(60, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "Column Visibility"
    ''' <summary>
    ''' Replaces the whole visibility set for a tab: every row with this TabSourceNo is deleted,
    ''' then the list is inserted, so the list must hold the complete set. A Nothing list throws on
    ''' ToArray, is rolled back and returns False.
    ''' </summary>
    Public Function SaveColumnVisibility(ByVal TabSource As EnumTabSource, ByVal list As List(Of ColumnVisibility)) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)
            AddDeleteQuery(DbTable.ColumnVisibility, DbColumns.TabSourceNo, TabSource)
            BulkInsertObject(list.ToArray())
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region

#Region "Column Reference"
    ''' <summary>
    ''' Renumbers stored reference values when column orders change, then replaces the source's
    ''' column definitions with ColumnReferences. All statements run in one transaction.
    ''' </summary>
    Public Function SaveColumnReferences(ByVal ColumnReferences As List(Of ColumnReference), ByVal UpdatedReferenceValue As List(Of UpdateRefColumn), Source As EnumSource) As Boolean
        Try
            BeginTransaction()

            'update ppb ColumnReferencesValue sesuai yang diubah
            If UpdatedReferenceValue IsNot Nothing Then
                Dim lstCRV As New List(Of ColumnReferencesValue) 'dipisah karena deadlock, seperti tdk langsung ke commit
                Dim sqlrcv As String
                For i = 0 To UpdatedReferenceValue.Count - 1
                    ' Because of the WHERE filter, the CASE always yields NewOrder for copied
                    ' rows. Staging through the temp table lets orders swap: for 1→2 and 2→1, pass
                    ' one moves the order-1 rows to temp as 2 and deletes them, pass two moves the
                    ' original order-2 rows to temp as 1, and only then are both copied back. This
                    ' avoids one update matching rows another pass has just moved.
                    sqlrcv = " Insert Into " & DbTable.TempColumnReferenceValue & "  Select " & DbColumns.SourceNo & " , Case When " & DbColumns.OrderNo _
                        & " = " & UpdatedReferenceValue(i).OldOrder & " Then " & UpdatedReferenceValue(i).NewOrder & " ELSE " & UpdatedReferenceValue(i).OldOrder & " END , " _
                        & DbColumns.RefNo & " , " & DbColumns.Value & " from " & DbTable.ColumnReferencesValue & " Where " & DbColumns.SourceNo & " = " & Source _
                        & " AND  " & DbColumns.OrderNo & " = " & UpdatedReferenceValue(i).OldOrder
                    AddQuery(sqlrcv, Nothing)

                    ' Deleting the originals right after copying keeps a later pass, whose
                    ' OldOrder equals this pass's NewOrder, from selecting rows already moved.
                    AddDeleteQuery(DbTable.ColumnReferencesValue, DbColumns.SourceNo & " = " & Source & " AND " & DbColumns.OrderNo & " = " & UpdatedReferenceValue(i).OldOrder)

                Next

                ' Moved rows return to the main table only after every pass has run, and the temp
                ' table is emptied so the next call starts clean.
                sqlrcv = " Insert Into " & DbTable.ColumnReferencesValue & "  Select " & DbColumns.SourceNo & " , " & DbColumns.OrderNo & "," & DbColumns.RefNo & " , " & DbColumns.Value & " from " _
                   & DbTable.TempColumnReferenceValue
                AddQuery(sqlrcv, Nothing)
                sqlrcv = " delete  from " & DbTable.TempColumnReferenceValue
                AddQuery(sqlrcv, Nothing)
            End If
            ' The column definitions for the source are removed and rebuilt from the list, so
            ' omitted references disappear.
            AddDeleteQuery(DbTable.ColumnReference, DbColumns.SourceNo, Source)
            BulkInsertObject(ColumnReferences.ToArray())
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "POI"
    ''' <summary>
    ''' BeginTransaction runs only when IsCommit is True, but Commit always runs. A Nothing Details
    ''' throws on ToArray and the method returns False.
    ''' </summary>
    Public Function SavePOI(ByVal POI As POI, ByVal Details As IEnumerable(Of POIDetail), ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then BeginTransaction(_TransactionIsoLevel)
            AddInsertTransactionObject(POI)
            BulkInsertObject(Details.ToArray)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The header is queued for deletion, then its details by POINo. Commit happens only when
    ''' IsCommit is True, otherwise the transaction is left to the caller.
    ''' </summary>
    Public Function DeletePOI(ByVal POI As POI, ByVal IsCommit As Boolean) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)
            AddDeleteTransactionObject(POI)
            AddDeleteQuery(DbTable.POIDetail, DbColumns.POINo, POI.No)
            If IsCommit Then Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region

#Region "Job Type"
    ''' <summary>
    ''' IsCommit chooses an Insert or Update log entry in the same way as SaveTable, and Commit
    ''' always runs.
    ''' </summary>
    Public Function SaveJobType(ByVal Data As JobType, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, Data.JobTypeNo.ToString, Nothing, EnumSource.JobType, "Job Type", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, Data.JobTypeNo.ToString, Nothing, EnumSource.JobType, "Job Type", Nothing, OldObject)
            End If
            AddInsertTransactionObject(Data)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Deletes without reference checks, authorization or an audit entry. With IsCommit False the
    ''' transaction stays open for the caller.
    ''' </summary>
    Public Function DeleteJobType(ByVal Data As JobType, ByVal IsCommit As Boolean) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)
            AddDeleteTransactionObject(Data)
            If IsCommit Then Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region

#Region "Technician Field Report"
    ''' <summary>
    ''' The report is saved and committed before any notification, and notifications are sent only
    ''' when IsCommit is True. The inner handlers report notification failures through
    ''' OnErrorOccured, but the method still returns True because the save is already committed.
    ''' Async is forwarded to SendMail.
    ''' </summary>
    Public Function SaveTechnicianFieldReport(ByVal Data As TechnicianFieldReport, ByRef OldObject As XElement, ByVal IsCommit As Boolean, Optional Async As Boolean = True) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, Data.TechnicianFieldReportNo.ToString, Nothing, EnumSource.TechnicianFieldReport, "TechnicianFieldReport", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, Data.TechnicianFieldReportNo.ToString, Nothing, EnumSource.TechnicianFieldReport, "TechnicianFieldReport", Nothing, OldObject)
            End If
            AddInsertTransactionObject(Data)
            Commit()
            If IsCommit Then
                Try
                    ' e is created here with ConfirmType set to Email, so the email branch is
                    ' taken and the SMS condition does not match with this value.
                    Dim e As New BeforeSendConfirmationEventArgs
                    e.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.Email
                    If Not e.Cancel AndAlso e.ConfirmType <> BeforeSendConfirmationEventArgs.ConfirmationTypes.None Then
                        Dim _EmailTitle As String = ""
                        Dim _EmailBody As String = ""
                        ' A missing setting leaves the template empty, so the title or body is
                        ' sent as an empty string.
                        Dim _setting As Setting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.FieldReportEmail, "")
                        If _setting IsNot Nothing Then
                            _EmailBody = _setting.SettingValue
                        End If
                        _setting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.FieldReportTitle, "")
                        If _setting IsNot Nothing Then
                            _EmailTitle = _setting.SettingValue
                        End If

                        Dim _customer As Customer = SelectObject(Of Customer)(DbColumns.CustomerNo, Data.CustomerNo, "")
                        Dim _ticket As Ticket = Nothing
                        Dim _servicewo As ServiceWorkOrder = Nothing
                        ' The ticket takes precedence: the work order is loaded only when TicketNo
                        ' is Nothing, and when both are Nothing both objects passed to the
                        ' template are Nothing.
                        If Data.TicketNo IsNot Nothing Then
                            _ticket = SelectObject(Of Ticket)(DbColumns.TicketNo, Data.TicketNo, "")
                        ElseIf Data.ServiceWorkOrderNo IsNot Nothing Then
                            _servicewo = SelectObject(Of ServiceWorkOrder)(DbColumns.ServiceWorkOrderNo, Data.ServiceWorkOrderNo, "")
                        End If

                        ' Title and body placeholders are filled from the customer, the ticket or
                        ' work order, and the report itself.
                        _EmailTitle = ReplaceTemplateParameter(_EmailTitle, Nothing, _customer, _servicewo, Nothing, _ticket, Data, Nothing)
                        _EmailBody = ReplaceTemplateParameter(_EmailBody, Nothing, _customer, _servicewo, Nothing, _ticket, Data, Nothing)


                        If e.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.Email Or e.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS Then
                            Try
                                ' If the customer is not found, reading Email throws, which this
                                ' Try catches and reports. Addresses are split on _EmailSeparator,
                                ' so two addresses joined by it give two To recipients.
                                If _customer.Email IsNot Nothing AndAlso _customer.Email.Trim <> "" Then
                                    Dim MailTo As New List(Of String)
                                    MailTo.AddRange(_customer.Email.Trim.Split(_EmailSeparator).ToList)

                                    Dim MailCC As New List(Of String)
                                    Dim MailBCC As New List(Of String)
                                    ' CC and BCC lists come from global settings, split on the
                                    ' same separator. A missing setting leaves that list empty.
                                    Dim sett As Setting = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.CC, "")
                                    If sett IsNot Nothing Then
                                        MailCC.AddRange(sett.SettingValue.Split(_EmailSeparator).ToList)
                                    End If
                                    sett = SelectObject(Of Setting)(DbColumns.SettingNo, EnumSettings.BCC, "")
                                    If sett IsNot Nothing Then
                                        MailBCC.AddRange(sett.SettingValue.Split(_EmailSeparator).ToList)
                                    End If
                                    SendMail(MailTo, MailCC, MailBCC, _EmailTitle, _EmailBody, Nothing, True, Async)
                                End If
                            Catch ex As Exception
                                OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                            End Try
                        End If
                        If e.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.SMS Or e.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.EmailAndSMS Then
                            Try
                                ' AndAlso binds tighter than Or, so the SMS is attempted when at
                                ' least one of HP, HP2 or HP3 is non-empty.
                                If _customer.HP IsNot Nothing AndAlso _customer.HP <> "" _
                                    Or _customer.HP2 IsNot Nothing AndAlso _customer.HP2 <> "" _
                                    Or _customer.HP3 IsNot Nothing AndAlso _customer.HP3 <> "" Then

                                    Dim smsNumber As String = ""
                                    ' The first non-empty number wins in the order HP, HP2, HP3.
                                    ' For example, an empty HP with HP2 and HP3 set sends to HP2.
                                    If _customer.HP IsNot Nothing AndAlso _customer.HP <> "" Then
                                        smsNumber = _customer.HP
                                    ElseIf _customer.HP2 IsNot Nothing AndAlso _customer.HP2 <> "" Then
                                        smsNumber = _customer.HP2
                                    ElseIf _customer.HP3 IsNot Nothing AndAlso _customer.HP3 <> "" Then
                                        smsNumber = _customer.HP3
                                    End If

                                    Dim smsResponse As String = Nothing
                                    ' The SMS text is the filled email body, not the title.
                                    SendSMS(smsNumber, _EmailBody, True, Nothing, Nothing, Nothing, smsResponse)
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
            ' This handler is reached only by failures outside the inner Try blocks, mainly in
            ' logging, queuing or Commit. It rolls back and returns False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Follows the DeleteTherapist pattern without reference or authorization checks: the snapshot
    ''' is taken first, and the log and Commit run only when IsCommit is True.
    ''' </summary>
    Public Function DeleteTechnicianFieldReport(ByVal Data As TechnicianFieldReport, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(Data.TechnicianFieldReportNo.ToString, EnumSource.TechnicianFieldReport)
            AddDeleteTransactionObject(Data)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, Data.TechnicianFieldReportNo.ToString, Nothing, EnumSource.TechnicianFieldReport, "TechnicianFieldReport", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region

#Region "Inherit Account Code (Khusus SPT Tahunan 1771(i) dan 1771(ii))"

    ''' <summary>
    ''' With no account type (zero or less), every account is returned, or only those whose
    ''' AccountID appears in ObjBaru. With a type, accounts of that type are kept, further limited
    ''' to AccountID values found in ObjBaru when it is given. Each entry pairs the account with
    ''' itself. For example, type 3 with ObjBaru AccountID {"11"} keeps only the type-3 account
    ''' whose AccountID is "11".
    ''' </summary>
    Public Function CreateAccountSPTTahunan1771i(ByVal akun As List(Of Account), ByVal AccountTypeNo As Double, ByVal ObjBaru As List(Of Account)) As List(Of AccountInherit)
        Dim result As List(Of AccountInherit) = Nothing
        ' The no-type branch is taken when AccountTypeNo is zero or negative, for example 0 or -1.
        If AccountTypeNo <= 0 Or CStr(AccountTypeNo) Is Nothing Then
            If ObjBaru Is Nothing Then
                'Jika ObjBaru Nothing maka semua inherit berbagi dengan root 
                result = akun.Select(Function(a) New AccountInherit(a, a)).ToList

            Else
                ' Any tests membership by AccountID, so duplicates in ObjBaru do not duplicate
                ' accounts in the result, and output keeps the order of akun.
                result = akun.Where(Function(z) ObjBaru.Any(Function(y) y.AccountID = z.AccountID)).Select(Function(a) New AccountInherit(a, a)).ToList
            End If
        Else

            If ObjBaru Is Nothing Then
                result = akun.Where(Function(z) z.AccountTypeNo = AccountTypeNo).Select(Function(a) New AccountInherit(a, a)).ToList

            Else
                ' And evaluates both operands, and an account must both appear in ObjBaru and
                ' match the type exactly, comparing as Double.
                result = akun.Where(Function(m) ObjBaru.Any(Function(a) m.AccountID = a.AccountID) And m.AccountTypeNo = AccountTypeNo).Select(Function(a) New AccountInherit(a, a)).ToList
            End If
        End If
        ' ToList copies the result into a new list. A Nothing akun throws here uncaught, since
        ' this method has no error handling.
        result = result.ToList
        Return result
    End Function
    ''' <summary>
    ''' With no account type, only root accounts (ParentAccountNo Nothing) are returned. Otherwise every
    ''' account of that type is returned. ObjBaru does not change the result.
    ''' </summary>
    Public Function CreateAccountSPTTahunan1771ii(ByVal akun As List(Of Account), ByVal AccountTypeNo As Double, ByVal ObjBaru As List(Of Account)) As List(Of AccountInherit)
        Dim result As List(Of AccountInherit) = Nothing
        If AccountTypeNo <= 0 Or CStr(AccountTypeNo) Is Nothing Then
            ' Root accounts are those whose ParentAccountNo is Nothing. For example, account A
            ' with no parent and account B under A give only A.
            result = akun.Where(Function(m) m.ParentAccountNo Is Nothing).Select(Function(a) New AccountInherit(a, a)).ToList
        Else
            ' Type matching is an exact Double comparison, and the hierarchy is ignored in this
            ' branch.
            result = akun.Where(Function(m) m.AccountTypeNo = AccountTypeNo).Select(Function(a) New AccountInherit(a, a)).ToList
        End If
        result = result.ToList
        Return result
    End Function
#End Region

#End Region

End Class
End Namespace
