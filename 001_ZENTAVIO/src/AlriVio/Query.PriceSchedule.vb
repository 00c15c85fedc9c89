' Save and delete operations on the shared Query data class for advance reports, sales and
' purchase price schedules, ChangeSN records and accounts. Most methods follow one path: open a
' transaction, record an audit entry through InsertLog, queue insert or delete objects or run a
' stored procedure, then commit. On any exception they roll back, raise OnErrorOccured and return
' False instead of throwing. The IsCommit flag picks an Insert or Update log entry on saves and
' decides whether this method begins or commits the transaction. With Option Strict Off, count
' results such as SelectRecord's are converted implicitly to the target type.
Option Strict Off

Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Variables"


#End Region

    ''' <summary>
    ''' Returns True on success and False after a rollback. When IsUsingTransactionAndLog is False,
    ''' nothing is logged, no transaction is begun, committed or rolled back, and the stored
    ''' procedure runs inside whatever transaction is already open on this object.
    ''' </summary>
    Public Function SaveAdvanceReport(ByVal NewAdvanceReport As AdvanceReport, ByRef OldObject As XElement, ByVal IsCommit As Boolean, Optional ByVal IsUsingTransactionAndLog As Boolean = True) As Boolean
        Try
            ' Only IsCommit True begins a transaction; the Update branch logs without one, yet
            ' Commit below still runs, so it relies on a transaction the caller already opened.
            If IsUsingTransactionAndLog Then
                If IsCommit Then
                    BeginTransaction()
                    InsertLog(EnumActionType.Insert, NewAdvanceReport.AdvanceReportNo.ToString, NewAdvanceReport.AdvanceReportNo.ToString, EnumSource.AdvanceReport, "Advance Report", , OldObject)

                Else
                    InsertLog(EnumActionType.Update, NewAdvanceReport.AdvanceReportNo.ToString, NewAdvanceReport.AdvanceReportNo.ToString, EnumSource.AdvanceReport, "Advance Report", , OldObject)
                End If
            End If

            Dim ObjectParam As SqlParameter
            Dim listOfParam As New List(Of DbParameter)
            ObjectParam = New SqlParameter("@No", NewAdvanceReport.AdvanceReportNo)
            listOfParam.Add(ObjectParam)

            ObjectParam = New SqlParameter("@Name", NewAdvanceReport.AdvanceReportName)
            listOfParam.Add(ObjectParam)

            ' The value given to the constructor is replaced with the XML text, and the type is
            ' forced to Xml so SQL Server receives it as an xml value rather than inferring a
            ' type.
            ObjectParam = New SqlParameter("@XML", NewAdvanceReport.AdvanceReportXML)
            ObjectParam.SqlDbType = SqlDbType.Xml
            ObjectParam.Value = NewAdvanceReport.AdvanceReportXML.ToString
            listOfParam.Add(ObjectParam)

            ObjectParam = New SqlParameter("@ID", NewAdvanceReport.QueryID)
            listOfParam.Add(ObjectParam)

            ' The two optional files are typed Xml too, and a Nothing file is sent as DBNull so
            ' the column is stored empty instead of failing on ToString.
            ObjectParam = New SqlParameter("@FileName", NewAdvanceReport.ReportFile)
            ObjectParam.SqlDbType = SqlDbType.Xml
            If NewAdvanceReport.ReportFile IsNot Nothing Then
                ObjectParam.Value = NewAdvanceReport.ReportFile.ToString
            Else
                ObjectParam.Value = DBNull.Value
            End If
            listOfParam.Add(ObjectParam)

            ObjectParam = New SqlParameter("@PivotFile", NewAdvanceReport.PivotFile)
            ObjectParam.SqlDbType = SqlDbType.Xml
            If NewAdvanceReport.PivotFile IsNot Nothing Then
                ObjectParam.Value = NewAdvanceReport.PivotFile.ToString
            Else
                ObjectParam.Value = DBNull.Value
            End If
            listOfParam.Add(ObjectParam)

            ObjectParam = New SqlParameter("@IsPivot", NewAdvanceReport.IsPivot)
            listOfParam.Add(ObjectParam)

            ObjectParam = New SqlParameter("@ChartType", NewAdvanceReport.ChartTypeNo)
            listOfParam.Add(ObjectParam)

            ObjectParam = New SqlParameter("@IsShowChartLabel", NewAdvanceReport.IsShowChartLabel)
            listOfParam.Add(ObjectParam)

            ' All ten values go to the stored procedure by parameter name, so the order they were
            ' added to the list does not matter.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveAdvanceReportWithSP, listOfParam.ToArray(), True)
            If IsUsingTransactionAndLog Then Commit()
            Return True
        Catch ex As Exception
            If IsUsingTransactionAndLog Then RollBack()
            ' Error code 0 is reported here, where the other methods pass a named ErrorInfo error.
            OnErrorOccured(Me, New ErrorInfo(0, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The transaction is always begun here, but the log entry and Commit happen only when IsCommit
    ''' is True; otherwise the queued delete stays open for the caller to commit or roll back.
    ''' </summary>
    Public Overloads Function DeleteSalesPriceSchedule(ByVal EditedSalesPriceSchedule As SalesPriceSchedule, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim CurrentUser As User = Nothing

        If IsCommit Then
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The stored XML snapshot is read before the delete is queued, so the log can record
            ' the row as it was.
            OldObject = Me.GetOldObjectXML(EditedSalesPriceSchedule.No.ToString, EnumSource.SalesPriceSchedule)
            AddDeleteTransactionObject(EditedSalesPriceSchedule)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedSalesPriceSchedule.No.ToString, Nothing, EnumSource.SalesPriceSchedule, "SalesPriceSchedule", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorFailedDeleteData, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' IsCommit picks an Insert or Update log entry; IsCommitSave decides whether this call begins
    ''' and commits its own transaction; Createlog can suppress only the Insert entry, since the
    ''' Update entry is always written.
    ''' </summary>
    Public Overloads Function SaveSalesPriceSchedule(ByVal NewSalesPriceSchedule As SalesPriceSchedule, ByRef OldObject As XElement, ByVal IsCommit As Boolean, Optional ByVal IsCommitSave As Boolean = True, Optional ByVal Createlog As Boolean = True) As Boolean
        If IsCommit Then
        End If

        Try
            If IsCommit Then
                ' With IsCommit True and IsCommitSave False, no transaction is begun or committed
                ' here, so the queued insert runs inside the caller's transaction.
                If IsCommitSave Then BeginTransaction(_TransactionIsoLevel)
                If Createlog = True Then
                    InsertLog(EnumActionType.Insert, NewSalesPriceSchedule.No.ToString, Nothing, EnumSource.SalesPriceSchedule, "SalesPriceSchedule", , OldObject)
                End If

            Else
                InsertLog(EnumActionType.Update, NewSalesPriceSchedule.No.ToString, Nothing, EnumSource.SalesPriceSchedule, "SalesPriceSchedule", , OldObject)
            End If
            AddInsertTransactionObject(NewSalesPriceSchedule)
            ' When IsCommit is False no transaction is begun above, yet this still commits if
            ' IsCommitSave is True, closing a transaction the caller opened.
            If IsCommitSave Then Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorFailedSaveData, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same flow as DeleteSalesPriceSchedule: snapshot, queue the delete, and log and commit only
    ''' when IsCommit is True.
    ''' </summary>
    Public Overloads Function DeletePurchasePriceSchedule(ByVal EditedPurchasePriceSchedule As PurchasePriceSchedule, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim CurrentUser As User = Nothing

        If IsCommit Then
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = Me.GetOldObjectXML(EditedPurchasePriceSchedule.No.ToString, EnumSource.PurchasePriceSchedule)
            AddDeleteTransactionObject(EditedPurchasePriceSchedule)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedPurchasePriceSchedule.No.ToString, Nothing, EnumSource.PurchasePriceSchedule, "PurchasePriceSchedule", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorFailedDeleteData, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same flag rules as SaveSalesPriceSchedule, applied to purchase price schedules.
    ''' </summary>
    Public Overloads Function SavePurchasePriceSchedule(ByVal NewPurchasePriceSchedule As PurchasePriceSchedule, ByRef OldObject As XElement, ByVal IsCommit As Boolean, Optional ByVal IsCommitSave As Boolean = True, Optional ByVal Createlog As Boolean = True) As Boolean
        If IsCommit Then
        End If

        Try
            If IsCommit Then
                If IsCommitSave Then BeginTransaction(_TransactionIsoLevel)
                If Createlog = True Then
                    InsertLog(EnumActionType.Insert, NewPurchasePriceSchedule.No.ToString, Nothing, EnumSource.PurchasePriceSchedule, "PurchasePriceSchedule", , OldObject)
                End If

            Else
                InsertLog(EnumActionType.Update, NewPurchasePriceSchedule.No.ToString, Nothing, EnumSource.PurchasePriceSchedule, "PurchasePriceSchedule", , OldObject)
            End If
            AddInsertTransactionObject(NewPurchasePriceSchedule)
            If IsCommitSave Then Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorFailedSaveData, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The delete itself is done by a stored procedure rather than a queued delete object.
    ''' </summary>
    Public Overloads Function DeleteChangeSNWithSP(ByVal EditedChangeSN As ChangeSN, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim CurrentUser As User = Nothing
        ' The authorization check runs before any transaction, so a refusal returns False with
        ' nothing to roll back; with IsCommit False it is skipped.
        If IsCommit Then
            Dim OK As Boolean = CheckDeleteAuthorization(Query.ModuleItemTypes.ChangeSN, CurrentUser)
            If Not OK Then Return False
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The snapshot is taken inside the transaction but before the stored procedure removes
            ' the record.
            OldObject = Me.GetOldObjectXML(EditedChangeSN.ChangeSNNo, EnumSource.ChangeSN)
            Dim listOfParam As New List(Of DbParameter), ObjectParam As SqlParameter
            ObjectParam = New SqlParameter("@ChangeSNNo", EditedChangeSN.ChangeSNNo)
            listOfParam.Add(ObjectParam)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteChangeSNWithSP, listOfParam.ToArray, True)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedChangeSN.ChangeSNNo, EditedChangeSN.ChangeSNID, EnumSource.ChangeSN, "Change SN", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorFailedDeleteData, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' OldChangeSN may be Nothing for a new record; the header, its details and a stored procedure
    ''' call all share one transaction, which is committed at the end whatever IsCommit is.
    ''' </summary>
    Public Function SaveChangeSNWithSP(ByVal NewChangeSN As ChangeSN, _
                                        ByVal NewChangeSNDetail As List(Of ChangeSNDetail), _
                                     ByVal OldChangeSN As ChangeSN, _
                                     ByRef OldObject As XElement, _
                                     ByVal IsCommit As Boolean) As Boolean

        If IsCommit Then
        End If

        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewChangeSN.ChangeSNNo, NewChangeSN.ChangeSNID, EnumSource.ChangeSN, "Change SN", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewChangeSN.ChangeSNNo, NewChangeSN.ChangeSNID, EnumSource.ChangeSN, "Change SN", , OldObject)
            End If

            ' The date counts as changed unless an old record exists with the same ChangeSNDate;
            ' for example, a new record with no OldChangeSN always gives True.
            Dim IsChangeDate As Boolean = True

            If OldChangeSN IsNot Nothing Then
                If NewChangeSN.ChangeSNDate = OldChangeSN.ChangeSNDate Then
                    IsChangeDate = False
                End If

            End If

            ' On a date change every detail's OrderNo is reset to 0 before insert, and the same
            ' True is passed to the stored procedure as @IsChangeDate.
            If IsChangeDate = True Then

                For Each ChangeSNDetail As ChangeSNDetail In NewChangeSNDetail
                    ChangeSNDetail.OrderNo = 0
                Next
            End If

            ' An empty or Nothing list skips the bulk insert, so a header with no details can
            ' still be saved.
            If NewChangeSNDetail IsNot Nothing AndAlso NewChangeSNDetail.Count > 0 Then
                Me.BulkInsertObject(NewChangeSNDetail.ToArray)
            End If
            ' The details are bulk inserted before the header insert is queued, and the stored
            ' procedure runs last with @ChangeSNNo and @IsChangeDate.
            Me.AddInsertTransactionObject(NewChangeSN)

            Dim ObjectParam As SqlParameter
            Dim listOfParam As New List(Of DbParameter)
            ObjectParam = New SqlParameter("@ChangeSNNo", NewChangeSN.ChangeSNNo)
            listOfParam.Add(ObjectParam)

            ObjectParam = New SqlParameter("@IsChangeDate", IsChangeDate)
            listOfParam.Add(ObjectParam)

            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveChangeSNWithSP, listOfParam.ToArray(), True)

            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorFailedSaveData, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works out the account's child count and tree level from the database, bumps the parent's
    ''' child count, then queues the insert and commits whatever IsCommit is.
    ''' </summary>
    Public Overloads Function SaveAccount(ByVal NewAccount As Account, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
        End If

        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewAccount.AccountNo, NewAccount.AccountID, EnumSource.Account, "Akun", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewAccount.AccountNo, NewAccount.AccountID, EnumSource.Account, "Akun", , OldObject)
            End If

            Dim ParentAccount As Account = Nothing
            ' Counts Account rows whose ParentAccountNo is this account, so a newly created
            ' account gets 0 and an edited one keeps its real number of children.
            NewAccount.TotalChild = SelectRecord("COUNT", DbTable.Account & _NOLOCK, "*", DbColumns.ParentAccountNo, NewAccount.AccountNo)
            ' An account with no parent is a root at level 0.
            If NewAccount.ParentAccountNo Is Nothing Then
                NewAccount.LevelNo = 0
            Else
                ParentAccount = SelectObject(Of Account)(DbColumns.AccountNo, NewAccount.ParentAccountNo, "")

                ' A parent number that matches no account is cleared, so the account is stored as
                ' a root at level 0 rather than pointing at a missing parent.
                If ParentAccount Is Nothing Then
                    NewAccount.LevelNo = 0
                    NewAccount.ParentAccountNo = Nothing
                Else
                    ' The level is one below the parent; for example, a parent at level 2 gives
                    ' level 3. The parent's TotalChild is raised by 1 in the same transaction.
                    NewAccount.LevelNo = ParentAccount.LevelNo + 1
                    AddIncrementUpdate(DbTable.Account, DbColumns.TotalChild, DbColumns.AccountNo, NewAccount.ParentAccountNo, 1)
                End If
            End If

            AddInsertTransactionObject(NewAccount)
            ' The balance, a credit (negative) one too, goes up the parent chain once the row is
            ' there for UpdateParentAccount to find.
            If NewAccount.Balance <> 0 Then
                UpdateParentAccount(NewAccount.AccountNo, NewAccount.Balance)
            End If

            ' Commit runs on both the Insert and Update paths, even though only IsCommit True
            ' begins a transaction above.
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorFailedSaveData, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' With IsCommit True the account is checked for every use that blocks deletion before any
    ''' transaction starts; the first match reports ErrorDataExist with the account name and returns
    ''' False.
    ''' </summary>
    Public Overloads Function DeleteAccount(ByVal EditedAccount As Account, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim CurrentUser As User = Nothing
        Dim ChildCount As Double = 0
        If IsCommit Then
            ChildCount = 0
            ' Blocks the delete if the account appears in account history; the four checks below
            ' do the same for journal templates and the three SPT tables.
            ChildCount = SelectRecord("Count", DbTable.AccountHistory & _NOLOCK, DbColumns.AccountNo, DbColumns.AccountNo, EditedAccount.AccountNo)
            If ChildCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorDataExist, EditedAccount.AccountName + " tidak bisa dihapus karena terdapat di history", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ChildCount = SelectRecord("Count", DbTable.JournalTemplateDetail & _NOLOCK, DbColumns.AccountNo, DbColumns.AccountNo, EditedAccount.AccountNo)
            If ChildCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorDataExist, EditedAccount.AccountName + " tidak bisa dihapus karena terdapat di Jurnal Template", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ChildCount = SelectRecord("Count", DbTable.SPT1771IAccount & _NOLOCK, DbColumns.AccountNo, DbColumns.AccountNo, EditedAccount.AccountNo)
            If ChildCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorDataExist, EditedAccount.AccountName + " tidak bisa dihapus karena terdapat di SPT", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ChildCount = SelectRecord("Count", DbTable.SPT1771IIAccount & _NOLOCK, DbColumns.AccountNo, DbColumns.AccountNo, EditedAccount.AccountNo)
            If ChildCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorDataExist, EditedAccount.AccountName + " tidak bisa dihapus karena terdapat di SPT", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ChildCount = SelectRecord("Count", DbTable.SPTKoreksiFiskal & _NOLOCK, DbColumns.AccountNo, DbColumns.AccountNo, EditedAccount.AccountNo)
            If ChildCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorDataExist, EditedAccount.AccountName + " tidak bisa dihapus karena terdapat di SPT", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' TotalChild is read from the passed object rather than re-counted, so an account with
            ' children of its own cannot be removed and leave them orphaned.
            If EditedAccount.TotalChild > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorDataExist, EditedAccount.AccountName + " tidak bisa dihapus karena merupakan induk dari akun yang lain", ErrorInfo.ErrorType.Critical))
                Return False
            End If


            ' Authorization is checked only after all usage checks have passed, and with IsCommit
            ' False every check is skipped.
            Dim OK As Boolean = Me.CheckDeleteAuthorization(Query.ModuleItemTypes.Akun, CurrentUser)
            If Not OK Then Return False
        End If

        Try
            ' Unlike the checks above, the transaction is begun whatever IsCommit is; without
            ' IsCommit it is left open for the caller.
            BeginTransaction(_TransactionIsoLevel)
            ' The snapshot is read before the parent counter and balance are changed or the row is
            ' queued for delete.
            OldObject = Me.GetOldObjectXML(EditedAccount.AccountNo, EnumSource.Account)
            If EditedAccount.ParentAccountNo IsNot Nothing Then
                ' This mirrors SaveAccount: the parent loses one child, and the balance is
                ' subtracted again, while the row is still there for UpdateParentAccount to find.
                ' For example, a balance of 500 added on save is applied as -500 here.
                AddIncrementUpdate(DbTable.Account, DbColumns.TotalChild, DbColumns.AccountNo, EditedAccount.ParentAccountNo, -1)

                If EditedAccount.Balance <> 0 Then
                    UpdateParentAccount(EditedAccount.AccountNo, -EditedAccount.Balance)
                End If
            End If
            ' The delete is queued after the parent updates, matching the order in which
            ' SaveAccount inserts before rolling the balance up.
            AddDeleteTransactionObject(EditedAccount)
            ' The Delete log entry and Commit happen only when IsCommit is True, the same rule as
            ' the price schedule deletes.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedAccount.AccountNo, EditedAccount.AccountID, EnumSource.Account, "Akun", , OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.Errors.ErrorFailedDeleteData, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

End Class
End Namespace
