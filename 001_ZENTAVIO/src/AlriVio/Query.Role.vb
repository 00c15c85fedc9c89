' Saves and removes access roles with all their per-role permission rows, and builds ledger
' entries for stock adjustments. It also holds two checks used by other operations: a guard on a
' sale price against a product's cost plus margin, and a gate on delete authorization. SaveRole
' and DeleteRole work through the inherited transaction queue (BeginTransaction,
' AddInsertTransactionObject, BulkInsertObject, AddDeleteQuery, then Commit or RollBack).
' DeleteRoleWithSP instead hands the whole delete to a stored procedure and reads back its output
' parameters. Both delete paths call CheckDeleteAuthorization first, but only when IsCommit is
' true. Failures in the role methods are not thrown to callers; they are reported through
' OnErrorOccured and a False result.
Imports IxroRel
Imports System.Data.SqlClient
Imports System.Data.Linq.SqlClient
Imports System.Data.Common

Imports System.IO.Path
Imports IxroRel.XMLData
Imports IxroRel.Tools
Imports IxroRel.HTMLData
Imports IxroRel.AdoNetOOP
Imports System.Security.AccessControl
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Attribute"

#End Region

#Region "Role"
    ''' <summary>
    ''' Writes a role row and its permission child rows in one pass. The role's Filter*MethodNo
    ''' settings decide which filter lists are written, so a list for a filter mode that is not
    ''' selected is ignored even when it is populated. Lists that are written without a Nothing
    ''' check go straight to ToArray, so a Nothing list there throws and ends in the rollback path.
    ''' The reminder type, advance report, branch and allowed-role lists may be Nothing or empty.
    ''' </summary>
    Public Function SaveRole(ByVal NewRole As Role, ByVal NewRoleModule As List(Of RoleModuleInherit),
                             ByVal NewCustomRoleModule As List(Of RoleCustomModule), ByVal NewRoleReport As List(Of RoleReportInherit),
                             ByVal NewCustomRoleReport As List(Of RoleCustomReport), ByVal NewRoleOtherModule As List(Of RoleOtherModuleInherit),
                             ByVal NewRoleCustomOtherModule As List(Of RoleCustomOtherModule), ByVal NewRoleCustomer As List(Of RoleCustomerInherit),
                             ByVal NewRoleSupplier As List(Of RoleSupplierInherit), ByVal NewRoleProduct As List(Of RoleProductInherit),
                             ByVal NewRoleCustomerType As List(Of RoleCustomerTypeInherit), ByVal NewRoleSupplierType As List(Of RoleSupplierTypeInherit),
                             ByVal NewRoleProductCategory As List(Of RoleProductCategoryInherit), ByVal NewRoleChat As List(Of RoleChatInherit), ByVal NewRoleAccount As List(Of RoleAccountInherit),
                             ByVal NewRoleAccountAuthorization As List(Of RoleAccountAuthorizationInherit), ByVal NewRoleAccountVerification As List(Of RoleAccountVerificationInherit), ByVal NewRoleReportCategory As List(Of RoleReportCategoryInherit),
                             ByVal RoleKitchen As List(Of RoleKitchenCategoryinherit), ByVal RoleOtherSettings As List(Of RoleOtherSetting),
                             ByVal NewRoleAccountType As List(Of RoleAccountTypeInherit), ByVal NewRoleReminderType As List(Of RoleReminderTypeInherit),
                             ByVal NewRoleAdvanceReport As List(Of RoleAdvanceReportInherit), ByVal NewRoleBranch As List(Of RoleBranchInherit),
                             ByVal NewAllowRole As List(Of AllowedRoleInherit), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean

        Try
            ' When IsCommit is true, this call owns the transaction and the save is logged as an
            ' insert. Otherwise no transaction is begun here and the save is logged as an update.
            ' In both cases OldObject goes to the log as the prior state.
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewRole.RoleNo.ToString, Nothing, EnumSource.Role, "Roles", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewRole.RoleNo.ToString, Nothing, EnumSource.Role, "Roles", Nothing, OldObject)
            End If

            ' Queues the role row ahead of every child row.
            AddInsertTransactionObject(NewRole)
            ' Report filter: NoFilter writes no report rows, FilterByCategory writes only report
            ' categories, FilterByDetails writes standard and custom report rows, and Both writes
            ' all three. Any other value writes none.
            If NewRole.FilterReportMethodNo = EnumFilterReportMethods.NoFilter Then
                'do nothing
            ElseIf NewRole.FilterReportMethodNo = EnumFilterReportMethods.FilterByCategory Then
                BulkInsertObject(NewRoleReportCategory.ToArray)
            ElseIf NewRole.FilterReportMethodNo = EnumFilterReportMethods.FilterByDetails Then
                BulkInsertObject(NewRoleReport.ToArray)
                BulkInsertObject(NewCustomRoleReport.ToArray)
            ElseIf NewRole.FilterReportMethodNo = EnumFilterReportMethods.Both Then
                BulkInsertObject(NewRoleReport.ToArray)
                BulkInsertObject(NewCustomRoleReport.ToArray)
                BulkInsertObject(NewRoleReportCategory.ToArray)
            End If

            ' Chat restrictions are stored only when the role may not chat with every user.
            If Not NewRole.IsChatAllUser Then
                BulkInsertObject(NewRoleChat.ToArray)
            End If

            ' Customer, supplier and product filters follow one pattern: by category writes the
            ' type or category list, by details writes the individual list, and any other method
            ' writes neither.
            If NewRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                BulkInsertObject(NewRoleCustomerType.ToArray)
            ElseIf NewRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                BulkInsertObject(NewRoleCustomer.ToArray)
            End If

            If NewRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                BulkInsertObject(NewRoleSupplierType.ToArray)
            ElseIf NewRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                BulkInsertObject(NewRoleSupplier.ToArray)
            End If

            If NewRole.FilterProductMethodNo = EnumFilterMethods.FilterByCategory Then
                BulkInsertObject(NewRoleProductCategory.ToArray)
            ElseIf NewRole.FilterProductMethodNo = EnumFilterMethods.FilterByDetails Then
                BulkInsertObject(NewRoleProduct.ToArray)
            End If
            ' The account filter has a third mode, FilterByBoth, which writes both the account
            ' list and the account type list.
            If NewRole.FilterAccountMethodNo = EnumFilterAccountMethods.FilterByDetails Then
                BulkInsertObject(NewRoleAccount.ToArray)
            ElseIf NewRole.FilterAccountMethodNo = EnumFilterAccountMethods.FilterByType Then
                BulkInsertObject(NewRoleAccountType.ToArray)
            ElseIf NewRole.FilterAccountMethodNo = EnumFilterAccountMethods.FilterByBoth Then
                BulkInsertObject(NewRoleAccount.ToArray)
                BulkInsertObject(NewRoleAccountType.ToArray)
            End If

            BulkInsertObject(NewRoleAccountAuthorization.ToArray)
            BulkInsertObject(NewRoleAccountVerification.ToArray)
            BulkInsertObject(NewRoleModule.ToArray)
            BulkInsertObject(NewCustomRoleModule.ToArray)
            BulkInsertObject(NewRoleOtherModule.ToArray)
            BulkInsertObject(NewRoleCustomOtherModule.ToArray)
            BulkInsertObject(RoleKitchen.ToArray)
            BulkInsertObject(RoleOtherSettings.ToArray)
            ' These three lists are optional and are skipped when Nothing or empty.
            If NewRoleReminderType IsNot Nothing AndAlso NewRoleReminderType.Count > 0 Then
                BulkInsertObject(NewRoleReminderType.ToArray)
            End If
            If NewRoleAdvanceReport IsNot Nothing AndAlso NewRoleAdvanceReport.Count > 0 Then
                BulkInsertObject(NewRoleAdvanceReport.ToArray)
            End If
            If NewRoleBranch IsNot Nothing AndAlso NewRoleBranch.Count > 0 Then
                BulkInsertObject(NewRoleBranch.ToArray)
            End If

            ' Allowed-role rows apply only when the role is not granted all roles.
            If Not NewRole.IsAllRole Then
                If NewAllowRole IsNot Nothing AndAlso NewAllowRole.Count > 0 Then
                    BulkInsertObject(NewAllowRole.ToArray)
                End If
            End If

            ' Commit is called whether or not this call began the transaction.
            Commit()
            Return True
        Catch ex As Exception
            ' Rolls back what was queued and reports SaveFailed with the exception text. No value
            ' is returned explicitly, so the function's result is False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.SaveFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Queues deletion of every per-role table keyed by RoleNo, then the role row itself. With
    ''' IsCommit false, the queued deletes stay in an open transaction for the caller and nothing is
    ''' logged here. OldObject receives the role's stored XML snapshot so the caller can log it
    ''' later.
    ''' </summary>
    Public Function DeleteRole(ByVal EditedRole As Role, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim VerifiedUser As User = Nothing

        ' The in-use check and the authorization run only for a committing call. A role still
        ' assigned to any user row is refused before a transaction starts, with a message, in
        ' Indonesian, that names the role.
        If IsCommit Then
            Dim c As Double = 0
            ' SelectRecord with COUNT gives the number of Users rows whose RoleNo equals this
            ' role's number.
            c = SelectRecord("COUNT", DbTable.Users & _NOLOCK, DbColumns.RoleNo, DbColumns.RoleNo, EditedRole.RoleNo)
            If c > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.DatabaseError, "Role " & EditedRole.RoleName & " tidak bisa dihapus karena terdapat di menu User", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.Roles, VerifiedUser) Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The snapshot is taken inside the transaction, before any delete is queued, so it
            ' reflects the role as stored.
            OldObject = GetOldObjectXML(EditedRole.RoleNo.ToString, EnumSource.Role)
            ' Child tables are queued before AddDeleteTransactionObject removes the role row,
            ' which keeps the parent last in the queue.
            AddDeleteQuery(DbTable.RoleReport, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleReportCategory, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleCustomReport, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleModule, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleOtherModule, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleCustomer, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleCustomModule, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleCustomOtherModule, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleReport, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleSupplier, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleCustomerType, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleSupplierType, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleProduct, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleCategory, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleChat, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleAccount, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleAccountType, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleAccountAuthorization, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleAccountVerification, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleKitchenCategory, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleOtherSetting, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleReminder, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleAdvanceReport, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.RoleBranch, DbColumns.RoleNo, EditedRole.RoleNo)
            AddDeleteQuery(DbTable.AllowedRole, DbColumns.RoleNo, EditedRole.RoleNo)

            AddDeleteTransactionObject(EditedRole)
            ' The delete is logged with the snapshot and committed only when this call owns the
            ' commit.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedRole.RoleNo.ToString, Nothing, EnumSource.Role, "Roles", Nothing, OldObject)

                Commit()
            End If
            Return True
        Catch ex As Exception
            ' Any exception rolls back and reports DeleteFailed; with no explicit return, the
            ' result is False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.DeleteFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes a batch of roles in one stored-procedure call instead of queued per-table deletes.
    ''' The inputs are the role numbers as one comma-separated string, the IsCommit flag, and the
    ''' login user's name (empty when no user is logged in). The outputs are an error text, an XML
    ''' snapshot returned through OldObject, and the count of roles deleted. No user-count check is
    ''' done in this method.
    ''' </summary>
    Public Function DeleteRoleWithSP(ByVal EditedRole As List(Of Role), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim VerifiedUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Roles, VerifiedUser) Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            Dim result As Integer
            Dim errorText As String

            Dim ListRootNo As IEnumerable(Of Integer)
            Dim ListRootNoText As String = ""
            Dim ListParam As List(Of DbParameter)
            Dim aParam As SqlParameter
            ListRootNo = (From i In EditedRole Select i.RoleNo)
            ' For roles numbered 3, 7 and 12 the string is "3,7,12"; an empty list gives an empty
            ' string.
            ListRootNoText = String.Join(",", ListRootNo.ToArray)


            ListParam = New List(Of DbParameter)
            aParam = New System.Data.SqlClient.SqlParameter("@ListRoleNo", ListRootNoText)
            ListParam.Add(aParam)
            aParam = New System.Data.SqlClient.SqlParameter("@IsCommit", IsCommit)
            ListParam.Add(aParam)
            Dim loginUserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            aParam = New System.Data.SqlClient.SqlParameter("@UserName", loginUserName)
            ListParam.Add(aParam)
            ' A size of -1 makes the VarChar output unbounded (varchar(max)), so long error texts
            ' are not cut short.
            aParam = New System.Data.SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            aParam.Direction = ParameterDirection.Output
            ListParam.Add(aParam)
            aParam = New SqlParameter(XMLParameter, SqlDbType.Xml)
            aParam.Direction = ParameterDirection.Output
            ListParam.Add(aParam)
            aParam = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            aParam.Direction = ParameterDirection.Output
            ListParam.Add(aParam)

            ' Output values are filled in on the parameter objects during execution and are read
            ' back by name from the same list.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteRoleWithSP, ListParam.ToArray, True)

            Dim dbParam As DbParameter
            dbParam = ListParam.Where(Function(param) param.ParameterName = _ErrorParamText).Select(Function(param) param).FirstOrDefault

            errorText = ""
            errorText = DBParameterValueToString(dbParam)

            dbParam = ListParam.Where(Function(param) param.ParameterName = XMLParameter).Select(Function(param) param).FirstOrDefault
            OldObject = DBParameterValueToXElement(dbParam)

            dbParam = ListParam.Where(Function(param) param.ParameterName = ParamSuccessCount).Select(Function(param) param).FirstOrDefault
            result = DBParameterValueToInteger(dbParam)

            ' The commit happens before the error text and count are examined, so a reported error
            ' does not undo what the procedure already did.
            If IsCommit Then
                Commit()
            End If
            ' A non-blank error text is reported as critical but does not change the return value;
            ' only the success count decides it.
            If errorText IsNot Nothing AndAlso errorText.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.DatabaseError, errorText, ErrorInfo.ErrorType.Critical))
            End If
            ' Example: a count of 2 returns True and, when committing, shows 2 followed by the
            ' success message. A count of 0 returns False with the no-data message. With IsCommit
            ' false, no message is raised on either branch.
            If result > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.DatabaseError, result & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.DatabaseError, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.DeleteFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "Adjustment"
    ''' <summary>
    ''' Rebuilds the ledger entries for one stock adjustment. Each detail gets one entry: against
    ''' the inventory account, or against the goods-in-transit account for a detail tied to a
    ''' transfer out. One balancing entry goes to the adjustment account for the running total. A
    ''' plus adjustment puts each detail amount in the first amount slot and the total in the
    ''' second; a minus adjustment swaps them. Example: details of 100 and 50 on a plus adjustment
    ''' give 100 and 50 in the first slot and a balancing 150 in the second.
    ''' </summary>
    Private Sub CreateAdjustmentAccountHistory(ByVal Adjustment As Adjustment)
        Dim NextSeqNo As Integer
        Dim CreateDate As Date?
        Dim CreateBy As Integer?, ListAdjustmentDetail As Generic.List(Of AdjustmentDetail), ListAccountHistories As New List(Of AccountHistory)
        Dim AdjTotal As Decimal, AdjustmentDetailTotal As Decimal
        Dim i As Integer
        Dim AdjDetail As AdjustmentDetail

        ' A Nothing adjustment does nothing. Otherwise the existing history for this adjustment
        ' number is handed to DeleteAccountHistory before any new entry is built.
        If Adjustment Is Nothing Then Exit Sub
        DeleteAccountHistory(Adjustment.AdjustmentNo)

        NextSeqNo = 1

        ' Details are matched by AdjustmentNo in a hand-built filter. Single quotes are doubled so
        ' that a number containing one stays inside the string literal.
        ListAdjustmentDetail = Me.SelectTable(Of AdjustmentDetail)(DbColumns.AdjustmentNo & "='" & Replace(Adjustment.AdjustmentNo, "'", "''") & "'", -1, "")
        AdjTotal = 0
        For i = 0 To ListAdjustmentDetail.Count - 1
            AdjDetail = ListAdjustmentDetail(i)
            ' Amounts are rounded to four decimals at each step so the detail entries and the
            ' running total agree.
            AdjDetail.Total = RoundDecimal(AdjDetail.Total, 4)
            AdjustmentDetailTotal = AdjDetail.Total
            ' For any costing method except AVG, a minus adjustment's amount is the sum of
            ' COGSFifo.TotalOut for this detail, not the detail's own Total; a plus one comes in at
            ' its Total.
            If _COGSMethod <> EnumCOGSMethod.AVG AndAlso Not Adjustment.IsPositive Then
                AdjustmentDetailTotal = CDec(SelectRecord("SUM", _
                                                     DbTable.COGSFifo, _
                                                     DbColumns.TotalOut, _
                                                     DbColumns.RefDetailNo, _
                                                     AdjDetail.AdjustmentDetailNo))
            End If

            AdjustmentDetailTotal = RoundDecimal(AdjustmentDetailTotal, 4)

            ' A detail linked to a transfer-out detail posts to the goods-in-transit account
            ' instead of inventory; the amounts and the source are the same either way.
            If AdjDetail.ItemTransferOutDetaillNo Is Nothing Then
                CreateAccountHistory(AdjDetail.InventoryAccountNo, _
                                 Adjustment.AdjustmentNo, _
                                 Adjustment.AdjustmentID, _
                                 Adjustment.AdjustmentDate, _
                                 NextSeqNo, _
                                 Nothing, Nothing, CreateDate, CreateDate, _
                                 If(Adjustment.IsPositive, EnumSource.AdjPlus, EnumSource.AdjMin), _
                                 CreateBy, Nothing, Nothing, _
                                 If(Adjustment.IsPositive, AdjustmentDetailTotal, 0), _
                                  If(Adjustment.IsPositive, 0, AdjustmentDetailTotal), 1, ListAccountHistories, Nothing, CreateBy)
            Else
                CreateAccountHistory(AdjDetail.GoodsInTransitAccountNo, _
                                 Adjustment.AdjustmentNo, _
                                 Adjustment.AdjustmentID, _
                                 Adjustment.AdjustmentDate, _
                                 NextSeqNo, _
                                 Nothing, Nothing, CreateDate, CreateDate, _
                                 If(Adjustment.IsPositive, EnumSource.AdjPlus, EnumSource.AdjMin), _
                                 CreateBy, Nothing, Nothing, _
                                 If(Adjustment.IsPositive, AdjustmentDetailTotal, 0), _
                                  If(Adjustment.IsPositive, 0, AdjustmentDetailTotal), 1, ListAccountHistories, Nothing, CreateBy)
            End If

            ' The running total adds the amount actually posted, including a FIFO-derived one, so
            ' the balancing entry matches the detail entries.
            AdjTotal = AdjTotal + AdjustmentDetailTotal
            AdjTotal = RoundDecimal(AdjTotal, 4)
        Next

        ' The balancing entry uses the opposite slots from the detail entries.
        CreateAccountHistory(Adjustment.AdjustmentAccountNo, _
                             Adjustment.AdjustmentNo, _
                             Adjustment.AdjustmentID, _
                             Adjustment.AdjustmentDate, _
                             NextSeqNo, _
                             Nothing, Nothing, CreateDate, CreateDate, _
                             If(Adjustment.IsPositive, EnumSource.AdjPlus, EnumSource.AdjMin), _
                             CreateBy, Nothing, Nothing, _
                             If(Adjustment.IsPositive, 0, AdjTotal), If(Adjustment.IsPositive, AdjTotal, 0), 1, ListAccountHistories, Nothing, CreateBy)
    End Sub

#End Region

    ''' <summary>
    ''' Returns True unless a margin-priced product's price is above its cost plus LossMargin
    ''' percent and the OverLossMargin handler declines. A product that is Nothing or not priced by
    ''' margin always passes. Example: a cost of 200 and a LossMargin of 10 give a limit of 220. A
    ''' price of 220 passes; a price of 230 raises the event and passes only if the handler answers
    ''' Yes.
    ''' </summary>
    Protected Function CheckPriceOverLossMargin(ByVal ItemPrice As Decimal, ByVal Pro As Product) As Boolean
        Dim GrandTotal As Decimal, CalculateLossPrice As Decimal, LossMargin As Decimal
        Dim COGSAvg As COGSAverage
        Dim ProductDate As Date?, BranchNo As Integer?
        Dim FirstFifo As COGSFIFO, SecondFifo As COGSFIFO
        Dim OverLossMarginArgs As OverLossMarginEventArgs
        Dim CheckOverLossResult As Boolean = True
        If Pro Is Nothing Then Return CheckOverLossResult

        If Pro.PurchasePriceTypeNo = EnumPriceType.Margin Then
            GrandTotal = 0
            LossMargin = 0
            CalculateLossPrice = 0

            ' The cost source depends on the costing method: AVG uses the latest average COGS as
            ' of now, and FIFO and LIFO use BasePrice from the FIFO-layer lookups. When no record
            ' is found, the cost stays 0, so with no LossMargin any positive price exceeds the
            ' limit.
            If COGSMethode = EnumCOGSMethod.AVG Then
                COGSAvg = GetLastCOGSAvg(Now, Pro.ProductNo, BranchNo)
                If Not COGSAvg Is Nothing Then
                    GrandTotal = COGSAvg.COGS
                End If

            ElseIf COGSMethode = EnumCOGSMethod.FIFO Then
                FirstFifo = Me.GetSecondOrFirstInFifo(Pro.ProductNo, ProductDate)

                If Not FirstFifo Is Nothing Then
                    GrandTotal = FirstFifo.BasePrice
                End If
            ElseIf COGSMethode = EnumCOGSMethod.LIFO Then
                SecondFifo = Me.GetLastInFifo(Pro.ProductNo, ProductDate)
                If Not SecondFifo Is Nothing Then
                    GrandTotal = SecondFifo.BasePrice
                End If
            End If

            ' A missing LossMargin counts as 0 percent, which makes the limit equal to the cost.
            If Pro.LossMargin.HasValue Then LossMargin = Pro.LossMargin.Value
            CalculateLossPrice = GrandTotal + (GrandTotal * LossMargin / 100)

            If ItemPrice > CalculateLossPrice Then
                OverLossMarginArgs = New OverLossMarginEventArgs(Pro)
                OnOverLossMargin(Me, OverLossMarginArgs)
                ' Only an explicit Yes from the handler accepts the price; any other result
                ' rejects it.
                If OverLossMarginArgs.Result = OverLossMarginEventArgs.WarningResult.Yes Then
                    CheckOverLossResult = True
                Else
                    CheckOverLossResult = False
                End If
            Else
                CheckOverLossResult = True
            End If

        End If
        Return CheckOverLossResult
    End Function

    ''' <summary>
    ''' Decides whether a delete in the given module may go ahead. CanDelete's result picks the
    ''' path: Forbidden reports and refuses, Authorize requires an approving user supplied through
    ''' the DeleteAuthorizeNeeded event, and any other result allows the delete at once.
    ''' VerifiedUser is set only when the authorize path succeeds. Every refusal reports the same
    ''' "Delete Forbidden" message.
    ''' </summary>
    Protected Function CheckDeleteAuthorization(ByVal modul As Query.ModuleItemTypes, ByRef VerifiedUser As User) As Boolean
        Dim deleteAuthType As AuthorizeType
        Dim AuthList As List(Of User)
        Dim CheckUser As User
        deleteAuthType = CanDelete(modul, ObjectTypes.DefaultSystem)
        If deleteAuthType = AuthorizeType.Authorize Then
            Dim DeleteAuth As New DeleteAuthorizeEventArgs(modul)
            ' The handler must set VerifiedUser on the args; if it stays Nothing, the delete is
            ' refused.
            OnDeleteAuthorizeNeeded(Me, DeleteAuth)
            If DeleteAuth.VerifiedUser Is Nothing Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.DatabaseError, "Delete Forbidden", ErrorInfo.ErrorType.Critical))
                Return False
            Else
                CheckUser = Nothing
                ' The supplied user is reloaded by user name and the first match is used. Its
                ' stored suspension flag and role decide the outcome, not the object the handler
                ' returned.
                AuthList = SelectTable(Of User)(DbColumns.UserName, DeleteAuth.VerifiedUser.UserName, "")
                If AuthList IsNot Nothing AndAlso AuthList.Count > 0 Then
                    CheckUser = AuthList(0)
                End If
                If CheckUser Is Nothing Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.DatabaseError, "Delete Forbidden", ErrorInfo.ErrorType.Critical))
                    Return False
                Else
                    If CheckUser.IsSuspended Then
                        OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.DatabaseError, "Delete Forbidden", ErrorInfo.ErrorType.Critical))
                        Return False
                    End If
                    ' Loads the RoleModule row for the approver's role and this module's number;
                    ' when there is no row, the delete is refused.
                    Dim ModulAuth As RoleModule = SelectTable(Of RoleModule)(DbColumns.RoleNo, DbColumns.ModuleNo, CheckUser.RoleNo, CInt(modul), "")
                    If Not ModulAuth Is Nothing Then
                        ' IsDeleteAllowed is read as an AuthorizeType, and only Allow passes;
                        ' Authorize or Forbidden on the approver's own role refuses.
                        Dim Allow As AuthorizeType = CType(ModulAuth.IsDeleteAllowed, AuthorizeType)
                        If Allow = AuthorizeType.Allow Then
                            VerifiedUser = CheckUser
                            ' The approval is logged with the approving user before returning.
                            Me.InsertLog(EnumActionType.Authorize, "", "", Nothing, "", CheckUser, Nothing)
                            Return True
                        Else
                            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.DatabaseError, "Delete Forbidden", ErrorInfo.ErrorType.Critical))
                            Return False
                        End If
                    Else
                        OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.DatabaseError, "Delete Forbidden", ErrorInfo.ErrorType.Critical))
                        Return False
                    End If
                End If

            End If
        ElseIf deleteAuthType = AuthorizeType.Forbidden Then
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Code.DatabaseError, "Delete Forbidden", ErrorInfo.ErrorType.Critical))
            Return False
        Else
            Return True
        End If
    End Function

End Class
End Namespace
