' Drives the sales return form: it sets up the form on load, keeps product child rows tied to
' their parent rows in the grid, and previews or prints the return through a DevExpress report
' layout. On load the form checks permissions, binds the combo boxes and number columns, and
' loads, restores or numbers the document by form state. It then calls AddPreviewFileName, which
' picks the default template. Print reads that template into DefaultSalesReturnInvoice, turns each
' grid row into a PrintSalesReturnInvoice and hands the list to a ReportForm. SplitExpand, set by
' the split button's drop-down events, decides whether a click on the Preview item prints at once.
Imports ZENTAVIO.AlriVio.Transactions
Imports IxroRel.AdoNetOOP
Imports IxroRel.AdoNetOOP.SQLFramework
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO
Imports System.ComponentModel
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Partial Public Class SalesReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Function & Method"
    ''' <summary>
    ''' Makes a child row read-only and links it to its parent by storing the parent DataGridViewRow
    ''' object itself in ParentColumn. DeleteChildRow and UpdateChildRow find children by comparing
    ''' that reference with Is, so the link must be the row object and not a copy or index.
    ''' </summary>
    Private Sub SetReadonly(ByVal row As DataGridViewRow, ByVal MasterRow As DataGridViewRow, ByVal detailGrp As List(Of ProductDetail))
        row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(ParentColumn.Index).Value = MasterRow
        row.Cells(ProductIDColumn.Index).ReadOnly = True
        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(PriceColumn.Index).ReadOnly = True
        row.Cells(UnitColumn.Index).ReadOnly = True
        row.Cells(DiscountColumn.Index).ReadOnly = True
        row.Cells(WarehouseColumn.Index).ReadOnly = True
        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(IsTaxableColumn.Index).ReadOnly = True
        row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Matches on the row's ProductNo cell, which must not be Nothing or ToString throws; when
        ' several details share a ProductNo, the first one is attached.
        Dim itmLst = From itm In detailGrp
                     Where itm.ProductNo = row.Cells(ProductNoColumn.Index).Value.ToString()
                     Select itm
        ' Rows with no matching detail get no ProductDetail, so UpdateChildRow will never rescale
        ' them.
        If itmLst.Count > 0 Then
            row.Cells(ProductDetailColumn.Index).Value = itmLst.ToList()(0)
        End If
    End Sub

    ''' <summary>
    ''' Removes every row whose ParentColumn points to the given row and keeps that row itself.
    ''' </summary>
    Private Sub DeleteChildRow(ByVal re As DataGridViewRow)
        Dim TempRow As DataGridViewRow
        Dim i As Integer
        TempRow = re
        i = 0
        ' The index moves on only when nothing is removed, because Remove shifts the later rows
        ' up. For rows [P, C1, C2, X] with parent P, i=1 removes C1, C2 drops to index 1 and is
        ' checked next. The loop ends once i passes the current last index, since Rows.Count is
        ' read again on each pass.
        Do While True
            If i > VDataGridView1.Rows.Count - 1 Then
                Exit Do
            End If
            Dim abc As DataGridViewRow = VDataGridView1.Rows(i)
            If abc Is TempRow Then
                i += 1
            ElseIf abc.Cells(ParentColumn.Index).Value Is TempRow Then
                VDataGridView1.Rows.Remove(abc)
            Else
                i += 1
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Recomputes each child of the row at RowIdx from that parent. Child qty is the detail's
    ''' per-unit qty times the parent qty; for example, detail Qty 2 and parent Qty 3 give 6.
    ''' Warehouse and taxable flag are copied from the parent.
    ''' </summary>
    Private Sub UpdateChildRow(ByVal RowIdx As Integer)
        Dim RowTarget As DataGridViewRow
        Dim PrdDtl As ProductDetail
        RowTarget = VDataGridView1.Rows(RowIdx)

        For Each row As DataGridViewRow In VDataGridView1.Rows
            ' The GoTo skips the parent row and acts as a Continue For.
            If row Is RowTarget Then
                GoTo NextItem
            End If
            If row.Cells(ParentColumn.Index).Value Is RowTarget Then
                ' Children without an attached ProductDetail are left as they are.
                If Not row.Cells(ProductDetailColumn.Index).Value Is Nothing Then
                    PrdDtl = row.Cells(ProductDetailColumn.Index).Value
                    row.Cells(QtyColumn.Index).Value = CDec(PrdDtl.Qty) * CDec(RowTarget.Cells(QtyColumn.Index).Value)
                    row.Cells(WarehouseColumn.Index).Value = RowTarget.Cells(WarehouseColumn.Index).Value
                    row.Cells(IsTaxableColumn.Index).Value = RowTarget.Cells(IsTaxableColumn.Index).Value
                End If
            End If
NextItem:
        Next
    End Sub
#End Region
#Region "Main Event"
    Private Sub WarehouseTransferForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The status calls are skipped while IsInitializing is set.
        If Not Me.IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        ValidateCheckBox.Visible = SQL.HasOtherModule(OtherModuleItemTypes.MultiValiateTransaction, ObjectTypes.CustomModule)
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible

        ' Preview and Print start enabled. The EditSalesReturn module disables them. So does
        ' editing an object that HasValidate reports as validated when the EditSalesr module is
        ' absent.
        Dim isEnabled As Boolean = True
        If SQL.HasOtherModule(OtherModuleItemTypes.EditSalesReturn, ObjectTypes.CustomModule) Then
            isEnabled = False
        End If
        If Not EditedObject Is Nothing AndAlso Not SQL.HasOtherModule(OtherModuleItemTypes.EditSalesr, ObjectTypes.CustomModule) AndAlso _EditedObject.HasValidate Then
            isEnabled = False
        End If

        PreviewToolStripMenuItem.Enabled = isEnabled
        PrintToolStripMenuItem.Enabled = isEnabled

        TransferDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.EditSalesReturnDate, ObjectTypes.CustomModule)
        ' A single query returns customers, accounts and warehouses together, and the OfType calls
        ' split them by type for each binding.
        Dim CoAccount = SQL.SelectTable(Of Customer, Account, Warehouse)("")
        Binding.BindCustomerToComboBox(SupplierMultiColumnComboBox, CoAccount.OfType(Of Customer)().ToList(), If(_EditedObject IsNot Nothing, _EditedObject.CustomerNo, ""))
        Binding.BindAccountToComboBox(APAccountMultiColumnComboBox, CoAccount.OfType(Of Account).ToList(), EnumAccountType.AkunHutang)
        Binding.BindAccountToComboBox(SalesDiscountMultiColumnComboBox, CoAccount.OfType(Of Account).ToList(), EnumAccountType.All)
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)

        ' A new return defaults to the logged-in user's branch. Whether the branch can be changed
        ' depends on CanChangeBranchTransaction.
        If _State = StatusForm.Add Then BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.CanChangeBranchTransaction, ObjectTypes.CustomModule)

        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = CoAccount.OfType(Of Warehouse).ToList()

        ' Setting ValueType to Decimal makes the cells hold numbers, so DecimalFormat applies to
        ' them.
        WeightColumn.ValueType = GetType(Decimal)
        WeightColumn.DefaultCellStyle.Format = DecimalFormat
        LengthColumn.ValueType = GetType(Decimal)
        LengthColumn.DefaultCellStyle.Format = DecimalFormat
        WidthColumn.ValueType = GetType(Decimal)
        WidthColumn.DefaultCellStyle.Format = DecimalFormat
        HeightColumn.ValueType = GetType(Decimal)
        HeightColumn.DefaultCellStyle.Format = DecimalFormat
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        PriceColumn.ValueType = GetType(Decimal)
        PriceColumn.DefaultCellStyle.Format = DecimalFormat
        SubTotalColumn.ValueType = GetType(Decimal)
        SubTotalColumn.DefaultCellStyle.Format = DecimalFormat
        RateMultiTypeTextBox.Text = "1"
        ' Edit loads the stored object. View rebuilds the object from the logged XML snapshot and
        ' disables the save and print controls. Any other state (Add) generates a fresh return
        ' number.
        If _State = StatusForm.Edit Then
            If Not _EditedObject Is Nothing Then LoadData(_EditedObject)
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing AndAlso _EditedUserLog.OldObject IsNot Nothing Then
                Dim act = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                LoadLogData(act)
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False

        Else
            AdjustmentNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SalesReturn, DbColumns.SalesReturnID, PrimaryColumns.StrSalesReturnNo)
        End If
        ShowType = MySettings.ShowItemDetailType
        DatagridviewShowColumn(ShowType)
        ' This must run before any Print call, because it sets the DefaultSalesReturnInvoice that
        ' Print reads.
        AddPreviewFileName()
        If Not Me.IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Keeps only the sales-return templates and chooses the one marked IsDefault, or the first if
    ''' none is marked. When no such template exists, DefaultSalesReturnInvoice is left as it was.
    ''' </summary>
    Private Sub AddPreviewFileName()
        Dim AllInvoiceTemplate = SQL.AllInvoiceTemplate
        If Not AllInvoiceTemplate Is Nothing AndAlso AllInvoiceTemplate.Count > 0 Then
            Dim SalesReturnInvoiceList = (From itm In AllInvoiceTemplate
                                          Where itm.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SalesReturn
                                          Select itm).ToList()
            If Not SalesReturnInvoiceList Is Nothing AndAlso SalesReturnInvoiceList.Count > 0 Then
                DefaultSalesReturnInvoice = (From itm In SalesReturnInvoiceList
                                             Where itm.IsDefault
                                             Select itm).FirstOrDefault()
                If DefaultSalesReturnInvoice Is Nothing Then
                    DefaultSalesReturnInvoice = SalesReturnInvoiceList(0)
                End If
                ' A sub-menu is built only when there is more than one template. Each item carries
                ' the template file name in its Name, which PreviewSalesFileNameClick reads back.
                If SalesReturnInvoiceList.Count > 1 Then
                    For Each itm In SalesReturnInvoiceList
                        Dim fileTSM As New ToolStripMenuItem(itm.ReportName, Nothing, AddressOf PreviewSalesFileNameClick)
                        fileTSM.Name = itm.FileName
                        fileTSM.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(fileTSM)
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Previews with the chosen template file and no explicit return number.
    ''' </summary>
    Private Sub PreviewSalesFileNameClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fileNameReport As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Print(True, Nothing, fileNameReport.Name)
    End Sub

    ''' <summary>
    ''' Any state other than Add or View gets the edit title.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Retur Jual [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Retur Jual [View]"
        Else
            Me.Text = "Retur Jual [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' A return number passed in is overridden by the edited object's number when one is loaded.
    ''' </summary>
    Public Sub Print(ByVal isPreview As Boolean, Optional SalesReturn As String = Nothing, Optional InvoiceFileName As String = Nothing)
        Dim listSalesReturn = New List(Of PrintSalesReturnInvoice)
        Dim SalesReturnNo As String = SalesReturn
        If Not _EditedObject Is Nothing Then SalesReturnNo = _EditedObject.SalesReturnNo
        ' Only real printing is restricted: with PrintAuthorize active, a return already printed
        ' (TotalPrint > 0) shows the reprint authorization prompt and stops here.
        If Not isPreview Then
            If SQL.HasOtherModule(OtherModuleItemTypes.PrintAuthorize, ObjectTypes.CustomModule) Then
                Dim PrintSalesReturn = SQL.SelectObject(Of SalesReturn)(DbColumns.SalesReturnNo, SalesReturnNo)
                If Not PrintSalesReturn Is Nothing Then
                    If PrintSalesReturn.TotalPrint > 0 Then
                        ShowDonotHaveReprintSalesAuthorize(PrintSalesReturn.SalesReturnID)
                        Return
                    End If
                End If
            End If
        End If
        ' Builds one report record per grid row, skipping the new-row placeholder. Header fields
        ' such as discount, tax, totals, customer, date and company are repeated on every record
        ' so the report layout can read them from any row.
        For Each row As DataGridViewRow In VDataGridView1.Rows
            If row.IsNewRow Then Continue For
            Dim returnItem = New PrintSalesReturnInvoice
            returnItem.RowIndex = row.Index
            If row.Cells(DiscountColumn.Index).Value Is Nothing Then
                returnItem.ItemsDiscount = ""
            Else
                returnItem.ItemsDiscount = row.Cells(DiscountColumn.Index).Value.ToString()
            End If
            returnItem.Discount = DiscountMultiTypeTextBox.Text.Trim()
            ' Blank header text boxes are treated as 0 rather than parsed.
            If DiscountValueMultiTypeTextBox.Text.Trim() = "" Then
                returnItem.DiscountValue = 0
            Else
                returnItem.DiscountValue = DiscountValueMultiTypeTextBox.TextToDecimal
            End If
            returnItem.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal
            ' Empty or blank cells become 0 for numbers and "" for text, so the report never gets
            ' Nothing.
            If row.Cells(PriceColumn.Index).Value Is Nothing Then
                returnItem.Price = 0
            ElseIf row.Cells(PriceColumn.Index).Value.ToString().Trim() = "" Then
                returnItem.Price = 0
            Else
                returnItem.Price = CDec(row.Cells(PriceColumn.Index).Value)
            End If
            ' The Tag holds the row's serial numbers as a list. They are joined into a single
            ' string, each followed by spaces.
            If Not row.Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                Dim lStr As List(Of ProductSerialNumberInherit) = CType(row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList()
                For Each str As ProductSerialNumberInherit In lStr
                    returnItem.SerialNumber &= str.ProductSerialNumberID & " " & " " & " "
                Next
            End If
            If row.Cells(SubTotalColumn.Index).Value Is Nothing Then
                returnItem.ItemsSubtotal = 0
            ElseIf row.Cells(SubTotalColumn.Index).Value.ToString().Trim() = "" Then
                returnItem.ItemsSubtotal = 0
            Else
                returnItem.ItemsSubtotal = CDec(row.Cells(SubTotalColumn.Index).Value)
            End If
            returnItem.Description = DescriptionMultiTypeTextBox.Text
            If row.Cells(ProductNameColumn.Index).Value Is Nothing Then
                returnItem.ProductName = ""
            ElseIf row.Cells(ProductNameColumn.Index).Value.ToString().Trim() = "" Then
                returnItem.ProductName = ""
            Else
                returnItem.ProductName = row.Cells(ProductNameColumn.Index).Value.ToString()
            End If
            returnItem.CustomerName = SupplierMultiColumnComboBox.Text
            If row.Cells(ProductIDColumn.Index).Value Is Nothing Then
                returnItem.ProductNo = ""
            ElseIf row.Cells(ProductIDColumn.Index).Value.ToString().Trim() = "" Then
                returnItem.ProductNo = ""
            Else
                returnItem.ProductNo = row.Cells(ProductIDColumn.Index).Value.ToString()
            End If
            If TaxMultiTypeTextBox.Text.Trim() = "" Then
                returnItem.Tax = 0
            Else
                returnItem.Tax = TaxMultiTypeTextBox.TextToDecimal
            End If
            If TaxValueMultiTypeTextBox.Text.Trim() = "" Then
                returnItem.TaxValue = 0
            Else
                returnItem.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
            End If
            If row.Cells(QtyColumn.Index).Value Is Nothing Then
                returnItem.Qty = 0
            ElseIf row.Cells(QtyColumn.Index).Value.ToString().Trim() = "" Then
                returnItem.Qty = 0
            Else
                returnItem.Qty = CDec(row.Cells(QtyColumn.Index).Value)
            End If
            If row.Cells(UnitColumn.Index).Value Is Nothing Then
                returnItem.UnitName = ""
            ElseIf row.Cells(UnitColumn.Index).Value.ToString().Trim() = "" Then
                returnItem.UnitName = ""
            Else
                returnItem.UnitName = row.Cells(UnitColumn.Index).Value.ToString()
            End If
            ' CBool of an empty cell is False, so rows with no tax value print as "F".
            If Not CBool(row.Cells(IsTaxableColumn.Index).Value) Then
                returnItem.IsTax = "F"
            Else
                returnItem.IsTax = "T"
            End If
            returnItem.Subtotal = SubTotalMultiTypeTextBox.TextToDecimal
            returnItem.SalesReturnDate = TransferDateTimePicker.Value
            returnItem.SalesReturnID = AdjustmentNoMultiTypeTextBox.Text
            returnItem.CurrencyConvertion = RateMultiTypeTextBox.TextToDecimal
            If Not SQL.TheCompanyProfile Is Nothing Then
                returnItem.CompanyName = SQL.TheCompanyProfile.CompanyName
                returnItem.CompanyPhoneNumber1 = SQL.TheCompanyProfile.FirstPhoneNumber
                returnItem.CompanyAddress = SQL.TheCompanyProfile.Address
                returnItem.Fax = SQL.TheCompanyProfile.FirstFaxNumber
            End If

            returnItem.UserName = SQL.LoginUser.UserName

            listSalesReturn.Add(returnItem)
        Next
        ' Uses the default template when no file name is passed. The ".repx" extension is added
        ' when missing (case-insensitive check) and the name is prefixed with ReportFolder; for
        ' example, "ReturA" becomes ReportFolder\ReturA.repx. A missing file shows a warning and
        ' stops the print.
        Dim RepxFullPath As String = ""
        If Not DefaultSalesReturnInvoice Is Nothing Then
            RepxFullPath = DefaultSalesReturnInvoice.FileName
        End If
        If InvoiceFileName Is Nothing Then
            If InStr(RepxFullPath, ".repx", CompareMethod.Text) <= 0 Then
                RepxFullPath &= ".repx"
            End If
            RepxFullPath = MySettings.ReportFolder & "\" & RepxFullPath
            If Not My.Computer.FileSystem.FileExists(RepxFullPath) Then
                ShowReportNotFindWarning()
                Return
            End If
        Else
            ' A template picked from the sub-menu is resolved under ReportFolder the same way.
            RepxFullPath = MySettings.ReportFolder & "\" & InvoiceFileName
            If InStr(InvoiceFileName, ".repx", CompareMethod.Text) <= 0 Then
                RepxFullPath &= ".repx"
            End If
            If Not My.Computer.FileSystem.FileExists(RepxFullPath) Then
                ShowReportNotFindWarning()
                Return
            End If
        End If
        ' The return number identifies any report window already open for this document.
        Dim InvoiceNo As String = AdjustmentNoMultiTypeTextBox.Text
        If Not _EditedObject Is Nothing Then InvoiceNo = _EditedObject.SalesReturnNo
        Dim previewform = From rptfrm In My.Application.OpenForms.OfType(Of ReportForm)()
                          Where rptfrm.InvoiceNo = InvoiceNo
                          Select rptfrm
        ' For a preview, an open report window for the same number is brought to front and not
        ' rebuilt. For printing, a new window is built, printed and disposed.
        If previewform.Count > 0 Then
            If isPreview Then
                Dim Theform = previewform.ToList()(0)
                MainForm.TabControl1.SelectForm(Theform)
            Else
                Dim WReportForm = New ReportForm()
                WReportForm.InvoiceType = ReportForm.InvoiceTypes.SalesReturnInvoice
                WReportForm.IsInvoice = True
                WReportForm.InvoiceNo = SalesReturnNo
                WReportForm.ReportPath = RepxFullPath
                Dim WXReport = New DevExpress.XtraReports.UI.XtraReport
                WXReport.LoadLayout(RepxFullPath)
                WXReport.DataSource = listSalesReturn
                WReportForm.DocumentViewer1.DocumentSource = WXReport
                If isPreview Then
                    BISGlobalFunction.ShowForm(WReportForm)
                    BISGlobalFunction.SelectForm(WReportForm)

                Else
                    WReportForm.PrintReport()
                    WReportForm.Dispose()
                End If

            End If
        Else
            Dim WReportForm = New ReportForm()
            WReportForm.InvoiceType = ReportForm.InvoiceTypes.SalesReturnInvoice
            WReportForm.IsInvoice = True
            ' Falls back to the text box number when no return number was given or loaded.
            WReportForm.InvoiceNo = If(SalesReturnNo Is Nothing, InvoiceNo, SalesReturnNo)
            WReportForm.ReportPath = RepxFullPath
            Dim WXReport = New DevExpress.XtraReports.UI.XtraReport
            WXReport.LoadLayout(RepxFullPath)
            WXReport.DataSource = listSalesReturn
            WReportForm.DocumentViewer1.DocumentSource = WXReport
            If isPreview Then
                BISGlobalFunction.ShowForm(WReportForm)
                BISGlobalFunction.SelectForm(WReportForm)

            Else
                WReportForm.PrintReport()
                WReportForm.Dispose()
            End If

        End If
    End Sub

    ''' <summary>
    ''' While the split drop-down is open, a click on Preview prints at once only if there are no
    ''' template sub-items; otherwise the sub-item handler does the preview.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True)
            End If
        Else
            Print(True)
        End If
    End Sub

    ''' <summary>
    ''' SplitExpand records whether the split button's drop-down is open, and
    ''' PreviewToolStripMenuItem_Click reads it.
    ''' </summary>
    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub
    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub


    ''' <summary>
    ''' Sends the report straight to the printer, subject to the reprint check in Print.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub

    ''' <summary>
    ''' The save buttons differ only in the flags they pass to Save.
    ''' </summary>
    Private Sub SavePrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePrintToolStripMenuItem.Click
        Save(False, True)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

End Class
