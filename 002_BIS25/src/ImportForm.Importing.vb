' Runs the import form's background work in one of two modes. In the loading mode it reads a CSV,
' text, Excel or dBase file into the shared DataTable dt and builds the list of mapping columns
' from the file's columns. In the writing mode it turns each row of dt into database records
' according to _State: products, customers, suppliers, journal vouchers, stock adjustments, sales
' or purchase price schedules, account history or stock records. Every writing branch reads its
' fields through AllColumnDefinition, whose entries either name a column of dt or carry a
' DefaultValue, so a loading pass must have filled dt first. Each writing branch opens one
' transaction, loads lookup lists into memory once, maps and checks the rows one by one, saves
' them, then logs and commits; a rejected row rolls back, shows a message and reports "ERROR"
' through the worker. IsFailed is raised on entry and lowered only after a branch's main work, so
' exits through Exit Sub keep it raised.
Imports IxroRel.Data
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.Base

Partial Public Class ImportForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Background"
    ''' <summary>
    ''' Handles the worker's DoWork event, so it runs off the UI thread and reports all progress
    ''' through ReportProgress. IsTarikData picks the mode first; in writing mode, _State picks the
    ''' one branch that runs for this call.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            ' Raised before anything else, so every early Exit Sub and every exception caught
            ' before the reset below leaves the run marked as failed.
            IsFailed = True
            ' Paired with the SetStatusReady call after all the branches. The early exits inside
            ' the branches skip that call, so they call GlobalModule.SetStatusReady themselves.
            SetStatusLoading()
            ' True loads the chosen file into dt and builds the mapping lists. False writes the
            ' rows that dt already holds to the database, in the branch for _State.
            If IsTarikData Then
                SetMappingItemColumn()
                ' Emptied here and rebuilt from AllMappingColumns once the file's columns are
                ' known. AllMappingColumns itself is only ever appended to in this method.
                AvailableColumns.Clear()
                ' Plain text formats are parsed by hand: the whole file becomes one string, which
                ' is cut into rows and each row into fields, using delimiters and a header flag
                ' read from the settings for the matching format.
                If _FileType = FileTypes.CSV Or _FileType = FileTypes.TextFile Then
                    Dim tempFile As String = My.Computer.FileSystem.ReadAllText(_Path)
                    ' CSV and text files keep separate delimiter and header settings, so the same
                    ' file can be split differently depending on the format chosen for it.
                    If _FileType = FileTypes.CSV Then
                        RowDeliminiter = MySettings.CSVRowDelimiter
                        DataDeliminiter = MySettings.CSVColumnDelimiter
                        FirstRowAsHeader = MySettings.CSVImportFirstRow
                    ElseIf _FileType = FileTypes.TextFile Then
                        RowDeliminiter = MySettings.TEXTRowDelimiter
                        DataDeliminiter = MySettings.TEXTColumnDelimiter
                        FirstRowAsHeader = MySettings.TEXTImportFirstRow
                    End If
                    ' Each piece becomes one row. A file that ends with the row delimiter leaves a
                    ' last empty piece, and that piece still becomes a data row whose first cell
                    ' is an empty string.
                    Dim strResult() As String = tempFile.Split(RowDeliminiter)
                    If strResult.Length > 0 Then
                        Dim Columns() As String
                        Dim namaColumn As String
                        ' Only the first row decides how many columns dt gets and what they are
                        ' called; every later row is fitted into those columns.
                        If FirstRowAsHeader Then
                            ' With a header, the first row's fields become the column names
                            ' exactly as written, spaces included.
                            Columns = strResult(0).Split(DataDeliminiter)
                            For i As Integer = 0 To Columns.Length - 1
                                namaColumn = Columns(i)
                                ' Column names come straight from the header. Two equal header
                                ' names make Columns.Add throw, and the load ends in the outer
                                ' Catch.
                                dt.Columns.Add(namaColumn)
                                ' No is the column's index plus 3, so the first file column gets 3
                                ' and the fifth gets 7. The same offset is used in every format
                                ' branch below.
                                AllMappingColumns.Add(New MappingColumn With {.No = i + 3, .MappingColumnName = namaColumn})
                            Next
                            Columns = Nothing
                        Else
                            ' Without a header, the first row still sets the column count, and it
                            ' is kept as data because the row loop only skips row 0 when
                            ' FirstRowAsHeader is set.
                            Columns = strResult(0).Split(DataDeliminiter)
                            For i As Integer = 0 To Columns.Length - 1
                                ' Names follow position: Kolom0, Kolom1 and so on. The Excel
                                ' branch uses the same names, so a mapping built for one
                                ' headerless format reads the same way for the other.
                                namaColumn = "Kolom" + i.ToString()
                                dt.Columns.Add(namaColumn)
                                AllMappingColumns.Add(New MappingColumn With {.No = i + 3, .MappingColumnName = namaColumn})
                            Next
                            Columns = Nothing
                        End If
                        ' ToList gives AvailableColumns its own list holding the same
                        ' MappingColumn objects, so adding or removing items in one list does not
                        ' change the other.
                        AvailableColumns = AllMappingColumns.ToList()
                        ' Reports the number of pieces, tagged "set", before the per-row reports.
                        ' Those reports pass j + 1 and count up towards that number.
                        BackgroundWorker1.ReportProgress(strResult.Length, "set")
                        Dim currentRow As DataRow
                        Dim values() As String
                        For j As Integer = 0 To strResult.Length - 1
                            ' With a header, row 0 has already been used for the column names and
                            ' is passed over here.
                            If FirstRowAsHeader And j = 0 Then
                            Else
                                currentRow = dt.NewRow
                                ' Fields are matched to columns by position. A row with fewer
                                ' fields leaves its remaining cells without a value. A row with
                                ' more fields than the first row makes the indexer throw, and the
                                ' load ends in the outer Catch.
                                values = strResult(j).Split(DataDeliminiter)
                                BackgroundWorker1.ReportProgress(j + 1)
                                For i As Integer = 0 To values.Length - 1
                                    ' Strips character 26 (Ctrl+Z, the end-of-file marker some
                                    ' tools append), trimming on both sides. A field "12 "
                                    ' followed by that character trims to "12 " plus the marker,
                                    ' loses the marker, then trims to "12".
                                    currentRow(i) = values(i).Trim.Replace(Chr(26), "").Trim()
                                Next
                                dt.Rows.Add(currentRow)
                                values = Nothing
                            End If
                        Next
                    End If
                ElseIf _FileType = FileTypes.XLS Or _FileType = FileTypes.XLSX Then
                    ' Excel files use their own header setting. The importer builds the whole
                    ' table itself, so dt is replaced below rather than filled.
                    FirstRowAsHeader = MySettings.ExcelImportFirstRow
                    Dim dimp As New DataImporter()
                    ' Empty cells come back as DBNull rather than empty strings, so later readers
                    ' of these cells must cope with DBNull.
                    dimp.ConvertEmptyStringToDbNull = True
                    dimp.FileName = _Path
                    ' The two Excel formats differ only in the ImportType given to the importer;
                    ' the rest of the branch is shared.
                    If _FileType = FileTypes.XLS Then dimp.ImportType = DataImporter.Format.Excel97
                    If _FileType = FileTypes.XLSX Then dimp.ImportType = DataImporter.Format.Excel2007
                    ' The scale here is a fixed 100 rather than a row count. The value 75 follows
                    ' the importer's return, and 100 follows the finished mapping list.
                    BackgroundWorker1.ReportProgress(100, "set")
                    dimp.ImportFirstRowAsColumn = FirstRowAsHeader
                    Dim dsXls As DataSet = dimp.Import()
                    BackgroundWorker1.ReportProgress(75)
                    ' Only Tables(0) of the returned DataSet is used.
                    dt = dsXls.Tables(0)
                    ' A sheet without rows adds no mapping columns and leaves AvailableColumns
                    ' empty as cleared above, while dt still holds whatever columns the importer
                    ' created.
                    If dt.Rows.Count > 0 Then
                        If FirstRowAsHeader Then
                            For i As Integer = 0 To dt.Columns.Count - 1
                                Dim namaColumn As String = dt.Columns(i).ColumnName
                                AllMappingColumns.Add(New MappingColumn With {.No = i + 3, .MappingColumnName = namaColumn})
                            Next
                        Else
                            For i As Integer = 0 To dt.Columns.Count - 1
                                Dim namaColumn As String = "Kolom" + i.ToString()
                                ' Without a header, the importer's own column names are replaced
                                ' in place by Kolom0, Kolom1 and so on, matching the text-file
                                ' naming.
                                dt.Columns(i).ColumnName = namaColumn
                                AllMappingColumns.Add(New MappingColumn With {.No = i + 3, .MappingColumnName = namaColumn})
                            Next
                        End If
                        AvailableColumns = AllMappingColumns.ToList()
                        BackgroundWorker1.ReportProgress(100)
                    End If
                ElseIf _FileType = FileTypes.DBF Then
                    ' dBase tables carry their own field names, so the mapping always uses the
                    ' table's column names, whatever the header flag says.
                    Dim dimp As New DataImporter()
                    dimp.ConvertEmptyStringToDbNull = True
                    dimp.FileName = _Path
                    dimp.ImportType = DataImporter.Format.DBaseIII
                    BackgroundWorker1.ReportProgress(100, "set")
                    ' FirstRowAsHeader is not read from settings in this branch; it keeps whatever
                    ' value the form already holds.
                    dimp.ImportFirstRowAsColumn = FirstRowAsHeader
                    Dim dsXls As DataSet = dimp.Import()
                    BackgroundWorker1.ReportProgress(75)
                    dt = dsXls.Tables(0)
                    ' As with Excel, an empty table adds no mapping columns and leaves
                    ' AvailableColumns empty.
                    If dt.Rows.Count > 0 Then
                        For i As Integer = 0 To dt.Columns.Count - 1
                            Dim namaColumn As String = dt.Columns(i).ColumnName
                            AllMappingColumns.Add(New MappingColumn With {.No = i + 3, .MappingColumnName = namaColumn})
                        Next
                        AvailableColumns = AllMappingColumns.ToList()
                        BackgroundWorker1.ReportProgress(100)
                    End If
                End If
                ' Logs the load with the number of rows now in dt. For CSV and text files with a
                ' header, the header row is not counted.
                SQL.InsertLog(Query.EnumActionType.Import, Nothing, Nothing, Nothing, "Import data dengan jumlah data " & dt.Rows.Count, Nothing, Nothing)
                ' Reached only when the load finished without an exception.
                IsFailed = False
            ElseIf _State = StatusForm.InventoryProduct OrElse _State = StatusForm.NonInventory OrElse _State = StatusForm.Jasa Then
                Try
                    SQL.BeginTransaction(SQL.TransactionIsoLevel)
                    Dim CurrentDate As Date = Now()
                    ' Existing products and warehouses are loaded once and searched in memory for
                    ' each row. The product list is not extended as rows are saved, so two rows in
                    ' the file with the same ID are each checked only against products that
                    ' existed before the import.
                    Dim productsTable As List(Of Product) = SQL.SelectTable(Of Product)(Nothing)
                    Dim warehouseTable As List(Of Warehouse) = SQL.SelectTable(Of Warehouse)(Nothing)
                    ' The total reported is the row count plus 20, so the per-row values intRow +
                    ' 1 always stay below it.
                    BackgroundWorker1.ReportProgress(dt.Rows.Count + 20, "set")
                    Dim isValid As Boolean = False
                    For intRow As Integer = 0 To dt.Rows.Count - 1
                        BackgroundWorker1.ReportProgress(intRow + 1)
                        Dim currentRow As DataRow = Me.dt.Rows(intRow)
                        ' Rows deleted from dt stay in the collection with state Deleted, and
                        ' reading their fields throws, so they are skipped. The intRow numbering
                        ' in messages still counts them.
                        If currentRow.RowState = DataRowState.Deleted Then
                            Continue For
                        End If
                        ' Each row must pass ValidationDataType before it is mapped. Messages
                        ' number rows from 1, so intRow 0 is reported as data 1.
                        isValid = ValidationDataType(currentRow)
                        If Not isValid Then
                            SQL.RollBack()
                            MsgBox("Ada nilai yang tidak valid pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            ' Reports the full row count tagged "ERROR", the same signal the other
                            ' rejections below send.
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            IsFailed = True
                            Exit For
                        End If
                        Dim objProduct As New Product
                        ' Every imported product gets the Qty control type, which is why empty
                        ' combination lists are passed when it is saved.
                        objProduct.ProductControlTypeNo = ProductControlTypes.Qty
                        objProduct.ProductID = ""
                        ' Every field follows the same pattern on its AllColumnDefinition entry.
                        ' SourceColumnNo 2 takes DefaultValue, 1 leaves the field as it is, and
                        ' any other value reads the dt column named by SourceColumnName. With 1,
                        ' the ID stays the empty string set just above.
                        If Me.AllColumnDefinition(0).SourceColumnNo = 2 Then
                            objProduct.ProductID = Me.AllColumnDefinition(0).DefaultValue
                        ElseIf Me.AllColumnDefinition(0).SourceColumnNo = 1 Then
                        Else
                            objProduct.ProductID = currentRow.Item(Me.AllColumnDefinition(0).SourceColumnName).ToString.Trim()
                        End If
                        ' Sends the product ID being processed as the progress state, alongside
                        ' the row number.
                        BackgroundWorker1.ReportProgress(intRow + 1, objProduct.ProductID)
                        ' The duplicate test ignores case and surrounding spaces, so an existing
                        ' "ab-01" blocks an imported " AB-01".
                        Dim checkProductID = From p In productsTable
                                                Where p.ProductID.Trim.ToUpper = objProduct.ProductID.Trim.ToUpper
                                                Select p
                        ' A duplicate rolls back and ends the whole method at once, so no product
                        ' from this file is committed.
                        If checkProductID.Count > 0 Then
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang di temukan pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        ' Entry 1 is the product name, trimmed when it comes from a column.
                        If Me.AllColumnDefinition(1).SourceColumnNo = 2 Then
                            objProduct.ProductName = Me.AllColumnDefinition(1).DefaultValue
                        ElseIf Me.AllColumnDefinition(1).SourceColumnNo = 1 Then
                        Else
                            objProduct.ProductName = currentRow.Item(Me.AllColumnDefinition(1).SourceColumnName).ToString.Trim()
                        End If
                        ' Entry 2 is the sales price. It is assigned with no explicit conversion,
                        ' so the cell or default must convert to the property's type, otherwise
                        ' the assignment throws into this branch's Catch.
                        If Me.AllColumnDefinition(2).SourceColumnNo = 2 Then
                            objProduct.SalesPrice = Me.AllColumnDefinition(2).DefaultValue
                        ElseIf Me.AllColumnDefinition(2).SourceColumnNo = 1 Then
                        Else
                            objProduct.SalesPrice = currentRow.Item(Me.AllColumnDefinition(2).SourceColumnName)
                        End If
                        ' Entry 3 is the unit, taken untrimmed from the cell or the default.
                        If Me.AllColumnDefinition(3).SourceColumnNo = 2 Then
                            objProduct.Unit = Me.AllColumnDefinition(3).DefaultValue
                        ElseIf Me.AllColumnDefinition(3).SourceColumnNo = 1 Then
                        Else
                            objProduct.Unit = currentRow.Item(Me.AllColumnDefinition(3).SourceColumnName)
                        End If
                        ' Units are cut to their first three characters: "BOTOL" becomes "BOT",
                        ' and shorter units are kept whole.
                        If objProduct.Unit.Length > 3 Then
                            objProduct.Unit = Strings.Left(objProduct.Unit, 3)
                        End If
                        objProduct.WarehouseNo = ""
                        ' Entry 4 gives the warehouse as text; the lookup below resolves it to a
                        ' warehouse record.
                        If Me.AllColumnDefinition(4).SourceColumnNo = 2 Then
                            objProduct.WarehouseNo = Me.AllColumnDefinition(4).DefaultValue
                        ElseIf Me.AllColumnDefinition(4).SourceColumnNo = 1 Then
                        Else
                            objProduct.WarehouseNo = currentRow.Item(Me.AllColumnDefinition(4).SourceColumnName)
                        End If
                        ' Matches a warehouse by name or number, both trimmed and
                        ' case-insensitive; WarehouseNo then holds the number of the one matched.
                        Dim checkWarehouse = From p In warehouseTable
                                            Where p.WarehouseName.Trim.ToUpper = objProduct.WarehouseNo.Trim.ToUpper Or p.WarehouseNo.Trim.ToUpper = objProduct.WarehouseNo.Trim.ToUpper
                                            Select p
                        ' A warehouse that matches nothing rolls back and ends the method.
                        If checkWarehouse.Count = 0 Then
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang tidak di temukan pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        ' If several warehouses match, the first one in the loaded list supplies
                        ' the number.
                        objProduct.WarehouseNo = checkWarehouse(0).WarehouseNo
                        ' The product number is generated inside the open transaction, once per
                        ' row. It is needed before the reference values below, which store it as
                        ' RefNo.
                        objProduct.ProductNo = SQL.GenerateNo(DbTable.Product, DbColumns.ProductNo, PrimaryColumns.StrProductNo, 10)
                        Dim colReferencesValues As List(Of ColumnReferencesValue) = Nothing
                        ' Definitions after the first five are extra reference fields. With
                        ' exactly five, colReferencesValues stays Nothing when SaveProduct is
                        ' called.
                        If Me.AllColumnDefinition.Count > 5 Then
                            colReferencesValues = New List(Of ColumnReferencesValue)
                            ' orderNo advances only when a value is kept, so the numbering has no
                            ' gaps. Entries with the values "A", blank and "C" get OrderNo 1 and
                            ' 2.
                            Dim orderNo As Integer = 1
                            For i As Integer = 5 To Me.AllColumnDefinition.Count - 1
                                Dim reference As New ColumnReferencesValue
                                reference.OrderNo = orderNo
                                reference.RefNo = objProduct.ProductNo
                                reference.SourceNo = ProductSource
                                ' An entry with SourceColumnNo 1 is skipped completely, and so is
                                ' a value that is blank after trimming.
                                If Me.AllColumnDefinition(i).SourceColumnNo = 1 Then
                                Else
                                    If Me.AllColumnDefinition(i).SourceColumnNo = 2 Then
                                        reference.Value = Me.AllColumnDefinition(i).DefaultValue.ToString
                                    Else
                                        reference.Value = currentRow.Item(Me.AllColumnDefinition(i).SourceColumnName)
                                    End If
                                    If reference.Value.Trim <> "" Then
                                        colReferencesValues.Add(reference)
                                        orderNo += 1
                                    End If
                                End If
                            Next
                        End If
                        ' All opening and stock figures start at zero, and OpeningDate is left
                        ' unset.
                        objProduct.OpeningQty = 0
                        objProduct.OpeningBalance = 0
                        objProduct.OpeningDate = Nothing
                        objProduct.OpeningPrice = 0
                        objProduct.AVGPrice = 0
                        objProduct.Qty = 0
                        objProduct.TotalValue = 0
                        objProduct.MinimumQty = 0
                        ' The creating user and their branch come from the logged-in user of SQL,
                        ' the same for every row of the batch.
                        objProduct.CreatedBy = SQL.LoginUser.UserName
                        objProduct.BranchNo = SQL.LoginUser.BranchNo
                        ' Rows get creation times 25 ms apart from one start time taken before the
                        ' loop, so the records keep file order by timestamp: row 0 gets the start
                        ' time and row 4 gets the start time plus 100 ms.
                        objProduct.CreatedOn = CurrentDate.AddMilliseconds(intRow * 25)
                        objProduct.BarcodeNo = ""
                        objProduct.SMSID = ""
                        objProduct.DefaultUnit = ""
                        ' DefaultUnit ends up equal to the unit, after any shortening; the empty
                        ' string assigned just before is overwritten.
                        objProduct.DefaultUnit = objProduct.Unit
                        ' The three product states are numbered as ProductForm.ProductTypes (1 to 3).
                        objProduct.ProductTypeNo = CByte(_State)
                        objProduct.UpdateBy = SQL.LoginUser.UserName
                        ' UpdateOn equals CreatedOn, so a new product looks unchanged since it was
                        ' created.
                        objProduct.UpdateOn = objProduct.CreatedOn
                        objProduct.CommissionValue = 0
                        objProduct.CategoryNo = Nothing
                        objProduct.PercentageCommission = 0
                        ' Each ledger account comes from the settings, and every one of them is
                        ' read again for every row.
                        objProduct.InventoryAccountNo = SQL.GetSetting(Query.EnumSettings.InventoryAccount)
                        objProduct.SalesAccountNo = SQL.GetSetting(Query.EnumSettings.SalesAccount)
                        objProduct.SalesReturnAccountNo = SQL.GetSetting(Query.EnumSettings.SalesReturnAccount)
                        objProduct.SalesItemDiscountAccountNo = SQL.GetSetting(Query.EnumSettings.SalesItemDiscountAccount)
                        objProduct.COGSAccountNo = SQL.GetSetting(Query.EnumSettings.COGSAccount)
                        objProduct.PurchaseReturnAccountNo = SQL.GetSetting(Query.EnumSettings.AkunReturPembelian)
                        objProduct.UnBilledGoodsAccountNo = SQL.GetSetting(Query.EnumSettings.UnBillGoodsAccount)
                        objProduct.GoodsInTransitAccountNo = SQL.GetSetting(Query.EnumSettings.GoodsInTransitAccount)
                        objProduct.IsSuspended = False
                        objProduct.DefaultSalesDiscount = ""
                        objProduct.Description = ""
                        'lvl price
                        Dim salesLevelPrices As New List(Of SalesPriceLevel)
                        ' Ten price levels are written for each product. Level 1 carries the
                        ' imported sales price, and levels 2 to 10 are zero.
                        For i As Byte = 1 To 10
                            Dim slp As New SalesPriceLevel
                            slp.SalesPriceLevelNo = i
                            slp.ProductNo = objProduct.ProductNo
                            If i = 1 Then
                                slp.SalesPrice = objProduct.SalesPrice
                            Else
                                slp.SalesPrice = 0
                            End If
                            salesLevelPrices.Add(slp)
                        Next
                        Dim listPc As New List(Of ProductCombination)
                        Dim listPcd As New List(Of ProductCombinationDetail)

                        ' Saved inside the open transaction; nothing is committed until the loop
                        ' is over.
                        SQL.SaveProduct(objProduct, Nothing, Nothing, salesLevelPrices, Nothing, Nothing, colReferencesValues, listPc, listPcd, Nothing, Nothing, False, False, True, Nothing)
                    Next
                    ' The log entry and the Commit follow the loop, so the paths that leave
                    ' through Exit Sub never reach them.
                    IsFailed = False
                    SQL.InsertLog(Query.EnumActionType.Import, "Import Data Produk Karyawan dengan jumlah data " & dt.Rows.Count, Nothing, Nothing, Nothing, Nothing, Nothing)
                    SQL.Commit()
                Catch ex As Exception
                    ' Any exception, for example a failed conversion or a failed save, undoes the
                    ' transaction and shows its message. IsFailed is not changed here.
                    SQL.RollBack()
                    MsgBox(ex.Message)
                End Try
            ElseIf _State = StatusForm.Customer Then
                ' Creates one customer per row with the same transaction and abort rules as
                ' products. Entries 0 to 5 are ID, name, customer type, address, phone and
                ' currency.
                Try
                    ' Here the progress total is reported before the transaction opens, with the
                    ' same plus-20 margin as for products.
                    BackgroundWorker1.ReportProgress(dt.Rows.Count + 20, "set")
                    SQL.BeginTransaction(SQL.TransactionIsoLevel)
                    Dim CurrentDate As Date = Now()
                    ' Terms, currencies, customer types and existing customers are loaded once as
                    ' in-memory lookup lists.
                    Dim termsTable As List(Of Term) = SQL.SelectTable(Of Term)(Nothing)
                    Dim curTable As List(Of Currency) = SQL.SelectTable(Of Currency)(Nothing)
                    Dim customerTypeTable As List(Of ZENTAVIO.CustomerType) = SQL.SelectTable(Of ZENTAVIO.CustomerType)(Nothing)
                    Dim customerTable As List(Of Customer) = SQL.SelectTable(Of Customer)(Nothing)
                    Dim isValid As Boolean = False
                    For intRow As Integer = 0 To dt.Rows.Count - 1
                        BackgroundWorker1.ReportProgress(intRow + 1)
                        Dim currentRow As DataRow = Me.dt.Rows(intRow)
                        If currentRow.RowState = DataRowState.Deleted Then
                            Continue For
                        End If
                        ' Same validation gate as for products, with messages numbered from 1.
                        isValid = ValidationDataType(currentRow)
                        If Not isValid Then
                            SQL.RollBack()
                            MsgBox("Ada nilai yang tidak valid pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count)
                            IsFailed = True
                            Exit For
                        End If
                        Dim objCustomer As New Customer
                        objCustomer.CustomerID = ""
                        If Me.AllColumnDefinition(0).SourceColumnNo = 2 Then
                            objCustomer.CustomerID = Me.AllColumnDefinition(0).DefaultValue
                        ElseIf Me.AllColumnDefinition(0).SourceColumnNo = 1 Then
                        Else
                            objCustomer.CustomerID = currentRow.Item(Me.AllColumnDefinition(0).SourceColumnName).ToString.Trim()
                        End If
                        ' Compared only with customers that existed before the loop; the list is
                        ' not extended as rows are saved.
                        Dim checkCustomer = From p In customerTable
                                            Where p.CustomerID.Trim.ToUpper = objCustomer.CustomerID
                                            Select p
                        If checkCustomer.Count > 0 Then
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data ganda pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        ' One customer number is generated per row inside the transaction.
                        objCustomer.CustomerNo = SQL.GenerateNo(DbTable.Customer, DbColumns.CustomerNo, PrimaryColumns.StrNoCustomer, 10)
                        objCustomer.Balance = 0
                        objCustomer.OpeningBalance = 0
                        objCustomer.CreatedBy = SQL.LoginUser.UserName
                        ' Same 25 ms spacing from one start time as for products, so customers
                        ' keep file order by creation time.
                        objCustomer.CreatedOn = CurrentDate.AddMilliseconds(intRow * 25)
                        If Me.AllColumnDefinition(1).SourceColumnNo = 2 Then
                            objCustomer.CustomerName = Me.AllColumnDefinition(1).DefaultValue
                        ElseIf Me.AllColumnDefinition(1).SourceColumnNo = 1 Then
                        Else
                            objCustomer.CustomerName = currentRow.Item(Me.AllColumnDefinition(1).SourceColumnName).ToString.Trim()
                        End If
                        '<-- Customer Type->
                        If Me.AllColumnDefinition(2).SourceColumnNo = 2 Then
                            ' One value fills both the type name and the type number, and the
                            ' lookup below accepts a match on either of them.
                            objCustomer.CustomerType = Me.AllColumnDefinition(2).DefaultValue
                            objCustomer.CustomerTypeNo = Me.AllColumnDefinition(2).DefaultValue
                        ElseIf Me.AllColumnDefinition(2).SourceColumnNo = 1 Then
                        Else
                            objCustomer.CustomerType = currentRow.Item(Me.AllColumnDefinition(2).SourceColumnName).ToString
                            objCustomer.CustomerTypeNo = currentRow.Item(Me.AllColumnDefinition(2).SourceColumnName)
                        End If
                        Dim checkCustomerType = From p In customerTypeTable
                                                Where p.CustomerTypeName.Trim.ToUpper = objCustomer.CustomerType.Trim.ToUpper Or p.CustomerTypeNo = objCustomer.CustomerTypeNo
                                                Select p
                        ' An unknown customer type rolls back and ends the method. The matched
                        ' type is only checked; nothing from it is copied onto the customer.
                        If checkCustomerType.Count = 0 Then
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang tidak di temukan pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        ' Address and phone are trimmed text when they come from columns.
                        If Me.AllColumnDefinition(3).SourceColumnNo = 2 Then
                            objCustomer.Address = Me.AllColumnDefinition(3).DefaultValue
                        ElseIf Me.AllColumnDefinition(3).SourceColumnNo = 1 Then
                        Else
                            objCustomer.Address = currentRow.Item(Me.AllColumnDefinition(3).SourceColumnName).ToString.Trim()
                        End If
                        If Me.AllColumnDefinition(4).SourceColumnNo = 2 Then
                            objCustomer.Phone = Me.AllColumnDefinition(4).DefaultValue
                        ElseIf Me.AllColumnDefinition(4).SourceColumnNo = 1 Then
                        Else
                            objCustomer.Phone = currentRow.Item(Me.AllColumnDefinition(4).SourceColumnName).ToString.Trim()
                        End If

                        If Me.AllColumnDefinition(5).SourceColumnNo = 2 Then
                            ' Entry 5 supplies the currency as given; the lookup below replaces it
                            ' with the number of the first matching currency.
                            objCustomer.CurrencyNo = Me.AllColumnDefinition(5).DefaultValue
                        ElseIf Me.AllColumnDefinition(5).SourceColumnNo = 1 Then
                        Else
                            objCustomer.CurrencyNo = currentRow.Item(Me.AllColumnDefinition(5).SourceColumnName)
                        End If
                        Dim checkCur = From p In curTable
                                       Where p.CurrencyNo = objCustomer.CurrencyNo Or p.CurrencySymbol = objCustomer.CurrencySymbol
                                       Select p
                        ' A currency that matches nothing rolls back and ends the method.
                        If checkCur.Count > 0 Then
                            objCustomer.CurrencyNo = checkCur(0).CurrencyNo
                        Else
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang tidak di temukan pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        ' Fields the import does not cover are set to empty strings, and
                        ' IsSuspended to False.
                        objCustomer.CompanyName = ""
                        objCustomer.HP = ""
                        objCustomer.NPWP = ""
                        objCustomer.NPPKP = ""
                        objCustomer.Fax = ""
                        objCustomer.IsSuspended = False
                        ' The customer's term must match an entry of the loaded term list; the
                        ' first match's number is kept.
                        Dim checkTerm = From p In termsTable
                                        Where p.TermNo = objCustomer.TermNo
                                        Select p
                        If checkTerm.Count > 0 Then
                            objCustomer.TermNo = checkTerm(0).TermNo
                        Else
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang tidak di temukan pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        objCustomer.UpdateBy = SQL.LoginUser.UserName
                        ' UpdateOn is set to CreatedOn, as for products.
                        objCustomer.UpdateOn = objCustomer.CreatedOn
                        objCustomer.LimitBalance = 0
                        objCustomer.OverdueDays = 0
                        objCustomer.BirthDate = Nothing
                        ' New customers start with zero limit balance and overdue days, the
                        ' discount text "0", and price level 1.
                        objCustomer.DefaultDiscount = "0"
                        objCustomer.TaxNo = Nothing
                        objCustomer.SalesPriceLevel = 1
                        ' All of the customer's ledger accounts come from the settings and are
                        ' read again for every customer.
                        objCustomer.DPAccountNo = SQL.GetSetting(Query.EnumSettings.DownPaymentAccountSales)
                        objCustomer.SalesDiscountAccountNo = SQL.GetSetting(Query.EnumSettings.AkunDiscPenjualan)
                        objCustomer.SalesReturnAccountNo = SQL.GetSetting(Query.EnumSettings.CustomerSalesReturnAccount)
                        objCustomer.ForeignExchangeAccountNo = SQL.GetSetting(Query.EnumSettings.ForeignExchangeAccount)
                        objCustomer.PaymentDiscountAccountNo = SQL.GetSetting(Query.EnumSettings.PaymentDiscountAccount)
                        objCustomer.ARAccountNo = SQL.GetSetting(Query.EnumSettings.ARAccount)
                        objCustomer.FineAccountNo = SQL.GetSetting(Query.EnumSettings.Fine)
                        objCustomer.FineDiscountAccountNo = SQL.GetSetting(Query.EnumSettings.FineDiscount)
                        objCustomer.Description = ""
                        SQL.SaveCustomer(objCustomer, Nothing, Nothing, Nothing, Nothing, Nothing, False, False, False)
                    Next
                    ' The log entry and Commit come before IsFailed is lowered, so an exception in
                    ' Commit leaves IsFailed raised.
                    SQL.InsertLog(Query.EnumActionType.Import, Nothing, Nothing, Nothing, "Import data customer dengan jumlah data " & dt.Rows.Count, Nothing, Nothing)
                    SQL.Commit()
                    IsFailed = False
                Catch ex As Exception
                    SQL.RollBack()
                    MsgBox(ex.Message)
                End Try
            ElseIf _State = StatusForm.Supplier Then
                ' Same steps as for customers, applied to suppliers. Entries 0 to 5 are ID, name,
                ' supplier type, address, phone and currency.
                Try
                    BackgroundWorker1.ReportProgress(dt.Rows.Count + 20, "set")
                    SQL.BeginTransaction(SQL.TransactionIsoLevel)
                    Dim CurrentDate As Date = Now()
                    Dim termsTable As List(Of Term) = SQL.SelectTable(Of Term)(Nothing)
                    Dim curTable As List(Of Currency) = SQL.SelectTable(Of Currency)(Nothing)
                    Dim supplierTypeTable As List(Of SupplierType) = SQL.SelectTable(Of SupplierType)(Nothing)
                    Dim supplierTable As List(Of Supplier) = SQL.SelectTable(Of Supplier)(Nothing)
                    Dim isValid As Boolean = False
                    For intRow As Integer = 0 To dt.Rows.Count - 1
                        BackgroundWorker1.ReportProgress(intRow + 1)
                        Dim currentRow As DataRow = Me.dt.Rows(intRow)
                        If currentRow.RowState = DataRowState.Deleted Then
                            Continue For
                        End If
                        isValid = ValidationDataType(currentRow)
                        If Not isValid Then
                            SQL.RollBack()
                            MsgBox("Ada nilai yang tidak valid pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count)
                            IsFailed = True
                            Exit For
                        End If
                        Dim objSupplier As New Supplier
                        objSupplier.SupplierID = ""
                        If Me.AllColumnDefinition(0).SourceColumnNo = 2 Then
                            objSupplier.SupplierID = Me.AllColumnDefinition(0).DefaultValue
                        ElseIf Me.AllColumnDefinition(0).SourceColumnNo = 1 Then
                        Else
                            objSupplier.SupplierID = currentRow.Item(Me.AllColumnDefinition(0).SourceColumnName).ToString.Trim()
                        End If
                        ' Compared only with suppliers loaded before the loop.
                        Dim checkSupplier = From p In supplierTable
                                            Where p.SupplierID.Trim.ToUpper = objSupplier.SupplierID
                                            Select p
                        If checkSupplier.Count > 0 Then
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data ganda pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        ' One supplier number is generated per row inside the transaction.
                        objSupplier.SupplierNo = SQL.GenerateNo(DbTable.Supplier, DbColumns.SupplierNo, PrimaryColumns.StrNoSupplier, 10)
                        objSupplier.Balance = 0
                        objSupplier.OpeningBalance = 0
                        objSupplier.CreatedBy = SQL.LoginUser.UserName
                        objSupplier.CreatedOn = CurrentDate.AddMilliseconds(intRow * 25)
                        objSupplier.UpdateBy = SQL.LoginUser.UserName
                        ' Set to the current time here, then overwritten with CreatedOn further
                        ' down, so the saved value equals CreatedOn.
                        objSupplier.UpdateOn = Now()
                        If Me.AllColumnDefinition(1).SourceColumnNo = 2 Then
                            objSupplier.SupplierName = Me.AllColumnDefinition(1).DefaultValue
                        ElseIf Me.AllColumnDefinition(1).SourceColumnNo = 1 Then
                        Else
                            objSupplier.SupplierName = currentRow.Item(Me.AllColumnDefinition(1).SourceColumnName).ToString.Trim()
                        End If
                        '<-- Supplier Type->
                        If Me.AllColumnDefinition(2).SourceColumnNo = 2 Then
                            ' As for customers, one value fills both the type name and the type
                            ' number, and the lookup matches on either.
                            objSupplier.SupplierType = Me.AllColumnDefinition(2).DefaultValue
                            objSupplier.SupplierTypeNo = Me.AllColumnDefinition(2).DefaultValue
                        ElseIf Me.AllColumnDefinition(2).SourceColumnNo = 1 Then
                        Else
                            objSupplier.SupplierType = currentRow.Item(Me.AllColumnDefinition(2).SourceColumnName).ToString
                            objSupplier.SupplierTypeNo = currentRow.Item(Me.AllColumnDefinition(2).SourceColumnName)
                        End If
                        Dim checksupplierType = From p In supplierTypeTable
                                                Where p.SupplierTypeName.Trim.ToUpper = objSupplier.SupplierType.Trim.ToUpper Or p.SupplierTypeNo = objSupplier.SupplierTypeNo
                                                Select p
                        ' An unknown supplier type rolls back and ends the method; the matched
                        ' type is not copied back.
                        If checksupplierType.Count = 0 Then
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang tidak di temukan pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        If Me.AllColumnDefinition(3).SourceColumnNo = 2 Then
                            objSupplier.Address = Me.AllColumnDefinition(3).DefaultValue
                        ElseIf Me.AllColumnDefinition(3).SourceColumnNo = 1 Then
                        Else
                            objSupplier.Address = currentRow.Item(Me.AllColumnDefinition(3).SourceColumnName).ToString.Trim()
                        End If
                        If Me.AllColumnDefinition(4).SourceColumnNo = 2 Then
                            objSupplier.Phone = Me.AllColumnDefinition(4).DefaultValue
                        ElseIf Me.AllColumnDefinition(4).SourceColumnNo = 1 Then
                        Else
                            objSupplier.Phone = currentRow.Item(Me.AllColumnDefinition(4).SourceColumnName).ToString.Trim()
                        End If

                        If Me.AllColumnDefinition(5).SourceColumnNo = 2 Then
                            objSupplier.CurrencyNo = Me.AllColumnDefinition(5).DefaultValue
                        ElseIf Me.AllColumnDefinition(5).SourceColumnNo = 1 Then
                        Else
                            objSupplier.CurrencyNo = currentRow.Item(Me.AllColumnDefinition(5).SourceColumnName)
                        End If
                        ' The currency is resolved to the number of the first matching currency;
                        ' no match aborts.
                        Dim checkCur = From p In curTable
                                       Where p.CurrencyNo = objSupplier.CurrencyNo Or p.CurrencySymbol = objSupplier.CurrencySymbol
                                       Select p
                        If checkCur.Count > 0 Then
                            objSupplier.CurrencyNo = checkCur(0).CurrencyNo
                        Else
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang tidak di temukan pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        objSupplier.CompanyName = ""
                        objSupplier.HP = ""
                        objSupplier.TKP = ""
                        objSupplier.Fax = ""
                        objSupplier.IsSuspended = False
                        ' The supplier's term must match an entry of the loaded term list; the
                        ' first match's number is kept.
                        Dim checkTerm = From p In termsTable
                                        Where p.TermNo = objSupplier.TermNo
                                        Select p
                        If checkTerm.Count > 0 Then
                            objSupplier.TermNo = checkTerm(0).TermNo
                        Else
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang tidak di temukan pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        objSupplier.UpdateBy = SQL.LoginUser.UserName
                        objSupplier.UpdateOn = objSupplier.CreatedOn
                        objSupplier.LimitBalance = 0
                        objSupplier.OverdueDays = 0
                        objSupplier.BirthDate = Nothing
                        objSupplier.TaxNo = Nothing
                        ' All of the supplier's ledger accounts come from the settings and are
                        ' read again for every supplier.
                        objSupplier.DPAccountNo = SQL.GetSetting(Query.EnumSettings.DownPaymentAccountPurchase)
                        objSupplier.PurchaseAccountNo = SQL.GetSetting(Query.EnumSettings.PurchaseAccount)
                        objSupplier.PurchaseDiscountAccountNo = SQL.GetSetting(Query.EnumSettings.PurchaseDiscountAccount)
                        objSupplier.PurchaseReturnAccountNo = SQL.GetSetting(Query.EnumSettings.PurchaseReturnAccount)
                        objSupplier.ForeignExchangeAccountNo = SQL.GetSetting(Query.EnumSettings.ForeignExchangeAccount)
                        objSupplier.Description = ""
                        ' Bank rows are selected by the supplier number generated just above and
                        ' passed to SaveSupplier together with the supplier.
                        Dim listSupplierBank As List(Of SupplierBank) = SQL.SelectTable(Of SupplierBank)(DbColumns.SupplierNo, objSupplier.SupplierNo, "")
                        SQL.SaveSupplier(objSupplier, listSupplierBank, Nothing, Nothing, False, False, False)
                    Next
                    ' Logs the row count of dt, then commits; IsFailed is lowered only after the
                    ' Commit.
                    SQL.InsertLog(Query.EnumActionType.Import, Nothing, Nothing, Nothing, "Import data supplier dengan jumlah data " & dt.Rows.Count, Nothing, Nothing)
                    SQL.Commit()
                    IsFailed = False
                Catch ex As Exception
                    SQL.RollBack()
                    MsgBox(ex.Message)
                End Try
            ElseIf _State = StatusForm.Voucher Then
                ' Builds journal vouchers by grouping the rows that share a journal ID into one
                ' voucher, with one detail line per row. Entries 0 to 4 are journal ID, date,
                ' account, debit and credit.
                Try
                    Dim JournalVouchers As New List(Of JournalVoucher)
                    JournalVouchers.Clear()
                    SQL.BeginTransaction(SQL.TransactionIsoLevel)

                    Dim CurrentDate As Date = Now()
                    ' The row count is reported as the total without any extra margin; per-voucher
                    ' progress is reported after each save.
                    BackgroundWorker1.ReportProgress(dt.Rows.Count, "set")

                    Dim isValid As Boolean = False
                    ' Accounts and existing vouchers are loaded once. The voucher list grows as
                    ' vouchers are saved, so the duplicate check also sees vouchers saved earlier
                    ' in this import.
                    Dim tblAccount As List(Of Account) = SQL.SelectTable(Of Account)(Nothing)
                    Dim tblJournalVoucher As List(Of JournalVoucher) = SQL.SelectTable(Of JournalVoucher)(Nothing)
                    Dim tblJournalVoucherImage As List(Of JournalVoucherImage) = SQL.SelectTable(Of JournalVoucherImage)(Nothing)
                    ' This inner Try rolls back on any error. The outer Catch only shows the
                    ' message, for exceptions raised before this point such as while opening the
                    ' transaction or loading the lists.
                    Try

                        'Gabung Jurnal Yang Sama
                        dt.DefaultView.Sort = AllColumnDefinition(0).SourceColumnName & " asc"
                        ' Sorting by the journal ID column and copying the view back into dt puts
                        ' all rows of one journal next to each other, which the grouping loop
                        ' below relies on. dt itself is replaced by the sorted copy, and the view
                        ' copies only current rows, so deleted rows are dropped here.
                        dt = dt.DefaultView.ToTable
                        ' The inner Do loop also moves iRow, so each pass of this For handles one
                        ' whole journal and leaves iRow on that journal's last row. Next then
                        ' steps to the next journal's first row. With IDs A, A, B, the first pass
                        ' reads rows 0 and 1, meets B at row 2 and backs up to 1; Next moves to 2,
                        ' which is read alone before the table ends.
                        For iRow As Integer = 0 To dt.Rows.Count - 1
                            Dim drRow = dt.Rows(iRow)
                            If drRow.RowState = DataRowState.Deleted Then Continue For
                            ' Only the first row of each journal goes through ValidationDataType;
                            ' the other rows of the journal are read inside the Do loop without
                            ' it.
                            isValid = ValidationDataType(drRow)
                            If Not isValid Then
                                SQL.RollBack()
                                GlobalModule.SetStatusReady()
                                MsgBox("Ada nilai yang tidak valid pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                Exit Sub
                            End If
                            '<-- Insert Header -->
                            Dim vcr As New JournalVoucher
                            ' The voucher number is generated once per journal, before the ID is
                            ' checked, and every detail line of the journal is tied to it.
                            vcr.JournalVoucherNo = SQL.GenerateNo(DbTable.JournalVoucher, DbColumns.JournalVoucherNo, PrimaryColumns.StrJournalVoucherNo, 10)
                            Dim arrDetail As New List(Of JournalVoucherDetail)

                            If Me.AllColumnDefinition(0).SourceColumnNo = 2 Then
                                vcr.JournalVoucherID = Me.AllColumnDefinition(0).DefaultValue
                            ElseIf Me.AllColumnDefinition(2).SourceColumnNo = 1 Then
                            Else
                                vcr.JournalVoucherID = drRow(Me.AllColumnDefinition(0).SourceColumnName)
                            End If
                            'Cek Duplikasi No Jurnal
                            Dim isDuplicate = From p In tblJournalVoucher
                                            Where p.JournalVoucherID.Trim.ToUpper = vcr.JournalVoucherID.Trim.ToUpper
                                          Select p
                            ' A journal ID that already exists, ignoring case and spaces, rolls
                            ' back and ends the method.
                            If isDuplicate.Count > 0 Then
                                SQL.RollBack()
                                GlobalModule.SetStatusReady()
                                MsgBox("Ada no jurnal yang sama pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                Exit Sub
                            End If
                            If Me.AllColumnDefinition(1).SourceColumnNo = 2 Then
                                ' A default date goes through CDate, which throws into the inner
                                ' Catch if the default is not a date.
                                vcr.JournalDate = CDate(Me.AllColumnDefinition(1).DefaultValue)
                            ElseIf Me.AllColumnDefinition(1).SourceColumnNo = 1 Then
                            Else
                                ' A date is taken only when the cell passes IsDate; otherwise
                                ' JournalDate keeps its initial value.
                                If IsDate(drRow.Item(Me.AllColumnDefinition(1).SourceColumnName)) Then
                                    vcr.JournalDate = CDate(drRow.Item(Me.AllColumnDefinition(1).SourceColumnName))
                                Else
                                End If

                            End If
                            ' Counts detail lines from 1 within each voucher.
                            Dim lineNo As Integer = 1
                            Do While True
                                Dim journalID As String = ""
                                ' Re-reads the current row on each pass, so the first pass reads
                                ' the same row as the header.
                                Dim detailRow As DataRow = dt.Rows(iRow)
                                If Me.AllColumnDefinition(0).SourceColumnNo = 2 Then
                                    journalID = Me.AllColumnDefinition(0).DefaultValue
                                ElseIf Me.AllColumnDefinition(0).SourceColumnNo = 1 Then
                                Else
                                    journalID = detailRow(Me.AllColumnDefinition(0).SourceColumnName)
                                End If

                                ' The first row with a different ID, compared ignoring case, ends
                                ' this journal. Stepping iRow back one lets the For loop's Next
                                ' land on that row.
                                If journalID.ToUpper <> vcr.JournalVoucherID.ToUpper Then
                                    iRow -= 1
                                    Exit Do
                                End If
                                Dim account As String = ""
                                'Insert journal detail disini
                                Dim vcrDetail As New JournalVoucherDetail
                                vcrDetail.JournalVoucherNo = vcr.JournalVoucherNo
                                vcrDetail.JournalVoucherDetailNo = vcr.JournalVoucherNo & "-" & lineNo.ToString("0000")
                                ' Every imported line uses a rate of 1.
                                vcrDetail.Rate = 1
                                If Me.AllColumnDefinition(2).SourceColumnNo = 2 Then
                                    account = Me.AllColumnDefinition(2).DefaultValue
                                ElseIf Me.AllColumnDefinition(2).SourceColumnNo = 1 Then
                                Else
                                    account = detailRow.Item(Me.AllColumnDefinition(2).SourceColumnName)
                                End If

                                ' The account may be given by ID, number or name, ignoring case
                                ' and spaces; the first match is used.
                                Dim isAccountExists = From p In tblAccount
                                                             Where p.AccountID.Trim.ToUpper = account.Trim.ToUpper Or p.AccountNo.Trim.ToUpper = account.Trim.ToUpper Or p.AccountName.Trim.ToUpper = account.Trim.ToUpper
                                                             Select p
                                If isAccountExists.Count = 0 Then
                                    SQL.RollBack()
                                    GlobalModule.SetStatusReady()
                                    MsgBox("Ada data yang tidak di temukan pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                    BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                    Exit Sub
                                Else
                                    Dim objAccount As Account = isAccountExists.ToList()(0)
                                    ' Only accounts with no child accounts can be posted to; a
                                    ' parent account rolls back and ends the method.
                                    If objAccount.TotalChild = 0 Then
                                        vcrDetail.AccountNo = objAccount.AccountNo
                                        ' An account may appear only once per voucher; a second
                                        ' line with the same account aborts the import.
                                        Dim CheckDuplicateAccount = From p In arrDetail
                                                              Where p.AccountNo = objAccount.AccountNo
                                                              Select p
                                        If CheckDuplicateAccount.Count > 0 Then
                                            SQL.RollBack()
                                            GlobalModule.SetStatusReady()
                                            MsgBox("No Akun ganda di temukan pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                            Exit Sub
                                        End If
                                    Else
                                        SQL.RollBack()
                                        GlobalModule.SetStatusReady()
                                        MsgBox("Ada akun yang tidak valid di temukan pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                        BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                        Exit Sub
                                    End If
                                End If

                                If Me.AllColumnDefinition(3).SourceColumnNo = 2 Then
                                    vcrDetail.Debit = Me.AllColumnDefinition(3).DefaultValue
                                ElseIf Me.AllColumnDefinition(3).SourceColumnNo = 1 Then
                                Else
                                    ' A debit cell that IsNumeric rejects is ignored, and Debit
                                    ' keeps its initial value; Credit below is handled the same
                                    ' way.
                                    If IsNumeric(detailRow(Me.AllColumnDefinition(3).SourceColumnName)) Then
                                        vcrDetail.Debit = detailRow(Me.AllColumnDefinition(3).SourceColumnName)
                                    Else
                                    End If
                                End If

                                If Me.AllColumnDefinition(4).SourceColumnNo = 2 Then
                                    vcrDetail.Credit = Me.AllColumnDefinition(4).DefaultValue
                                ElseIf Me.AllColumnDefinition(4).SourceColumnNo = 1 Then
                                Else
                                    If IsNumeric(detailRow(Me.AllColumnDefinition(4).SourceColumnName)) Then
                                        vcrDetail.Credit = detailRow(Me.AllColumnDefinition(4).SourceColumnName)
                                    Else
                                    End If
                                End If
                                arrDetail.Add(vcrDetail)
                                ' After each detail line the row pointer and the line number move
                                ' on; reaching the end of dt closes the last journal.
                                iRow += 1
                                lineNo += 1
                                If iRow >= dt.Rows.Count Then
                                    Exit Do
                                End If
                            Loop
                            ' Totals are summed from the detail lines and must be equal and
                            ' non-zero. Debits of 100 and 50 against a credit of 150 pass; 100
                            ' against 90 aborts, and so do totals of 0 and 0 below.
                            vcr.TotalDebit = arrDetail.Sum(Function(o) o.Debit)
                            vcr.TotalCredit = arrDetail.Sum(Function(o) o.Credit)
                            If vcr.TotalCredit <> vcr.TotalDebit Then
                                SQL.RollBack()
                                GlobalModule.SetStatusReady()
                                MsgBox("Ada jurnal yang tidak balance pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                Exit Sub
                            End If
                            If vcr.TotalDebit = 0 And vcr.TotalCredit = 0 Then
                                SQL.RollBack()
                                GlobalModule.SetStatusReady()
                                MsgBox("Ada jurnal yang tidak balance pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                Exit Sub
                            End If
                            vcr.CreatedBy = SQL.LoginUser.UserName
                            ' The time offset uses iRow, the row position reached in dt, so
                            ' vouchers keep file order, with larger gaps after journals that span
                            ' several rows.
                            vcr.CreatedOn = CurrentDate.AddMilliseconds(iRow * 25)
                            vcr.UpdateBy = SQL.LoginUser.UserName
                            vcr.UpdateOn = vcr.CreatedOn
                            ' Saved with all of its detail lines inside the open transaction.
                            SQL.SaveJournalVoucher(vcr, arrDetail, Nothing, Nothing, False, False, True)
                            ' Adding the saved voucher to the lookup list makes a later journal
                            ' with the same ID in this file fail the duplicate check.
                            tblJournalVoucher.Add(vcr)
                            JournalVouchers.Add(vcr)
                            BackgroundWorker1.ReportProgress(iRow + 1)

                        Next
                        ' Logs dt.Rows.Count, the number of rows rather than the number of
                        ' vouchers, then commits.
                        SQL.InsertLog(Query.EnumActionType.Import, "Import Data Jurnal dengan jumlah data " & dt.Rows.Count, Nothing, Nothing, Nothing, Nothing, Nothing)
                        SQL.Commit()
                        IsFailed = False
                    Catch ex As Exception
                        SQL.RollBack()
                        MsgBox(ex.Message)
                    End Try
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            ElseIf _State = StatusForm.Adjustment Then
                ' Builds stock adjustments by grouping rows that share an adjustment ID, and
                ' merges consecutive rows of the same product into one detail line. Entries: 0 ID,
                ' 1 date, 2 account, 3 positive flag, 4 product, 5 warehouse, 6 quantity, 7 price,
                ' 8 combination number, 9 description.
                Try
                    Dim adjustments As New List(Of Adjustment)
                    adjustments.Clear()
                    SQL.BeginTransaction(SQL.TransactionIsoLevel)

                    Dim CurrentDate As Date = Now()
                    BackgroundWorker1.ReportProgress(dt.Rows.Count, "set")

                    Dim isValid As Boolean = False
                    Dim tblAccount As List(Of Account) = SQL.SelectTable(Of Account)(Nothing)
                    Dim tblAdjustment As List(Of Adjustment) = SQL.SelectTable(Of Adjustment)(Nothing)
                    Dim tblProduct As List(Of Product) = SQL.SelectTable(Of Product)(Nothing)
                    Dim tblWarehouse As List(Of Warehouse) = SQL.SelectTable(Of Warehouse)(Nothing)
                    ' All product combinations come as one DataTable from the combination view and
                    ' are filtered for each row with DataTable.Select.
                    Dim dtProductCombination As DataTable = SQL.SelectInherit(EnumSelectInheritType.ProductCombinationView, "", False)
                    Try

                        dt.DefaultView.Sort = AllColumnDefinition(0).SourceColumnName & " asc"
                        ' Sorted and copied back into dt as for journals, so the rows of one
                        ' adjustment sit together. Only the ID is sorted on, so the order of
                        ' products within one adjustment is whatever order the sort leaves them
                        ' in.
                        dt = dt.DefaultView.ToTable
                        For iRow As Integer = 0 To dt.Rows.Count - 1
                            Dim drRow = dt.Rows(iRow)
                            If drRow.RowState = DataRowState.Deleted Then Continue For
                            isValid = ValidationDataType(drRow)
                            If Not isValid Then
                                SQL.RollBack()
                                GlobalModule.SetStatusReady()
                                MsgBox("Ada nilai yang tidak valid pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                Exit Sub
                            End If
                            '<-- Insert Header -->
                            Dim adj As New Adjustment
                            ' One adjustment number is generated per adjustment, and every detail
                            ' number is built from it.
                            adj.AdjustmentNo = SQL.GenerateNo(DbTable.Adjustment, DbColumns.AdjustmentNo, PrimaryColumns.StrAdjustmentNo, 10)
                            Dim arrDetail As New List(Of AdjustmentDetail)

                            If Me.AllColumnDefinition(0).SourceColumnNo = 2 Then
                                adj.AdjustmentID = Me.AllColumnDefinition(0).DefaultValue
                            ElseIf Me.AllColumnDefinition(0).SourceColumnNo = 1 Then
                            Else
                                adj.AdjustmentID = drRow(Me.AllColumnDefinition(0).SourceColumnName)
                            End If
                            ' Compared, ignoring case and spaces, with adjustments that existed
                            ' before the import plus those already saved in this run.
                            Dim isDuplicate = From p In tblAdjustment
                                            Where p.AdjustmentID.Trim.ToUpper = adj.AdjustmentID.Trim.ToUpper
                                          Select p
                            If isDuplicate.Count > 0 Then
                                SQL.RollBack()
                                GlobalModule.SetStatusReady()
                                MsgBox("Ada no Penyesuaian yang sama pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                Exit Sub
                            End If
                            If Me.AllColumnDefinition(1).SourceColumnNo = 2 Then
                                ' A default date goes through CDate. From a cell, the date is
                                ' taken only when it passes IsDate.
                                adj.AdjustmentDate = CDate(Me.AllColumnDefinition(1).DefaultValue)
                            ElseIf Me.AllColumnDefinition(1).SourceColumnNo = 1 Then
                            Else
                                If IsDate(drRow.Item(Me.AllColumnDefinition(1).SourceColumnName)) Then
                                    adj.AdjustmentDate = CDate(drRow.Item(Me.AllColumnDefinition(1).SourceColumnName))
                                Else
                                End If

                            End If


                            Dim accoountNo As String = ""
                            If Me.AllColumnDefinition(2).SourceColumnNo = 2 Then
                                accoountNo = Me.AllColumnDefinition(2).DefaultValue
                            ElseIf Me.AllColumnDefinition(2).SourceColumnNo = 1 Then
                            Else
                                accoountNo = drRow.Item(Me.AllColumnDefinition(2).SourceColumnName)
                            End If

                            ' The adjustment account may be given by ID, number or name, ignoring
                            ' case and spaces; the first match is used.
                            Dim accountAccess = From p In tblAccount
                                                Where p.AccountID.Trim.ToUpper = accoountNo.Trim.ToUpper Or p.AccountNo.Trim.ToUpper = accoountNo.Trim.ToUpper Or p.AccountName.Trim.ToUpper = accoountNo.Trim.ToUpper
                                                Select p

                            If accountAccess.Count = 0 Then
                                SQL.RollBack()
                                GlobalModule.SetStatusReady()
                                MsgBox("Ada data yang tidak di temukan pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                Exit Sub
                            End If
                            Dim objAccount As Account = accountAccess.ToList()(0)
                            ' The adjustment account must have no child accounts; otherwise the
                            ' import rolls back and ends.
                            If objAccount.TotalChild = 0 Then
                                adj.AdjustmentAccountNo = objAccount.AccountNo
                            Else
                                SQL.RollBack()
                                GlobalModule.SetStatusReady()
                                MsgBox("Ada akun yang tidak valid di temukan pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                Exit Sub
                            End If
                            If Me.AllColumnDefinition(3).SourceColumnNo = 2 Then
                                adj.IsPositive = Me.AllColumnDefinition(3).DefaultValue
                            ElseIf Me.AllColumnDefinition(3).SourceColumnNo = 1 Then
                            Else
                                ' The flag is set only when the cell converts to True, so a False
                                ' cell leaves IsPositive as it was. A cell that CBool cannot
                                ' convert throws into the inner Catch.
                                If CBool(drRow.Item(Me.AllColumnDefinition(3).SourceColumnName)) Then
                                    adj.IsPositive = CBool(drRow.Item(Me.AllColumnDefinition(3).SourceColumnName))
                                Else
                                End If
                            End If
                            ' Entry 9 is the description. Unlike the other fields, an entry with
                            ' SourceColumnNo 1 sets it to an empty string.
                            If Me.AllColumnDefinition(9).SourceColumnNo = 2 Then
                                adj.Description = Me.AllColumnDefinition(9).DefaultValue
                            ElseIf Me.AllColumnDefinition(9).SourceColumnNo = 1 Then
                                adj.Description = ""
                            Else
                                adj.Description = drRow.Item(Me.AllColumnDefinition(9).SourceColumnName)
                            End If
                            ' Loop state: lineNo numbers the kept details, totalQty adds up the
                            ' current product's quantity run, AdjustmentDetail is the detail being
                            ' built, and ProductID holds the previous row's product.
                            Dim lineNo As Integer = 1
                            Dim totalQty As Decimal = 0
                            Dim AdjustmentDetail As AdjustmentDetail = Nothing
                            Dim productCombinations As New List(Of AdjustmentDetailCombination)
                            Dim ProductID As String = ""
                            'insert detail
                            Do While True
                                Dim rowAdjustmentID As String = ""
                                ' Re-reads the current row on each pass, starting with the header
                                ' row itself.
                                Dim detailRow As DataRow = dt.Rows(iRow)
                                If Me.AllColumnDefinition(0).SourceColumnNo = 2 Then
                                    rowAdjustmentID = Me.AllColumnDefinition(0).DefaultValue
                                ElseIf Me.AllColumnDefinition(0).SourceColumnNo = 1 Then
                                Else
                                    rowAdjustmentID = detailRow(Me.AllColumnDefinition(0).SourceColumnName)
                                End If

                                ' A row with another ID closes the adjustment. iRow steps back so
                                ' Next lands on that row, and the open detail is kept only if its
                                ' summed quantity is above zero.
                                If rowAdjustmentID.ToUpper <> adj.AdjustmentID.ToUpper Then
                                    iRow -= 1
                                    If AdjustmentDetail IsNot Nothing Then
                                        AdjustmentDetail.Qty = totalQty
                                        ' A detail with a total of zero or less is dropped without
                                        ' using up a line number, so the kept lines stay numbered
                                        ' 0001, 0002 and so on without gaps.
                                        If AdjustmentDetail.Qty > 0 Then
                                            arrDetail.Add(AdjustmentDetail)
                                            lineNo += 1
                                        End If
                                    End If
                                    Exit Do
                                End If

                                Dim Product As String = ""
                                If Me.AllColumnDefinition(4).SourceColumnNo = 2 Then
                                    Product = Me.AllColumnDefinition(4).DefaultValue
                                ElseIf Me.AllColumnDefinition(4).SourceColumnNo = 1 Then
                                Else
                                    Product = detailRow.Item(Me.AllColumnDefinition(4).SourceColumnName)
                                End If
                                ' A change of product closes the open detail and starts a new one.
                                ' With rows P1 qty 2, P1 qty 3, P2 qty 0, P1 becomes one line with
                                ' qty 5 numbered 0001; P2 gets 0002 but is dropped because its
                                ' total is 0.
                                If ProductID <> Product Then
                                    If AdjustmentDetail IsNot Nothing Then
                                        AdjustmentDetail.Qty = totalQty
                                        If AdjustmentDetail.Qty > 0 Then
                                            arrDetail.Add(AdjustmentDetail)
                                            lineNo += 1
                                        End If
                                    End If

                                    AdjustmentDetail = New AdjustmentDetail
                                    AdjustmentDetail.AdjustmentNo = adj.AdjustmentNo
                                    AdjustmentDetail.AdjustmentDetailNo = adj.AdjustmentNo & "-" & lineNo.ToString("0000")
                                    ' The running total starts again at zero for each new detail.
                                    totalQty = 0
                                End If
                                ' The product may be given by ID, number or name, ignoring case
                                ' and spaces; the first match fills the detail's number, unit and
                                ' name.
                                Dim productAccess = From p In tblProduct
                                                    Where p.ProductID.Trim.ToUpper = Product.Trim.ToUpper Or p.ProductNo.Trim.ToUpper = Product.Trim.ToUpper Or p.ProductName.Trim.ToUpper = Product.Trim.ToUpper
                                                    Select p

                                If productAccess.Count = 0 Then
                                    SQL.RollBack()
                                    GlobalModule.SetStatusReady()
                                    MsgBox("Ada data yang tidak di temukan pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                    BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                    Exit Sub
                                End If
                                Dim objProduct As Product = productAccess.ToList()(0)
                                AdjustmentDetail.ProductNo = objProduct.ProductNo
                                AdjustmentDetail.UnitName = objProduct.Unit
                                AdjustmentDetail.ProductName = objProduct.ProductName
                                ' Products with the Qty control type need nothing more,
                                ' combination products also record combination rows, and any other
                                ' control type rolls back and ends the method.
                                If objProduct.ProductControlTypeNo = ProductControlTypes.Qty Then
                                ElseIf objProduct.ProductControlTypeNo = ProductControlTypes.CombinationInventory Then
                                    Dim combinationNo As Long
                                    ' Entry 8 supplies the combination number, and entry 6 the
                                    ' quantity recorded on each combination row.
                                    If Me.AllColumnDefinition(8).SourceColumnNo = 2 Then
                                        combinationNo = Me.AllColumnDefinition(8).DefaultValue
                                    ElseIf Me.AllColumnDefinition(8).SourceColumnNo = 1 Then
                                    Else
                                        combinationNo = detailRow.Item(Me.AllColumnDefinition(8).SourceColumnName)
                                    End If
                                    Dim combinationQty As Decimal = 0
                                    If Me.AllColumnDefinition(6).SourceColumnNo = 2 Then
                                        combinationQty = Me.AllColumnDefinition(6).DefaultValue
                                    ElseIf Me.AllColumnDefinition(6).SourceColumnNo = 1 Then
                                    Else
                                        If IsNumeric(detailRow(Me.AllColumnDefinition(6).SourceColumnName)) Then
                                            combinationQty = detailRow(Me.AllColumnDefinition(6).SourceColumnName)
                                        Else
                                        End If
                                    End If
                                    ' Selects the combination rows for this product and
                                    ' combination number; both values go into the filter as quoted
                                    ' text.
                                    Dim drPCArr As DataRow() = dtProductCombination.Select(DbColumns.ProductNo & " = '" & AdjustmentDetail.ProductNo & "' AND " & DbColumns.CombinationNo & " = '" & combinationNo & "'")
                                    Dim dtPC As New DataTable
                                    ' If no combination matches, the row is passed over: its
                                    ' quantity is not added, ProductID is set so the product does
                                    ' not count as new on the next row, and the loop moves to the
                                    ' next row.
                                    If drPCArr IsNot Nothing AndAlso drPCArr.Count > 0 Then
                                        dtPC = drPCArr.CopyToDataTable()
                                    Else
                                        ProductID = Product
                                        iRow += 1
                                        Continue Do
                                    End If
                                    ' Each matching combination row becomes one
                                    ' AdjustmentDetailCombination, tied to the current detail
                                    ' number and carrying this row's quantity.
                                    Dim grs = From p As DataRow In dtPC.AsEnumerable
                                              Select New AdjustmentDetailCombination() With {.AdjustmentDetailNo = AdjustmentDetail.AdjustmentDetailNo, .Qty = combinationQty,
                                               .CombinationNo = CLng(p(DbColumns.CombinationNo))}
                                    If grs IsNot Nothing AndAlso grs.Count > 0 Then productCombinations.AddRange(grs)

                                Else
                                    SQL.RollBack()
                                    GlobalModule.SetStatusReady()
                                    MsgBox("Belum mendukung import Item dengan sistem SN pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                    BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                    Exit Sub
                                End If

                                Dim warehouseNO As String = ""
                                If Me.AllColumnDefinition(5).SourceColumnNo = 2 Then
                                    warehouseNO = Me.AllColumnDefinition(5).DefaultValue
                                ElseIf Me.AllColumnDefinition(5).SourceColumnNo = 1 Then
                                Else
                                    warehouseNO = detailRow.Item(Me.AllColumnDefinition(5).SourceColumnName)
                                End If

                                ' The warehouse may be given by ID, number or name, ignoring case
                                ' and spaces. Each row overwrites the detail's warehouse, so a
                                ' merged detail keeps the warehouse of its last row.
                                Dim warehouseAccess = From p In tblWarehouse
                                                      Where p.WarehouseID.Trim.ToUpper = warehouseNO.Trim.ToUpper Or p.WarehouseNo.Trim.ToUpper = warehouseNO.Trim.ToUpper Or p.WarehouseName.Trim.ToUpper = warehouseNO.Trim.ToUpper
                                                      Select p

                                If warehouseAccess.Count = 0 Then
                                    SQL.RollBack()
                                    GlobalModule.SetStatusReady()
                                    MsgBox("Ada data yang tidak di temukan pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                    BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                    Exit Sub
                                End If

                                Dim objWarehouse As Warehouse = warehouseAccess.ToList()(0)
                                AdjustmentDetail.WarehouseNo = objWarehouse.WarehouseNo


                                ' The row's quantity goes onto the detail and is added to
                                ' totalQty; when the detail is closed, its Qty is replaced by that
                                ' total.
                                If Me.AllColumnDefinition(6).SourceColumnNo = 2 Then
                                    AdjustmentDetail.Qty = CDec(Me.AllColumnDefinition(6).DefaultValue)
                                ElseIf Me.AllColumnDefinition(6).SourceColumnNo = 1 Then
                                Else
                                    If IsNumeric(detailRow(Me.AllColumnDefinition(6).SourceColumnName)) Then
                                        AdjustmentDetail.Qty = detailRow(Me.AllColumnDefinition(6).SourceColumnName)
                                    Else
                                    End If
                                End If

                                totalQty += AdjustmentDetail.Qty

                                ' A price is read only for positive adjustments; negative ones
                                ' always carry a price of 0.
                                If adj.IsPositive Then
                                    If Me.AllColumnDefinition(7).SourceColumnNo = 2 Then
                                        AdjustmentDetail.Price = CDec(Me.AllColumnDefinition(7).DefaultValue)
                                    ElseIf Me.AllColumnDefinition(7).SourceColumnNo = 1 Then
                                    Else
                                        If IsNumeric(detailRow(Me.AllColumnDefinition(7).SourceColumnName)) Then
                                            AdjustmentDetail.Price = detailRow(Me.AllColumnDefinition(7).SourceColumnName)
                                        Else
                                        End If
                                    End If
                                Else
                                    AdjustmentDetail.Price = 0
                                End If
                                iRow += 1
                                ProductID = Product
                                ' At the end of dt the open detail is closed, but only if
                                ' arrDetail holds no detail for the same product yet and the total
                                ' is above zero.
                                If iRow >= dt.Rows.Count Then
                                    Dim resultAD = From p In arrDetail
                                                          Where p.ProductNo = AdjustmentDetail.ProductNo
                                                          Select p
                                    If resultAD Is Nothing OrElse resultAD.Count = 0 Then
                                        AdjustmentDetail.Qty = totalQty
                                        If AdjustmentDetail.Qty > 0 Then
                                            arrDetail.Add(AdjustmentDetail)
                                        End If
                                    End If
                                    Exit Do
                                End If
                            Loop
                            adj.CreatedBy = SQL.LoginUser.UserName
                            ' Same 25 ms spacing by row position as for journals.
                            adj.CreatedOn = CurrentDate.AddMilliseconds(iRow * 25)
                            adj.UpdateBy = SQL.LoginUser.UserName
                            adj.UpdateOn = adj.CreatedOn
                            ' Saved through SaveAdjustmentWithSP together with all the combination
                            ' rows collected for this adjustment.
                            SQL.SaveAdjustmentWithSP(adj, arrDetail, Nothing, Nothing, New List(Of RefProcess), productCombinations, Nothing, False, False, False)
                            ' Adding the new adjustment to tblAdjustment lets the duplicate check
                            ' catch the same ID appearing again later in this file.
                            tblAdjustment.Add(adj)
                            adjustments.Add(adj)
                            BackgroundWorker1.ReportProgress(iRow + 1)

                        Next
                        ' Logs the row count of dt and commits everything saved in the loop.
                        SQL.InsertLog(Query.EnumActionType.Import, "Import Data Jurnal dengan jumlah data " & dt.Rows.Count, Nothing, Nothing, Nothing, Nothing, Nothing)
                        SQL.Commit()
                        IsFailed = False
                    Catch ex As Exception
                        SQL.RollBack()
                        MsgBox(ex.Message)
                    End Try
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            ElseIf _State = StatusForm.SalesPriceSchedule Then
                ' Each row becomes one sales price schedule entry. Entries: 0 from date, 1 to
                ' date, 2 product, 3 price level, 4 price.
                Try
                    SQL.BeginTransaction(SQL.TransactionIsoLevel)
                    ' One number is generated before the loop and raised by one for each saved
                    ' row. If it returns 500, three rows get 500, 501 and 502, and skipped deleted
                    ' rows use up no number.
                    Dim no As Long = SQL.GenerateNo(DbTable.SalesPriceSchedule, DbColumns.No)
                    Dim tblProduct As List(Of Product) = SQL.SelectTable(Of Product)(Nothing)
                    BackgroundWorker1.ReportProgress(dt.Rows.Count, "set")
                    Dim isValid As Boolean = False
                    For intRow As Integer = 0 To dt.Rows.Count - 1
                        BackgroundWorker1.ReportProgress(intRow + 1)
                        Dim currentRow As DataRow = Me.dt.Rows(intRow)
                        If currentRow.RowState = DataRowState.Deleted Then
                            Continue For
                        End If
                        isValid = ValidationDataType(currentRow)
                        If Not isValid Then
                            SQL.RollBack()
                            MsgBox("Ada nilai yang tidak valid pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            IsFailed = True
                            Exit For
                        End If

                        Dim sps As New SalesPriceSchedule
                        sps.No = no
                        Dim vi As Integer = 0

                        vi = 0
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            ' The dates, the level and the price are assigned with no explicit
                            ' conversion; a value that does not convert throws into this branch's
                            ' Catch.
                            sps.FromDate = Me.AllColumnDefinition(vi).DefaultValue
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            sps.FromDate = currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName)
                        End If
                        vi = 1
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            sps.ToDate = Me.AllColumnDefinition(vi).DefaultValue
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            sps.ToDate = currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName)
                        End If

                        vi = 2
                        Dim productID As String = ""
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            productID = Me.AllColumnDefinition(vi).DefaultValue
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            productID = currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName).ToString.Trim()
                        End If
                        ' The product may be named by number, ID, name, barcode or SMSID, compared
                        ' exactly with the trimmed file value; the first match supplies ProductNo.
                        Dim tblp = From p In tblProduct
                                   Where p.ProductNo = productID Or p.ProductID = productID Or p.ProductName = productID Or p.BarcodeNo = productID Or p.SMSID = productID
                                   Select p
                        If tblp.Count = 0 Then
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang tidak di temukan pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        sps.ProductNo = tblp.ToList()(0).ProductNo
                        vi = 3
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            sps.SalesPriceLevelNo = Me.AllColumnDefinition(vi).DefaultValue
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            sps.SalesPriceLevelNo = currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName)
                        End If

                        vi = 4
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            sps.SalesPrice = Me.AllColumnDefinition(vi).DefaultValue
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            sps.SalesPrice = currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName)
                        End If
                        ' Saved inside the open transaction; the Commit follows the loop.
                        SQL.SaveSalesPriceSchedule(sps, Nothing, True, False, False)
                        no += 1
                    Next
                    IsFailed = False
                    SQL.InsertLog(Query.EnumActionType.Import, Nothing, Nothing, Nothing, "Import Data Sales Price Schedule dengan jumlah data " & dt.Rows.Count, Nothing, Nothing)
                    SQL.Commit()

                Catch ex As Exception
                    SQL.RollBack()
                    GlobalModule.SetStatusReady()
                    MsgBox(ex.Message)
                End Try


            ElseIf _State = StatusForm.PurchasePriceSchedule Then
                ' Same as the sales schedule but without a price level: entry 3 holds the price,
                ' and it is stored in the schedule's SalesPrice property.
                Try
                    SQL.BeginTransaction(SQL.TransactionIsoLevel)
                    ' Numbered the same way as sales schedules: one generated number, raised by
                    ' one for each saved row.
                    Dim no As Long = SQL.GenerateNo(DbTable.PurchasePriceSchedule, DbColumns.No)
                    Dim tblProduct As List(Of Product) = SQL.SelectTable(Of Product)(Nothing)
                    BackgroundWorker1.ReportProgress(dt.Rows.Count, "set")
                    Dim isValid As Boolean = False
                    For intRow As Integer = 0 To dt.Rows.Count - 1
                        BackgroundWorker1.ReportProgress(intRow + 1)
                        Dim currentRow As DataRow = Me.dt.Rows(intRow)
                        If currentRow.RowState = DataRowState.Deleted Then
                            Continue For
                        End If
                        isValid = ValidationDataType(currentRow)
                        If Not isValid Then
                            SQL.RollBack()
                            MsgBox("Ada nilai yang tidak valid pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            IsFailed = True
                            Exit For
                        End If

                        Dim pps As New PurchasePriceSchedule
                        pps.No = no
                        Dim vi As Integer = 0

                        vi = 0
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            pps.FromDate = Me.AllColumnDefinition(vi).DefaultValue
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            pps.FromDate = currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName)
                        End If
                        vi = 1
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            pps.ToDate = Me.AllColumnDefinition(vi).DefaultValue
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            pps.ToDate = currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName)
                        End If

                        vi = 2
                        Dim productID As String = ""
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            productID = Me.AllColumnDefinition(vi).DefaultValue
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            productID = currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName).ToString.Trim()
                        End If
                        ' The product is matched exactly on number, ID, name, barcode or SMSID;
                        ' the first match supplies ProductNo.
                        Dim tblp = From p In tblProduct
                                   Where p.ProductNo = productID Or p.ProductID = productID Or p.ProductName = productID Or p.BarcodeNo = productID Or p.SMSID = productID
                                   Select p
                        If tblp.Count = 0 Then
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang tidak di temukan pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        pps.ProductNo = tblp.ToList()(0).ProductNo
                        vi = 3
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            pps.SalesPrice = Me.AllColumnDefinition(vi).DefaultValue
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            pps.SalesPrice = currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName)
                        End If
                        ' Saved inside the open transaction; the Commit follows the loop.
                        SQL.SavePurchasePriceSchedule(pps, Nothing, True, False, False)
                        no += 1
                    Next
                    IsFailed = False
                    SQL.InsertLog(Query.EnumActionType.Import, Nothing, Nothing, Nothing, "Import Data Sales Price Schedule dengan jumlah data " & dt.Rows.Count, Nothing, Nothing)
                    SQL.Commit()

                Catch ex As Exception
                    SQL.RollBack()
                    GlobalModule.SetStatusReady()
                    MsgBox(ex.Message)
                End Try

            ElseIf _State = StatusForm.AkunHistory Then
                ' Each row becomes one imported account history record. Entries: 0 branch, 1
                ' account, 2 source, 3 reference ID, 4 reference date, 5 rate, 6 debit, 7 credit.
                Try

                    BackgroundWorker1.ReportProgress(dt.Rows.Count + 20, "set")
                    Dim isValid As Boolean = False
                    Dim listImportAccount As New List(Of ImportAccountHistory)
                    ' Here the number and the lookup lists are obtained before BeginTransaction;
                    ' the number is then raised by one for each saved row.
                    Dim no As Long = SQL.GenerateNo(DbTable.ImportAccountHistory, DbColumns.ImportAccountHistoryNo)
                    Dim tblAccount As List(Of Account) = SQL.SelectTable(Of Account)(Nothing)
                    Dim tblSource As List(Of Source) = SQL.SelectTable(Of Source)(Nothing)
                    SQL.BeginTransaction(SQL.TransactionIsoLevel)
                    For iRow As Integer = 0 To dt.Rows.Count - 1
                        BackgroundWorker1.ReportProgress(iRow + 1)
                        Dim currentRow As DataRow = dt.Rows(iRow)
                        If currentRow.RowState = DataRowState.Deleted Then
                            Continue For
                        End If
                        isValid = ValidationDataType(currentRow)
                        If Not isValid Then
                            SQL.RollBack()
                            MsgBox("Ada nilai yang tidak valid pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count)
                            IsFailed = True
                            Exit For
                        End If

                        Dim obj As New ImportAccountHistory
                        obj.ImportAccountHistoryNo = no
                        ' The branch can only come from DefaultValue or be left unset; mapping it
                        ' to a file column rolls back with an invalid-branch message.
                        If Me.AllColumnDefinition(0).SourceColumnNo = 2 Then
                            obj.BranchNo = Me.AllColumnDefinition(0).DefaultValue
                        ElseIf Me.AllColumnDefinition(0).SourceColumnNo = 1 Then
                        Else

                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Cabang tidak valid", MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If

                        If Me.AllColumnDefinition(1).SourceColumnNo = 2 Then
                            obj.AccountID = Me.AllColumnDefinition(1).DefaultValue
                        ElseIf Me.AllColumnDefinition(1).SourceColumnNo = 1 Then
                        Else
                            obj.AccountID = currentRow.Item(Me.AllColumnDefinition(1).SourceColumnName).ToString.Trim()
                        End If
                        ' The account text is matched exactly against account numbers and names.
                        ' The first match's number is stored, while AccountID keeps the text as
                        ' read.
                        Dim tblAcc = From p In tblAccount
                                     Where p.AccountNo = obj.AccountID Or p.AccountNo = obj.AccountID Or p.AccountName = obj.AccountID Or p.AccountName = obj.AccountID
                                     Select p
                        If tblAcc.Count = 0 Then
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang tidak di temukan pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        obj.AccountNo = tblAcc.ToList()(0).AccountNo

                        If Me.AllColumnDefinition(2).SourceColumnNo = 2 Then
                            obj.SourceNo = Me.AllColumnDefinition(2).DefaultValue
                        ElseIf Me.AllColumnDefinition(2).SourceColumnNo = 1 Then
                        Else
                            obj.SourceNo = currentRow.Item(Me.AllColumnDefinition(2).SourceColumnName).ToString.Trim()
                        End If
                        ' Matches by SourceNo and only checks that one exists. SourceNo
                        ' keeps the value as read.
                        Dim tblSrc = From p In tblSource
                                     Where p.SourceNo = obj.SourceNo
                                     Select p
                        If tblSrc.Count = 0 Then
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang tidak di temukan pada data ke " & iRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If

                        If Me.AllColumnDefinition(3).SourceColumnNo = 2 Then
                            ' The reference ID is trimmed text when it comes from a column.
                            obj.RefID = Me.AllColumnDefinition(3).DefaultValue
                        ElseIf Me.AllColumnDefinition(3).SourceColumnNo = 1 Then
                        Else
                            obj.RefID = currentRow.Item(Me.AllColumnDefinition(3).SourceColumnName).ToString.Trim()
                        End If
                        If Me.AllColumnDefinition(4).SourceColumnNo = 2 Then
                            ' RefDate, Rate, Debit and Credit are assigned straight from the
                            ' default or the cell; a value that does not convert throws into this
                            ' branch's Catch.
                            obj.RefDate = Me.AllColumnDefinition(4).DefaultValue
                        ElseIf Me.AllColumnDefinition(4).SourceColumnNo = 1 Then
                        Else
                            obj.RefDate = currentRow.Item(Me.AllColumnDefinition(4).SourceColumnName)
                        End If
                        If Me.AllColumnDefinition(5).SourceColumnNo = 2 Then
                            obj.Rate = Me.AllColumnDefinition(5).DefaultValue
                        ElseIf Me.AllColumnDefinition(5).SourceColumnNo = 1 Then
                        Else
                            obj.Rate = currentRow.Item(Me.AllColumnDefinition(5).SourceColumnName)
                        End If
                        If Me.AllColumnDefinition(6).SourceColumnNo = 2 Then
                            obj.Debit = Me.AllColumnDefinition(6).DefaultValue
                        ElseIf Me.AllColumnDefinition(6).SourceColumnNo = 1 Then
                        Else
                            obj.Debit = currentRow.Item(Me.AllColumnDefinition(6).SourceColumnName)
                        End If
                        If Me.AllColumnDefinition(7).SourceColumnNo = 2 Then
                            obj.Credit = Me.AllColumnDefinition(7).DefaultValue
                        ElseIf Me.AllColumnDefinition(7).SourceColumnNo = 1 Then
                        Else
                            obj.Credit = currentRow.Item(Me.AllColumnDefinition(7).SourceColumnName)
                        End If

                        ' Each record is handed to AddInsertTransactionObject inside the open
                        ' transaction; the Commit after the loop ends the transaction.
                        SQL.AddInsertTransactionObject(obj)
                        listImportAccount.Add(obj)
                        no += 1
                    Next
                    SQL.InsertLog(Query.EnumActionType.Import, Nothing, Nothing, Nothing, "Import data dengan jumlah data " & dt.Rows.Count, Nothing, Nothing)
                    SQL.Commit()
                    IsFailed = False
                Catch ex As Exception
                    SQL.RollBack()
                    MsgBox(ex.Message)
                End Try

            ElseIf _State = StatusForm.Stock Then
                ' Each row becomes an ImportProduct record for a product that already exists in
                ' one branch. Entries 0 to 14 run from branch, product ID and name, through eight
                ' quantities, sales price, unit and warehouse, to total value.
                Try
                    SQL.BeginTransaction(SQL.TransactionIsoLevel)
                    ' One ImportProductNo is generated before the loop and raised by one for each
                    ' saved row, as with the price schedules.
                    Dim ID As Long = SQL.GenerateNo(DbTable.ImportProduct, DbColumns.ImportProductNo)
                    Dim ct As Date = Now
                    Dim tblProduct As List(Of Product) = SQL.SelectTable(Of Product)(Nothing)
                    Dim tblWarehouse As List(Of Warehouse) = SQL.SelectTable(Of Warehouse)(Nothing)
                    BackgroundWorker1.ReportProgress(dt.Rows.Count + 20, "set")
                    Dim isValid As Boolean = False
                    For intRow As Integer = 0 To dt.Rows.Count - 1
                        BackgroundWorker1.ReportProgress(intRow + 1)
                        Dim currentRow As DataRow = Me.dt.Rows(intRow)
                        If currentRow.RowState = DataRowState.Deleted Then
                            Continue For
                        End If
                        isValid = ValidationDataType(currentRow)
                        If Not isValid Then
                            SQL.RollBack()
                            MsgBox("Ada nilai yang tidak valid pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            IsFailed = True
                            Exit For
                        End If
                        Dim objImportProduct As New ImportProduct
                        ' Control type, product type and the ledger accounts are read directly
                        ' from dt columns named by DbColumns, not through AllColumnDefinition. dt
                        ' must therefore carry those columns, and a missing one makes the indexer
                        ' throw into the Catch.
                        objImportProduct.ProductControlTypeNo = CByte(currentRow.Item(DbColumns.ProductControlTypeNo))
                        objImportProduct.ImportProductNo = ID
                        Dim vi As Integer = 0
                        ' As for account history, the branch must come from DefaultValue,
                        ' converted with CInt; mapping it to a column rolls back with an
                        ' invalid-branch message.
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.BranchNo = CInt(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Cabang tidak valid", MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        vi = 1
                        objImportProduct.ProductID = ""
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.ProductID = Me.AllColumnDefinition(vi).DefaultValue
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.ProductID = currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName).ToString.Trim()
                        End If
                        ' The product must exist in the chosen branch, matched exactly by ID or
                        ' number; the first match supplies ProductNo.
                        Dim tblp = From j In tblProduct
                                        Where (j.ProductID = objImportProduct.ProductID Or j.ProductNo = objImportProduct.ProductID) And j.BranchNo = objImportProduct.BranchNo
                                        Select j
                        If tblp.Count = 0 Then
                            SQL.RollBack()
                            GlobalModule.SetStatusReady()
                            MsgBox("Ada data yang tidak di temukan pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                            BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                            Exit Sub
                        End If
                        objImportProduct.ProductNo = tblp.ToList()(0).ProductNo
                        vi = 2
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.ProductName = Me.AllColumnDefinition(vi).DefaultValue
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.ProductName = currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName).ToString.Trim()
                        End If
                        vi = 3
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            ' The quantities, price and total value are converted with CDec, so an
                            ' empty DBNull cell or text that is not a number throws into the
                            ' Catch.
                            objImportProduct.QtyRI = CDec(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.QtyRI = CDec(currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName))
                        End If
                        vi = 4
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.QtyDO = CDec(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.QtyDO = CDec(currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName))
                        End If
                        vi = 5
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.QtyTransfer = CDec(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.QtyTransfer = CDec(currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName))
                        End If
                        vi = 6
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.QtyShipped = CDec(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.QtyShipped = CDec(currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName))
                        End If
                        vi = 7
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.QtyReceived = CDec(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.QtyReceived = CDec(currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName))
                        End If
                        vi = 8
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.QtyPO = CDec(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.QtyPO = CDec(currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName))
                        End If
                        vi = 9
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.QtySO = CDec(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.QtySO = CDec(currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName))
                        End If
                        vi = 10
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.Qty = CDec(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.Qty = CDec(currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName))
                        End If
                        vi = 11
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.SalesPrice = CDec(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.SalesPrice = CDec(currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName))
                        End If
                        vi = 12
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.Unit = CStr(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.Unit = CStr(currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName))
                        End If
                        ' Units are cut to three characters as for new products: "BOTOL" is stored
                        ' as "BOT".
                        If objImportProduct.Unit.Length > 3 Then
                            objImportProduct.Unit = Strings.Left(objImportProduct.Unit, 3)
                        End If
                        vi = 13
                        objImportProduct.WarehouseNo = Nothing
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.WarehouseNo = CStr(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.WarehouseNo = CStr(currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName))
                        End If
                        ' A blank warehouse is stored as Nothing. Otherwise it must match a
                        ' warehouse number or ID in the chosen branch, or a warehouse whose
                        ' BranchNo is 0; only this check is made, and WarehouseNo keeps the text
                        ' as given.
                        If objImportProduct.WarehouseNo Is Nothing OrElse objImportProduct.WarehouseNo.Trim = "" Then
                            objImportProduct.WarehouseNo = Nothing
                        Else
                            Dim resultWarehouse = From p In tblWarehouse
                                        Where (p.WarehouseNo = objImportProduct.WarehouseNo Or p.WarehouseID = objImportProduct.WarehouseNo) And (p.BranchNo = objImportProduct.BranchNo Or p.BranchNo = 0)
                                        Select p
                            If resultWarehouse.Count = 0 Then
                                SQL.RollBack()
                                GlobalModule.SetStatusReady()
                                MsgBox("Ada data yang tidak di temukan pada data ke " & intRow + 1, MsgBoxStyle.Critical, MessageboxTitle)
                                BackgroundWorker1.ReportProgress(dt.Rows.Count, "ERROR")
                                Exit Sub
                            End If
                        End If


                        vi = 14
                        If Me.AllColumnDefinition(vi).SourceColumnNo = 2 Then
                            objImportProduct.TotalValue = CDec(Me.AllColumnDefinition(vi).DefaultValue)
                        ElseIf Me.AllColumnDefinition(vi).SourceColumnNo = 1 Then
                        Else
                            objImportProduct.TotalValue = CDec(currentRow.Item(Me.AllColumnDefinition(vi).SourceColumnName))
                        End If

                        objImportProduct.OpeningQty = 0
                        objImportProduct.OpeningBalance = 0
                        objImportProduct.OpeningDate = Nothing
                        objImportProduct.OpeningPrice = 0
                        objImportProduct.AVGPrice = 0
                        objImportProduct.MinimumQty = 0
                        objImportProduct.CreatedBy = SQL.LoginUser.UserName
                        ' Same 25 ms spacing from one start time, so records keep file order by
                        ' creation time.
                        objImportProduct.CreatedOn = ct.AddMilliseconds(intRow * 25)
                        objImportProduct.BarcodeNo = ""
                        objImportProduct.SMSID = ""
                        objImportProduct.DefaultUnit = ""
                        ' DefaultUnit ends up equal to the shortened unit; the empty assignment
                        ' before it is overwritten.
                        objImportProduct.DefaultUnit = objImportProduct.Unit
                        objImportProduct.ProductTypeNo = CByte(currentRow.Item(DbColumns.ProductTypeNo))
                        objImportProduct.UpdateBy = SQL.LoginUser.UserName
                        objImportProduct.UpdateOn = objImportProduct.CreatedOn
                        objImportProduct.CommissionValue = 0
                        objImportProduct.CategoryNo = Nothing
                        objImportProduct.PercentageCommission = 0
                        objImportProduct.InventoryAccountNo = CStr(currentRow.Item(DbColumns.InventoryAccountNo))
                        objImportProduct.SalesAccountNo = CStr(currentRow.Item(DbColumns.SalesAccountNo))
                        objImportProduct.SalesReturnAccountNo = CStr(currentRow.Item(DbColumns.SalesReturnAccountNo))
                        objImportProduct.SalesItemDiscountAccountNo = CStr(currentRow.Item(DbColumns.SalesItemDiscountAccountNo))
                        objImportProduct.COGSAccountNo = CStr(currentRow.Item(DbColumns.COGSAccountNo))
                        objImportProduct.PurchaseReturnAccountNo = CStr(currentRow.Item(DbColumns.PurchaseReturnAccountNo))
                        objImportProduct.UnBilledGoodsAccountNo = CStr(currentRow.Item(DbColumns.UnBilledGoodsAccountNo))
                        objImportProduct.GoodsInTransitAccountNo = CStr(currentRow.Item(DbColumns.InventoryAccountNo))
                        objImportProduct.IsSuspended = False
                        objImportProduct.DefaultSalesDiscount = ""
                        objImportProduct.Description = ""

                        ' Queued with AddInsertTransactionObject inside the transaction, and the
                        ' number then moves on to the next row.
                        SQL.AddInsertTransactionObject(objImportProduct)
                        ID += 1
                    Next
                    ' Lowered before the log entry and Commit, so an exception in either one
                    ' leaves IsFailed lowered.
                    IsFailed = False
                    SQL.InsertLog(Query.EnumActionType.Import, Nothing, Nothing, Nothing, "Import Data Konsolidasi Produk dengan jumlah data " & dt.Rows.Count, Nothing, Nothing)
                    SQL.Commit()
                Catch ex As Exception
                    SQL.RollBack()
                    GlobalModule.SetStatusReady()
                    MsgBox(ex.Message)
                End Try
            End If
            ' Runs after every branch that does not leave through Exit Sub, including after a
            ' branch's own Catch has rolled back.
            SetStatusReady()
        Catch ex As Exception
            GlobalModule.SetStatusReady()
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

End Class
