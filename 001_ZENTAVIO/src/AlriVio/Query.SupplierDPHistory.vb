' Builds the usage history of one supplier down payment by reading the supplier payments and the
' purchases that consumed it, inside a transaction scope on a read-only data context. Each query
' yields DownPaymentHistory rows tagged with a source name and number, and the two lists are
' merged and sorted by reference number before returning.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Transactions

Imports System.Data.Linq

Namespace AlriVio
Partial Public Class Query
	Inherits SQLFramework
	Public Function CreateSupplierDownPaymentHistory(ByVal SupplierDownPayment As SupplierDownPayment) As List(Of DownPaymentHistory)
		Dim oData As List(Of DownPaymentHistory) = Nothing
		Using db As New ZentavioDataContext(_SQLCon)
			Using Scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})


				Dim SourceName As String = ""

				' Tracking is off because the rows are only read and projected, never saved back.
				db.ObjectTrackingEnabled = False
				db.Transaction = _Transac
				db.CommandTimeout = _TimeOut

				' Both source rows are fetched in one query and filtered in memory below, so each
				' name lookup needs no further round trip.
				Dim SourceRows = db.Sources.Where(Function(p) p.SourceNo = 3 Or p.SourceNo = 10).ToList
				Dim SourceMatches = (From p In SourceRows Where p.SourceNo = EnumSource.SupplierPayment).ToList
				' If no matching source row exists, SourceName stays empty for these rows.
				If SourceMatches.Count > 0 Then SourceName = SourceMatches(0).SourceName

				oData = (From p In db.SupplierPaymentDPs, a In db.SupplierPayments
						 Where p.SupplierPaymentNo = a.SupplierPaymentNo And p.SupplierDownPaymentNo = SupplierDownPayment.SupplierDownPaymentNo
						 Select New DownPaymentHistory With {
							 .SupplierDownPaymentID = SupplierDownPayment.SupplierDownPaymentID,
							 .SourceName = SourceName,
							 .SourceNo = 10,
						 .RefNo = a.SupplierPaymentNo,
						 .RefID = a.SupplierPaymentID,
							 .DPUsed = p.DPUsed
					 }).ToList

				SourceMatches = (From p In SourceRows Where p.SourceNo = EnumSource.Purchase).ToList
				If SourceMatches.Count > 0 Then SourceName = SourceMatches(0).SourceName
				Dim oData2 = (From d In db.PurchaseDownPayments, z In db.Purchases
							  Where d.PurchaseNo = z.PurchaseNo And d.SupplierDownPaymentNo = SupplierDownPayment.SupplierDownPaymentNo
							  Select New DownPaymentHistory With {
								  .SupplierDownPaymentID = SupplierDownPayment.SupplierDownPaymentID,
								  .SourceName = SourceName,
								  .RefID = z.PurchaseID,
								  .DPUsed = d.DPUsed,
								  .SourceNo = 3,
									 .RefNo = z.PurchaseNo
							  }).ToList

				' Union drops rows that are equal under the type's equality, and the merged list
				' is then ordered by RefNo.
				oData = (From p In oData.Union(oData2.ToList) Order By p.RefNo).ToList

				Scope.Complete()
			End Using
			db.Dispose()
		End Using
		Return oData
	End Function


End Class
End Namespace
