' Imports and save/delete routines for master data: product imports, payment terms, shipments,
' customer types, transaction point types and payment methods. Every method follows the same
' pattern: BeginTransaction, queue work with AddInsertTransactionObject,
' AddDeleteTransactionObject, AddUpdateQuery or AddDeleteQuery, write an audit entry with
' InsertLog, then Commit. Any exception rolls back, raises OnErrorOccured and lets the Boolean
' function end without a Return, so it yields False. The IsCommit flag means different things by
' method. In save methods it picks an Insert or Update log action. In delete methods it gates the
' reference checks, the authorization check, the log entry and the Commit.
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio.ModuleApplication
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework

    ''' <summary>
    ''' Builds one ImportProduct row for each entry of AllOldProduct that already exists as a
    ''' Product in BranchNo. The row takes its identity from the current product and its quantities,
    ''' prices, accounts and flags from the old entry. Returns True after Commit, or False after a
    ''' rollback.
    ''' </summary>
    Public Function ImportProduct(ByVal BranchNo As Integer, ByVal AllOldProduct As List(Of Product)) As Boolean
        Try

            ' The transaction is opened before any reads, so the whole batch is committed or
            ' rolled back as one unit.
            BeginTransaction(_TransactionIsoLevel)
            ' Both tables are loaded whole (the filter is Nothing) and then matched in memory for
            ' each old product, not queried row by row.
            Dim AllProduct = SelectTable(Of Product)(Nothing)

            Dim AllImportProduct = SelectTable(Of ImportProduct)(Nothing)
            ' GenerateNo supplies only the first number, and ImportNo is incremented after each
            ' queued insert. Skipped items use no number. Example: the start is 100, items 0 and 2
            ' match, and item 1 is skipped, so the rows get 100 and 101.
            Dim ImportNo = GenerateNo(DbTable.ImportProduct, DbColumns.ImportProductNo)
            Dim Now = DateAndTime.Now
            For i As Integer = 0 To AllOldProduct.Count - 1
                Dim OldProduct = AllOldProduct(i)
                ' The match is on ProductID and BranchNo together. The LINQ query is deferred, so
                ' Count and every ToList(0) below run the filter again. If several products match,
                ' the first one is used.
                Dim ExistingProduct = From P In AllProduct
                                      Where P.ProductID = OldProduct.ProductID And P.BranchNo = BranchNo
                                      Select P
                ' Old products with no counterpart in this branch queue nothing. The loop index i
                ' still advances, which affects the CreatedOn offset below.
                If ExistingProduct.Count <= 0 Then
                    Continue For
                End If
                Dim ExistingImportProduct = From IP In AllImportProduct
                                            Where IP.ProductID = OldProduct.ProductID And IP.BranchNo = BranchNo
                                            Select IP
                ' An earlier import row for the same product and branch is queued for deletion
                ' before the new row is queued, so each product keeps one import row. Only the
                ' first match is deleted.
                If ExistingImportProduct.Count > 0 Then
                    AddDeleteTransactionObject(ExistingImportProduct.ToList(0))
                End If
                ' The old product's CategoryNo is carried through this nullable local and assigned
                ' to the new row further down.
                Dim PrevProductNo As Integer? = OldProduct.CategoryNo
                Dim NewImportProduct As New ImportProduct
                NewImportProduct.ImportProductNo = ImportNo
                NewImportProduct.BranchNo = BranchNo
                ' ProductNo, ProductID and ProductName come from the product currently in the
                ' database, not from the old entry.
                NewImportProduct.ProductNo = ExistingProduct.ToList(0).ProductNo
                NewImportProduct.ProductID = ExistingProduct.ToList(0).ProductID
                NewImportProduct.ProductName = ExistingProduct.ToList(0).ProductName
                NewImportProduct.ProductTypeNo = OldProduct.ProductTypeNo
                NewImportProduct.ProductControlTypeNo = OldProduct.ProductControlTypeNo
                NewImportProduct.Qty = OldProduct.Qty
                NewImportProduct.QtyDO = OldProduct.QtyDO
                NewImportProduct.QtyPO = OldProduct.QtyPO
                NewImportProduct.QtyReceived = OldProduct.QtyReceived
                NewImportProduct.QtyRI = OldProduct.QtyRI
                NewImportProduct.QtyShipped = OldProduct.QtyShipped
                NewImportProduct.QtySO = OldProduct.QtySO
                NewImportProduct.QtyTransfer = OldProduct.QtyTransfer
                NewImportProduct.Unit = OldProduct.Unit
                NewImportProduct.SalesPrice = OldProduct.SalesPrice
                NewImportProduct.WarehouseNo = OldProduct.WarehouseNo
                NewImportProduct.TotalValue = OldProduct.TotalValue
                NewImportProduct.OpeningQty = OldProduct.OpeningQty
                NewImportProduct.OpeningBalance = OldProduct.OpeningBalance
                NewImportProduct.OpeningDate = OldProduct.OpeningDate
                NewImportProduct.OpeningPrice = OldProduct.OpeningPrice
                NewImportProduct.AVGPrice = OldProduct.AVGPrice
                NewImportProduct.MinimumQty = OldProduct.MinimumQty
                ' The creator and updater are both set to LoginUser.UserName.
                NewImportProduct.CreatedBy = LoginUser.UserName
                ' Now is captured once before the loop, and each row is offset by i times 25 ms,
                ' so CreatedOn rises in list order. Example: i = 0 gives Now, and i = 4 gives Now
                ' plus 100 ms, even when items 1 to 3 were skipped.
                NewImportProduct.CreatedOn = Now.AddMilliseconds(i * 25)
                NewImportProduct.BarcodeNo = OldProduct.BarcodeNo
                NewImportProduct.SMSID = OldProduct.SMSID
                ' DefaultUnit copies the Unit just assigned. UpdateOn repeats CreatedOn, so a
                ' fresh import row looks unmodified.
                NewImportProduct.DefaultUnit = NewImportProduct.Unit
                NewImportProduct.UpdateBy = LoginUser.UserName
                NewImportProduct.UpdateOn = NewImportProduct.CreatedOn
                NewImportProduct.CommissionValue = OldProduct.CommissionValue
                NewImportProduct.CategoryNo = PrevProductNo
                NewImportProduct.PercentageCommission = OldProduct.PercentageCommission
                NewImportProduct.InventoryAccountNo = OldProduct.InventoryAccountNo
                NewImportProduct.SalesAccountNo = OldProduct.SalesAccountNo
                NewImportProduct.SalesReturnAccountNo = OldProduct.SalesReturnAccountNo
                NewImportProduct.SalesItemDiscountAccountNo = OldProduct.SalesItemDiscountAccountNo
                NewImportProduct.COGSAccountNo = OldProduct.COGSAccountNo
                NewImportProduct.PurchaseReturnAccountNo = OldProduct.PurchaseReturnAccountNo
                NewImportProduct.UnBilledGoodsAccountNo = OldProduct.UnBilledGoodsAccountNo
                NewImportProduct.GoodsInTransitAccountNo = OldProduct.GoodsInTransitAccountNo
                NewImportProduct.IsSuspended = OldProduct.IsSuspended
                NewImportProduct.DefaultSalesDiscount = OldProduct.DefaultSalesDiscount
                NewImportProduct.Description = OldProduct.Description
                AddInsertTransactionObject(NewImportProduct)
                ImportNo += 1
            Next
            ' Commit runs only after every item has been queued. Nothing is written if an
            ' exception occurs partway through the loop.
            Commit()
            Return True
        Catch ex As Exception
            ' The rollback discards every queued delete and insert. Error code 23 is reported, and
            ' the function falls through to its default result, False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(23, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a payment term. IsCommit True is treated as a new record and opens a transaction here.
    ''' Otherwise the Update log action is written and no transaction is begun in this method.
    ''' Commit is called on both paths.
    ''' </summary>
    Public Function SaveTerm(ByVal NewTerm As Term, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                ' The log entry is queued before the object itself and gets the caller's OldObject
                ' unchanged.
                InsertLog(EnumActionType.Insert, NewTerm.TermNo.ToString, Nothing, EnumSource.Term, "Syarat Pembayaran", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewTerm.TermNo.ToString, Nothing, EnumSource.Term, "Syarat Pembayaran", Nothing, OldObject)
            End If
            ' The same insert call is used for both new and edited terms.
            AddInsertTransactionObject(NewTerm)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            ' This reuses error code 23, the same one ImportProduct reports.
            OnErrorOccured(Me, New ErrorInfo(23, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a payment term. With IsCommit True it first refuses system terms and terms still
    ''' referenced elsewhere, then checks authorization. With IsCommit False all checks are skipped,
    ''' and neither the log entry nor the Commit runs here.
    ''' </summary>
    Public Function DeleteTerm(ByVal EditedTerm As Term, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        ' This local is left Nothing and is the value passed to CheckDeleteAuthorization below.
        ' Within this method it hides any other LoginUser name.
        Dim LoginUser As User = Nothing
        If IsCommit Then
            ' In a single-line If, every statement after Then, including those after the colon,
            ' belongs to the If. So the error is raised and the method returns only when the
            ' condition holds.
            If EditedTerm.IsSystem Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Terms " & EditedTerm.TermName & " tidak bisa dihapus karena merupakan data sistem", ErrorInfo.ErrorType.Critical)) : Return False
            Dim count As Double = 0
            ' Each SelectRecord call counts rows whose TermNo equals this term's. The checks run
            ' in a fixed order: PO, Purchase, SO, Sales, Supplier, Customer. The first table with
            ' a count above zero decides the message, and the method returns False.
            count = Me.SelectRecord("COUNT", DbTable.PurchaseOrder & _NOLOCK, DbColumns.TermNo, DbColumns.TermNo, EditedTerm.TermNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Terms " & EditedTerm.TermName & " tidak bisa dihapus karena terdapat di menu PO", ErrorInfo.ErrorType.Critical)) : Return False
            count = Me.SelectRecord("COUNT", DbTable.Purchase & _NOLOCK, DbColumns.TermNo, DbColumns.TermNo, EditedTerm.TermNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Terms " & EditedTerm.TermName & " tidak bisa dihapus karena terdapat di menu Pembelian", ErrorInfo.ErrorType.Critical)) : Return False
            count = Me.SelectRecord("COUNT", DbTable.SalesOrder & _NOLOCK, DbColumns.TermNo, DbColumns.TermNo, EditedTerm.TermNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Terms " & EditedTerm.TermName & " tidak bisa dihapus karena terdapat di menu SO", ErrorInfo.ErrorType.Critical)) : Return False
            count = Me.SelectRecord("COUNT", DbTable.Sales & _NOLOCK, DbColumns.TermNo, DbColumns.TermNo, EditedTerm.TermNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Terms " & EditedTerm.TermName & " tidak bisa dihapus karena terdapat di menu Penjualan", ErrorInfo.ErrorType.Critical)) : Return False
            count = Me.SelectRecord("COUNT", DbTable.Supplier & _NOLOCK, DbColumns.TermNo, DbColumns.TermNo, EditedTerm.TermNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Terms " & EditedTerm.TermName & " tidak bisa dihapus karena terdapat di menu Supplier", ErrorInfo.ErrorType.Critical)) : Return False
            count = Me.SelectRecord("COUNT", DbTable.Customer & _NOLOCK, DbColumns.TermNo, DbColumns.TermNo, EditedTerm.TermNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Terms " & EditedTerm.TermName & " tidak bisa dihapus karena terdapat di menu Pelanggan", ErrorInfo.ErrorType.Critical)) : Return False
            ' Return Nothing in a Boolean function yields False, so a failed authorization looks
            ' the same to the caller as a blocked delete.
            If Not CheckDeleteAuthorization(ModuleItemTypes.SyaratPembayaran, LoginUser) Then Return Nothing
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The XML snapshot is taken before the delete is queued. It is returned through the
            ' ByRef OldObject and passed to InsertLog.
            OldObject = GetOldObjectXML(EditedTerm.TermNo.ToString, EnumSource.Term)
            AddDeleteTransactionObject(EditedTerm)
            ' Both InsertLog and Commit depend on IsCommit because of the single-line If. The
            ' function still returns True when neither runs.
            If IsCommit Then InsertLog(EnumActionType.Delete, EditedTerm.TermNo.ToString, Nothing, EnumSource.Term, "Syarat Pembayaran", Nothing, OldObject) : Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(24, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Saves a shipment using the same scheme as SaveTerm. IsCommit selects the Insert log action
    ''' and opens the transaction, and Commit runs on both paths. Failures report
    ''' SaveShipmentFailed.
    ''' </summary>
    Public Function SaveShipment(ByVal NewShipment As Shipment, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewShipment.ShipmentNo.ToString, Nothing, EnumSource.Shipment, "Pengiriman", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewShipment.ShipmentNo.ToString, Nothing, EnumSource.Shipment, "Pengiriman", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewShipment)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.SaveShipmentFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a shipment. Unlike DeleteTerm there is no system-record guard. The reference checks
    ''' cover PO, Purchase, ReceivedItem, SO, DO and Sales, and each one counts rows matching
    ''' ShipmentNo.
    ''' </summary>
    Public Function DeleteShipment(ByVal EditedShipment As Shipment, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim LoginUser As User = Nothing
        If IsCommit Then
            Dim count As Double = 0
            count = Me.SelectRecord("COUNT", DbTable.PurchaseOrder & _NOLOCK, "*", DbColumns.ShipmentNo, EditedShipment.ShipmentNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Shipment " & EditedShipment.ShipmentName & " tidak bisa dihapus karena terdapat di menu PO", ErrorInfo.ErrorType.Critical)) : Return False
            count = Me.SelectRecord("COUNT", DbTable.Purchase & _NOLOCK, "*", DbColumns.ShipmentNo, EditedShipment.ShipmentNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Shipment " & EditedShipment.ShipmentName & " tidak bisa dihapus karena terdapat di menu Pembelian", ErrorInfo.ErrorType.Critical)) : Return False
            count = Me.SelectRecord("COUNT", DbTable.ReceivedItem & _NOLOCK, "*", DbColumns.ShipmentNo, EditedShipment.ShipmentNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Shipment " & EditedShipment.ShipmentName & " tidak bisa dihapus karena terdapat di menu Penerimaan Barang", ErrorInfo.ErrorType.Critical)) : Return False
            count = Me.SelectRecord("COUNT", DbTable.SalesOrder & _NOLOCK, "*", DbColumns.ShipmentNo, EditedShipment.ShipmentNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Shipment " & EditedShipment.ShipmentName & " tidak bisa dihapus karena terdapat di menu SO", ErrorInfo.ErrorType.Critical)) : Return False
            count = Me.SelectRecord("COUNT", DbTable.DeliveryOrder & _NOLOCK, "*", DbColumns.ShipmentNo, EditedShipment.ShipmentNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Shipment " & EditedShipment.ShipmentName & " tidak bisa dihapus karena terdapat di menu DO", ErrorInfo.ErrorType.Critical)) : Return False
            count = Me.SelectRecord("COUNT", DbTable.Sales & _NOLOCK, "*", DbColumns.ShipmentNo, EditedShipment.ShipmentNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Shipment " & EditedShipment.ShipmentName & " tidak bisa dihapus karena terdapat di menu Penjualan", ErrorInfo.ErrorType.Critical)) : Return False
            ' A failed authorization returns Nothing, which the Boolean result turns into False.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Pengiriman, LoginUser) Then Return Nothing
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The old state is captured before the delete is queued, and it is both returned to
            ' the caller and logged.
            OldObject = GetOldObjectXML(EditedShipment.ShipmentNo.ToString, EnumSource.Shipment)
            AddDeleteTransactionObject(EditedShipment)
            If IsCommit Then InsertLog(EnumActionType.Delete, EditedShipment.ShipmentNo.ToString, Nothing, EnumSource.Shipment, "Pengiriman", Nothing, OldObject) : Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteShipmentFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Saves a customer type. When IsCommit is False (an update), each Update flag also queues a
    ''' bulk change to every Customer row with this CustomerTypeNo, pushing the type's defaults down
    ''' to those customers. All of it is committed together with the type row.
    ''' </summary>
    Public Function SaveCustomerType(ByVal NewCustomerType As CustomerType, ByVal UpdateCustomerPriceLevel As Boolean, ByVal UpdateCustomerDiscount As Boolean, ByVal UpdateTax As Boolean, ByVal UpdateTaxCalcType As Boolean, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewCustomerType.CustomerTypeNo.ToString, Nothing, EnumSource.CustomerType, "Tipe Pelanggan", Nothing, OldObject)
            Else
                ' Judging by the arguments, this sets Customer.SalesPriceLevel to PriceLevelNo
                ' where Customer.CustomerTypeNo matches.
                If UpdateCustomerPriceLevel Then AddUpdateQuery(DbTable.Customer, DbColumns.SalesPriceLevel, DbColumns.CustomerTypeNo, NewCustomerType.CustomerTypeNo, NewCustomerType.PriceLevelNo)
                If UpdateCustomerDiscount Then
                    ' UseFormula is converted to a string with CStr before it is passed on.
                    AddUpdateQuery(DbTable.Customer, DbColumns.UseFormula, DbColumns.CustomerTypeNo, NewCustomerType.CustomerTypeNo, CStr(NewCustomerType.UseFormula))
                    ' A formula that is Nothing or blank after Trim is written as DBNull. Example:
                    ' "  " trims to "", so the column is cleared rather than set to spaces. The
                    ' same rule applies to DefaultDiscount on the next line.
                    AddUpdateQuery(DbTable.Customer, DbColumns.DiscountFormula, DbColumns.CustomerTypeNo, NewCustomerType.CustomerTypeNo, If(NewCustomerType.DiscountFormula Is Nothing OrElse NewCustomerType.DiscountFormula.Trim = "", DBNull.Value, CObj(NewCustomerType.DiscountFormula)))
                    AddUpdateQuery(DbTable.Customer, DbColumns.DefaultDiscount, DbColumns.CustomerTypeNo, NewCustomerType.CustomerTypeNo, If(NewCustomerType.DefaultSalesDiscount Is Nothing OrElse NewCustomerType.DefaultSalesDiscount.Trim = "", DBNull.Value, CObj(NewCustomerType.DefaultSalesDiscount)))
                End If
                If UpdateTax Then
                    ' A nullable TaxNo without a value clears the customers' TaxNo by writing
                    ' DBNull.
                    If NewCustomerType.TaxNo.HasValue Then
                        AddUpdateQuery(DbTable.Customer, DbColumns.TaxNo, DbColumns.CustomerTypeNo, NewCustomerType.CustomerTypeNo, NewCustomerType.TaxNo)
                    Else
                        AddUpdateQuery(DbTable.Customer, DbColumns.TaxNo, DbColumns.CustomerTypeNo, NewCustomerType.CustomerTypeNo, DBNull.Value)
                    End If
                End If
                If UpdateTaxCalcType Then AddUpdateQuery(DbTable.Customer, DbColumns.TaxCalcTypeNo, DbColumns.CustomerTypeNo, NewCustomerType.CustomerTypeNo, NewCustomerType.TaxCalcTypeNo)
                ' On the update path the log entry is queued after the customer updates.
                InsertLog(EnumActionType.Update, NewCustomerType.CustomerTypeNo.ToString, Nothing, EnumSource.CustomerType, "Tipe Pelanggan", Nothing, OldObject)
            End If
            ' The type row itself is queued last on both paths, then everything is committed.
            AddInsertTransactionObject(NewCustomerType)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.SaveMasterFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a customer type. With IsCommit True the delete is refused while any Customer row
    ''' still uses the type, and authorization is then checked.
    ''' </summary>
    Public Function DeleteCustomerType(ByVal EditedCustomerType As CustomerType, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim LoginUser As User = Nothing
        If IsCommit Then
            Dim count As Double = 0
            count = Me.SelectRecord("COUNT", DbTable.Customer & _NOLOCK, DbColumns.CustomerTypeNo, DbColumns.CustomerTypeNo, EditedCustomerType.CustomerTypeNo)
            ' A count above zero raises DeleteFailed and returns False before any transaction is
            ' begun.
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Customer " & EditedCustomerType.CustomerTypeName & " tidak bisa dihapus karena terdapat di menu Tipe Pelanggan", ErrorInfo.ErrorType.Critical)) : Return False
            If Not CheckDeleteAuthorization(ModuleItemTypes.TipePelanggan, LoginUser) Then Return Nothing
        End If
        Try
            ' Delete steps as in DeleteTerm: snapshot, queue the delete, and log plus Commit only
            ' when IsCommit is True.
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedCustomerType.CustomerTypeNo.ToString, EnumSource.CustomerType)
            AddDeleteTransactionObject(EditedCustomerType)
            If IsCommit Then InsertLog(EnumActionType.Delete, EditedCustomerType.CustomerTypeNo.ToString, Nothing, EnumSource.CustomerType, "Tipe Pelanggan", Nothing, OldObject) : Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteMasterFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a transaction point type. With IsCommit True, the history check runs before the
    ''' system-record check. So a system type that already has history reports the history message.
    ''' </summary>
    Public Function DeleteTransactionPointType(ByVal EditedTransactionPointType As TransactionPointType, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim LoginUser As User = Nothing
        If IsCommit Then
            Dim count As Double = 0
            count = Me.SelectRecord("Count", DbTable.HistoryPoint & _NOLOCK, DbColumns.TransactionPointTypeNo, DbColumns.TransactionPointTypeNo, EditedTransactionPointType.TransactionPointTypeNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Tipe Poin " & EditedTransactionPointType.TransactionPointTypeName & " tidak bisa dihapus karena sudah ada history", ErrorInfo.ErrorType.Critical)) : Return False
            ' System types are refused with an error message on this path.
            If EditedTransactionPointType.IsSystem Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Tipe Poin " & EditedTransactionPointType.TransactionPointTypeName & " tidak bisa dihapus karena merupakan data sistem", ErrorInfo.ErrorType.Critical)) : Return False
            If Not CheckDeleteAuthorization(ModuleItemTypes.JenisTransaksiPoin, LoginUser) Then Return Nothing
        Else
            ' With IsCommit False, system types are refused silently: False is returned and no
            ' error is raised.
            If EditedTransactionPointType.IsSystem Then Return Nothing
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' The snapshot of the old row is taken before the delete is queued.
            OldObject = GetOldObjectXML(EditedTransactionPointType.TransactionPointTypeNo.ToString, EnumSource.TransactionPointType)
            AddDeleteTransactionObject(EditedTransactionPointType)
            If IsCommit Then InsertLog(EnumActionType.Delete, EditedTransactionPointType.TransactionPointTypeNo.ToString, Nothing, EnumSource.TransactionPointType, "Jenis Transaksi Point", Nothing, OldObject) : Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteMasterFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Saves a payment method and then queues each discount category in NewPaymentCategory under
    ''' it. The method and its categories are committed in one transaction.
    ''' </summary>
    Public Function SavePaymentMethode(ByVal NewMethode As PaymentMethod, ByVal NewPaymentCategory As List(Of PaymentMethodDiscountCategoryInherit), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewMethode.PaymentMethodNo.ToString, Nothing, EnumSource.PaymentMethode, "Payment Methode", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewMethode.PaymentMethodNo.ToString, Nothing, EnumSource.PaymentMethode, "Payment Methode", Nothing, OldObject)
            End If
            ' The method is queued before its categories.
            AddInsertTransactionObject(NewMethode)
            ' A Nothing list is allowed and queues only the method.
            If Not NewPaymentCategory Is Nothing Then
                For i As Integer = 0 To NewPaymentCategory.Count - 1
                    Dim PaymentMethodDiscountCategory As PaymentMethodDiscountCategoryInherit = NewPaymentCategory(i)
                    ' Each category is stamped with the parent's PaymentMethodNo before it is
                    ' queued, so it links to this method whatever number it carried before.
                    PaymentMethodDiscountCategory.PaymentMethodNo = NewMethode.PaymentMethodNo
                    AddInsertTransactionObject(PaymentMethodDiscountCategory)
                Next
            End If
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.SaveMasterFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a payment method, refusing with IsCommit True while POSSales or POSMultiPayment rows
    ''' reference it. Its discount categories are removed in the same transaction.
    ''' </summary>
    Public Function DeletePaymentMethode(ByVal EditedMethode As PaymentMethod, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim LoginUser As User = Nothing
        If IsCommit Then
            Dim count As Double = 0
            count = Me.SelectRecord("Count", DbTable.POSSales & _NOLOCK, DbColumns.PaymentMethodNo, DbColumns.PaymentMethodNo, EditedMethode.PaymentMethodNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Metode Pembayaran " & EditedMethode.PaymentMethodName & " tidak bisa dihapus karena terdapat di menu POS Sales", ErrorInfo.ErrorType.Critical)) : Return False
            ' The multi-payment check reports the same POS Sales message as the previous check.
            count = Me.SelectRecord("Count", DbTable.POSMultiPayment & _NOLOCK, DbColumns.PaymentMethodNo, DbColumns.PaymentMethodNo, EditedMethode.PaymentMethodNo)
            If count > 0 Then OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteFailed, "Metode Pembayaran " & EditedMethode.PaymentMethodName & " tidak bisa dihapus karena terdapat di menu POS Sales", ErrorInfo.ErrorType.Critical)) : Return False
            If Not CheckDeleteAuthorization(ModuleItemTypes.PaymentMethode, LoginUser) Then Return Nothing
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedMethode.PaymentMethodNo.ToString, EnumSource.PaymentMethode)
            AddDeleteTransactionObject(EditedMethode)
            ' Every PaymentMethodDiscountCategory row with this PaymentMethodNo is deleted
            ' together with the method. These are the child rows SavePaymentMethode inserts.
            AddDeleteQuery(DbTable.PaymentMethodDiscountCategory, DbColumns.PaymentMethodNo, EditedMethode.PaymentMethodNo)
            ' Log and Commit run only with IsCommit True. Otherwise the queued deletes stay
            ' uncommitted in this method.
            If IsCommit Then InsertLog(EnumActionType.Delete, EditedMethode.PaymentMethodNo.ToString, Nothing, EnumSource.PaymentMethode, "Payment Methode", Nothing, OldObject) : Commit()
            Return True
        Catch ex As Exception
            RollBack()
            ' Failures roll back both the method delete and the category delete, then report
            ' DeleteMasterFailed.
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.EnumErrorCodeType.DeleteMasterFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
End Class
End Namespace
