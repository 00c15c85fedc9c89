' The partial Query class undoes two kinds of posted documents: a sales return and a supplier
' payment. DeleteSalesReturn checks for customer payments and validation first. Inside a
' transaction it then walks each return detail to reverse delivery-order quantities, stock,
' invoice return totals, COGS rows, and serial-number and combination quantities, before queueing
' the row deletes and the customer balance change. DeleteSupplierPayment restores purchase paid
' totals, down-payment leftovers and the supplier balance, then queues its own deletes. Both call
' BeginTransaction, but only commit when IsCommit is True; on an exception they roll back and
' report through OnErrorOccured.
Imports System.Transactions
Imports ZENTAVIO.AlriVio.QueryCondition
Imports System.Xml.Linq
Imports IxroRel.AdoNetOOP
Imports IxroRel.XMod
Imports System.Xml.XPath
Imports IxroRel.XMod.XMod

Namespace AlriVio
Partial Public Class Query
	Inherits SQLFramework

	''' <summary>
	''' IsCommit True is a standalone delete, where authorization, logging and commit all happen
	''' here. With IsCommit False the reversal is only queued in the open transaction, and
	''' UpdatedDet decides whether COGS rows are removed. When an exception is caught the function
	''' ends without a Return, so it yields False.
	''' </summary>
	Public Function DeleteSalesReturn(ByVal EditedPR As SalesReturn, ByVal UpdatedDet As List(Of SalesReturnDetail), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean

		If IsCommit Then

			Dim totalPayment As Double = 0.0
			' The count of customer payment detail rows that reference this return blocks the
			' delete when positive, because a payment already uses the return.
			totalPayment = SelectRecord("Count", DbTable.CustomerPaymentDetail + Me._NOLOCK, DbColumns.SalesReturnNo, DbColumns.SalesReturnNo, EditedPR.SalesReturnNo)

			If totalPayment > 0 Then
				OnErrorOccured(Me, New ErrorInfo(1, "Retur Jual " & EditedPR.SalesReturnID & " tidak bisa dihapus karena terdapat di menu Pelunasan Customer", ErrorInfo.ErrorType.Critical))
				Return False
			End If

			Dim LoginUser As User = Nothing
			' LoginUser is filled by reference during the authorization check. The customer log
			' rows for this return under source number 6 are then queued for deletion.
			If Me.CheckDeleteAuthorization(Query.ModuleItemTypes.ReturJual, LoginUser) = False Then Return False
			Me.AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & EscapeSqlText(EditedPR.SalesReturnNo) & "' AND " & DbColumns.SourceNo & " = " & CByte(6))
		Else
			' On the non-commit path the payment check applies only to pending returns.
			If EditedPR.IsPending Then
				Dim totalPayment As Double = 0.0
				totalPayment = SelectRecord("Count", DbTable.CustomerPaymentDetail + Me._NOLOCK, DbColumns.SalesReturnNo, DbColumns.SalesReturnNo, EditedPR.SalesReturnNo)

				If totalPayment > 0 Then
					OnErrorOccured(Me, New ErrorInfo(1, "Retur Jual " & EditedPR.SalesReturnID & " tidak bisa diEdit karena terdapat di menu Pelunasan Customer", ErrorInfo.ErrorType.Critical))
					Return False
				End If
			End If
		End If

		' A validated return may only be removed by the same user who validated it.
		If EditedPR.HasValidate AndAlso Not EditedPR.ValidateBy = Me._LoginUser.UserName Then
			Me.OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
			Return False
		Else
			Try
				Me.BeginTransaction()
				' The snapshot is taken before any change, so the log at commit records the state
				' as it was before the delete.
				OldObject = GetOldObjectXML(EditedPR.SalesReturnNo, EnumSource.SalesReturn)

				' The stored return is reloaded so all later math uses the persisted values rather
				' than the caller's copy. The customer row is read under an exclusive lock.
				EditedPR = Me.SelectObject(Of SalesReturn)(DbColumns.SalesReturnNo, EditedPR.SalesReturnNo, " WITH (NOLOCK) ")
				Dim c As Customer = Me.SelectObject(Of Customer)(DbColumns.CustomerNo, EditedPR.CustomerNo, Me._XLOCK)

				Dim UpdatedDO As New List(Of String)
				' The payment count is taken again inside the transaction. It is used below to
				' decide whether the customer balance is adjusted.
				Dim Payment As Double = SelectRecord("COUNT", DbTable.CustomerPaymentDetail + Me._NOLOCK, "*", DbColumns.SalesReturnNo, EditedPR.SalesReturnNo)

				' Details and combination rows are loaded once; the combination rows are filtered
				' per detail inside the loop.
				Dim tempSRD As List(Of SalesReturnDetail) = Me.SelectTable(Of SalesReturnDetail)(DbColumns.SalesReturnNo + "='" + EscapeSqlText(EditedPR.SalesReturnNo) + "'", -1, "")
				Dim tempSRDC As List(Of SalesReturnDetailCombination) = Me.SelectTable(Of SalesReturnDetailCombination)(DbColumns.SalesReturnNo + "='" + EscapeSqlText(EditedPR.SalesReturnNo) + "'", -1, "")

				For i As Integer = 0 To tempSRD.Count - 1
					Dim PRD As SalesReturnDetail = tempSRD(i)

					'Update DO Dulu
					Dim oDOD As DeliveryOrderDetail = Nothing
					' Only details linked to a delivery order reverse that order's quantity, using
					' the negated TotalQty. Each touched order number is collected in UpdatedDO so
					' its status can be recomputed after the loop.
					If Not PRD.DeliveryOrderDetailNo Is Nothing AndAlso Not PRD.DeliveryOrderDetailNo.Trim = "" Then
						oDOD = Me.SelectObject(Of DeliveryOrderDetail)(DbColumns.DeliveryOrderDetailNo, PRD.DeliveryOrderDetailNo, "")
						oDOD = UpdateDODetail(oDOD, PRD.ProductNo, -PRD.TotalQty, PRD.WarehouseNo, UpdatedDO, Nothing, Nothing, False)
					End If

					' The product row is locked, and its type decides whether stock and COGS are
					' touched.
					Dim oP As Product = Me.SelectObject(Of Product)(DbColumns.ProductNo, PRD.ProductNo, Me._XLOCK)

					' The delivery-order update above used the stored TotalQty. From here on,
					' stock figures use Qty times ConvertionValue, rounded to 4 places.
					PRD.TotalQty = Me.RoundDecimal(PRD.Qty * PRD.ConvertionValue, 4)

					If oP.ProductTypeNo = EnumProductType.Inventory Then
						' Inventory products lose the returned stock in both the warehouse and the
						' product totals. For example, Qty 2 with ConvertionValue 12 gives
						' TotalQty 24, and both figures drop by 24.
						UpdateWarehouseItem(PRD.ProductNo, PRD.WarehouseNo, -PRD.TotalQty, 0D, 0D, 0D, 0D, 0D, 0D, 0D)
						UpdateProductQty(PRD.ProductNo, -PRD.TotalQty, 0D, 0D, 0D, 0D, 0D, 0D, 0D, Nothing, Nothing)
					End If

					If Not PRD.SalesNo Is Nothing AndAlso Not PRD.SalesNo = "" Then
						' QtyReturn on the sales detail is decremented for every linked line.
						' Invoice totals are recomputed only when the return is not pending.
						Me.AddIncrementUpdate(DbTable.SalesDetail, DbColumns.QtyReturn, DbColumns.SalesDetailNo, PRD.SalesDetailNo, -PRD.TotalQty)
						If Not EditedPR.IsPending Then
							Dim SI As Sales = Me.SelectObject(Of Sales)(DbColumns.SalesNo, PRD.SalesNo, "")
							' The header discount is applied to this line's Total.
							Dim totalSRDisc As Decimal = GetDiscountValue(EditedPR.Discount, PRD.Total)
							totalSRDisc = Me.RoundDecimal(totalSRDisc, 4)

							SI.TotalReturn = Me.RoundDecimal(SI.TotalReturn, 4)
							SI.TotalPaid = Me.RoundDecimal(SI.TotalPaid, 4)
							SI.GrandTotal = Me.RoundDecimal(SI.GrandTotal, 4)
							PRD.Total = Me.RoundDecimal(PRD.Total, 4)

							'Update SI > Mustpay, InvoiceStatusNo, TotalReturn
							SI.TotalReturn = SI.TotalReturn - PRD.Total + totalSRDisc
							' Worked example: TotalReturn 300, line Total 100 and discount 10 give
							' a new TotalReturn of 210. With GrandTotal 1000 and TotalPaid 400,
							' MustPay becomes 390, and the invoice status is derived from these
							' figures.
							SI.MustPay = SI.GrandTotal - SI.TotalPaid - SI.TotalReturn
							SI.InvoiceStatusNo = Me.SetSalesInvoiceStatus(SI)

							Me.AddUpdateTransactionObject(SI)
						End If
					End If

					' In a perpetual standalone delete, the COGS rows of each inventory detail are
					' removed by the configured method. mResult is passed along and is later used
					' by ReCreateAccount.
					If _TransactionType = TransactionTypes.Perpetual And IsCommit = True Then

						If oP.ProductTypeNo = EnumProductType.Inventory Then
							If _COGSMethod = EnumCOGSMethod.AVG Then
								Me.DeleteAvgCogs(PRD.SalesReturnDetailNo, mResult)
							ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
								Me.DeleteFifoCOGS(PRD.SalesReturnDetailNo, mResult)
							End If
						End If

					ElseIf _TransactionType = TransactionTypes.Perpetual And IsCommit = False Then

						If oP.ProductTypeNo = EnumProductType.Inventory Then

							If Not UpdatedDet Is Nothing Then
								' In the non-commit path, COGS rows are removed only when
								' UpdatedDet is given and holds no entry for this return number.
								' When UpdatedDet is Nothing, nothing is removed.
								Dim oUpdatedDet = (From p In UpdatedDet
												   Where p.SalesReturnNo = EditedPR.SalesReturnNo).Select(Function(p) p)
								If oUpdatedDet.Count = 0 Then
									If _COGSMethod = EnumCOGSMethod.AVG Then
										Me.DeleteAvgCogs(PRD.SalesReturnDetailNo, mResult)
									ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
										Me.DeleteFifoCOGS(PRD.SalesReturnDetailNo, mResult)
									End If
								End If
							End If
						End If
					End If

					' Each serial number on the detail has its history deleted and its quantity
					' reversed.
					Dim tempSRDSN As List(Of SalesReturnSN) = Me.SelectTable(Of SalesReturnSN)(DbColumns.SalesReturnDetailNo + "='" + EscapeSqlText(PRD.SalesReturnDetailNo) + "'", -1, "")
					For ii As Integer = 0 To tempSRDSN.Count - 1

						Dim PRDSN As SalesReturnSN = tempSRDSN(ii)
						PRDSN.Qty = Me.RoundDecimal(PRDSN.Qty, 4)

						Me.DeleteSNHistory(PRD.SalesReturnDetailNo, PRDSN.ProductSerialNumberNo)

						' The serial quantity is converted to base units; for example, SN Qty 1
						' with ConvertionValue 12 gives 12.
						Dim QtyMinPRDSN As Decimal = Me.RoundDecimal(PRDSN.Qty * PRD.ConvertionValue, 4)

						' Without a delivery order, the serial and warehouse quantities are simply
						' reduced. With one, DeliveryOrderSN.QtyInvoice drops by the unconverted
						' quantity, and the converted amount also goes into the fourth quantity
						' argument of both update calls.
						If PRD.DeliveryOrderDetailNo Is Nothing OrElse PRD.DeliveryOrderDetailNo.Trim = "" Then

							UpdateSNQty(PRDSN.ProductSerialNumberNo, -QtyMinPRDSN, 0D, 0D, 0D, 0D, 0D, 0D, 0D, Nothing, Nothing)
							Me.UpdateProductSNWarehouse(PRDSN.ProductSerialNumberNo, PRD.WarehouseNo, -QtyMinPRDSN, 0D, 0D, 0D, 0D, 0D, 0D, 0D)
						Else

							Me.AddIncrementUpdate(DbTable.DeliveryOrderSN, DbColumns.QtyInvoice, DbColumns.DeliveryOrderDetailNo, DbColumns.ProductSerialNumberNo, PRD.DeliveryOrderDetailNo, PRDSN.ProductSerialNumberNo, -PRDSN.Qty)
							UpdateSNQty(PRDSN.ProductSerialNumberNo, -QtyMinPRDSN, 0D, QtyMinPRDSN, 0D, 0D, 0D, 0D, 0D, Nothing, Nothing)
							Me.UpdateProductSNWarehouse(PRDSN.ProductSerialNumberNo, PRD.WarehouseNo, -QtyMinPRDSN, 0D, QtyMinPRDSN, 0D, 0D, 0D, 0D, 0D)
						End If
					Next

					If Not tempSRDC Is Nothing Then
						Dim tempSRDCHistory As List(Of SalesReturnDetailCombination) = (From c2 In tempSRDC Where c2.SalesReturnDetailNo = PRD.SalesReturnDetailNo).Select(Function(c2) c2).ToList

						For iii As Integer = 0 To tempSRDCHistory.Count - 1
							Dim SRDCHistory As SalesReturnDetailCombination = tempSRDCHistory(iii)

							' oDOD was loaded above for details with a delivery order. When its
							' warehouse differs from the return's, two calls split the adjustment
							' across the two warehouses. When they match, one call carries both
							' amounts.
							If Not PRD.DeliveryOrderDetailNo Is Nothing AndAlso Not PRD.DeliveryOrderDetailNo = "" Then
								Me.AddIncrementUpdate(DbTable.DeliveryOrderDetailCombination, DbColumns.QtyReturn, DbColumns.DeliveryOrderDetailNo, DbColumns.CombinationNo, PRD.DeliveryOrderDetailNo, SRDCHistory.CombinationNo, -SRDCHistory.Qty)

								If oDOD.WarehouseNo <> PRD.WarehouseNo Then
									UpdateCombinationQty(SRDCHistory.CombinationNo, PRD.ProductNo, -SRDCHistory.Qty, 0D, 0D, 0D, 0D, 0D, 0D, 0D, PRD.WarehouseNo, Nothing, Nothing)
									UpdateCombinationQty(SRDCHistory.CombinationNo, PRD.ProductNo, 0D, 0D, 0D, 0D, SRDCHistory.Qty, 0D, 0D, 0D, oDOD.WarehouseNo, Nothing, Nothing)
								Else
									UpdateCombinationQty(SRDCHistory.CombinationNo, PRD.ProductNo, -SRDCHistory.Qty, 0D, 0D, 0D, SRDCHistory.Qty, 0D, 0D, 0D, PRD.WarehouseNo, Nothing, Nothing)
								End If
							Else
								UpdateCombinationQty(SRDCHistory.CombinationNo, PRD.ProductNo, -SRDCHistory.Qty, 0D, 0D, 0D, 0D, 0D, 0D, 0D, PRD.WarehouseNo, Nothing, Nothing)
							End If
						Next
					End If
				Next

				' Account history, detail, serial, combination and combination-history rows are
				' queued for deletion, followed by the header itself.
				Me.DeleteAccountHistory(EditedPR.SalesReturnNo)
				Me.AddDeleteQuery(DbTable.SalesReturnDetail, DbColumns.SalesReturnNo, EditedPR.SalesReturnNo)
				Me.AddDeleteQuery(DbTable.SalesReturnSN, DbColumns.SalesReturnNo, EditedPR.SalesReturnNo)
				Me.AddDeleteQuery(DbTable.SalesReturnDetailCombination, DbColumns.SalesReturnNo, EditedPR.SalesReturnNo)
				Me.AddDeleteQuery(DbTable.ProductCombinationHistory, DbColumns.RefNo, EditedPR.SalesReturnNo)
				Me.AddDeleteTransactionObject(EditedPR)
				' The customer balance is incremented by TotalReturn when the return is not
				' pending or a payment existed.
				If Not EditedPR.IsPending Or Payment > 0 Then Me.AddIncrementUpdate(DbTable.Customer, DbColumns.Balance, DbColumns.CustomerNo, EditedPR.CustomerNo, EditedPR.TotalReturn)

				' Delivery-order statuses are recomputed only after every detail has adjusted its
				' quantities, once per collected entry.
				For i As Integer = 0 To UpdatedDO.Count - 1
					UpdateDOStatus(UpdatedDO(i))
				Next

				' Periodic COGS rows for the return are removed in both modes.
				Me.DeletePeriodicCOGS(EditedPR.SalesReturnNo)

				If IsCommit Then

					' Only a standalone delete rebuilds accounts from mResult, removes the
					' transaction order row, writes the log with the snapshot and commits.
					ReCreateAccount(mResult)

					AddDeleteQuery(DbTable.TransactionOrder, DbColumns.RefNo, EditedPR.SalesReturnNo)

					InsertLog(EnumActionType.Delete, EditedPR.SalesReturnNo, EditedPR.SalesReturnID, EnumSource.SalesReturn, "Retur Jual", Nothing, OldObject)
					Me.Commit()
				End If

				Return True

			Catch ex As Exception
				' The rollback discards every queued update from this call, including the stock
				' and balance changes.
				Me.RollBack()
				Me.OnErrorOccured(Me, New ErrorInfo(56, ex.Message, ErrorInfo.ErrorType.Critical))
			End Try
		End If
	End Function

	''' <summary>
	''' Authorization is checked only for a standalone delete. A payment marked as a void cheque
	''' skips all balance reversal, but its rows are still deleted.
	''' </summary>
	Public Function DeleteSupplierPayment(ByVal NewPayment As SupplierPayment, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
		If IsCommit Then
			Dim LoginUser As User = Nothing
			If Me.CheckDeleteAuthorization(Query.ModuleItemTypes.Pembayaran, LoginUser) = False Then Return False
		End If

		Try
			Me.BeginTransaction()

			OldObject = GetOldObjectXML(NewPayment.SupplierPaymentNo, EnumSource.SupplierPayment)

			NewPayment = Me.SelectObject(Of SupplierPayment)(DbColumns.SupplierPaymentNo, NewPayment.SupplierPaymentNo, Me._XLOCK)

			Dim s As Supplier = Me.SelectObject(Of Supplier)(DbColumns.SupplierNo, NewPayment.SupplierNo, Me._XLOCK)

			If Not NewPayment.IsChequeVoid Then

				Dim PD As List(Of SupplierPaymentDetail) = Me.SelectTable(Of SupplierPaymentDetail)(DbColumns.SupplierPaymentNo + "='" + EscapeSqlText(NewPayment.SupplierPaymentNo) + "'", -1, "")
				Dim oDP As List(Of SupplierPaymentDP) = Me.SelectTable(Of SupplierPaymentDP)(DbColumns.SupplierPaymentNo + "='" + EscapeSqlText(NewPayment.SupplierPaymentNo) + "'", -1, "")

				Dim TotalGiro As Decimal = 0
				Dim TotalCash As Decimal = 0
				Dim TotalMemo As Decimal = 0
				For i As Integer = 0 To PD.Count - 1
					Dim p As SupplierPaymentDetail = PD(i)

					' Purchase-return lines mark the return as unprocessed and drop its account
					' history. Other lines give the paid amount back to the purchase. Example:
					' TotalPaid 800 minus Amount 500, term discount 20 and DP 80 leaves 200; with
					' GrandTotal 1000 and TotalReturn 0, MustPay becomes 800.
					If Not p.PurchaseReturnNo Is Nothing AndAlso Not p.PurchaseReturnNo.Trim = "" Then

						Me.AddUpdateQuery(DbTable.PurchaseReturn, DbColumns.IsProcess, DbColumns.PurchaseReturnNo, p.PurchaseReturnNo, False)
						Me.DeleteAccountHistory(p.PurchaseReturnNo)
					Else

						Dim oPurchase As Purchase = Me.SelectObject(Of Purchase)(DbColumns.PurchaseNo, p.PurchaseNo, Me._XLOCK)

						oPurchase.TotalPaid = Me.RoundDecimal(oPurchase.TotalPaid, 4)
						p.Amount = Me.RoundDecimal(p.Amount, 4)
						p.TermDiscountValue = Me.RoundDecimal(p.TermDiscountValue, 4)
						p.TotalDP = Me.RoundDecimal(p.TotalDP, 4)
						oPurchase.GrandTotal = Me.RoundDecimal(oPurchase.GrandTotal, 4)
						oPurchase.TotalReturn = Me.RoundDecimal(oPurchase.TotalReturn, 4)

						oPurchase.TotalPaid = oPurchase.TotalPaid - p.Amount - p.TermDiscountValue - p.TotalDP
						oPurchase.MustPay = oPurchase.GrandTotal - oPurchase.TotalPaid - oPurchase.TotalReturn
						oPurchase.InvoiceStatusNo = Me.SetPurchaseInvoiceStatus(oPurchase)

						Me.AddUpdateTransactionObject(oPurchase)

					End If
				Next

				If Not oDP Is Nothing Then
					Dim SumDP As Decimal = 0
					' When any down payment was used, each referenced down payment gets its DPUsed
					' added back to DPLeft.
					SumDP = Aggregate p In oDP Into Sum(p.DPUsed)

					If SumDP > 0 Then
						For i As Integer = 0 To oDP.Count - 1
							Dim DP As SupplierPaymentDP = oDP(i)
							DP.DPUsed = Me.RoundDecimal(DP.DPUsed, 4)

							Dim SDP As SupplierDownPayment = Me.SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, DP.SupplierDownPaymentNo, Me._XLOCK)
							Me.AddIncrementUpdate(DbTable.SupplierDownPayment, DbColumns.DPLeft, DbColumns.SupplierDownPaymentNo, DP.SupplierDownPaymentNo, DP.DPUsed)
						Next
					End If

				End If

				Dim AmountWithTerm As Decimal = 0
				Dim DPPayment As Decimal = 0

				If oDP.Count > 0 Then
					' Advance-payment DP (a row tied to no purchase, as in SaveSupplierDP) counts
					' toward the balance along with TotalPaid and term discount. For example,
					' 900 + 50 + 100 = 1050.
					AmountWithTerm = Aggregate p In oDP
									 Where String.IsNullOrEmpty(p.PurchaseNo)
									 Into Sum(p.DPUsed)
					' DPPayment sums every row, while AmountWithTerm sums only rows with an empty
					' PurchaseNo. For example, rows of 100 with no purchase and 50 with a purchase
					' give AmountWithTerm 100 and DPPayment 150.
					DPPayment = Me.RoundDecimal((Aggregate p In oDP Into Sum(p.DPUsed)), 4)
				End If
				' Each part of the balance amount is rounded to 4 places before and after summing.
				Me.UpdateBalanceAndDP(DbTable.Supplier, DPPayment, Me.RoundDecimal(Me.RoundDecimal(NewPayment.TotalPaid, 4) + Me.RoundDecimal(NewPayment.TotalTermDiscountValue, 4) + AmountWithTerm, 4), DbColumns.SupplierNo, NewPayment.SupplierNo)
			End If


			' The payment's account history, detail rows, DP rows and header are queued for
			' deletion in both modes.
			Me.DeleteAccountHistory(NewPayment.SupplierPaymentNo)
			Me.AddDeleteQuery(DbTable.SupplierPaymentDetail, DbColumns.SupplierPaymentNo, NewPayment.SupplierPaymentNo)
			Me.AddDeleteQuery(DbTable.SupplierPaymentDP, DbColumns.SupplierPaymentNo, NewPayment.SupplierPaymentNo)
			Me.AddDeleteTransactionObject(NewPayment)

			' Logging and commit happen only in a standalone delete.
			If IsCommit Then
				InsertLog(EnumActionType.Delete, NewPayment.SupplierPaymentNo, NewPayment.SupplierPaymentID, EnumSource.SupplierPayment, "Pembayaran", Nothing, OldObject)
				Me.Commit()
			End If

			Return True

		Catch ex As Exception
			' The rollback discards all queued work, and the function then yields False.
			Me.RollBack()
			Me.OnErrorOccured(Me, New ErrorInfo(21, ex.Message, ErrorInfo.ErrorType.Critical))
		End Try
	End Function

	''' <summary>
	''' Single quotes are doubled so a key can sit inside a quoted SQL literal; for example, A'B
	''' becomes A''B. Nothing becomes an empty string.
	''' </summary>
	Private Shared Function EscapeSqlText(ByVal value As String) As String
		If value Is Nothing Then Return String.Empty
		Return value.Replace("'", "''")
	End Function

End Class
End Namespace
