' Copies master-data tables into the database reached through SQL2. Each call to Sync handles one
' family of tables, chosen by an EnumMasterTable value. Parent rows arrive in Data, while child
' rows such as languages, wallets, product details, bill-of-material lines and finger rows are
' read from the connection held in SQL. Each branch first reads the target table. If the target
' already has rows, every incoming row either replaces the row with its key or is added, and when
' IsFullSync is set, target rows missing from the input are removed; all of this runs in one SQL2
' transaction that uses SQL's isolation level. If the target is empty, the input is bulk inserted
' instead, and an exception inside a transaction rolls it back and is shown in a message box
' rather than passed to the caller.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.DbColumns
Imports DevExpress.XtraEditors.DXErrorProvider
Imports IxroRel.AdoNetOOP

Partial Public Class SyncForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Type is compared against EnumMasterTable members, and a value that matches no Case opens
    ''' SQL2 and changes nothing. Data is narrowed with OfType in each branch, so elements of other
    ''' types are ignored. This lets the UserAndRole branch receive users, roles and all role link
    ''' rows in a single list. The CustomerFinger branch reads its rows from SQL and does not look
    ''' at Data at all.
    ''' </summary>
    Private Sub Sync(Type As Integer, Data As IList)
        ' SQL2 is set up and opened once, before the Select Case, because every branch reads its
        ' target table through it before starting a transaction; the method leaves it open on
        ' return.
        SQL2.ConnectionString = CS
        SQL2.Open
        Select Case Type
            ' Categories are matched on CategoryNo and carry their CategoryLanguage rows with
            ' them, so a replaced category also has its language rows rewritten in the target.
            Case EnumMasterTable.Kategori
                Dim Categories = Data.OfType(Of Category).ToList
                ' All CategoryLanguage rows are fetched from SQL in one call and then filtered per
                ' category in memory below. The fetch runs before the emptiness check, so it
                ' happens even when Data holds no categories.
                Dim Languages = SQL.SelectTable(Of CategoryLanguage)
                ' If Data holds no Category objects the branch does nothing, so even a full sync
                ' never empties the target table when the input is empty.
                If Categories IsNot Nothing AndAlso Categories.Count > 0 Then
                    ' The target read sits outside the Try block. A failure here therefore leaves
                    ' Sync as an exception instead of reaching the message box used below.
                    Dim Data2 = SQL2.SelectTable(Of Category)
                    ' A target with no categories takes the Else branch, which inserts everything
                    ' in bulk instead of matching key by key.
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            ' The transaction on SQL2 takes its isolation level from SQL, so both
                            ' connections run at the same level.
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' Each incoming category is compared against the whole target list, so
                            ' the work grows as input count times target count; for example, 500
                            ' categories against 500 stored rows make 250,000 key comparisons.
                            For A As Integer = 0 To Categories.Count - 1
                                Dim CurrentCategory = Categories(A)
                                Dim CurrentLanguage = (From T In Languages Where T.CategoryNo = CurrentCategory.CategoryNo).ToList
                                Dim NewData = (From T In Data2 Where T.CategoryNo = CurrentCategory.CategoryNo).ToList
                                ' Only the first stored row with the key is replaced. Any further
                                ' stored rows sharing that CategoryNo are left in place.
                                If NewData.Count > 0 Then
                                    ' The old category and its language rows are removed before
                                    ' the incoming category and its source language rows are
                                    ' added. The target therefore ends with exactly the source's
                                    ' language set for that key, even when the source has dropped
                                    ' a language.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.CategoryLanguage, CategoryNo, NewData(0).CategoryNo)
                                    SQL2.AddInsertTransactionObject(CurrentCategory)
                                    ' An empty language list is skipped rather than passed to
                                    ' BulkInsertObject.
                                    If CurrentLanguage.Count > 0 Then SQL2.BulkInsertObject(CurrentLanguage.ToArray)
                                Else
                                    ' A category that is new to the target is inserted on its own;
                                    ' its language rows from SQL are not copied in this branch.
                                    SQL2.AddInsertTransactionObject(CurrentCategory)
                                End If
                            Next
                            ' Full sync adds a second pass over the target list that deletes every
                            ' stored category whose CategoryNo is missing from the input, together
                            ' with its language rows. With input keys 1 and 2 and target keys 2
                            ' and 3, key 1 is inserted, key 2 replaced and key 3 removed; without
                            ' full sync, key 3 stays.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentCategory = Data2(A)
                                    Dim NewData = (From T In Categories Where T.CategoryNo = CurrentCategory.CategoryNo).ToList
                                    If NewData.Count = 0 Then
                                        SQL2.AddDeleteTransactionObject(CurrentCategory)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.CategoryLanguage, CategoryNo, CurrentCategory.CategoryNo)
                                    End If
                                Next
                            End If
                            ' Commit is reached only if every call above returned without
                            ' throwing, and nothing is reported to the user on success.
                            SQL2.Commit()
                        Catch ex As Exception
                            ' Any exception undoes all category and language changes from this
                            ' call and is shown as text. The exception is not rethrown, so Sync
                            ' then returns normally.
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' Every language row read from SQL is inserted, not only those whose
                            ' CategoryNo belongs to an incoming category. The categories are
                            ' inserted first.
                            SQL2.BulkInsertObject(Categories.ToArray)
                            SQL2.BulkInsertObject(Languages.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Shipments follow the basic pattern keyed on ShipmentNo: replace on a match, insert
            ' otherwise, prune on full sync, and insert in bulk into an empty target. No child
            ' rows are involved.
            Case EnumMasterTable.Pengiriman
                Dim Shipments = Data.OfType(Of Shipment).ToList
                ' ToList never returns Nothing, so only the Count test decides whether this branch
                ' runs.
                If Shipments IsNot Nothing AndAlso Shipments.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Shipment)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Shipments.Count - 1
                                Dim CurrentShipment = Shipments(A)
                                ' Matching uses the = operator on ShipmentNo, and NewData ends up
                                ' holding every stored shipment with that key, of which only the
                                ' first is used.
                                Dim NewData = (From T In Data2 Where T.ShipmentNo = CurrentShipment.ShipmentNo).ToList
                                If NewData.Count > 0 Then
                                    ' A match is replaced by deleting the stored row and inserting
                                    ' the incoming object, not by an update. Every column of the
                                    ' target row therefore takes the incoming value, and nothing
                                    ' from the stored shipment is kept.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentShipment)
                                Else
                                    ' A ShipmentNo the target has never seen becomes a plain
                                    ' insert within the same transaction.
                                    SQL2.AddInsertTransactionObject(CurrentShipment)
                                End If
                            Next
                            ' The pruning pass runs only when IsFullSync is set and only after all
                            ' inserts and replacements have been added to the transaction.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentShipment = Data2(A)
                                    Dim NewData = (From T In Shipments Where T.ShipmentNo = CurrentShipment.ShipmentNo).ToList
                                    ' A stored shipment is deleted only when no incoming shipment
                                    ' shares its ShipmentNo.
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentShipment)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' With an empty target, the whole list goes in through one call inside
                            ' a transaction, so a failure leaves the target as it was.
                            SQL2.BulkInsertObject(Shipments.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' SupplierType rows use the same replace-or-insert pattern, keyed on SupplierTypeNo,
            ' with no dependent tables.
            Case EnumMasterTable.TipePemasok
                Dim Items = Data.OfType(Of SupplierType).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of SupplierType)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' If the input holds the same SupplierTypeNo twice, both entries
                                ' match the same stored row, so each one adds its own delete and
                                ' insert for that key.
                                Dim NewData = (From T In Data2 Where T.SupplierTypeNo = CurrentData.SupplierTypeNo).ToList
                                If NewData.Count > 0 Then
                                    ' The delete of the stored row is added before the insert of
                                    ' the incoming one that carries the same key.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Full sync removes stored supplier types missing from the input. With
                            ' no full sync, the target can only grow or have rows replaced.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.SupplierTypeNo = CurrentData.SupplierTypeNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target receives the supplier types unchanged, in input
                            ' order, through a single bulk insert.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' CustomerType rows are synchronised by CustomerTypeNo, with no dependent tables and
            ' no fields carried over from the stored row.
            Case EnumMasterTable.TipePelanggan
                Dim Items = Data.OfType(Of CustomerType).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of CustomerType)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' The in-memory search runs once per incoming customer type over
                                ' the entire stored list read at the start of the branch.
                                Dim NewData = (From T In Data2 Where T.CustomerTypeNo = CurrentData.CustomerTypeNo).ToList
                                If NewData.Count > 0 Then
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' The pruning pass scans the incoming list once for each stored row,
                            ' which mirrors the first loop in reverse.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.CustomerTypeNo = CurrentData.CustomerTypeNo).ToList
                                    ' The delete receives the stored object itself, so its key
                                    ' comes from the target row rather than the input.
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            ' Replacements, inserts and deletions for customer types all become
                            ' visible together at this commit, or not at all.
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' This path runs only when the target read returned Nothing or no
                            ' rows, so there are no existing keys to collide with.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Term rows are matched on TermNo and replaced or inserted whole.
            Case EnumMasterTable.SyaratPembayaran
                Dim Items = Data.OfType(Of Term).ToList
                ' An empty set of Term objects leaves the target untouched, whatever the full-sync
                ' setting.
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Term)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' TermNo is the only column compared. Other differences between
                                ' the stored and incoming terms do not affect whether a row counts
                                ' as matching.
                                Dim NewData = (From T In Data2 Where T.TermNo = CurrentData.TermNo).ToList
                                If NewData.Count > 0 Then
                                    ' Deleting the stored term first and then inserting the
                                    ' incoming one replaces the whole row under the same TermNo.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Full sync deletes stored terms whose TermNo no incoming term
                            ' carries.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.TermNo = CurrentData.TermNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            ' A failure anywhere in the term loops rolls back every term change
                            ' from this call.
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target receives every incoming term in one bulk call.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Tax rows are keyed on TaxNo, and an existing stored tax is swapped wholesale for the
            ' incoming one.
            Case EnumMasterTable.Pajak
                Dim Items = Data.OfType(Of Tax).ToList
                ' The Tax branch is skipped entirely when Data carries no Tax objects.
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Tax)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' For three incoming taxes against ten stored ones, this query
                                ' runs three times, scanning ten rows each time.
                                Dim NewData = (From T In Data2 Where T.TaxNo = CurrentData.TaxNo).ToList
                                If NewData.Count > 0 Then
                                    ' Only the first stored tax with the matching TaxNo is
                                    ' deleted.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' The pruning pass is the only place where tax rows present solely in
                            ' the target are removed.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.TaxNo = CurrentData.TaxNo).ToList
                                    ' A stored tax is kept whenever any incoming tax has its
                                    ' TaxNo.
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target receives the incoming taxes with a single bulk
                            ' insert inside its own transaction.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Currency rows are matched on CurrencyNo, and a match is fully overwritten by the
            ' incoming currency.
            Case EnumMasterTable.MataUang
                Dim Items = Data.OfType(Of Currency).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    ' The stored currencies are read once, and that snapshot is used for both the
                    ' matching loop and the pruning loop.
                    Dim Data2 = SQL2.SelectTable(Of Currency)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' CurrencyNo equality decides between replace and insert.
                                Dim NewData = (From T In Data2 Where T.CurrencyNo = CurrentData.CurrencyNo).ToList
                                If NewData.Count > 0 Then
                                    ' The delete is added first so that the incoming currency with
                                    ' the same CurrencyNo follows the removal of the stored one
                                    ' within the transaction.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Full sync makes the target's currency set equal to the input's, by
                            ' key.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.CurrencyNo = CurrentData.CurrencyNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            ' All currency writes of this call commit together here.
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' The bulk insert adds the currencies exactly as received, with no
                            ' fields changed.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' SalesTeam rows are synchronised by SalesTeamNo with the plain replace, insert and
            ' prune steps.
            Case EnumMasterTable.Team
                Dim Items = Data.OfType(Of SalesTeam).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of SalesTeam)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' Each incoming team looks for a stored team with the same
                                ' SalesTeamNo, and NewData stays empty when there is none.
                                Dim NewData = (From T In Data2 Where T.SalesTeamNo = CurrentData.SalesTeamNo).ToList
                                If NewData.Count > 0 Then
                                    ' A match means the stored team row is removed and the
                                    ' incoming team is written in its place.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    ' A team with no stored counterpart is simply added.
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' With full sync, stored teams whose SalesTeamNo is not in the input
                            ' are deleted; without it they remain.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.SalesTeamNo = CurrentData.SalesTeamNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            ' On any exception, the rollback removes every queued team change and
                            ' a message box shows the exception text.
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' If the target holds no teams, all incoming teams are inserted at
                            ' once.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Region rows are matched on RegionNo and replaced or inserted whole.
            Case EnumMasterTable.Wilayah
                Dim Items = Data.OfType(Of Region).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Region)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' RegionNo is the only comparison made between incoming and stored
                                ' regions.
                                Dim NewData = (From T In Data2 Where T.RegionNo = CurrentData.RegionNo).ToList
                                If NewData.Count > 0 Then
                                    ' The stored region is deleted before the incoming region is
                                    ' inserted, so the key briefly has no row inside the
                                    ' transaction.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Full sync removes every stored region whose RegionNo has no incoming
                            ' counterpart, after all replacements are queued.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.RegionNo = CurrentData.RegionNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            ' Nothing in the Region branch writes to any other table.
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' With an empty target, regions are inserted in bulk without any key
                            ' matching.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Branch rows are matched on BranchNo and replaced or inserted whole.
            Case EnumMasterTable.Cabang
                Dim Items = Data.OfType(Of Branch).ToList
                ' The branch runs only when Data contains at least one Branch object.
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Branch)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' Each incoming branch is looked up in the stored list by BranchNo
                                ' alone.
                                Dim NewData = (From T In Data2 Where T.BranchNo = CurrentData.BranchNo).ToList
                                If NewData.Count > 0 Then
                                    ' A stored branch with the same BranchNo is deleted and the
                                    ' incoming one inserted, so none of the stored branch's column
                                    ' values survive.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Full sync deletes stored branches whose BranchNo no longer appears
                            ' in the input.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.BranchNo = CurrentData.BranchNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            ' The branch changes take effect only at this commit.
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty Branch table in the target is filled with the incoming rows
                            ' in one call.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Brand rows are keyed on BrandNo and follow the plain pattern with no child tables.
            Case EnumMasterTable.Merek
                Dim Items = Data.OfType(Of Brand).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Brand)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' For a BrandNo present in both lists, NewData holds the stored
                                ' brand, and its first element is the row that gets replaced.
                                Dim NewData = (From T In Data2 Where T.BrandNo = CurrentData.BrandNo).ToList
                                If NewData.Count > 0 Then
                                    ' Replacement is a delete of the stored brand followed by an
                                    ' insert of the incoming brand object.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' When full sync is on, stored brands absent from the input by BrandNo
                            ' are deleted.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.BrandNo = CurrentData.BrandNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            ' A rollback here undoes brand inserts, replacements and deletions
                            ' alike.
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' If the target has no brands, every incoming brand is inserted as is.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' City rows are keyed on CityNo and copied over whole.
            Case EnumMasterTable.Kota
                Dim Items = Data.OfType(Of City).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of City)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' For each incoming city, the stored list is searched for the same
                                ' CityNo.
                                Dim NewData = (From T In Data2 Where T.CityNo = CurrentData.CityNo).ToList
                                If NewData.Count > 0 Then
                                    ' The stored city is removed before the incoming city with
                                    ' that key is inserted.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    ' A CityNo with no stored row leads to a single insert.
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Full sync deletes stored cities whose CityNo is not among the
                            ' incoming cities.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.CityNo = CurrentData.CityNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target receives all incoming cities in one bulk call.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Country rows are keyed on CountryNo, and a match is fully overwritten by the
            ' incoming country.
            Case EnumMasterTable.Negara
                Dim Items = Data.OfType(Of Country).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Country)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' Matching compares CountryNo only.
                                Dim NewData = (From T In Data2 Where T.CountryNo = CurrentData.CountryNo).ToList
                                If NewData.Count > 0 Then
                                    ' The replacement takes the stored country out and puts the
                                    ' incoming one in under the same key.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Under full sync, countries that exist only in the target are
                            ' deleted.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.CountryNo = CurrentData.CountryNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            ' The Country branch commits its inserts, replacements and deletions
                            ' together.
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' Bulk insertion is used only when the target has no countries yet.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Province rows are matched on ProvinceNo, and each match is replaced whole.
            Case EnumMasterTable.Provinsi
                Dim Items = Data.OfType(Of Province).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Province)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' ProvinceNo alone decides whether an incoming province replaces a
                                ' stored one.
                                Dim NewData = (From T In Data2 Where T.ProvinceNo = CurrentData.ProvinceNo).ToList
                                If NewData.Count > 0 Then
                                    ' The stored province is deleted and the incoming one
                                    ' inserted, so every stored column value gives way to the
                                    ' incoming one.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Full sync removes each stored province whose ProvinceNo has no
                            ' incoming match.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.ProvinceNo = CurrentData.ProvinceNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            ' Province writes become permanent only here.
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target is filled with the incoming provinces in one call.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Accounts keep their amounts and creation stamp from the target when replaced, and
            ' start from zero when new. On full sync, an account is removed only if it has no
            ' AccountHistory rows in the target.
            Case EnumMasterTable.Akun
                Dim Items = Data.OfType(Of Account).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Account)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentAccount = Items(A)
                                ' Accounts are matched on AccountNo.
                                Dim NewData = (From T In Data2 Where T.AccountNo = CurrentAccount.AccountNo).ToList
                                If NewData.Count > 0 Then
                                    ' The stored account's Balance, OpeningBalance, OpeningDate,
                                    ' CreatedBy and CreatedOn are copied onto the incoming object
                                    ' before the swap. The input can change descriptive fields
                                    ' this way without resetting amounts built up in the target.
                                    Dim NewData2 = NewData(0)
                                    CurrentAccount.Balance = NewData2.Balance
                                    CurrentAccount.OpeningBalance = NewData2.OpeningBalance
                                    CurrentAccount.CreatedBy = NewData2.CreatedBy
                                    CurrentAccount.CreatedOn = NewData2.CreatedOn
                                    ' UpdateBy is stamped with the literal SYS, and UpdateOn gets
                                    ' the preserved CreatedOn rather than the current server time.
                                    CurrentAccount.UpdateBy = "SYS"
                                    CurrentAccount.UpdateOn = CurrentAccount.CreatedOn
                                    CurrentAccount.OpeningDate = NewData2.OpeningDate
                                    ' The delete uses the stored object and the insert the
                                    ' adjusted incoming object, so the row keeps its AccountNo and
                                    ' carries the preserved amounts.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentAccount)
                                Else
                                    ' A new account starts with Balance 0 and a SYS creation
                                    ' stamp. Its OpeningBalance and OpeningDate are kept as
                                    ' received.
                                    CurrentAccount.Balance = 0
                                    CurrentAccount.CreatedBy = "SYS"
                                    ' GetServerDateTime is called on SQL, not SQL2, and once per
                                    ' new account, so accounts created in one run may carry
                                    ' slightly different times.
                                    CurrentAccount.CreatedOn = SQL.GetServerDateTime
                                    CurrentAccount.UpdateBy = "SYS"
                                    CurrentAccount.UpdateOn = CurrentAccount.CreatedOn
                                    SQL2.AddInsertTransactionObject(CurrentAccount)
                                End If
                            Next
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentAccount = Data2(A)
                                    Dim NewData = (From T In Items Where T.AccountNo = CurrentAccount.AccountNo).ToList
                                    If NewData.Count = 0 Then
                                        ' An account missing from the input is deleted only when
                                        ' SelectRecord counts zero AccountHistory rows for its
                                        ' AccountNo in the target. An account with, for example,
                                        ' three history rows stays even on full sync.
                                        If SQL2.SelectRecord("COUNT", BISFramework.DbTable.AccountHistory, "*", AccountNo, CurrentAccount.AccountNo) = 0 Then SQL2.AddDeleteTransactionObject(CurrentAccount)
                                    End If
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' Into an empty target, accounts are inserted one by one with the same
                            ' zero-balance SYS defaults as the insert branch above, instead of
                            ' through a single bulk insert.
                            For A As Integer = 0 To Items.Count - 1
                                With Items(A)
                                    .Balance = 0
                                    .CreatedBy = "SYS"
                                    .CreatedOn = SQL.GetServerDateTime
                                    .UpdateBy = "SYS"
                                    ' UpdateOn is set equal to CreatedOn, so a fresh account shows
                                    ' identical created and updated times.
                                    .UpdateOn = .CreatedOn
                                    SQL2.AddInsertTransactionObject(Items(A))
                                End With
                            Next
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Cost centres are matched on CostCenterNo, and a match is replaced whole.
            Case EnumMasterTable.CostCenter
                Dim Items = Data.OfType(Of CostCenter).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of CostCenter)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim Current = Items(A)
                                ' The local Current holds the incoming cost centre, and NewData
                                ' holds the stored ones sharing its CostCenterNo.
                                Dim NewData = (From T In Data2 Where T.CostCenterNo = Current.CostCenterNo).ToList
                                If NewData.Count > 0 Then
                                    ' CC is the first stored match, and it is the row deleted
                                    ' before the incoming cost centre is inserted.
                                    Dim CC = NewData(0)
                                    SQL2.AddDeleteTransactionObject(CC)
                                    SQL2.AddInsertTransactionObject(Current)
                                Else
                                    SQL2.AddInsertTransactionObject(Current)
                                End If
                            Next
                            ' Full sync deletes stored cost centres missing from the input; the
                            ' loop variable Current here refers to a stored row, not an incoming
                            ' one.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim Current = Data2(A)
                                    Dim NewData = (From T In Items Where T.CostCenterNo = Current.CostCenterNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(Current)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target receives all incoming cost centres in one bulk
                            ' insert.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Customers keep their balances and creation stamp from the target when replaced, and
            ' have their CustomerWallet rows rewritten from SQL. Pruning also clears their
            ' CustomerFinger and CustomerWallet rows.
            Case EnumMasterTable.Pelanggan
                Dim Items = Data.OfType(Of Customer).ToList
                ' All CustomerWallet rows are read from SQL once, before the emptiness check, and
                ' filtered per customer inside the loop.
                Dim AllCustomerWallet = SQL.SelectTable(Of CustomerWallet)
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Customer)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                Dim NewData = (From T In Data2 Where T.CustomerNo = CurrentData.CustomerNo).ToList
                                If NewData.Count > 0 Then
                                    ' OpeningBalance, OpeningDate, DP, Balance, TotalPoint and the
                                    ' creation stamp come from the stored customer, so replacing a
                                    ' customer does not reset those values in the target.
                                    Dim NewData2 = NewData(0)
                                    CurrentData.OpeningBalance = NewData2.OpeningBalance
                                    CurrentData.OpeningDate = NewData2.OpeningDate
                                    CurrentData.DP = NewData2.DP
                                    CurrentData.Balance = NewData2.Balance
                                    CurrentData.TotalPoint = NewData2.TotalPoint
                                    CurrentData.CreatedBy = NewData2.CreatedBy
                                    CurrentData.CreatedOn = NewData2.CreatedOn
                                    CurrentData.UpdateBy = "SYS"
                                    ' Unlike accounts, a replaced customer's UpdateOn is the
                                    ' current server time read through SQL.
                                    CurrentData.UpdateOn = SQL.GetServerDateTime
                                    ' The order is: delete the stored customer, delete all its
                                    ' wallet rows, insert the incoming customer, then insert the
                                    ' source wallet rows. After this, the target's wallet rows for
                                    ' that CustomerNo match those from SQL exactly.
                                    SQL2.AddDeleteTransactionObject(NewData2)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.CustomerWallet, BISFramework.DbColumns.CustomerNo, CurrentData.CustomerNo)
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                    Dim CustomerWallet = (From T In AllCustomerWallet Where T.CustomerNo = CurrentData.CustomerNo).ToList
                                    ' Only wallet rows whose CustomerNo equals the current
                                    ' customer are inserted, and an empty set is skipped.
                                    If CustomerWallet.Count > 0 Then SQL2.BulkInsertObject(CustomerWallet.ToArray)
                                Else
                                    ' A new customer starts with Balance, DP and TotalPoint at 0
                                    ' and a SYS creation stamp. Its OpeningBalance and OpeningDate
                                    ' are kept as received.
                                    CurrentData.Balance = 0
                                    CurrentData.DP = 0
                                    CurrentData.TotalPoint = 0
                                    CurrentData.CreatedBy = "SYS"
                                    CurrentData.CreatedOn = SQL.GetServerDateTime
                                    CurrentData.UpdateBy = "SYS"
                                    CurrentData.UpdateOn = CurrentData.CreatedOn
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                    ' Unlike new categories, new customers do get their wallet
                                    ' rows copied from SQL in the same pass.
                                    Dim CustomerWallet = (From T In AllCustomerWallet Where T.CustomerNo = CurrentData.CustomerNo).ToList
                                    If CustomerWallet.Count > 0 Then SQL2.BulkInsertObject(CustomerWallet.ToArray)
                                End If
                            Next
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.CustomerNo = CurrentData.CustomerNo).ToList
                                    If NewData.Count = 0 Then
                                        ' Pruning a customer also deletes every CustomerFinger and
                                        ' CustomerWallet row in the target with the same
                                        ' CustomerNo, so no child rows are left behind.
                                        SQL2.AddDeleteTransactionObject(CurrentData)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.CustomerFinger, CustomerNo, CurrentData.CustomerNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.CustomerWallet, CustomerNo, CurrentData.CustomerNo)
                                    End If
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target gets each customer inserted with zeroed amounts and
                            ' a SYS stamp. No wallet rows are copied on this path.
                            For A As Integer = 0 To Items.Count - 1
                                With Items(A)
                                    .Balance = 0
                                    .DP = 0
                                    .TotalPoint = 0
                                    .CreatedBy = "SYS"
                                    .CreatedOn = SQL.GetServerDateTime
                                    .UpdateBy = "SYS"
                                    .UpdateOn = .CreatedOn
                                    SQL2.AddInsertTransactionObject(Items(A))
                                End With
                            Next
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Suppliers keep currency, amounts and creation stamp from the target when replaced,
            ' and start from zero when new.
            Case EnumMasterTable.Supplier
                Dim Items = Data.OfType(Of Supplier).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Supplier)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' Suppliers are matched on SupplierNo.
                                Dim NewData = (From T In Data2 Where T.SupplierNo = CurrentData.SupplierNo).ToList
                                If NewData.Count > 0 Then
                                    Dim NewData2 = NewData(0)
                                    ' CurrencyNo is also taken from the stored supplier, so the
                                    ' input cannot move an existing supplier to another currency.
                                    CurrentData.CurrencyNo = NewData2.CurrencyNo
                                    CurrentData.OpeningBalance = NewData2.OpeningBalance
                                    CurrentData.OpeningDate = NewData2.OpeningDate
                                    CurrentData.DP = NewData2.DP
                                    CurrentData.Balance = NewData2.Balance
                                    CurrentData.CreatedBy = NewData2.CreatedBy
                                    CurrentData.CreatedOn = NewData2.CreatedOn
                                    CurrentData.UpdateBy = "SYS"
                                    ' UpdateOn is set from the server time read through SQL, and
                                    ' UpdateBy is the literal SYS.
                                    CurrentData.UpdateOn = SQL.GetServerDateTime
                                    ' The stored supplier is deleted before the adjusted incoming
                                    ' supplier is inserted under the same SupplierNo.
                                    SQL2.AddDeleteTransactionObject(NewData2)
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    ' A new supplier gets Balance and DP set to 0 and a SYS
                                    ' creation stamp at the current server time; its CurrencyNo
                                    ' and opening values are kept as received.
                                    CurrentData.Balance = 0
                                    CurrentData.DP = 0
                                    CurrentData.CreatedBy = "SYS"
                                    CurrentData.CreatedOn = SQL.GetServerDateTime
                                    CurrentData.UpdateBy = "SYS"
                                    CurrentData.UpdateOn = CurrentData.CreatedOn
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' With full sync, stored suppliers missing from the input are deleted;
                            ' no related tables are touched.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.SupplierNo = CurrentData.SupplierNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target receives each supplier with zeroed Balance and DP
                            ' and a SYS stamp, one insert call per supplier.
                            For A As Integer = 0 To Items.Count - 1
                                With Items(A)
                                    .Balance = 0
                                    .DP = 0
                                    .CreatedBy = "SYS"
                                    .CreatedOn = SQL.GetServerDateTime
                                    .UpdateBy = "SYS"
                                    .UpdateOn = .CreatedOn
                                    SQL2.AddInsertTransactionObject(Items(A))
                                End With
                            Next
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Salesman rows are matched on SalesmanNo and replaced or inserted whole, with no
            ' fields carried over.
            Case EnumMasterTable.Salesman
                Dim Items = Data.OfType(Of Salesman).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Salesman)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' Each incoming salesman is looked up by SalesmanNo in the stored
                                ' snapshot.
                                Dim NewData = (From T In Data2 Where T.SalesmanNo = CurrentData.SalesmanNo).ToList
                                If NewData.Count > 0 Then
                                    ' A matched salesman is replaced by a delete followed by an
                                    ' insert of the incoming object.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Full sync removes stored salesmen absent from the input.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.SalesmanNo = CurrentData.SalesmanNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target receives all salesmen through one bulk insert.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Collector rows are matched on CollectorNo and follow the plain replace, insert and
            ' prune pattern.
            Case EnumMasterTable.Kolektor
                Dim Items = Data.OfType(Of Collector).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Collector)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' Matching compares CollectorNo values only.
                                Dim NewData = (From T In Data2 Where T.CollectorNo = CurrentData.CollectorNo).ToList
                                If NewData.Count > 0 Then
                                    ' The stored collector is deleted and the incoming one
                                    ' inserted in its place.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Stored collectors that the input no longer lists are deleted under
                            ' full sync.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.CollectorNo = CurrentData.CollectorNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target is filled with all incoming collectors in one call.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Products keep stock, price and tree fields from the target when replaced. Their
            ' detail, photo, language and unit rows are rewritten from SQL, and sales price levels
            ' are handled only on insert and on pruning.
            Case EnumMasterTable.BarangDanJasa
                Dim Products = Data.OfType(Of Product).ToList
                ' The five child tables are read in full from SQL before the loop, and each
                ' product's rows are picked out by ProductNo in memory.
                Dim AllProductDetail = SQL.SelectTable(Of ProductDetail)
                Dim AllProductPhoto = SQL.SelectTable(Of ProductPhoto)
                Dim AllProductUnit = SQL.SelectTable(Of ProductUnit)
                Dim AllProductLanguage = SQL.SelectTable(Of ProductLanguage)
                Dim AllSalesPriceLevel = SQL.SelectTable(Of SalesPriceLevel)
                If Products IsNot Nothing AndAlso Products.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Product)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Products.Count - 1
                                ' Inside the With block, members starting with a dot refer to
                                ' Products(A), so .ProductNo is the incoming product's key.
                                With Products(A)
                                    Dim NewData = (From T In Data2 Where T.ProductNo = .ProductNo).ToList
                                    If NewData.Count > 0 Then
                                        Dim Item = NewData(0)
                                        ' Opening values, every quantity counter, the last, FIFO
                                        ' and average prices, and TotalValue are taken from the
                                        ' stored product, so synchronising descriptive data does
                                        ' not disturb stock figures held in the target.
                                        .OpeningQty = Item.OpeningQty
                                        .OpeningPrice = Item.OpeningPrice
                                        .OpeningDate = Item.OpeningDate
                                        .OpeningBalance = Item.OpeningBalance
                                        .QtyRI = Item.QtyRI
                                        .Qty = Item.Qty
                                        .QtyPO = Item.QtyPO
                                        .QtyDO = Item.QtyDO
                                        .QtyReceived = Item.QtyReceived
                                        .QtyShipped = Item.QtyShipped
                                        .QtySO = Item.QtySO
                                        .QtyTransfer = Item.QtyTransfer
                                        .LastSalesPrice = Item.LastSalesPrice
                                        .LastPurchasePrice = Item.LastPurchasePrice
                                        .LastFIFOPrice = Item.LastFIFOPrice
                                        .FIFOPrice = Item.FIFOPrice
                                        .AVGPrice = Item.AVGPrice
                                        .TotalValue = Item.TotalValue
                                        ' ParentProductNo, TotalChild and LevelNo also come from
                                        ' the stored product, so the product keeps its position in
                                        ' the target's hierarchy.
                                        .ParentProductNo = Item.ParentProductNo
                                        .TotalChild = Item.TotalChild
                                        .LevelNo = Item.LevelNo
                                        .CreatedBy = Item.CreatedBy
                                        .CreatedOn = Item.CreatedOn
                                        ' Replaced products are stamped with the login user name
                                        ' from GlobalModule.SQL rather than SYS, and with the
                                        ' server time from SQL.
                                        .UpdateBy = GlobalModule.SQL.LoginUser.UserName
                                        .UpdateOn = SQL.GetServerDateTime
                                        ' The stored product and its ProductDetail, ProductPhoto,
                                        ' ProductLanguage and ProductUnit rows are deleted before
                                        ' the incoming product is inserted.
                                        SQL2.AddDeleteTransactionObject(Item)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.ProductDetail, ProductNo, Item.ProductNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.ProductPhoto, ProductNo, Item.ProductNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.ProductLanguage, ProductNo, Item.ProductNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.ProductUnit, ProductNo, Item.ProductNo)
                                        ' After the product row, its detail, photo, language and
                                        ' unit rows from SQL are inserted, skipping any that are
                                        ' empty. SalesPriceLevel rows are neither removed nor
                                        ' inserted in this branch.
                                        SQL2.AddInsertTransactionObject(Products(A))
                                        Dim AllData = (From T In AllProductDetail Where T.ProductNo = .ProductNo).ToArray
                                        If AllData.Count > 0 Then SQL2.BulkInsertObject(AllData)
                                        Dim AllData2 = (From T In AllProductPhoto Where T.ProductNo = .ProductNo).ToArray
                                        If AllData2.Count > 0 Then SQL2.BulkInsertObject(AllData2)
                                        Dim AllData3 = (From T In AllProductLanguage Where T.ProductNo = .ProductNo).ToArray
                                        If AllData3.Count > 0 Then SQL2.BulkInsertObject(AllData3)
                                        Dim AllData4 = (From T In AllProductUnit Where T.ProductNo = .ProductNo).ToArray
                                        If AllData4.Count > 0 Then SQL2.BulkInsertObject(AllData4)
                                    Else
                                        ' A new product has all quantity counters and the last,
                                        ' FIFO and average prices set to 0, plus TotalValue. Its
                                        ' opening quantity, price, date and balance are kept as
                                        ' received.
                                        .QtyRI = 0
                                        .Qty = 0
                                        .QtyPO = 0
                                        .QtyDO = 0
                                        .QtyReceived = 0
                                        .QtyShipped = 0
                                        .QtySO = 0
                                        .QtyTransfer = 0
                                        .LastSalesPrice = 0
                                        .LastPurchasePrice = 0
                                        .LastFIFOPrice = 0
                                        .FIFOPrice = 0
                                        .AVGPrice = 0
                                        .TotalValue = 0
                                        ' The creator is the login user, and UpdateBy and UpdateOn
                                        ' repeat the creation values.
                                        .CreatedBy = GlobalModule.SQL.LoginUser.UserName
                                        .CreatedOn = SQL.GetServerDateTime
                                        .UpdateBy = .CreatedBy
                                        .UpdateOn = .CreatedOn
                                        ' A new product gets the same four child tables as a
                                        ' replaced one, plus its SalesPriceLevel rows.
                                        SQL2.AddInsertTransactionObject(Products(A))
                                        Dim AllData = (From T In AllProductDetail Where T.ProductNo = .ProductNo).ToArray
                                        If AllData.Count > 0 Then SQL2.BulkInsertObject(AllData)
                                        Dim AllData2 = (From T In AllProductPhoto Where T.ProductNo = .ProductNo).ToArray
                                        If AllData2.Count > 0 Then SQL2.BulkInsertObject(AllData2)
                                        Dim AllData3 = (From T In AllProductLanguage Where T.ProductNo = .ProductNo).ToArray
                                        If AllData3.Count > 0 Then SQL2.BulkInsertObject(AllData3)
                                        Dim AllData4 = (From T In AllProductUnit Where T.ProductNo = .ProductNo).ToArray
                                        If AllData4.Count > 0 Then SQL2.BulkInsertObject(AllData4)
                                        Dim AllData5 = (From T In AllSalesPriceLevel Where T.ProductNo = .ProductNo).ToArray
                                        If AllData5.Count > 0 Then SQL2.BulkInsertObject(AllData5)
                                    End If
                                End With
                            Next
                            ' Full sync deletes each stored product missing from the input, along
                            ' with its rows in all five child tables, SalesPriceLevel included.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Products Where T.ProductNo = CurrentData.ProductNo).ToList
                                    If NewData.Count = 0 Then
                                        SQL2.AddDeleteTransactionObject(CurrentData)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.ProductDetail, ProductNo, CurrentData.ProductNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.ProductPhoto, ProductNo, CurrentData.ProductNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.ProductLanguage, ProductNo, CurrentData.ProductNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.ProductUnit, ProductNo, CurrentData.ProductNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.SalesPriceLevel, ProductNo, CurrentData.ProductNo)
                                    End If
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' Into an empty target, each product is inserted with its quantity
                            ' counters and prices set to 0. TotalValue and the creation and update
                            ' fields are left as received.
                            For A As Integer = 0 To Products.Count - 1
                                With Products(A)
                                    .QtyRI = 0
                                    .Qty = 0
                                    .QtyPO = 0
                                    .QtyDO = 0
                                    .QtyReceived = 0
                                    .QtyShipped = 0
                                    .QtySO = 0
                                    .QtyTransfer = 0
                                    .LastSalesPrice = 0
                                    .LastPurchasePrice = 0
                                    .LastFIFOPrice = 0
                                    .FIFOPrice = 0
                                    .AVGPrice = 0
                                End With
                                ' The product is inserted before its child rows. From here on,
                                ' keys are read through Products(A) because the With block has
                                ' ended.
                                SQL2.AddInsertTransactionObject(Products(A))
                                Dim AllData = (From T In AllProductDetail Where T.ProductNo = Products(A).ProductNo).ToArray
                                If AllData.Count > 0 Then SQL2.BulkInsertObject(AllData)
                                Dim AllData2 = (From T In AllProductPhoto Where T.ProductNo = Products(A).ProductNo).ToArray
                                If AllData2.Count > 0 Then SQL2.BulkInsertObject(AllData2)
                                Dim AllData3 = (From T In AllProductLanguage Where T.ProductNo = Products(A).ProductNo).ToArray
                                If AllData3.Count > 0 Then SQL2.BulkInsertObject(AllData3)
                                Dim AllData4 = (From T In AllProductUnit Where T.ProductNo = Products(A).ProductNo).ToArray
                                If AllData4.Count > 0 Then SQL2.BulkInsertObject(AllData4)
                                ' Sales price levels are included on this path as well, so a first
                                ' copy carries all five child tables.
                                Dim AllData5 = (From T In AllSalesPriceLevel Where T.ProductNo = Products(A).ProductNo).ToArray
                                If AllData5.Count > 0 Then SQL2.BulkInsertObject(AllData5)
                            Next
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Warehouse rows are matched on WarehouseNo and replaced or inserted whole.
            Case EnumMasterTable.Gudang
                Dim Items = Data.OfType(Of Warehouse).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of Warehouse)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' Each incoming warehouse is compared with the stored snapshot by
                                ' WarehouseNo.
                                Dim NewData = (From T In Data2 Where T.WarehouseNo = CurrentData.WarehouseNo).ToList
                                If NewData.Count > 0 Then
                                    ' The stored warehouse is deleted, then the incoming one is
                                    ' inserted under the same key.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Under full sync, stored warehouses absent from the input are
                            ' deleted; no child tables are touched.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.WarehouseNo = CurrentData.WarehouseNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target receives every incoming warehouse in one call.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' ProductionDepartment rows are matched on ProductionDepartmentNo and replaced or
            ' inserted whole.
            Case EnumMasterTable.ProductionDepartment
                Dim Items = Data.OfType(Of ProductionDepartment).ToList
                If Items IsNot Nothing AndAlso Items.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of ProductionDepartment)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To Items.Count - 1
                                Dim CurrentData = Items(A)
                                ' Only ProductionDepartmentNo is compared.
                                Dim NewData = (From T In Data2 Where T.ProductionDepartmentNo = CurrentData.ProductionDepartmentNo).ToList
                                If NewData.Count > 0 Then
                                    ' The stored department is removed before the incoming one is
                                    ' added.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Full sync deletes stored departments with no incoming counterpart.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Items Where T.ProductionDepartmentNo = CurrentData.ProductionDepartmentNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target is filled with all incoming departments in one bulk
                            ' insert.
                            SQL2.BulkInsertObject(Items.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' CustomerFinger rows are copied per customer from SQL into the target, replacing a
            ' customer's whole set at once. Data is not used in this branch.
            Case EnumMasterTable.CustomerFinger
                ' Both lists come from SQL: every customer and every finger row, read before any
                ' check.
                Dim AllCustomer = SQL.SelectTable(Of Customer)
                Dim AllCustomerFinger = SQL.SelectTable(Of CustomerFinger)
                ' Nothing happens unless SQL holds at least one finger row, so a source with no
                ' finger rows never clears the target, even on full sync.
                If AllCustomerFinger IsNot Nothing AndAlso AllCustomerFinger.Count > 0 Then
                    Dim SQL2Customer = SQL2.SelectTable(Of Customer)
                    Dim SQL2CustomerFinger = SQL2.SelectTable(Of CustomerFinger)
                    ' If the target has no finger rows, the Else branch copies every source finger
                    ' row at once.
                    If SQL2CustomerFinger IsNot Nothing AndAlso SQL2CustomerFinger.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' The loop walks the source customers. A customer counts only if the
                            ' target's Customer table also holds its CustomerNo, so finger rows of
                            ' customers missing from the target are skipped here.
                            For A As Integer = 0 To AllCustomer.Count - 1
                                Dim CurrentData = AllCustomer(A)
                                Dim NewData = (From T In SQL2Customer Where T.CustomerNo = CurrentData.CustomerNo).ToList
                                If NewData.Count > 0 Then
                                    ' A customer that has no finger rows in SQL keeps whatever the
                                    ' target has, unless full sync removes it below.
                                    Dim CustomerInNew = (From T In AllCustomerFinger Where T.CustomerNo = CurrentData.CustomerNo).ToList
                                    If CustomerInNew.Count > 0 Then
                                        Dim CustomerInBoth = From T In SQL2CustomerFinger Where T.CustomerNo = CurrentData.CustomerNo
                                        ' The target's finger rows for the customer are all
                                        ' deleted first, and then the source set is inserted. A
                                        ' customer with three rows in the target and two in SQL
                                        ' ends with those two.
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.CustomerFinger, CustomerNo, CurrentData.CustomerNo)
                                        SQL2.BulkInsertObject(CustomerInNew.ToArray)
                                    End If
                                End If
                            Next
                            ' Full sync walks the target's customers and deletes finger rows for
                            ' each one that has no finger row in SQL. A customer with five target
                            ' rows and none in SQL ends with none.
                            If IsFullSync Then
                                For A As Integer = 0 To SQL2Customer.Count - 1
                                    Dim CurrentData = SQL2Customer(A)
                                    Dim NewData = (From T In AllCustomerFinger Where T.CustomerNo = CurrentData.CustomerNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteQuery(BISFramework.DbTable.CustomerFinger, CustomerNo, CurrentData.CustomerNo)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' In the empty-target path, every finger row from SQL is inserted,
                            ' whether or not its customer exists in the target's Customer table.
                            SQL2.BulkInsertObject(AllCustomerFinger.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Bills of material are matched on BillOfMaterialNo, and their detail and cost rows
            ' are rewritten from SQL when an existing bill is replaced.
            Case EnumMasterTable.BOM
                Dim BillOfMaterials = Data.OfType(Of BillOfMaterial).ToList
                ' All BillOfMaterialDetail and BillOfMaterialCost rows are read from SQL once and
                ' filtered per bill in memory.
                Dim BillOfMaterialDetails = SQL.SelectTable(Of BillOfMaterialDetail)
                Dim BillOfMaterialCosts = SQL.SelectTable(Of BillOfMaterialCost)
                If BillOfMaterials IsNot Nothing AndAlso BillOfMaterials.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of BillOfMaterial)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To BillOfMaterials.Count - 1
                                Dim CurrentData = BillOfMaterials(A)
                                Dim NewData = (From T In Data2 Where T.BillOfMaterialNo = CurrentData.BillOfMaterialNo).ToList
                                If NewData.Count > 0 Then
                                    Dim NewData2 = NewData(0)
                                    ' The stored bill and all its detail and cost rows are deleted
                                    ' before the incoming bill goes in.
                                    SQL2.AddDeleteTransactionObject(NewData2)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.BillOfMaterialDetail, BillOfMaterialNo, NewData2.BillOfMaterialNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.BillOfMaterialCost, BillOfMaterialNo, NewData2.BillOfMaterialNo)
                                    ' The creation stamp is kept from the stored bill, and the
                                    ' update stamp becomes the login user at the server time from
                                    ' SQL.
                                    CurrentData.CreatedBy = NewData2.CreatedBy
                                    CurrentData.CreatedOn = NewData2.CreatedOn
                                    CurrentData.UpdateBy = GlobalModule.SQL.LoginUser.UserName
                                    CurrentData.UpdateOn = SQL.GetServerDateTime
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                    ' The incoming bill's detail and cost rows from SQL are
                                    ' inserted after the bill itself, and empty sets are skipped.
                                    Dim AllDetails = (From T In BillOfMaterialDetails Where T.BillOfMaterialNo = CurrentData.BillOfMaterialNo).ToArray
                                    If AllDetails.Count > 0 Then SQL2.BulkInsertObject(AllDetails)
                                    Dim AllCost = (From T In BillOfMaterialCosts Where T.BillOfMaterialNo = CurrentData.BillOfMaterialNo).ToArray
                                    If AllCost.Count > 0 Then SQL2.BulkInsertObject(AllCost)
                                Else
                                    ' A new bill is stamped as created by the login user at the
                                    ' server time. Only the bill row is inserted here; its detail
                                    ' and cost rows are not copied in this branch.
                                    CurrentData.CreatedBy = GlobalModule.SQL.LoginUser.UserName
                                    CurrentData.CreatedOn = SQL.GetServerDateTime
                                    CurrentData.UpdateBy = CurrentData.UpdateBy
                                    CurrentData.UpdateOn = CurrentData.UpdateOn
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Full sync deletes each stored bill missing from the input, together
                            ' with its detail and cost rows.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In BillOfMaterials Where T.BillOfMaterialNo = CurrentData.BillOfMaterialNo).ToList
                                    If NewData.Count = 0 Then
                                        SQL2.AddDeleteTransactionObject(CurrentData)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.BillOfMaterialDetail, BillOfMaterialNo, CurrentData.BillOfMaterialNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.BillOfMaterialCost, BillOfMaterialNo, CurrentData.BillOfMaterialNo)
                                    End If
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' Into an empty target, the bills go in first, followed by every
                            ' detail and cost row read from SQL, whether or not its bill is among
                            ' the incoming ones.
                            SQL2.BulkInsertObject(BillOfMaterials.ToArray)
                            SQL2.BulkInsertObject(BillOfMaterialDetails.ToArray)
                            SQL2.BulkInsertObject(BillOfMaterialCosts.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Payment methods are matched on PaymentMethodNo and replaced or inserted whole.
            Case EnumMasterTable.PaymentMethode
                Dim PaymentMethods = Data.OfType(Of PaymentMethod).ToList
                If PaymentMethods IsNot Nothing AndAlso PaymentMethods.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of PaymentMethod)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To PaymentMethods.Count - 1
                                Dim CurrentData = PaymentMethods(A)
                                ' The lookup compares PaymentMethodNo only.
                                Dim NewData = (From T In Data2 Where T.PaymentMethodNo = CurrentData.PaymentMethodNo).ToList
                                If NewData.Count > 0 Then
                                    ' A stored payment method is deleted before the incoming one
                                    ' is inserted.
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Full sync removes stored payment methods that the input no longer
                            ' contains.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In PaymentMethods Where T.PaymentMethodNo = CurrentData.PaymentMethodNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteTransactionObject(CurrentData)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' An empty target receives all incoming payment methods in one call.
                            SQL2.BulkInsertObject(PaymentMethods.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Advance reports are written through SaveAdvanceReport instead of plain inserts. A
            ' failed save ends the whole method after a rollback.
            Case EnumMasterTable.AdvanceReport
                Dim AdvanceReports = Data.OfType(Of AdvanceReport).ToList
                If AdvanceReports IsNot Nothing AndAlso AdvanceReports.Count > 0 Then
                    Dim Data2 = SQL2.SelectTable(Of AdvanceReport)
                    If Data2 IsNot Nothing AndAlso Data2.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            For A As Integer = 0 To AdvanceReports.Count - 1
                                Dim CurrentData = AdvanceReports(A)
                                ' Reports are matched on AdvanceReportNo.
                                Dim NewData = (From T In Data2 Where T.AdvanceReportNo = CurrentData.AdvanceReportNo).ToList
                                If NewData.Count > 0 Then
                                    ' The stored report is removed with a delete query keyed on
                                    ' AdvanceReportNo, not by passing the stored object.
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.AdvanceReport, AdvanceReportNo, NewData(0).AdvanceReportNo)
                                    ' SaveAdvanceReport returns a Boolean. On False, the
                                    ' transaction is rolled back and Sync exits at once with no
                                    ' message, so reports saved earlier in this loop are undone
                                    ' too.
                                    If SQL2.SaveAdvanceReport(AdvanceReports(A), Nothing, True, False) = False Then
                                        SQL2.RollBack()
                                        Exit Sub
                                    End If
                                Else
                                    ' A report new to the target goes through the same save call,
                                    ' and a False result ends Sync the same way.
                                    If SQL2.SaveAdvanceReport(AdvanceReports(A), Nothing, True, False) = False Then
                                        SQL2.RollBack()
                                        Exit Sub
                                    End If
                                End If
                            Next
                            ' Full sync deletes, by AdvanceReportNo, each stored report that no
                            ' incoming report carries.
                            If IsFullSync Then
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In AdvanceReports Where T.AdvanceReportNo = CurrentData.AdvanceReportNo).ToList
                                    If NewData.Count = 0 Then SQL2.AddDeleteQuery(BISFramework.DbTable.AdvanceReport, AdvanceReportNo, CurrentData.AdvanceReportNo)
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' In the empty-target path, each report is still saved one by one
                            ' through SaveAdvanceReport. The first False result rolls everything
                            ' back and exits.
                            For A As Integer = 0 To AdvanceReports.Count - 1
                                If SQL2.SaveAdvanceReport(AdvanceReports(A), Nothing, True, False) = False Then
                                    SQL2.RollBack()
                                    Exit Sub
                                End If
                            Next
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
            ' Users, roles and 24 kinds of role link rows all arrive together in Data. Users are
            ' matched by UserName and roles by RoleNo, and each replaced role has all 24 link
            ' tables rewritten from the input.
            Case EnumMasterTable.UserAndRole
                ' OfType splits the mixed input into one list per type. A type missing from Data
                ' simply yields an empty list.
                Dim Users = Data.OfType(Of User).ToList
                Dim Roles = Data.OfType(Of Role).ToList
                Dim RoleAccounts = Data.OfType(Of RoleAccount).ToList
                Dim RoleAccountAuthorizations = Data.OfType(Of RoleAccountAuthorization).ToList
                Dim RoleAccountTypes = Data.OfType(Of RoleAccountType).ToList
                Dim RoleAccountVerifications = Data.OfType(Of RoleAccountVerification).ToList
                Dim RoleAdvanceReports = Data.OfType(Of RoleAdvanceReport).ToList
                Dim RoleBranches = Data.OfType(Of RoleBranch).ToList
                Dim RoleCategories = Data.OfType(Of RoleCategory).ToList
                Dim RoleChats = Data.OfType(Of RoleChat).ToList
                Dim RoleCustomers = Data.OfType(Of RoleCustomer).ToList
                Dim RoleCustomerTypes = Data.OfType(Of RoleCustomerType).ToList
                Dim RoleCustomModules = Data.OfType(Of RoleCustomModule).ToList
                Dim RoleCustomOtherModules = Data.OfType(Of RoleCustomOtherModule).ToList
                Dim RoleCustomReports = Data.OfType(Of RoleCustomReport).ToList
                Dim RoleKitchenCategories = Data.OfType(Of RoleKitchenCategory).ToList
                Dim RoleModules = Data.OfType(Of RoleModule).ToList
                Dim RoleOtherModules = Data.OfType(Of RoleOtherModule).ToList
                Dim RoleOtherSettings = Data.OfType(Of RoleOtherSetting).ToList
                Dim RoleProducts = Data.OfType(Of RoleProduct).ToList
                Dim RoleReminders = Data.OfType(Of RoleReminder).ToList
                Dim RoleReports = Data.OfType(Of RoleReport).ToList
                Dim RoleReportCategories = Data.OfType(Of RoleReportCategory).ToList
                Dim RoleSMSes = Data.OfType(Of RoleSMs).ToList
                Dim RoleSuppliers = Data.OfType(Of RoleSupplier).ToList
                Dim RoleSupplierTypes = Data.OfType(Of RoleSupplierType).ToList
                ' AndAlso binds tighter than OrElse, so the branch runs when either users or roles
                ' are present. Link rows sent without any user or role are ignored.
                If Users IsNot Nothing AndAlso Users.Count > 0 OrElse Roles IsNot Nothing AndAlso Roles.Count > 0 Then
                    ' The target's users and roles come back together in one list and are
                    ' separated with OfType below.
                    Dim AllData = SQL2.SelectTable(Of User, Role)("")
                    ' A target with neither users nor roles takes the Else branch and receives
                    ' everything in bulk.
                    If AllData IsNot Nothing AndAlso AllData.Count > 0 Then
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            Dim Data1 = AllData.OfType(Of User).ToList
                            For A As Integer = 0 To Users.Count - 1
                                Dim CurrentData = Users(A)
                                ' Users are matched by UserName. A match is deleted and the
                                ' incoming user inserted, and no fields carry over from the stored
                                ' user.
                                Dim NewData = (From T In Data1 Where T.UserName = CurrentData.UserName).ToList
                                If NewData.Count > 0 Then
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                Else
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                End If
                            Next
                            ' Data2 here holds the target's roles, taken from the combined list
                            ' read above.
                            Dim Data2 = AllData.OfType(Of Role).ToList
                            For A As Integer = 0 To Roles.Count - 1
                                Dim CurrentData = Roles(A)
                                Dim NewData = (From T In Data2 Where T.RoleNo = CurrentData.RoleNo).ToList
                                ' For each incoming role, the 24 link lists are narrowed to rows
                                ' with its RoleNo. These rows come from Data, not from SQL.
                                Dim NewRoleAccount = (From T In RoleAccounts Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleAccountAuthorization = (From T In RoleAccountAuthorizations Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleAccountType = (From T In RoleAccountTypes Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleAccountVerification = (From T In RoleAccountVerifications Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleAdvanceReports = (From T In RoleAdvanceReports Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleBranches = (From T In RoleBranches Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleCategories = (From T In RoleCategories Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleChats = (From T In RoleChats Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleCustomers = (From T In RoleCustomers Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleCustomerTypes = (From T In RoleCustomerTypes Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleCustomModules = (From T In RoleCustomModules Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleCustomOtherModules = (From T In RoleCustomOtherModules Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleCustomReports = (From T In RoleCustomReports Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleKitchenCategories = (From T In RoleKitchenCategories Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleModules = (From T In RoleModules Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleOtherModules = (From T In RoleOtherModules Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleOtherSettings = (From T In RoleOtherSettings Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleProducts = (From T In RoleProducts Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleReminders = (From T In RoleReminders Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleReports = (From T In RoleReports Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleReportCategories = (From T In RoleReportCategories Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleSMSes = (From T In RoleSMSes Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleSuppliers = (From T In RoleSuppliers Where T.RoleNo = CurrentData.RoleNo).ToList
                                Dim NewRoleSupplierTypes = (From T In RoleSupplierTypes Where T.RoleNo = CurrentData.RoleNo).ToList
                                If NewData.Count > 0 Then
                                    ' All 24 link tables are cleared for the role before the role
                                    ' row itself is deleted and reinserted. The target then holds
                                    ' exactly the incoming link rows for that RoleNo.
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleReport, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleReportCategory, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleCustomReport, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleModule, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleOtherModule, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleCustomer, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleCustomModule, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleCustomOtherModule, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleSMS, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleSupplier, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleCustomerType, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleSupplierType, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleProduct, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleCategory, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleChat, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleAccount, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleAccountType, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleAccountAuthorization, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleAccountVerification, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleKitchenCategory, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleOtherSetting, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleReminder, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleAdvanceReport, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteQuery(BISFramework.DbTable.RoleBranch, RoleNo, NewData(0).RoleNo)
                                    SQL2.AddDeleteTransactionObject(NewData(0))
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                    ' All 24 link lists are inserted even when empty, and no Count
                                    ' check is made, unlike the other branches.
                                    SQL2.BulkInsertObject(NewRoleAccount.ToArray)
                                    SQL2.BulkInsertObject(NewRoleAccountAuthorization.ToArray)
                                    SQL2.BulkInsertObject(NewRoleAccountType.ToArray)
                                    SQL2.BulkInsertObject(NewRoleAccountVerification.ToArray)
                                    SQL2.BulkInsertObject(NewRoleAdvanceReports.ToArray)
                                    SQL2.BulkInsertObject(NewRoleBranches.ToArray)
                                    SQL2.BulkInsertObject(NewRoleCategories.ToArray)
                                    SQL2.BulkInsertObject(NewRoleChats.ToArray)
                                    SQL2.BulkInsertObject(NewRoleCustomers.ToArray)
                                    SQL2.BulkInsertObject(NewRoleCustomerTypes.ToArray)
                                    SQL2.BulkInsertObject(NewRoleCustomModules.ToArray)
                                    SQL2.BulkInsertObject(NewRoleCustomOtherModules.ToArray)
                                    SQL2.BulkInsertObject(NewRoleCustomReports.ToArray)
                                    SQL2.BulkInsertObject(NewRoleKitchenCategories.ToArray)
                                    SQL2.BulkInsertObject(NewRoleModules.ToArray)
                                    SQL2.BulkInsertObject(NewRoleOtherModules.ToArray)
                                    SQL2.BulkInsertObject(NewRoleOtherSettings.ToArray)
                                    SQL2.BulkInsertObject(NewRoleProducts.ToArray)
                                    SQL2.BulkInsertObject(NewRoleReminders.ToArray)
                                    SQL2.BulkInsertObject(NewRoleReports.ToArray)
                                    SQL2.BulkInsertObject(NewRoleReportCategories.ToArray)
                                    SQL2.BulkInsertObject(NewRoleSMSes.ToArray)
                                    SQL2.BulkInsertObject(NewRoleSuppliers.ToArray)
                                    SQL2.BulkInsertObject(NewRoleSupplierTypes.ToArray)
                                Else
                                    ' A role new to the target is inserted with the same 24 link
                                    ' lists, and no delete queries are needed.
                                    SQL2.AddInsertTransactionObject(CurrentData)
                                    SQL2.BulkInsertObject(NewRoleAccount.ToArray)
                                    SQL2.BulkInsertObject(NewRoleAccountAuthorization.ToArray)
                                    SQL2.BulkInsertObject(NewRoleAccountType.ToArray)
                                    SQL2.BulkInsertObject(NewRoleAccountVerification.ToArray)
                                    SQL2.BulkInsertObject(NewRoleAdvanceReports.ToArray)
                                    SQL2.BulkInsertObject(NewRoleBranches.ToArray)
                                    SQL2.BulkInsertObject(NewRoleCategories.ToArray)
                                    SQL2.BulkInsertObject(NewRoleChats.ToArray)
                                    SQL2.BulkInsertObject(NewRoleCustomers.ToArray)
                                    SQL2.BulkInsertObject(NewRoleCustomerTypes.ToArray)
                                    SQL2.BulkInsertObject(NewRoleCustomModules.ToArray)
                                    SQL2.BulkInsertObject(NewRoleCustomOtherModules.ToArray)
                                    SQL2.BulkInsertObject(NewRoleCustomReports.ToArray)
                                    SQL2.BulkInsertObject(NewRoleKitchenCategories.ToArray)
                                    SQL2.BulkInsertObject(NewRoleModules.ToArray)
                                    SQL2.BulkInsertObject(NewRoleOtherModules.ToArray)
                                    SQL2.BulkInsertObject(NewRoleOtherSettings.ToArray)
                                    SQL2.BulkInsertObject(NewRoleProducts.ToArray)
                                    SQL2.BulkInsertObject(NewRoleReminders.ToArray)
                                    SQL2.BulkInsertObject(NewRoleReports.ToArray)
                                    SQL2.BulkInsertObject(NewRoleReportCategories.ToArray)
                                    SQL2.BulkInsertObject(NewRoleSMSes.ToArray)
                                    SQL2.BulkInsertObject(NewRoleSuppliers.ToArray)
                                    SQL2.BulkInsertObject(NewRoleSupplierTypes.ToArray)
                                End If
                            Next
                            ' Under full sync, a stored user missing from the input is deleted
                            ' together with its UserLog rows, and the log rows are removed first.
                            If IsFullSync Then
                                For A As Integer = 0 To Data1.Count - 1
                                    Dim CurrentData = Data1(A)
                                    Dim NewData = (From T In Users Where T.UserName = CurrentData.UserName).ToList
                                    If NewData.Count = 0 Then
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.UserLog, UserName, CurrentData.UserName)
                                        SQL2.AddDeleteTransactionObject(CurrentData)
                                    End If
                                Next
                                ' Under full sync, a stored role missing from the input loses its
                                ' rows in all 24 link tables before the role row is deleted.
                                For A As Integer = 0 To Data2.Count - 1
                                    Dim CurrentData = Data2(A)
                                    Dim NewData = (From T In Roles Where T.RoleNo = CurrentData.RoleNo).ToList
                                    If NewData.Count = 0 Then
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleReport, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleReportCategory, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleCustomReport, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleModule, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleOtherModule, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleCustomer, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleCustomModule, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleCustomOtherModule, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleSMS, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleSupplier, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleCustomerType, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleSupplierType, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleProduct, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleCategory, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleChat, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleAccount, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleAccountType, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleAccountAuthorization, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleAccountVerification, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleKitchenCategory, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleOtherSetting, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleReminder, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleAdvanceReport, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteQuery(BISFramework.DbTable.RoleBranch, RoleNo, CurrentData.RoleNo)
                                        SQL2.AddDeleteTransactionObject(CurrentData)
                                    End If
                                Next
                            End If
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    Else
                        Try
                            SQL2.BeginTransaction(SQL.TransactionIsoLevel)
                            ' Into an empty target, roles go in before users, followed by every
                            ' link list in full, including link rows whose RoleNo matches no
                            ' incoming role.
                            SQL2.BulkInsertObject(Roles.ToArray)
                            SQL2.BulkInsertObject(Users.ToArray)
                            SQL2.BulkInsertObject(RoleAccounts.ToArray)
                            SQL2.BulkInsertObject(RoleAccountAuthorizations.ToArray)
                            SQL2.BulkInsertObject(RoleAccountTypes.ToArray)
                            SQL2.BulkInsertObject(RoleAccountVerifications.ToArray)
                            SQL2.BulkInsertObject(RoleAdvanceReports.ToArray)
                            SQL2.BulkInsertObject(RoleBranches.ToArray)
                            SQL2.BulkInsertObject(RoleCategories.ToArray)
                            SQL2.BulkInsertObject(RoleChats.ToArray)
                            SQL2.BulkInsertObject(RoleCustomers.ToArray)
                            SQL2.BulkInsertObject(RoleCustomerTypes.ToArray)
                            SQL2.BulkInsertObject(RoleCustomModules.ToArray)
                            SQL2.BulkInsertObject(RoleCustomOtherModules.ToArray)
                            SQL2.BulkInsertObject(RoleCustomReports.ToArray)
                            SQL2.BulkInsertObject(RoleKitchenCategories.ToArray)
                            SQL2.BulkInsertObject(RoleModules.ToArray)
                            SQL2.BulkInsertObject(RoleOtherModules.ToArray)
                            SQL2.BulkInsertObject(RoleOtherSettings.ToArray)
                            SQL2.BulkInsertObject(RoleProducts.ToArray)
                            SQL2.BulkInsertObject(RoleReminders.ToArray)
                            SQL2.BulkInsertObject(RoleReports.ToArray)
                            SQL2.BulkInsertObject(RoleReportCategories.ToArray)
                            SQL2.BulkInsertObject(RoleSMSes.ToArray)
                            SQL2.BulkInsertObject(RoleSuppliers.ToArray)
                            SQL2.BulkInsertObject(RoleSupplierTypes.ToArray)
                            SQL2.Commit()
                        Catch ex As Exception
                            SQL2.RollBack()
                            MsgBox(ex.ToString)
                        End Try
                    End If
                End If
        End Select
    End Sub
End Class
