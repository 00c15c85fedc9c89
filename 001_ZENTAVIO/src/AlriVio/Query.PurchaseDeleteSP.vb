' Deletes purchase invoices and purchase returns. Each function first checks for dependent records
' and delete rights, then reverses the postings and runs a stored procedure inside a transaction
' opened by BeginTransaction. Both follow the same order: dependency and authorization checks that
' run only when IsCommit is True, then a validation check that always runs, then a Try block. That
' block snapshots the old record as XML, builds a product list parameter, posts the reversal,
' executes the procedure and, only with IsCommit, logs and commits. Rejections are reported
' through OnErrorOccured and return False, and an exception inside the Try rolls back.
Option Strict Off

Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports System.Transactions
Imports System.Xml.Linq
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Transaction"

    ''' <summary>
    ''' Returns True on success. The Catch path falls out of the function, so VB returns the Boolean
    ''' default False. mResult is passed to PostPurchase, and OldObject receives the XML snapshot
    ''' taken before deletion.
    ''' </summary>
    Public Function DeletePurchaseWithSP(EditedPI As Purchase, UpdatedDet As List(Of PurchaseDetail), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, Optional IsCommit As Boolean = False) As Boolean
        Dim Editor As User = Nothing
        Dim _Result As Boolean = True, VoucherList As List(Of Voucher) = Nothing
        ' The dependency and authorization checks run only in commit mode. When IsCommit is False
        ' they are skipped entirely.
        If IsCommit Then
            Dim TotalRec As Double = 0
            ' Each count is taken without locking, and any nonzero result blocks deletion. A
            ' purchase referenced by a return, a supplier payment or either receiving table is
            ' rejected before any transaction starts.
            TotalRec = SelectRecord("Count", DbTable.PurchaseReturnDetail & _NOLOCK, DbColumns.PurchaseNo, DbColumns.PurchaseNo, EditedPI.PurchaseNo)
            If TotalRec > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Pembelian " & EditedPI.PurchaseID & " tidak bisa dihapus karena terdapat di Retur Pembelian", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            TotalRec = SelectRecord("Count", DbTable.SupplierPaymentDetail & _NOLOCK, DbColumns.PurchaseNo, DbColumns.PurchaseNo, EditedPI.PurchaseNo)
            If TotalRec > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Pembelian " & EditedPI.PurchaseID & " tidak bisa dihapus karena terdapat di Pelunasan Supplier", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            TotalRec = SelectRecord("Count", DbTable.ReceivingDetail & _NOLOCK, DbColumns.PurchaseNo, DbColumns.PurchaseNo, EditedPI.PurchaseNo)
            If TotalRec > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Pembelian " & EditedPI.PurchaseID & " tidak bisa dihapus karena terdapat di Barang Masuk", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            TotalRec = SelectRecord("Count", DbTable.ReceivingDetail2 & _NOLOCK, DbColumns.PurchaseNo, DbColumns.PurchaseNo, EditedPI.PurchaseNo)
            If TotalRec > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Pembelian " & EditedPI.PurchaseID & " tidak bisa dihapus karena terdapat di Barang Masuk", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' This check applies only to purchases with more than one installment. The summed
            ' MustPay must equal GrandTotal exactly as a Double. For example, with a GrandTotal of
            ' 1000, a sum of 1000 passes and a sum of 600 is rejected.
            If EditedPI.TotalInstallment > 1 Then
                Dim _RemainInstallment As Double = 0
                _RemainInstallment = SelectRecord("Sum", DbTable.PurchaseInstallment, DbColumns.MustPay, DbColumns.PurchaseNo, EditedPI.PurchaseNo)
                If _RemainInstallment <> EditedPI.GrandTotal Then
                    OnErrorOccured(Me, New ErrorInfo(1, "Pembelian " & EditedPI.PurchaseID & " tidak bisa dihapus karena Cicilan Belum Habis", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            End If
            Dim _DB As New BisDataContext(_SQLCon)
            ' The voucher read runs in its own TransactionScope on the data context, separate from
            ' the BeginTransaction used for the deletion below.
            Using TransScope As New TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With _DB
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    ' The group join returns each voucher from Vouchers as v. The joined group vp
                    ' is not used in the result.
                    VoucherList = (From v In .Vouchers Group Join pv In .PurchaseVouchers On v.VoucherNo Equals pv.VoucherNo
                                   Into vp = Group Select v).ToList
                End With
                TransScope.Complete()
            End Using
            If VoucherList IsNot Nothing Then
                For x = 0 To VoucherList.Count - 1
                    Dim Voc As Voucher = VoucherList(x)
                    ' Each voucher is counted in the adjustment voucher detail table. The first
                    ' one found there stops the loop and rejects the delete, naming that voucher.
                    TotalRec = SelectRecord("COUNT", DbTable.AdjustmentDetailVoucher & _NOLOCK, "*", DbColumns.VoucherNo, Voc.VoucherNo)
                    If TotalRec > 0 Then
                        OnErrorOccured(Me, New ErrorInfo(1, "Pembelian " & EditedPI.PurchaseID & " tidak bisa dihapus karena Voucher " & Voc.VoucherID & " Telah di pakai di menu Penyesuaian", ErrorInfo.ErrorType.Critical))
                        Return False
                    End If
                Next
            End If

            ' Authorization is checked last, so a record that fails the dependency checks reports
            ' those errors instead of an authorization failure.
            If CheckDeleteAuthorization(ModuleItemTypes.FakturBeli, Editor) = False Then
                Return False
            End If
        End If
        ' Blocks only records validated by a different user. The user who validated the record can
        ' still delete it. This runs in both modes and before BeginTransaction, so nothing needs
        ' rolling back.
        Dim _HasValidate As Boolean = If(EditedPI.HasValidate AndAlso EditedPI.ValidateBy <> _LoginUser.UserName, True, False)
        If _HasValidate Then
            OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If

        Try
            BeginTransaction()
            ' The snapshot is taken inside the transaction and before any change, so OldObject
            ' holds the pre-delete state. It may already be assigned even when a later step
            ' throws.
            OldObject = GetOldObjectXML(EditedPI.PurchaseNo, EnumSource.Purchase)

            Dim _EditDet As String = ""
            ' Builds a comma-joined ProductNo list. For products 5, 7 and 7 it gives "5,7,7",
            ' keeping duplicates. A Nothing or empty list leaves an empty string.
            If UpdatedDet IsNot Nothing AndAlso UpdatedDet.Count > 0 Then
                Dim QDet = From MD In UpdatedDet Select MD.ProductNo

                If QDet IsNot Nothing AndAlso QDet.Count > 0 Then _EditDet = String.Join(",", QDet.ToArray)
            End If

            Dim _listOfSqlParameter As New List(Of System.Data.Common.DbParameter)
            Dim _parameterSql As New SqlParameter("@PurchaseNo", EditedPI.PurchaseNo)
            _listOfSqlParameter.Add(_parameterSql)
            _parameterSql = New SqlParameter("@QuickCalc", QuickCalc)
            _listOfSqlParameter.Add(_parameterSql)
            _parameterSql = New SqlParameter("@IsCommit", IsCommit)
            _listOfSqlParameter.Add(_parameterSql)
            _parameterSql = New SqlParameter("@UpdatedDet", _EditDet)
            _listOfSqlParameter.Add(_parameterSql)
            ' The reversal is posted before the stored procedure runs. Its returned list is passed
            ' to RefreshSupplierDPs only after the procedure completes.
            Dim UsedDPs As List(Of String) = PostPurchase(EditedPI.PurchaseNo, -1, mResult)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeletePurchaseWithSP, _listOfSqlParameter.ToArray, True)
            RefreshSupplierDPs(UsedDPs)
            ' Without IsCommit, neither the log entry nor Commit happens here, so the open
            ' transaction is not finished by this function.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedPI.PurchaseNo, EditedPI.PurchaseID, EnumSource.Purchase, "Faktur Beli", Nothing, OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            ' Rolls back the work begun by BeginTransaction. The error is then raised with code 56
            ' and the exception message.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(56, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Mirrors DeletePurchaseWithSP for returns. It adds a non-commit check for pending returns and
    ''' re-reads the return under an exclusive lock before deleting.
    ''' </summary>
    Public Function DeletePurchaseReturnWithSP(EditedPR As PurchaseReturn, UpdatedDet As List(Of PurchaseReturnDetail), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, Optional IsCommit As Boolean = False) As Boolean
        Dim Editor As User = Nothing
        If IsCommit Then
            Dim TotalRec As Double = 0

            TotalRec = SelectRecord("Count", DbTable.SupplierPaymentDetail & _NOLOCK, DbColumns.PurchaseReturnNo, DbColumns.PurchaseReturnNo, EditedPR.PurchaseReturnNo)
            If TotalRec > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Retur Pembelian " & EditedPR.PurchaseReturnID & " tidak bisa dihapus karena terdapat di Pelunasan Supplier", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If CheckDeleteAuthorization(ModuleItemTypes.ReturBeli, Editor) = False Then
                Return False
            End If
        Else
            If EditedPR.IsPending Then
                Dim TotalRec As Double = 0

                TotalRec = SelectRecord("Count", DbTable.SupplierPaymentDetail & _NOLOCK, DbColumns.PurchaseReturnNo, DbColumns.PurchaseReturnNo, EditedPR.PurchaseReturnNo)
                If TotalRec > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(1, "Retur Pembelian " & EditedPR.PurchaseReturnID & " tidak bisa diEdit karena terdapat di Pelunasan Supplier", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            End If
        End If
        ' Same rule as for purchases: only validation by another user blocks the operation, in
        ' either mode.
        Dim _HasValidate As Boolean = If(EditedPR.HasValidate AndAlso EditedPR.ValidateBy <> _LoginUser.UserName, True, False)
        If _HasValidate Then
            OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If

        Try
            BeginTransaction()
            OldObject = GetOldObjectXML(EditedPR.PurchaseReturnNo, EnumSource.PurchaseReturn)
            ' Replaces the caller's object with a fresh copy read under _XLOCK, so the values used
            ' afterwards come from the database, not the caller.
            EditedPR = SelectObject(Of PurchaseReturn)(DbColumns.PurchaseReturnNo, EditedPR.PurchaseReturnNo, _XLOCK)
            ' A return that no longer exists counts as success. Any commit is still issued, and no
            ' posting or procedure runs.
            If EditedPR Is Nothing Then
                If IsCommit Then
                    Commit()
                End If
                Return True
            End If

            Dim EditedSupp As Supplier = SelectObject(Of Supplier)(DbColumns.SupplierNo, EditedPR.SupplierNo, _XLOCK)

            Dim QueueLog As New List(Of String)
            Dim TotalRec As Double = 0
            TotalRec = SelectRecord("COUNT", DbTable.SupplierPaymentDetail & _NOLOCK, "*",
                                    DbColumns.PurchaseReturnNo, EditedPR.PurchaseReturnNo)

            'Changes on Detail

            Dim _EditDet As String = ""
            If UpdatedDet IsNot Nothing AndAlso UpdatedDet.Count > 0 Then
                Dim QDet = From MD In UpdatedDet Select MD.ProductNo

                If QDet IsNot Nothing AndAlso QDet.Count > 0 Then _EditDet = String.Join(",", QDet.ToArray)
            End If

            Dim _listOfSqlParameter As New List(Of System.Data.Common.DbParameter)
            Dim _parameterSql As New SqlParameter("@PurchaseReturnNo", EditedPR.PurchaseReturnNo)
            _listOfSqlParameter.Add(_parameterSql)
            _parameterSql = New SqlParameter("@QuickCalc", QuickCalc)
            _listOfSqlParameter.Add(_parameterSql)
            _parameterSql = New SqlParameter("@IsCommit", IsCommit)
            _listOfSqlParameter.Add(_parameterSql)
            _parameterSql = New SqlParameter("@UpdatedDet", _EditDet)
            _listOfSqlParameter.Add(_parameterSql)
            ' Unlike the purchase path, no result is kept from the reversal posting, so no
            ' supplier DP refresh follows.
            PostPurchaseReturn(EditedPR.PurchaseReturnNo, -1, mResult)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeletePurchaseReturnWithSP, _listOfSqlParameter.ToArray, True)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedPR.PurchaseReturnNo, EditedPR.PurchaseReturnID, EnumSource.PurchaseReturn, "Retur Beli",
                             Nothing, OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(56, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

End Class
End Namespace
