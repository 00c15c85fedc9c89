' Bulk group reassignments, point resets, product-combination quantity adjustments and
' header-with-detail saves and deletes for several document types, all built on the transaction
' inherited from SQLFramework. Each public method follows one flow: open a transaction, add
' update, delete or insert work plus a log entry, call Commit and return True; any exception
' instead calls RollBack, raises OnErrorOccured and returns False. The two private helpers never
' begin or commit a transaction themselves, so their work lands in whatever transaction the caller
' has already opened. The Save and Delete methods take an IsCommit flag that decides whether
' authorization, logging and Commit happen inside the call.
Imports System.Data.SqlClient
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "variable"
#End Region

#Region "Function"
    ''' <summary>
    ''' Makes the team's membership equal to SalesmanList. Unlike the customer, supplier and product
    ''' methods below, an empty list does not return early: the clearing step still runs, so the
    ''' team ends with no salesmen.
    ''' </summary>
    Public Function UpdateSalesTeamGroup(SalesTeam As SalesTeam, SalesmanList As List(Of Salesman)) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' Set to DBNull on every salesman whose SalesTeamNo is this team, before the loop
            ' reassigns the listed ones. Reversing the order would wipe the new assignments,
            ' leaving the team empty.
            AddUpdateQuery(DbTable.Salesman, _
                           DbColumns.SalesTeamNo, _
                           DbColumns.SalesTeamNo, _
                           SalesTeam.SalesTeamNo, _
                           DBNull.Value)
            ' Each listed salesman gets its own log entry and its own update keyed on SalesmanNo,
            ' even one already in the team.
            For i = 0 To SalesmanList.Count - 1
                Dim x As Salesman = SalesmanList(i)
                InsertLog(EnumActionType.Update, x.SalesmanNo, x.SalesmanID, Query.EnumSource.Salesman, "Sales Team", Nothing, Nothing)
                AddUpdateQuery(DbTable.Salesman, _
                               DbColumns.SalesTeamNo, _
                               DbColumns.SalesmanNo, _
                               x.SalesmanNo, _
                               SalesTeam.SalesTeamNo)
            Next

            ' Commit is reached only if every queued call succeeded; one exception rolls back the
            ' clearing step and all reassignments together.
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(15, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        ' Reached only after the catch block has rolled back and reported error 15 as Critical.
        Return False
    End Function
    ''' <summary>
    ''' Moves the listed customers to CustomerType in one statement. Unlike UpdateSalesTeamGroup,
    ''' customers already holding this type but not in the list keep it.
    ''' </summary>
    Public Function UpdateCustomerType(CustomerType As CustomerType, CustomerList As List(Of CustomerChecked)) As Boolean
        Try
            Dim CustomerNo As String = ""
            If CustomerList.Count > 0 Then
                ' Each single quote in a customer number is doubled so it stays inside its string
                ' literal, e.g. O'B becomes O''B.
                Dim k = From p In CustomerList Select Replace(p.CustomerNo, "'", "''")
                CustomerNo = String.Join("','", k.ToArray())
                ' Numbers C1 and O'B give C1','O''B after the join, then the clause " IN
                ' ('C1','O''B')", which is appended to the CustomerNo column name as the update's
                ' criteria.
                CustomerNo = " IN ('" & CustomerNo & "')"
            Else
                ' With no customers nothing is opened or logged, and the call still counts as
                ' success.
                Return True
            End If
            BeginTransaction(_TransactionIsoLevel)
            AddUpdateQuery(DbTable.Customer,
                           DbColumns.CustomerTypeNo,
                           CustomerType.CustomerTypeNo,
                           DbColumns.CustomerNo & CustomerNo)

            ' The log text carries the whole IN clause, so its length grows with the number of
            ' customers.
            InsertLog(EnumActionType.Update, Nothing, Nothing, Nothing, "customer type dengan no customer " & CustomerNo, Nothing, Nothing)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(15, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Same flow as UpdateCustomerType, applied to suppliers and their SupplierNo: quotes doubled,
    ''' numbers joined into one IN clause, True on an empty list.
    ''' </summary>
    Public Function UpdateSupplierType(SupplierType As SupplierType, SupplierList As List(Of SupplierChecked)) As Boolean
        Try
            Dim SupplierNo As String = ""
            If SupplierList.Count > 0 Then
                Dim k = From p In SupplierList Select Replace(p.SupplierNo, "'", "''")
                SupplierNo = String.Join("','", k.ToArray())
                SupplierNo = " IN ('" & SupplierNo & "')"
            Else
                Return True
            End If
            BeginTransaction(_TransactionIsoLevel)
            AddUpdateQuery(DbTable.Supplier,
                           DbColumns.SupplierTypeNo,
                           SupplierType.SupplierTypeNo,
                           DbColumns.SupplierNo & SupplierNo)

            InsertLog(EnumActionType.Update, Nothing, Nothing, Nothing, "supplier type dengan no supplier " & SupplierNo, Nothing, Nothing)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(15, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Builds one history row for a combination from the given reference and quantities. Nothing is
    ''' written here; the row is handed to AddInsertTransactionObject inside the caller's open
    ''' transaction.
    ''' </summary>
    Private Sub CreateCombinationHistory(RefDate As Date, _
                                         CombinationNo As Long, _
                                         ProductNo As String, _
                                         SourceNo As EnumSource, _
                                         RefNo As String, _
                                         RefDetailNo As String, _
                                         QtyIn As Decimal, _
                                         QtyOut As Decimal)
        Dim Item As New ProductCombinationHistory
        Item.CombinationNo = CombinationNo
        Item.ProductNo = ProductNo
        Item.QtyIn = QtyIn
        Item.QtyOut = QtyOut
        Item.RefDate = RefDate
        Item.RefDetailNo = RefDetailNo
        Item.RefNo = RefNo
        Item.SourceNo = SourceNo
        AddInsertTransactionObject(Item)
    End Sub
    ''' <summary>
    ''' Adjusts a combination's quantity columns by deltas, not absolute values: each column becomes
    ''' itself plus the argument. Omitted optional quantities default to 0, so those columns keep
    ''' their value. If a warehouse is given, the same deltas are also applied to that warehouse's
    ''' row.
    ''' </summary>
    Private Sub UpdateCombinationQty(CombinationNo As Long, _
                                     ProductNo As String, _
                                     Optional Qty As Decimal = 0, _
                                     Optional QtyPO As Decimal = 0, _
                                     Optional QtySO As Decimal = 0, _
                                     Optional QtyRI As Decimal = 0, _
                                     Optional QtyDO As Decimal = 0, _
                                     Optional QtyTransfer As Decimal = 0, _
                                     Optional QtyShipped As Decimal = 0, _
                                     Optional QtyReceived As Decimal = 0, _
                                     Optional WarehouseNo As String = Nothing, _
                                     Optional LastPurchasePrice As Nullable(Of Decimal) = Nothing, _
                                     Optional LastSalesPrice As Nullable(Of Decimal) = Nothing)
        'combination
        Dim SqlUpdate = "UPDATE {0} SET {1}={1}+{2},{3}={3}+{4},{5}={5}+{6},{7}={7}+{8},{9}={9}+{10},{11}={11}+{12},{13}={13}+{14},{15}={15}+{16} "
        Dim SqlCriteria As String
        ' With Qty 5 and QtySO -5, the SET list reads Qty=Qty+5,QtySO=QtySO+-5, which SQL
        ' evaluates as subtracting 5. The other six columns get +0.
        Dim Query As String = String.Format(SqlUpdate, DbTable.ProductCombination, DbColumns.Qty, Qty, DbColumns.QtyPO, QtyPO, DbColumns.QtySO, QtySO, DbColumns.QtyRI, QtyRI, DbColumns.QtyDO, QtyDO, DbColumns.QtyTrf, QtyTransfer, DbColumns.QtyShipped, QtyShipped, DbColumns.QtyReceived, QtyReceived)
        SqlCriteria = String.Format(" WHERE {0}={1}", DbColumns.CombinationNo, CombinationNo)
        ' Prices are absolute assignments, appended only when supplied. They go after the quantity
        ' list and before the WHERE clause, which is why the criteria are held apart and appended
        ' last.
        If LastPurchasePrice.HasValue Then
            Query &= String.Format(",{0}={1}", DbColumns.LastPurchasePrice, LastPurchasePrice.Value)
        End If
        If LastSalesPrice.HasValue Then
            Query &= String.Format(",{0}={1}", DbColumns.LastSalesPrice, LastSalesPrice.Value)
        End If
        Query &= SqlCriteria
        AddQuery(Query, Nothing)

        ' A Nothing, empty or whitespace-only warehouse number skips the per-warehouse update
        ' entirely.
        If WarehouseNo IsNot Nothing AndAlso WarehouseNo.Trim <> "" Then
            ' Looks up the existing warehouse row first to decide between adding deltas and
            ' inserting a new row. Quotes in the warehouse number are doubled for the literal.
            Dim Combination = SelectObject(Of WarehouseItemsCombination)("SELECT * FROM " & DbTable.WarehouseItemsCombination & " WHERE " & DbColumns.CombinationNo & "=" & CombinationNo & " AND " & DbColumns.WarehouseNo & "='" & WarehouseNo.Replace("'", "''") & "'")
            If Combination IsNot Nothing Then
                ' Same eight delta assignments as the combination update, restricted to this
                ' combination and warehouse.
                Dim SqlQuery = "UPDATE {0} SET {1}={1}+{2},{3}={3}+{4},{5}={5}+{6},{7}={7}+{8},{9}={9}+{10},{11}={11}+{12},{13}={13}+{14},{15}={15}+{16} WHERE {17}={18} AND {19}='{20}'"
                Query = String.Format(SqlQuery, DbTable.WarehouseItemsCombination, DbColumns.Qty, Qty, DbColumns.QtyPO, QtyPO, DbColumns.QtySO, QtySO, DbColumns.QtyRI, QtyRI, DbColumns.QtyDO, QtyDO, DbColumns.QtyTrf, QtyTransfer, DbColumns.QtyShipped, QtyShipped, DbColumns.QtyReceived, QtyReceived, DbColumns.CombinationNo, CombinationNo, DbColumns.WarehouseNo, WarehouseNo.Replace("'", "''"))
                AddQuery(Query, Nothing)
            Else
                ' No row yet for this warehouse, so the deltas become the new row's starting
                ' quantities. Prices are not stored on this row.
                Dim NewComb As New WarehouseItemsCombination
                NewComb.CombinationNo = CombinationNo
                NewComb.ProductNo = ProductNo
                NewComb.Qty = Qty
                NewComb.QtyDO = QtyDO
                NewComb.QtyPO = QtyPO
                NewComb.QtyReceived = QtyReceived
                NewComb.QtyRI = QtyRI
                NewComb.QtyShipped = QtyShipped
                NewComb.QtySO = QtySO
                NewComb.QtyTransfer = QtyTransfer
                NewComb.WarehouseNo = WarehouseNo
                AddInsertTransactionObject(NewComb)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Makes the category's product set equal to ProductList, using the same clear-then-assign
    ''' order as UpdateSalesTeamGroup. An empty list returns True before anything is cleared, so the
    ''' category keeps its current products.
    ''' </summary>
    Public Function UpdateProductCategory(Category As Category, ProductList As List(Of Product)) As Boolean
        Try
            Dim ProductNo As String = ""
            If ProductList.Count > 0 Then
                Dim k = From p In ProductList Select Replace(p.ProductNo, "'", "''")
                ProductNo = String.Join("','", k.ToArray())
                ProductNo = " IN ('" & ProductNo & "')"
            Else
                Return True
            End If
            BeginTransaction(_TransactionIsoLevel)
            ' Sets CategoryNo to DBNull on every product currently in this category.
            AddUpdateQuery(DbTable.Product, _
                           DbColumns.CategoryNo, _
                           DbColumns.CategoryNo, _
                           Category.CategoryNo, _
                           DBNull.Value)
            ' Then assigns the category to every listed product through the quoted IN clause built
            ' above.
            AddUpdateQuery(DbTable.Product, _
                           DbColumns.CategoryNo, _
                           Category.CategoryNo, _
                           DbColumns.ProductNo & ProductNo)

            InsertLog(EnumActionType.Update, Nothing, Nothing, Nothing, "Produk kategori dengan no produk " & ProductNo, Nothing, Nothing)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(15, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Same clear-then-assign flow as UpdateProductCategory, applied to the BrandNo column.
    ''' </summary>
    Public Function UpdateProductBrand(Brand As Brand, ProductList As List(Of Product)) As Boolean
        Try
            Dim ProductNo As String = ""
            If ProductList.Count > 0 Then
                Dim k = From p In ProductList Select Replace(p.ProductNo, "'", "''")
                ProductNo = String.Join("','", k.ToArray())
                ProductNo = " IN ('" & ProductNo & "')"
            Else
                Return True
            End If
            BeginTransaction(_TransactionIsoLevel)
            AddUpdateQuery(DbTable.Product, _
                           DbColumns.BrandNo, _
                           DbColumns.BrandNo, _
                           Brand.BrandNo, _
                           DBNull.Value)
            AddUpdateQuery(DbTable.Product, _
                           DbColumns.BrandNo, _
                           Brand.BrandNo, _
                           DbColumns.ProductNo & ProductNo)

            InsertLog(EnumActionType.Update, Nothing, Nothing, Nothing, "Produk brand dengan no produk " & ProductNo, Nothing, Nothing)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(15, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Sets every customer's positive TotalPoint to zero and writes one HistoryPoint row per such
    ''' customer. Each row records the removed amount, so the customer's point history nets to zero.
    ''' </summary>
    Public Function ResetPoint(TransactionPointTypeNo As Byte) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)

            ' The customers are read before the zeroing update is added, so each one's old total
            ' is still available for its history row. The limit argument -1 is passed through as
            ' given.
            Dim RecordToUpdate = SelectTable(Of Customer)(DbColumns.TotalPoint & ">0", -1, "")
            AddUpdateQuery(DbTable.Customer, DbColumns.TotalPoint, 0, DbColumns.TotalPoint & ">0")

            ' GenerateNo is called once. Rows are then numbered consecutively from it: base N
            ' gives N, N+1, N+2 for three customers.
            Dim HistoryPointNo As Int64 = GenerateNo(DbTable.HistoryPoint, DbColumns.HistoryPointNo)
            For i = 0 To RecordToUpdate.Count - 1
                Dim c = RecordToUpdate(i)
                Dim Item As New HistoryPoint
                Item.CreatedBy = LoginUser.UserName
                ' GetServerDateTime is called once per row, and UpdateOn copies that row's
                ' CreatedOn.
                Item.CreatedOn = GetServerDateTime()
                Item.CustomerNo = c.CustomerNo
                ' A customer holding 120 points gets a history row of -120.
                Item.Point = -c.TotalPoint
                Item.TransactionPointTypeNo = TransactionPointTypeNo
                Item.UpdateBy = Item.CreatedBy
                Item.UpdateOn = Item.CreatedOn
                Item.HistoryPointNo = HistoryPointNo + i
                AddInsertTransactionObject(Item)
            Next

            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(15, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Deletes an attribute together with its detail rows. When IsCommit is True it first refuses
    ''' attributes already used in product combinations and checks delete authorization, then logs
    ''' and commits. When IsCommit is False it skips both checks, the log and Commit, and leaves the
    ''' transaction it began uncommitted.
    ''' </summary>
    Public Function DeleteAttribute(ByVal EditedObject As Attribute,
                                       ByRef OldObject As System.Xml.Linq.XElement,
                                       ByVal IsCommit As Boolean) As Boolean
        Dim user As User = Nothing
        If IsCommit Then
            Dim count As Double = 0
            ' Counts ProductCombinationDetail rows that reference this attribute. Any count above
            ' zero blocks the delete with error code 1, before any transaction is opened.
            count = SelectRecord("COUNT", DbTable.ProductCombinationDetail & _NOLOCK, DbColumns.AttributeNo, DbColumns.AttributeNo, EditedObject.AttributeNo)
            If count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Attribute " & EditedObject.AttributeName & " tidak bisa dihapus karena sudah terdapat di menu Barang Dan Jasa"))
                Return False
            End If
            ' An authorization failure returns False without opening a transaction.
            If Not CheckDeleteAuthorization(ModuleItemTypes.Attribute, user) Then
                Return False
            End If
        End If

        Try
            BeginTransaction()
            ' The old-state snapshot is taken before any delete is added, so it describes the
            ' record as it was. It is returned through the ByRef parameter and used in the log.
            OldObject = GetOldObjectXML(EditedObject.AttributeNo.ToString(), EnumSource.Attribute)

            ' Detail rows are removed before the header object.
            AddDeleteQuery(DbTable.AttributeDetail, DbColumns.AttributeNo, EditedObject.AttributeNo)
            AddDeleteTransactionObject(EditedObject)

            ' Only a committing call writes the delete log and commits.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedObject.AttributeNo.ToString(), Nothing, EnumSource.Attribute, "Attribute", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same flow as DeleteAttribute for a journal template and its detail rows, without the usage
    ''' check. Authorization, logging and Commit happen only when IsCommit is True.
    ''' </summary>
    Public Function DeleteJournalTemplate(ByVal EditedObject As JournalTemplate,
                                       ByRef OldObject As System.Xml.Linq.XElement,
                                       ByVal IsCommit As Boolean) As Boolean
        Dim user As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.JournalTemplate, user) Then
                Return False
            End If
        End If

        Try
            BeginTransaction()
            OldObject = GetOldObjectXML(EditedObject.JournalTemplateNo.ToString(), EnumSource.JournalTemplate)

            AddDeleteQuery(DbTable.JournalTemplateDetail, DbColumns.JournalTemplateNo, EditedObject.JournalTemplateNo)
            AddDeleteTransactionObject(EditedObject)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedObject.JournalTemplateNo.ToString(), Nothing, EnumSource.JournalTemplate, "JournalTemplate", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Inserts a journal template header plus its detail rows, with details added before the
    ''' header. IsCommit chooses the logged action: Insert when True, Update when False.
    ''' </summary>
    Public Function SaveJournalTemplate(ByVal JT As JournalTemplate,
                                         Details As List(Of JournalTemplateDetail),
                                          ByRef OldObject As System.Xml.Linq.XElement,
                                         ByVal IsCommit As Boolean) As Boolean
        Try
            ' A transaction is begun here only when IsCommit is True.
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, JT.JournalTemplateNo.ToString, Nothing, EnumSource.JournalTemplate, "JournalTemplate", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, JT.JournalTemplateNo.ToString, Nothing, EnumSource.JournalTemplate, "JournalTemplate", Nothing, OldObject)
            End If
            ' A Nothing or empty detail list is skipped, so a header can be saved with no details.
            If Details IsNot Nothing AndAlso Details.Count > 0 Then BulkInsertObject(Details.ToArray())

            AddInsertTransactionObject(JT)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same flow as SaveJournalTemplate, with two detail lists: incoming and outgoing tax entries.
    ''' Each is bulk inserted only when non-empty, then the EFaktur header is added.
    ''' </summary>
    Public Function SaveEFaktur(ByVal EF As EFaktur,
                        DetailMasuk As List(Of PajakMasukanInherit),
                        DetailKeluar As List(Of PajakKeluaranInherit),
                          ByRef OldObject As System.Xml.Linq.XElement,
                         ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, EF.SPTNo.ToString, Nothing, EnumSource.EFaktur, "eFaktur", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, EF.SPTNo.ToString, Nothing, EnumSource.EFaktur, "eFaktur", Nothing, OldObject)
            End If
            If DetailMasuk IsNot Nothing AndAlso DetailMasuk.Count > 0 Then BulkInsertObject(DetailMasuk.ToArray())
            If DetailKeluar IsNot Nothing AndAlso DetailKeluar.Count > 0 Then BulkInsertObject(DetailKeluar.ToArray())

            AddInsertTransactionObject(EF)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Deletes an EFaktur keyed by SPTNo: both detail tables first, then the header. Authorization,
    ''' logging and Commit happen only when IsCommit is True.
    ''' </summary>
    Public Function DeleteEFaktur(ByVal EditedObject As EFaktur,
                                          ByRef OldObject As System.Xml.Linq.XElement,
                                          ByVal IsCommit As Boolean) As Boolean
        Dim user As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.EFaktur, user) Then
                Return False
            End If
        End If

        Try
            BeginTransaction()
            OldObject = GetOldObjectXML(EditedObject.SPTNo.ToString(), EnumSource.EFaktur)

            ' The SPTNo snapshot above was taken before these deletes, so the log holds the
            ' pre-delete state.
            AddDeleteQuery(DbTable.EFakturPajakKeluar, DbColumns.SPTNo, EditedObject.SPTNo)
            AddDeleteQuery(DbTable.EFakturPajakMasuk, DbColumns.SPTNo, EditedObject.SPTNo)
            AddDeleteTransactionObject(EditedObject)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedObject.SPTNo.ToString, Nothing, EnumSource.EFaktur, "EFaktur", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Saves an annual SPT header with sixteen detail lists, each bulk inserted only if non-empty,
    ''' before the header itself. IsCommit picks the Insert or Update log action and whether a
    ''' transaction is begun here.
    ''' </summary>
    Public Function SaveSPTTahunan(ByVal SPT As SPT,
                                         SPTBatasanPenghasilanKenaPajak As List(Of SPTBatasanPenghasilanKenaPajak),
                                         SPT1771I As List(Of SPT1771I),
                                         SPT1771IAccount As List(Of SPT1771IAccount),
                                         SPT1771II As List(Of SPT1771II),
                                         SPT1771IIAccount As List(Of SPT1771IIAccount),
                                         SPT1771III As List(Of SPT1771III),
                                         SPT1771IVBagianA As List(Of SPT1771IVBagianA),
                                         SPT1771IVBagianB As List(Of SPT1771IVBagianB),
                                         SPT1771VBagianA As List(Of SPT1771VBagianA),
                                         SPT1771VBagianB As List(Of SPT1771VBagianB),
                                         SPT1771VIBagianA As List(Of SPT1771VIBagianA),
                                         SPT1771VIBagianB As List(Of SPT1771VIBagianB),
                                         SPT1771VIBagianC As List(Of SPT1771VIBagianC),
                                         SPT1771 As List(Of SPT1771),
                                        SPTKoreksiFiskal As List(Of SPTKoreksiFiskal),
                                        SPTAktivaTetap As List(Of SPTAktivaTetap),
                                    ByRef OldObject As System.Xml.Linq.XElement,
                                         ByVal IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, SPT.SPTNo.ToString, Nothing, EnumSource.SPTTahunan, "SPTTahunan", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, SPT.SPTNo.ToString, Nothing, EnumSource.SPTTahunan, "SPTTahunan", Nothing, OldObject)
            End If
            ' Each list is checked for Nothing and for zero count on its own, so callers may pass
            ' Nothing for any section that has no rows.
            If SPTBatasanPenghasilanKenaPajak IsNot Nothing AndAlso SPTBatasanPenghasilanKenaPajak.Count > 0 Then BulkInsertObject(SPTBatasanPenghasilanKenaPajak.ToArray())
            If SPT1771I IsNot Nothing AndAlso SPT1771I.Count > 0 Then BulkInsertObject(SPT1771I.ToArray())
            If SPT1771IAccount IsNot Nothing AndAlso SPT1771IAccount.Count > 0 Then BulkInsertObject(SPT1771IAccount.ToArray())
            If SPT1771II IsNot Nothing AndAlso SPT1771II.Count > 0 Then BulkInsertObject(SPT1771II.ToArray())
            If SPT1771IIAccount IsNot Nothing AndAlso SPT1771IIAccount.Count > 0 Then BulkInsertObject(SPT1771IIAccount.ToArray())
            If SPT1771III IsNot Nothing AndAlso SPT1771III.Count > 0 Then BulkInsertObject(SPT1771III.ToArray())
            If SPT1771IVBagianA IsNot Nothing AndAlso SPT1771IVBagianA.Count > 0 Then BulkInsertObject(SPT1771IVBagianA.ToArray())
            If SPT1771IVBagianB IsNot Nothing AndAlso SPT1771IVBagianB.Count > 0 Then BulkInsertObject(SPT1771IVBagianB.ToArray())
            If SPT1771VBagianA IsNot Nothing AndAlso SPT1771VBagianA.Count > 0 Then BulkInsertObject(SPT1771VBagianA.ToArray())
            If SPT1771VBagianB IsNot Nothing AndAlso SPT1771VBagianB.Count > 0 Then BulkInsertObject(SPT1771VBagianB.ToArray())
            If SPT1771VIBagianA IsNot Nothing AndAlso SPT1771VIBagianA.Count > 0 Then BulkInsertObject(SPT1771VIBagianA.ToArray())
            If SPT1771VIBagianB IsNot Nothing AndAlso SPT1771VIBagianB.Count > 0 Then BulkInsertObject(SPT1771VIBagianB.ToArray())
            If SPT1771VIBagianC IsNot Nothing AndAlso SPT1771VIBagianC.Count > 0 Then BulkInsertObject(SPT1771VIBagianC.ToArray())
            If SPT1771 IsNot Nothing AndAlso SPT1771.Count > 0 Then BulkInsertObject(SPT1771.ToArray())
            If SPTKoreksiFiskal IsNot Nothing AndAlso SPTKoreksiFiskal.Count > 0 Then BulkInsertObject(SPTKoreksiFiskal.ToArray())
            If SPTAktivaTetap IsNot Nothing AndAlso SPTAktivaTetap.Count > 0 Then BulkInsertObject(SPTAktivaTetap.ToArray())

            ' The header is added last, after every non-empty detail list; Commit follows.
            AddInsertTransactionObject(SPT)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message))
            Return False
        End Try
    End Function
#End Region

End Class
End Namespace
