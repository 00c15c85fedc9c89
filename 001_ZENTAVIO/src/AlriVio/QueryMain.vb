' Saves and deletes users and copies roles through the SQLFramework base class. Each method writes
' an audit entry with InsertLog and hands inserts, updates and deletes to the base class helpers
' or runs a stored procedure. It ends with Commit or, on any exception, with RollBack and an
' OnErrorOccured report that carries a numeric code. The IsCommit flag chooses between opening a
' transaction with an Insert log entry and logging an Update with no transaction begun; in
' DeleteUser it instead gates the pre-checks, the user-log delete, the log entry and the Commit.
' User saves and deletes keep user-keyed tables (fingerprints, ticket favourites, UserLog) in step
' with the user row. CopyRole clones a role by re-reading a source role's per-role tables and
' bulk-inserting the rows under the new role number.
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Data.Common
Imports System.Windows.Forms
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "USER"
    ''' <summary>
    ''' Writes a user either as a mapped object or through the SaveUserWithSP stored procedure, then
    ''' carries a user-name change into UserLog and adds fingerprint rows. Returns True on success.
    ''' On any exception it rolls back, reports code 57 and falls out of the function, which returns
    ''' the default False. OldObject is passed straight to InsertLog as the entry's snapshot.
    ''' </summary>
    Public Function SaveUser(NewUser As User, OldUser As User, UserFinger As List(Of UserFinger), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            ' With IsCommit the method opens its own transaction at the configured isolation level
            ' and logs the save as an Insert. Without it no transaction is begun here and the same
            ' save is logged as an Update.
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewUser.UserName, Nothing, EnumSource.User, "Insert User dengan User Name " & NewUser.UserName, Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewUser.UserName, Nothing, EnumSource.User, "User dengan User Name " & NewUser.UserName, Nothing, OldObject)
            End If

            ' The object mapper is used only when neither desktop layout is set; if either one is
            ' present the stored procedure writes the row. Example: Desktop set and DesktopASP
            ' Nothing takes the stored-procedure branch, which sends @Desktop but no @DesktopASP.
            If NewUser.Desktop Is Nothing AndAlso NewUser.DesktopASP Is Nothing Then
                AddInsertTransactionObject(NewUser)
            Else
                ' Parameters are gathered as DbParameter so the list can go to ExecuteNonQuery as
                ' an array. Their names must match the stored procedure's parameter names.
                Dim parameters As New List(Of DbParameter)
                ' @UserName is the row SaveUserWithSP writes: the user saved here.
                Dim param As New SqlParameter("@UserName", NewUser.UserName)

                parameters.Add(param)

                param = New SqlParameter("@Password", NewUser.Password)
                parameters.Add(param)

                param = New SqlParameter("@RoleNo", NewUser.RoleNo)
                parameters.Add(param)

                param = New SqlParameter("@LoginTypeNo", NewUser.LoginTypeNo)
                parameters.Add(param)

                param = New SqlParameter("@IsSuspended", NewUser.IsSuspended)
                parameters.Add(param)

                param = New SqlParameter("@Pin", NewUser.Pin)
                parameters.Add(param)

                ' The nullable fields ExpiredDate, UserSourceNo and BranchNo add their parameter
                ' only when they hold a value, so an empty one is left out of the call entirely.
                If NewUser.ExpiredDate.HasValue Then
                    param = New SqlParameter("@ExpiredDate", NewUser.ExpiredDate.Value)
                    parameters.Add(param)
                End If

                If NewUser.UserSourceNo.HasValue Then
                    param = New SqlParameter("@UserSourceNo", NewUser.UserSourceNo.Value)
                    parameters.Add(param)
                End If

                param = New SqlParameter("@UserRefNo", NewUser.UserRefNo)
                parameters.Add(param)

                param = New SqlParameter("@InitialCode", NewUser.InitialCode)
                parameters.Add(param)

                param = New SqlParameter("@WarehouseNo", NewUser.WarehouseNo)
                parameters.Add(param)

                If NewUser.BranchNo.HasValue Then
                    param = New SqlParameter("@BranchNo", NewUser.BranchNo.Value)
                    parameters.Add(param)
                End If

                param = New SqlParameter("@UUID", NewUser.UUID)
                parameters.Add(param)

                param = New SqlParameter("@RegID", NewUser.RegID)
                parameters.Add(param)

                ' Layouts are sent as XML-typed parameters built from the XElement's string form,
                ' and only the layouts that are set are added.
                If NewUser.Desktop IsNot Nothing Then
                    param = New SqlParameter("@Desktop", SqlDbType.Xml)
                    param.Value = NewUser.Desktop.ToString
                    parameters.Add(param)
                End If

                If NewUser.DesktopASP IsNot Nothing Then
                    param = New SqlParameter("@DesktopASP", SqlDbType.Xml)
                    param.Value = NewUser.DesktopASP.ToString
                    parameters.Add(param)
                End If

                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveUserWithSP, parameters.ToArray, True)
            End If

            ' A rename is detected only when OldUser is supplied and the two names differ. UserLog
            ' rows holding the old name in UserName or RefNo are then rewritten to the new name,
            ' so the log stays attached to the user. Example: old name U1 and new name U2 give two
            ' updates, each turning U1 into U2.
            If OldUser IsNot Nothing Then
                If NewUser.UserName <> OldUser.UserName Then
                    AddUpdateQuery(DbTable.UserLog, DbColumns.UserName, DbColumns.UserName, OldUser.UserName, NewUser.UserName)
                    AddUpdateQuery(DbTable.UserLog, DbColumns.RefNo, DbColumns.RefNo, OldUser.UserName, NewUser.UserName)
                End If
            End If
            ' Fingerprint rows are bulk-inserted as given. Nothing skips the step, while an empty
            ' list is still passed on as an empty array.
            If UserFinger IsNot Nothing Then
                BulkInsertObject(UserFinger.ToArray)
            End If
            ' Commit is reached on both IsCommit paths, after the log entry, the user write and
            ' any rename or fingerprint writes.
            Commit()

            Return True
        Catch ex As Exception
            ' No Return follows in this block, so after the rollback and the code-57 report the
            ' function yields False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(57, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes a user together with its fingerprint and ticket-favourite rows, refusing first if
    ''' the user still appears as sender or recipient of a ticket. Returns True once the deletes are
    ''' registered. A failed pre-check returns False after an error event, and an exception rolls
    ''' back, reports code 58 and yields the default False. OldObject receives the user's XML
    ''' snapshot.
    ''' </summary>
    Public Function DeleteUser(EditedUser As User, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim du As User = Nothing

        ' The ticket and authorization checks run only when IsCommit is True; with IsCommit False
        ' the method goes straight to the deletes.
        If IsCommit Then
            Dim xc As Double = 0
            ' SelectRecord with "Count" returns how many TicketTo rows name this user as
            ' recipient, with the _NOLOCK suffix appended to the table name. Any non-zero count
            ' blocks the delete with error code 1.
            xc = SelectRecord("Count", DbTable.TicketTo & _NOLOCK, DbColumns.ToUserName, DbColumns.ToUserName, EditedUser.UserName)
            If xc > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "User " & EditedUser.UserName & " tidak bisa dihapus karena terdapat di menu Ticket", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' This is the same check for tickets sent by the user, and it reports the same
            ' message.
            xc = SelectRecord("Count", DbTable.TicketFromUser & _NOLOCK, DbColumns.FromUserName, DbColumns.FromUserName, EditedUser.UserName)
            If xc > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "User " & EditedUser.UserName & " tidak bisa dihapus karena terdapat di menu Ticket", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' du starts as Nothing and is handed to CheckDeleteAuthorization for the Users module;
            ' a False result stops the delete before any transaction is opened.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Users, du) Then
                Return False
            End If
        End If
        Try
            ' A transaction is begun on both IsCommit paths, but the Commit below runs only when
            ' IsCommit is True.
            BeginTransaction(_TransactionIsoLevel)
            ' The snapshot is read before any delete is registered, so it still reflects the
            ' stored user. It is later passed to InsertLog and returned through OldObject.
            OldObject = GetOldObjectXML(EditedUser.UserName, EnumSource.User)
            AddDeleteTransactionObject(EditedUser)
            ' Child rows keyed by user name go with the user: fingerprints here and ticket
            ' favourites next.
            AddDeleteQuery(DbTable.UserFinger, DbColumns.UserName, EditedUser.UserName)
            AddDeleteQuery(DbTable.TicketFavourite, DbColumns.UserName, EditedUser.UserName)
            'jika login tidak online maka harus insert log 
            'di bagian mobile yang memiliki fitur Force online untuk delete data modul nya, maka log jg harus di entry, akibatnta ada 2 log
            'agar hanya ada 1 log saja untuk dia online dan offline maka : ketika force online IsCommit = false dan Opentrans = true, jk force offline IsCommit = true dan OpenTrans = false
            If IsCommit Then
                ' The user's own log rows are removed only on the IsCommit path, the same path
                ' that writes the Delete entry below.
                AddDeleteQuery(DbTable.UserLog, DbColumns.UserName, EditedUser.UserName)
            End If
            If IsCommit Then
                ' The Delete entry is written after the user's UserLog rows are scheduled for
                ' deletion, and Commit follows it.
                InsertLog(EnumActionType.Delete, EditedUser.UserName, Nothing, EnumSource.User, "User dengan User Name " & EditedUser.UserName, Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(58, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "ROLE"
    ''' <summary>
    ''' Creates NewRole and copies the source role's permission rows to it. Each table is read by
    ''' SourceRole.RoleNo, each fetched object has its RoleNo overwritten with NewRole.RoleNo, and
    ''' the list is bulk-inserted. NewRole's own filter settings decide which filter tables are
    ''' copied, not SourceRole's. Returns True after Commit, or False after a rollback reported with
    ''' error code 0.
    ''' </summary>
    Public Function CopyRole(NewRole As Role, SourceRole As Role, ByRef OldObject As XElement, iscommit As Boolean) As Boolean
        Try
            ' As in SaveUser, iscommit chooses between opening a transaction with an Insert log
            ' entry and logging an Update with no transaction begun. Commit at the end runs either
            ' way.
            If iscommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewRole.RoleNo.ToString, Nothing, EnumSource.Role, "Roles", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewRole.RoleNo.ToString, Nothing, EnumSource.Role, "Roles", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewRole)
            Dim ada As List(Of RoleModule)
            ' Every table below follows this read-and-reassign pattern. The rows come back
            ' carrying the source role number, and without the loop they would be inserted again
            ' under SourceRole.RoleNo. A Nothing or empty result skips the insert, so a table with
            ' no source rows adds nothing.
            ada = SelectTable(Of RoleModule)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
            If ada IsNot Nothing AndAlso ada.Count > 0 Then
                For Each aa As RoleModule In ada
                    aa.RoleNo = NewRole.RoleNo
                Next
                BulkInsertObject(ada.ToArray)
            End If
            Dim aadacustommodule As List(Of RoleCustomModule)
            aadacustommodule = SelectTable(Of RoleCustomModule)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
            If aadacustommodule IsNot Nothing AndAlso aadacustommodule.Count > 0 Then
                For Each aa As RoleCustomModule In aadacustommodule
                    aa.RoleNo = NewRole.RoleNo
                Next
                BulkInsertObject(aadacustommodule.ToArray)
            End If
            ' Module, custom-module, other-module and custom-other-module rights are copied
            ' whatever the role's settings.
            Dim adaothermodule As List(Of RoleOtherModule)
            Dim adacustomothermodule As List(Of RoleCustomOtherModule)
            adaothermodule = SelectTable(Of RoleOtherModule)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
            If adaothermodule IsNot Nothing AndAlso adaothermodule.Count > 0 Then
                For Each aa As RoleOtherModule In adaothermodule
                    aa.RoleNo = NewRole.RoleNo
                Next
                BulkInsertObject(adaothermodule.ToArray)
            End If
            adacustomothermodule = SelectTable(Of RoleCustomOtherModule)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
            If adacustomothermodule IsNot Nothing AndAlso adacustomothermodule.Count > 0 Then
                For Each aa As RoleCustomOtherModule In adacustomothermodule
                    aa.RoleNo = NewRole.RoleNo
                Next
                BulkInsertObject(adacustomothermodule.ToArray)
            End If

            'Report
            If NewRole.FilterReportMethodNo = 1 Then
                'jngn multiple
            Else
                ' Report rights (report, custom report and report category) are copied only when
                ' FilterReportMethodNo is not 1; with method 1 none of the three tables is copied.
                Dim adareporttable As List(Of RoleReport)
                Dim adacustomtable As List(Of RoleCustomReport)
                adareporttable = SelectTable(Of RoleReport)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adareporttable IsNot Nothing AndAlso adareporttable.Count > 0 Then
                    For Each aa As RoleReport In adareporttable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adareporttable.ToArray)
                End If

                adacustomtable = SelectTable(Of RoleCustomReport)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adacustomtable IsNot Nothing AndAlso adacustomtable.Count > 0 Then
                    For Each aa As RoleCustomReport In adacustomtable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adacustomtable.ToArray)
                End If

                Dim adareportcategorytable As List(Of RoleReportCategory)
                adareportcategorytable = SelectTable(Of RoleReportCategory)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adareportcategorytable IsNot Nothing AndAlso adareportcategorytable.Count > 0 Then
                    For Each aa As RoleReportCategory In adareportcategorytable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adareportcategorytable.ToArray)
                End If
            End If

            'Chat
            If Not NewRole.IsChatAllUser Then 'kl chatallusr true g ush insert data
                Dim adachattable As List(Of RoleChat)
                adachattable = SelectTable(Of RoleChat)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adachattable IsNot Nothing AndAlso adachattable.Count > 0 Then
                    For Each aa As RoleChat In adachattable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adachattable.ToArray)
                End If
            End If
            'Customer
            If NewRole.FilterCustomerMethodNo = 3 Then 'TipeCustomer
                ' For the customer filter, 3 copies the customer-type list, 2 copies the customer
                ' list, and any other value copies neither.
                Dim adacustomertypetable As List(Of RoleCustomerType)
                adacustomertypetable = SelectTable(Of RoleCustomerType)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adacustomertypetable IsNot Nothing AndAlso adacustomertypetable.Count > 0 Then
                    For Each aa As RoleCustomerType In adacustomertypetable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adacustomertypetable.ToArray)
                End If
            ElseIf NewRole.FilterCustomerMethodNo = 2 Then 'Customer
                Dim adacustomertable As List(Of RoleCustomer)
                adacustomertable = SelectTable(Of RoleCustomer)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adacustomertable IsNot Nothing AndAlso adacustomertable.Count > 0 Then
                    For Each aa As RoleCustomer In adacustomertable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adacustomertable.ToArray)
                End If
            End If

            'Supplier
            If NewRole.FilterSupplierMethodNo = 3 Then 'TipeSupplier
                ' Suppliers use the same numbering: 3 copies supplier types, 2 copies suppliers,
                ' and other values copy nothing.
                Dim adasuppliertypetable As List(Of RoleSupplierType)
                adasuppliertypetable = SelectTable(Of RoleSupplierType)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adasuppliertypetable IsNot Nothing AndAlso adasuppliertypetable.Count > 0 Then
                    For Each aa As RoleSupplierType In adasuppliertypetable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adasuppliertypetable.ToArray)
                End If
            ElseIf NewRole.FilterSupplierMethodNo = 2 Then 'Supplier
                Dim adasuppliertable As List(Of RoleSupplier)
                adasuppliertable = SelectTable(Of RoleSupplier)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adasuppliertable IsNot Nothing AndAlso adasuppliertable.Count > 0 Then
                    For Each aa As RoleSupplier In adasuppliertable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adasuppliertable.ToArray)
                End If
            End If

            'Product
            If NewRole.FilterProductMethodNo = 3 Then 'Category
                ' For products, 3 copies categories, 2 copies individual products, and other
                ' values copy nothing.
                Dim adacategorytable As List(Of RoleCategory)
                adacategorytable = SelectTable(Of RoleCategory)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adacategorytable IsNot Nothing AndAlso adacategorytable.Count > 0 Then
                    For Each aa As RoleCategory In adacategorytable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adacategorytable.ToArray)
                End If
            ElseIf NewRole.FilterProductMethodNo = 2 Then 'Produk
                Dim adaproducttable As List(Of RoleProduct)
                adaproducttable = SelectTable(Of RoleProduct)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adaproducttable IsNot Nothing AndAlso adaproducttable.Count > 0 Then
                    For Each aa As RoleProduct In adaproducttable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adaproducttable.ToArray)
                End If
            End If

            'Account
            If NewRole.FilterAccountMethodNo = 2 Then 'Account
                ' Accounts use their own numbering: 2 copies accounts, 3 copies account types, 4
                ' copies both, and any other value copies neither. Example: FilterAccountMethodNo
                ' 4 runs both reads in its branch and issues two bulk inserts.
                Dim adaaccounttable As List(Of RoleAccount)
                adaaccounttable = SelectTable(Of RoleAccount)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adaaccounttable IsNot Nothing AndAlso adaaccounttable.Count > 0 Then
                    For Each aa As RoleAccount In adaaccounttable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adaaccounttable.ToArray)
                End If
            ElseIf NewRole.FilterAccountMethodNo = 3 Then 'Accounttype
                Dim adaaccounttypetable As List(Of RoleAccountType)
                adaaccounttypetable = SelectTable(Of RoleAccountType)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adaaccounttypetable IsNot Nothing AndAlso adaaccounttypetable.Count > 0 Then
                    For Each aa As RoleAccountType In adaaccounttypetable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adaaccounttypetable.ToArray)
                End If
            ElseIf NewRole.FilterAccountMethodNo = 4 Then 'Both
                Dim adaaccounttable As List(Of RoleAccount)
                Dim adaaccounttypetable As List(Of RoleAccountType)
                adaaccounttable = SelectTable(Of RoleAccount)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adaaccounttable IsNot Nothing AndAlso adaaccounttable.Count > 0 Then
                    For Each aa As RoleAccount In adaaccounttable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adaaccounttable.ToArray)
                End If

                adaaccounttypetable = SelectTable(Of RoleAccountType)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
                If adaaccounttypetable IsNot Nothing AndAlso adaaccounttypetable.Count > 0 Then
                    For Each aa As RoleAccountType In adaaccounttypetable
                        aa.RoleNo = NewRole.RoleNo
                    Next
                    BulkInsertObject(adaaccounttypetable.ToArray)
                End If
            End If


            ' Account authorization, account verification, kitchen category and other-setting rows
            ' are copied regardless of the filter settings.
            Dim adaaccounttable2 As List(Of RoleAccountAuthorization)
            adaaccounttable2 = SelectTable(Of RoleAccountAuthorization)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
            If adaaccounttable2 IsNot Nothing AndAlso adaaccounttable2.Count > 0 Then
                For Each aa As RoleAccountAuthorization In adaaccounttable2
                    aa.RoleNo = NewRole.RoleNo
                Next
                BulkInsertObject(adaaccounttable2.ToArray)
            End If

            Dim adaaccounttable3 As List(Of RoleAccountVerification)
            adaaccounttable3 = SelectTable(Of RoleAccountVerification)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
            If adaaccounttable3 IsNot Nothing AndAlso adaaccounttable3.Count > 0 Then
                For Each aa As RoleAccountVerification In adaaccounttable3
                    aa.RoleNo = NewRole.RoleNo
                Next
                BulkInsertObject(adaaccounttable3.ToArray)
            End If

            Dim adakitchencategorytable As List(Of RoleKitchenCategory)
            adakitchencategorytable = SelectTable(Of RoleKitchenCategory)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
            If adakitchencategorytable IsNot Nothing AndAlso adakitchencategorytable.Count > 0 Then
                For Each aa As RoleKitchenCategory In adakitchencategorytable
                    aa.RoleNo = NewRole.RoleNo
                Next
                BulkInsertObject(adakitchencategorytable.ToArray)
            End If

            Dim adarolesettingtable As List(Of RoleOtherSetting)
            adarolesettingtable = SelectTable(Of RoleOtherSetting)(DbColumns.RoleNo, CObj(SourceRole.RoleNo), "")
            If adarolesettingtable IsNot Nothing AndAlso adarolesettingtable.Count > 0 Then
                For Each aa As RoleOtherSetting In adarolesettingtable
                    aa.RoleNo = NewRole.RoleNo
                Next
                BulkInsertObject(adarolesettingtable.ToArray)
            End If

            ' Commit runs on both iscommit paths, after all the bulk inserts above.
            Commit()
            Return True
        Catch ex As Exception
            ' Unlike the user methods, this handler returns False explicitly, and the error code
            ' it reports is 0.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(0, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region

End Class
End Namespace
