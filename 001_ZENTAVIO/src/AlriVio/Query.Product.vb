' Saves and deletes product records, and deletes advance reports, through the shared SQL framework
' that this partial Query class inherits. Each public method runs the same way: business checks
' first, then BeginTransaction, a snapshot or log entry, queued inserts or deletes, and Commit.
' The IsCommit flag separates a standalone call from one made inside a larger operation. A
' standalone call runs the reference and authorization checks, writes the log and commits.
' Failures are reported through OnErrorOccured with a False result rather than a thrown exception,
' and a failed transaction is rolled back first.
Imports System.Transactions
Imports ZENTAVIO.CalcEngine
Imports ZENTAVIO.IxroRel.Windows.Forms
Imports System.Web
Imports PelsanixLogger = ZENTAVIO.IxroRel.Logger
Imports PelsanixCrypt = ZENTAVIO.IxroRel.Crypt
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio


Namespace AlriVio
    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework


        ''' <summary>
        ''' Saves a new product with all its child rows as one unit of work and returns True on
        ''' success. With IsCommit True it opens its own transaction and logs an Insert. With
        ''' IsCommit False no transaction is started here and an Update is always logged, whatever
        ''' CreateLog says. CommitSave False skips the final Commit, so the caller decides when to
        ''' commit. OldProduct is not read in this method. On any exception the Catch rolls back and
        ''' reports the error, and the function then returns False, the default value of a Boolean
        ''' function.
        ''' </summary>
        Public Function SaveProduct(NewProduct As Product, Productunit As List(Of ProductUnit), ProducTPhoto As List(Of ProductPhoto), SalesPriceLevel As List(Of SalesPriceLevel), ProductDetail As List(Of ProductDetail), proLang As List(Of ProductLanguage), ColumnReferenceValues As List(Of ColumnReferencesValue), ProductCombinationData As List(Of ProductCombination), ProductcombinationDetailData As List(Of ProductCombinationDetail), ProductCustomerType As List(Of ProductCustomerType), ByRef OldObject As XElement, IsCommit As Boolean, Optional CommitSave As Boolean = True, Optional CreateLog As Boolean = True, Optional OldProduct As Product = Nothing) As Boolean

            Try
                If IsCommit Then
                    BeginTransaction()
                    ' Reads the product by ProductNo with the _XLOCK hint inside the transaction
                    ' just opened, before any log or insert is written.
                    Dim CheckProduct As Product = SelectObject(Of Product)(DbColumns.ProductNo, NewProduct.ProductNo, _XLOCK)
                    ' CreateLog is only checked on the IsCommit path. Group products are logged
                    ' under the ProductGroup source and every other type under Product, so the two
                    ' stay apart in the log.
                    If CreateLog Then
                        If NewProduct.ProductTypeNo = EnumProductType.Group Then
                            InsertLog(EnumActionType.Insert, NewProduct.ProductNo, NewProduct.ProductID, EnumSource.ProductGroup, "Product Group", Nothing, OldObject)
                        Else
                            InsertLog(EnumActionType.Insert, NewProduct.ProductNo, NewProduct.ProductID, EnumSource.Product, "Product", Nothing, OldObject)
                        End If
                    End If
                Else
                    ' On the non-committing path the log entry is always written, and as an Update
                    ' rather than an Insert.
                    If NewProduct.ProductTypeNo = EnumProductType.Group Then
                        InsertLog(EnumActionType.Update, NewProduct.ProductNo, NewProduct.ProductID, EnumSource.ProductGroup, "Product Group", Nothing, OldObject)
                    Else
                        InsertLog(EnumActionType.Update, NewProduct.ProductNo, NewProduct.ProductID, EnumSource.Product, "Product", Nothing, OldObject)
                    End If
                End If

                ' Pending quantities are recalculated from the database and replace any values the
                ' caller supplied. Each call passes "SUM" with a TotalQty-minus-done expression
                ' and a ProductNo filter. For example, detail rows 10/4 and 5/5 give 6 + 0 = 6.
                ' The result is then rounded to four decimals.
                NewProduct.QtyPO = RoundDecimal(New Decimal(SelectRecord("SUM", DbTable.PurchaseOrderDetail, DbColumns.TotalQty & "-" & DbColumns.QtyReceived, DbColumns.ProductNo, NewProduct.ProductNo)), 4)
                NewProduct.QtySO = RoundDecimal(New Decimal(SelectRecord("SUM", DbTable.SalesOrderDetail, DbColumns.TotalQty & "-" & DbColumns.QtyShipped, DbColumns.ProductNo, NewProduct.ProductNo)), 4)
                NewProduct.QtyReceived = RoundDecimal(New Decimal(SelectRecord("SUM", DbTable.PurchaseDetail, DbColumns.TotalQty & "-" & DbColumns.QtyReceived, DbColumns.ProductNo, NewProduct.ProductNo)), 4)
                NewProduct.QtyShipped = RoundDecimal(New Decimal(SelectRecord("SUM", DbTable.SalesDetail, DbColumns.TotalQty & "-" & DbColumns.QtyShipped, DbColumns.ProductNo, NewProduct.ProductNo)), 4)

                ' A ParentProductNo that is Nothing, empty or only spaces is treated as having no
                ' parent, so the product becomes a root at level 0.
                If NewProduct.ParentProductNo IsNot Nothing AndAlso NewProduct.ParentProductNo.Trim() <> "" Then
                    ' The parent is looked up without a lock hint. If no row matches, the product
                    ' is quietly made top-level instead of failing.
                    Dim ParentProduct As Product = SelectObject(Of Product)(DbColumns.ProductNo, NewProduct.ParentProductNo, "")
                    If ParentProduct Is Nothing Then
                        NewProduct.LevelNo = 0
                        NewProduct.ParentProductNo = Nothing
                    Else
                        Dim RowCOGSAvg As Double = 0
                        ' A parent that already has COGS average rows is rejected. RollBack runs
                        ' before the error is raised, so nothing queued or logged so far is kept.
                        RowCOGSAvg = SelectRecord("Count", DbTable.COGSAverage & _NOLOCK, DbColumns.No, DbColumns.ProductNo, ParentProduct.ProductNo)
                        If RowCOGSAvg > 0 Then
                            RollBack()
                            OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, "Parent Telah Memiliki Histori", ErrorInfo.ErrorType.Critical))
                            Return False
                        End If

                        Dim RowsCOGSFIFO As Double = 0
                        ' The same rule applies to FIFO cost rows. Either kind of cost history on
                        ' the parent blocks adding a child.
                        RowsCOGSFIFO = SelectRecord("Count", DbTable.COGSFifo & _NOLOCK, DbColumns.FIFONo, DbColumns.ProductNo, ParentProduct.ProductNo)
                        If RowsCOGSFIFO > 0 Then
                            RollBack()
                            OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, "Parent Telah Memiliki Histori", ErrorInfo.ErrorType.Critical))
                            Return False
                        End If

                        ' The level is one deeper than the parent: a parent at level 2 gives a
                        ' child at level 3. The parent's TotalChild counter goes up by 1, and
                        ' DeleteProduct takes it back down by 1 and refuses to delete while the
                        ' counter is above 0.
                        NewProduct.LevelNo = ParentProduct.LevelNo + 1
                        AddIncrementUpdate(DbTable.Product, DbColumns.TotalChild, DbColumns.ProductNo, NewProduct.ParentProductNo, 1)
                    End If
                Else
                    NewProduct.LevelNo = 0
                End If

                ' The product row is queued before its units, details and other child rows.
                AddInsertTransactionObject(NewProduct)

                If ProducTPhoto IsNot Nothing Then
                    ' Photos, price levels, languages, column references and customer types are
                    ' inserted as given. Their ProductNo is not stamped here, so the caller must
                    ' set it.
                    BulkInsertObject(ProducTPhoto.ToArray)
                End If


                ' The price-level list is used without a Nothing check. A Nothing list throws,
                ' which lands in the Catch and rolls the whole save back.
                BulkInsertObject(SalesPriceLevel.ToArray)

                ' Extra units are only saved when the product has a non-blank base unit. Each one
                ' is stamped with the new ProductNo before it is queued.
                If NewProduct.Unit IsNot Nothing AndAlso NewProduct.Unit.Trim <> "" Then
                    If Productunit IsNot Nothing Then
                        For Idx = 0 To Productunit.Count - 1
                            Dim p As ProductUnit = Productunit(Idx)
                            p.ProductNo = NewProduct.ProductNo
                            AddInsertTransactionObject(p)
                        Next
                    End If
                End If

                If ProductDetail IsNot Nothing Then
                    ' All component item numbers are collected first so that their products and
                    ' units load in two batch queries. Each detail is then matched in memory
                    ' instead of querying once per row.
                    Dim ParentItemUnit() As String = ProductDetail.Select(Function(p) p.ItemNo).ToArray
                    Dim ParentList As List(Of Product) = SelectProductsFromSource(ParentItemUnit)
                    Dim ParentItemUnitList As List(Of ProductUnit) = SelectProductsUnitFromSource(ParentItemUnit)

                    For Idx = 0 To ProductDetail.Count - 1


                        Dim ParentItemNo As ProductDetail = ProductDetail(Idx)
                        Dim ParentItem As Product = Nothing
                        ' Picks the first loaded product whose ProductNo equals this detail's
                        ' ItemNo. It stays Nothing when none matches.
                        Dim ParentItems = From p In ParentList Where p.ProductNo = ParentItemNo.ItemNo Select p
                        If ParentItems.Count > 0 Then ParentItem = ParentItems.ToList(0)
                        Dim ParentItemUnits As List(Of ProductUnit) = (From p In ParentItemUnitList Where p.ProductNo = ParentItemNo.ItemNo).ToList


                        ' Resolves the unit for this detail. A blank name falls back to the
                        ' component's base unit with factor 1. A name equal to the base unit,
                        ' ignoring case, also gets factor 1. Otherwise the name is looked up among
                        ' the component's extra units. A Nothing UnitName skips the first two
                        ' branches and goes straight to that lookup.
                        If ParentItemNo.UnitName IsNot Nothing AndAlso ParentItemNo.UnitName.Trim = "" Then
                            ParentItemNo.UnitName = ParentItem.Unit
                            ParentItemNo.ConvertionValue = 1
                        ElseIf ParentItemNo.UnitName IsNot Nothing AndAlso ParentItemNo.UnitName.ToUpper = ParentItem.Unit.ToUpper Then
                            ParentItemNo.ConvertionValue = 1
                        Else
                            ' This match uses plain = and so is case-sensitive, unlike the
                            ' base-unit check above. A name with no matching unit is replaced by
                            ' the base unit with factor 1.
                            Dim ItemUnit = From p As ProductUnit In ParentItemUnits Where p.UnitName = ParentItemNo.UnitName
                            If ItemUnit.Count > 0 Then
                                ParentItemNo.ConvertionValue = ItemUnit.ToList(0).ConvertionValue
                            Else
                                ParentItemNo.UnitName = ParentItem.Unit
                                ParentItemNo.ConvertionValue = 1
                            End If
                        End If

                        ' Qty is only rounded. TotalQty is scaled to the base unit in place, so on
                        ' entry it must be in the chosen unit. For example, 2 of a unit with
                        ' factor 12 is stored as 24.0000.
                        ParentItemNo.Qty = RoundDecimal(ParentItemNo.Qty, 4)
                        ParentItemNo.TotalQty = RoundDecimal(ParentItemNo.TotalQty * ParentItemNo.ConvertionValue, 4)

                        AddInsertTransactionObject(ParentItemNo)
                    Next
                End If

                If proLang IsNot Nothing Then
                    BulkInsertObject(proLang.ToArray)
                End If

                If ColumnReferenceValues IsNot Nothing AndAlso ColumnReferenceValues.Count > 0 Then
                    BulkInsertObject(ColumnReferenceValues.ToArray)
                End If

                If ProductCombinationData IsNot Nothing AndAlso ProductCombinationData.Count > 0 Then
                    ' Combination rows and combination detail rows are both stamped with the new
                    ' ProductNo before their bulk inserts, so the caller does not have to set it.
                    For Each data As ProductCombination In ProductCombinationData
                        data.ProductNo = NewProduct.ProductNo
                    Next
                    BulkInsertObject(ProductCombinationData.ToArray)
                End If
                If ProductcombinationDetailData IsNot Nothing AndAlso ProductcombinationDetailData.Count > 0 Then
                    For Each data As ProductCombinationDetail In ProductcombinationDetailData
                        data.ProductNo = NewProduct.ProductNo
                    Next
                    BulkInsertObject(ProductcombinationDetailData.ToArray)
                End If

                If ProductCustomerType IsNot Nothing AndAlso ProductCustomerType.Count > 0 Then
                    BulkInsertObject(ProductCustomerType.ToArray)
                End If

                ' Commit runs only when CommitSave is True. Otherwise the work stays pending for
                ' the caller to commit.
                If CommitSave = True Then
                    Commit()
                End If
                Return True
            Catch ex As Exception
                ' Any failure in the steps above, including bad input such as a missing component,
                ' ends here. The transaction is rolled back and the error is raised as
                ' DataNotSavedBySystem.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DataNotSavedBySystem, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function




        ''' <summary>
        ''' Deletes a product together with its dependent rows. With IsCommit True it first checks a
        ''' long list of tables that reference the product, then checks delete rights, and finally
        ''' commits and logs. With IsCommit False all those checks, the warehouse cleanup, the log
        ''' and the Commit are skipped: the queued deletes are executed inside the transaction and
        ''' left uncommitted here. It returns True on success and False on a rejected check or an
        ''' exception.
        ''' </summary>
        Public Function DeleteProduct(EditedProduct As Product, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            Dim Au As User = Nothing
            If IsCommit Then
                ' A product that still has children cannot be deleted, because TotalChild is the
                ' counter that SaveProduct raises for each child.
                If EditedProduct.TotalChild > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena Memiliki Sub", ErrorInfo.ErrorType.Critical))
                    Return False
                End If


                ' Each block below counts rows that reference this ProductNo in one table, read
                ' with the _NOLOCK suffix. The first table with a hit stops the delete with a
                ' message naming that area. These checks run before any transaction is opened, so
                ' nothing needs rolling back.
                Dim RowsSalesDetail As Double = 0
                RowsSalesDetail = SelectRecord("Count", DbTable.POSSalesDetail & _NOLOCK, DbColumns.SalesDetailNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsSalesDetail > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di POS Sales", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsProductDetail As Double = 0
                ' Here ItemNo is both the counted column and the filter. The check finds the
                ' product used as a component inside some other product's detail, not the
                ' product's own components.
                RowsProductDetail = SelectRecord("Count", DbTable.ProductDetail & _NOLOCK, DbColumns.ItemNo, DbColumns.ItemNo, EditedProduct.ProductNo)
                If RowsProductDetail > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di produk grup", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsWarehouseTransferDetail As Double = 0
                RowsWarehouseTransferDetail = SelectRecord("Count", DbTable.WarehouseTransferDetail & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsWarehouseTransferDetail > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di mutasi", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsCOGSAvg As Double = 0
                RowsCOGSAvg = SelectRecord("Count", DbTable.COGSAverage & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsCOGSAvg > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di transaksi", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsCOGSFIFO As Double = 0
                RowsCOGSFIFO = SelectRecord("Count", DbTable.COGSFifo & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsCOGSFIFO > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di transaksi", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsShipmentDetail As Double = 0
                RowsShipmentDetail = SelectRecord("Count", DbTable.ShippingDetails & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsShipmentDetail > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di menu shipping", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsReceivingDetail As Double = 0
                RowsReceivingDetail = SelectRecord("Count", DbTable.ReceivingDetail & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsReceivingDetail > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di receiving", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsWorkOrderDetail As Double = 0
                RowsWorkOrderDetail = SelectRecord("Count", DbTable.WorkOrderDetail & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsWorkOrderDetail > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di WO", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsWorkOrderMaterial As Double = 0
                RowsWorkOrderMaterial = SelectRecord("Count", DbTable.WorkOrderMaterial & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsWorkOrderMaterial > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di material WO", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsMaterialReleaseDetail As Double = 0
                RowsMaterialReleaseDetail = SelectRecord("Count", DbTable.MaterialReleaseDetail & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsMaterialReleaseDetail > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di menu material release", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsMaterialResultDetail As Double = 0
                RowsMaterialResultDetail = SelectRecord("Count", DbTable.MaterialResultDetail & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsMaterialResultDetail > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di material result", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsItemTransferIn As Double = 0
                RowsItemTransferIn = SelectRecord("Count", DbTable.ItemTransferInDetail & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsItemTransferIn > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di barang masuk", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsItemTransferOut As Double = 0
                RowsItemTransferOut = SelectRecord("Count", DbTable.ItemTransferOutDetail & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsItemTransferOut > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di barang keluar", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsProductIN As Double = 0
                RowsProductIN = SelectRecord("Count", DbTable.ProductionDetail & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsProductIN > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di produksi", ErrorInfo.ErrorType.Critical))
                    Return False
                End If


                Dim RowsProductResult As Double = 0
                RowsProductResult = SelectRecord("Count", DbTable.ProductionResult & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsProductResult > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di produksi", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsBOMHeader As Double = 0
                RowsBOMHeader = SelectRecord("Count", DbTable.BillOfMaterial & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsBOMHeader > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di BOM", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsBOMDetail As Double = 0
                RowsBOMDetail = SelectRecord("Count", DbTable.BillOfMaterialDetail & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsBOMDetail > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di BOM", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim RowsProductSN As Double = 0
                RowsProductSN = SelectRecord("Count", DbTable.ProductSerialNumber & _NOLOCK, DbColumns.ProductNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsProductSN > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di SN", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                ' A ticket that refers to the product also blocks the delete. This is the last
                ' reference check before authorization.
                Dim RowsTicket As Double = 0
                RowsTicket = SelectRecord("Count", DbTable.Ticket & _NOLOCK, DbColumns.TicketNo, DbColumns.ProductNo, EditedProduct.ProductNo)
                If RowsTicket > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedProduct.ProductName + " tidak bisa dihapus karena terdapat di Ticket", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                ' Authorization is checked per product type, and only after every reference check
                ' has passed. A type number outside these four goes through with no authorization
                ' check.
                If EditedProduct.ProductTypeNo = EnumProductType.Inventory Then
                    If Not CheckDeleteAuthorization(ModuleItemTypes.Persediaan, Au) Then
                        Return False
                    End If
                ElseIf EditedProduct.ProductTypeNo = EnumProductType.NonInventory Then
                    If Not CheckDeleteAuthorization(ModuleItemTypes.NonPersediaan, Au) Then
                        Return False
                    End If
                ElseIf EditedProduct.ProductTypeNo = EnumProductType.Service Then
                    If Not CheckDeleteAuthorization(ModuleItemTypes.Jasa, Au) Then
                        Return False
                    End If
                ElseIf EditedProduct.ProductTypeNo = EnumProductType.Group Then
                    If Not CheckDeleteAuthorization(ModuleItemTypes.ProductGroup, Au) Then
                        Return False
                    End If
                End If
            End If

            Try
                BeginTransaction()

                ' The XML snapshot is taken before anything is deleted, so the log receives the
                ' record's state as it was before removal.
                If EditedProduct.ProductTypeNo = EnumProductType.Group Then
                    OldObject = GetOldObjectXML(EditedProduct.ProductNo, EnumSource.ProductGroup)
                Else
                    OldObject = GetOldObjectXML(EditedProduct.ProductNo, EnumSource.Product)
                End If

                ' Re-reads the product inside the transaction. ParentProductNo and ProductTypeNo
                ' used below come from the stored row, not from the caller's object. If the row is
                ' gone, the next line throws and the Catch rolls back.
                EditedProduct = SelectObject(Of Product)(DbColumns.ProductNo, EditedProduct.ProductNo, _XLOCK)

                If Not EditedProduct.ParentProductNo Is Nothing Then
                    ' Undoes the +1 that SaveProduct added to the parent's TotalChild, keeping the
                    ' parent's child counter in step with its real children.
                    AddIncrementUpdate(DbTable.Product, DbColumns.TotalChild, DbColumns.ProductNo, EditedProduct.ParentProductNo, -1)
                End If

                ' Single quotes are doubled because the value is placed inside quoted SQL text.
                ' For example, AB'1 becomes AB''1. A Nothing ProductNo becomes an empty string.
                Dim SafeProductNo As String = If(EditedProduct.ProductNo, "").Replace("'", "''")

                AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.ProductCombination, DbColumns.ProductNo, "'" & SafeProductNo & "'"))
                AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.ProductCombinationDetail, DbColumns.ProductNo, "'" & SafeProductNo & "'"))

                AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.SalesPriceLevel, DbColumns.ProductNo, "'" & SafeProductNo & "'"))

                AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.ProductUnit, DbColumns.ProductNo, "'" & SafeProductNo & "'"))

                AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.ProductPhoto, DbColumns.ProductNo, "'" & SafeProductNo & "'"))

                ' Removes the product's own component rows, keyed by ProductNo. The reference
                ' check earlier looked at the ItemNo side of the same table.
                AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.ProductDetail, DbColumns.ProductNo, "'" & SafeProductNo & "'"))
                AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.ProductLanguage, DbColumns.ProductNo, "'" & SafeProductNo & "'"))

                ' Column reference values are tied to the product through RefNo rather than
                ' ProductNo.
                AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.ColumnReferencesValue, DbColumns.RefNo, "'" & SafeProductNo & "'"))

                AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.ProductCustomerType, DbColumns.ProductNo, "'" & SafeProductNo & "'"))

                ' The product row itself is queued after all its child-row deletes.
                AddDeleteTransactionObject(EditedProduct)
                If IsCommit Then
                    ' Warehouse stock rows are removed only on the committing path. Execute then
                    ' Clear runs the queued statements once and empties the queue before the log
                    ' and Commit.
                    AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.WarehouseItem, DbColumns.ProductNo, "'" & SafeProductNo & "'"))
                    AddQueryStatement(String.Format("DELETE FROM {0} WHERE {1}={2}", DbTable.WarehouseItemsCombination, DbColumns.ProductNo, "'" & SafeProductNo & "'"))
                    ExecuteQueryStatement()
                    ClearQueryStatement()

                    ' The log is written only after every queued delete has executed without
                    ' error, and before Commit.
                    If EditedProduct.ProductTypeNo = EnumProductType.Group Then
                        InsertLog(EnumActionType.Delete, EditedProduct.ProductNo, EditedProduct.ProductID, EnumSource.ProductGroup, "Product Group", Nothing, OldObject)
                    Else
                        InsertLog(EnumActionType.Delete, EditedProduct.ProductNo, EditedProduct.ProductID, EnumSource.Product, "Product", Nothing, OldObject)
                    End If


                    Commit()
                Else
                    ' On the non-committing path the statements are executed but not committed.
                    ' The transaction opened above is left for the caller to finish.
                    ExecuteQueryStatement()
                    ClearQueryStatement()
                End If
                Return True
            Catch ex As Exception
                ' Rolls back every executed delete and reports DataNotDeletedBySystem. The
                ' function then returns False by default.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DataNotDeletedBySystem, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try

        End Function

        ''' <summary>
        ''' Deletes one advance report record. With IsCommit True it first refuses the delete when
        ''' any role still refers to the report, then checks delete rights, and after the delete it
        ''' logs and commits. With IsCommit False only the snapshot and the queued delete run, and
        ''' Commit is left to the caller. Unlike the product methods, its Catch returns False
        ''' explicitly and reports UnknownError.
        ''' </summary>
        Public Function DeleteAdvanceReport(EditedAdvanceReport As AdvanceReport, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            Dim Au As User = Nothing
            If IsCommit Then
                Dim RowsRoleAdvanceReport As Double = 0
                ' A report still assigned to a role cannot be deleted. This check runs before the
                ' authorization check and before any transaction is opened.
                RowsRoleAdvanceReport = SelectRecord("Count", DbTable.RoleAdvanceReport & _NOLOCK, DbColumns.AdvanceReportNo, DbColumns.AdvanceReportNo, EditedAdvanceReport.AdvanceReportNo)
                If RowsRoleAdvanceReport > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorCodes.BusinessLogicError, EditedAdvanceReport.AdvanceReportName + " tidak bisa dihapus karena terdapat di Role", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                If Not CheckDeleteAuthorization(ModuleItemTypes.AdvanceReport, Au) Then
                    Return False
                End If
            End If

            Try
                BeginTransaction()

                ' The snapshot is taken before the delete is queued, so the log holds the record
                ' as it was. The numeric key is converted to text for both the snapshot and the
                ' log.
                OldObject = GetOldObjectXML(EditedAdvanceReport.AdvanceReportNo.ToString, EnumSource.AdvanceReport)

                AddDeleteQuery(DbTable.AdvanceReport, DbColumns.AdvanceReportNo, EditedAdvanceReport.AdvanceReportNo)

                ' The log entry and Commit happen only on the committing path. The same key is
                ' passed to InsertLog as both the record number and the record ID.
                If IsCommit Then
                    InsertLog(EnumActionType.Delete, EditedAdvanceReport.AdvanceReportNo.ToString, EditedAdvanceReport.AdvanceReportNo.ToString, EnumSource.AdvanceReport, "Advance Report", Nothing, OldObject)

                    Commit()
                End If
                Return True
            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(ErrorCodes.UnknownError, ex.Message, ErrorInfo.ErrorType.Critical))
                Return False
            End Try

        End Function

    End Class
End Namespace
