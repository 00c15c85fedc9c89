' Filter dialog for two reports by other columns, the sales detail report and the stock recap
' report, chosen through ReportType before the form loads. Load fills checked lists of warehouses,
' brands, products and (sales only) salesmen. It then builds one label and editor in Panel1 for
' each ColumnReference row of the product, warehouse and brand sources. Select buttons open popups
' over those lists, Browse buttons replace their ticks from a BrowseForm2 dialog, and check-all
' boxes tick every row. Preview, Print and Save all run PrintOrPreview, which turns the ticks and
' filled editors into query filters, loads the layout found by GetReportFilename, hands the report
' to a ReportForm and closes. Closing calls the overloaded Dispose, which frees the popups and
' lists made during Load.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Misc


Public Class FilterReportKolomLainForm


#Region "Form Properties"
    ''' <summary>
    ''' Report kind set before Load; it decides which controls show, which lists are filled, which
    ''' layout file is used and which query builds the data.
    ''' </summary>
    Private _Report As ReportTypes
    ''' <summary>
    ''' Optional custom layout name, with or without the .repx extension; it starts as "" so
    ''' CustomReportFileName can Trim it without a null check.
    ''' </summary>
    Private _FileName As String = ""
    ''' <summary>
    ''' Set by a Preview run of PrintOrPreview to the ReportForm that holds the report; Print and
    ''' Save leave it unset.
    ''' </summary>
    Private frmResult As Form = Nothing

    ''' <summary>
    ''' Readable after this dialog has closed itself in PrintOrPreview, which is when it holds the
    ''' preview form.
    ''' </summary>
    Public ReadOnly Property FormResult As Form
        Get
            Return frmResult
        End Get
    End Property

    Dim _jumlahOrder As Integer
    Public Property ReportType() As ReportTypes
        Get
            Return _Report
        End Get
        Set(ByVal value As ReportTypes)
            _Report = value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property

#End Region

#Region "Sub & Functions"
    ''' <summary>
    ''' Gives every fixed button of the filter the application's theme color; the dynamic Select
    ''' buttons get the same color when Load creates them.
    ''' </summary>
    Private Sub SetButtonBackColor()

        CloseButton.BackColor = MainForm.ThemeColor


        SplitButton1.BackColor = MainForm.ThemeColor
        WarehouseSelectButton.BackColor = MainForm.ThemeColor
        WarehouseBrowseButton.BackColor = MainForm.ThemeColor
        SalesmanSelectButton.BackColor = MainForm.ThemeColor
        SalesmanBrowseButton.BackColor = MainForm.ThemeColor
        ProductSelectButton.BackColor = MainForm.ThemeColor
        ProdukBrowseButton.BackColor = MainForm.ThemeColor
        BrandSelectButton.BackColor = MainForm.ThemeColor
        BrandBrowseButton.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing runs the overloaded Dispose below, so the popups and lists built in Load are
    ''' released whether the Close button or PrintOrPreview closes the form.
    ''' </summary>
    Private Sub FilterReportForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' Default layouts sit in the report folder, e.g. "X.repx" gives ReportFolder\X.repx.
    ''' </summary>
    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        Return MySettings.ReportFolder & "\" & DefaultFileName
    End Function

    ''' <summary>
    ''' When _FileName is filled it wins over DefaultFileName. ".repx" is appended unless the name
    ''' already contains it anywhere, compared case-insensitively: "Stok" gives
    ''' CustomReportFolder\Stok.repx, while "Stok.REPX" is used unchanged.
    ''' </summary>
    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        Dim result As String
        result = MySettings.CustomReportFolder & "\" & DefaultFileName
        If _FileName.Trim <> "" Then
            If InStr(FileName, ".repx", CompareMethod.Text) > 0 Then
                result = MySettings.CustomReportFolder & "\" & FileName
            Else
                result = MySettings.CustomReportFolder & "\" & FileName & ".repx"
            End If

        End If

        Return result
    End Function

    ''' <summary>
    ''' Prefers the custom layout named by _FileName. If no name is set, or that file does not
    ''' exist, it falls back to the default layout for _Report. For other report types the result
    ''' may name no existing file, so both callers check FileExists before loading.
    ''' </summary>
    Private Function GetReportFilename(ByVal ReportNo As ReportTypes) As String
        Dim result As String = ""
        If Not _FileName Is Nothing AndAlso _FileName.Trim <> "" Then
            result = CustomReportFileName(_FileName)
        End If
        If Not My.Computer.FileSystem.FileExists(result) Then
            Select Case _Report
                Case ReportTypes.LaporanPenjualanDetailByKolom
                    result = ReportFileName("LaporanPenjualanDetailByKolomLain.repx")

                Case ReportTypes.LaporanStockByKolomLain
                    result = ReportFileName("LaporanStockByKolomLain.repx")
            End Select
        End If
        Return result
    End Function

    ''' <summary>
    ''' The pickers are the sales report's date range; when the box is off, PrintOrPreview passes no
    ''' dates to the sales query.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub

    ''' <summary>
    ''' Opens the current layout in the report designer and, after the designer closes, records the
    ''' file name it ended on for this report type, so the next GetReportFilename call can find it
    ''' as a custom layout.
    ''' </summary>
    Public Sub EditReport()
        ' mendefinisikan report
        Dim report As String = ""
        Dim NewReport As New DevExpress.XtraReports.UI.XtraReport

        ' mendapatkan file name dari report
        report = GetReportFilename(_Report)
        ' Stops with a warning before the designer opens when neither the custom nor the default
        ' layout exists.
        If Not My.Computer.FileSystem.FileExists(report) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If
        NewReport.LoadLayout(report)

        Dim frmDesigner As New ReportDesignerForm
        frmDesigner.ReportDesigner1.OpenReport(report)
        frmDesigner.ShowDialog()
        ' Only the bare file name is stored, without its folder; CustomReportFileName later
        ' resolves it against the custom report folder. Nothing is stored when no design panel or
        ' file name is left open.
        If Not frmDesigner.ReportDesigner1.ActiveDesignPanel Is Nothing Then
            If Not frmDesigner.ReportDesigner1.ActiveDesignPanel.FileName Is Nothing AndAlso frmDesigner.ReportDesigner1.ActiveDesignPanel.FileName.Trim <> "" Then
                Dim FileName = System.IO.Path.GetFileName(frmDesigner.ReportDesigner1.ActiveDesignPanel.FileName)
                SQL.UpdateReportFileName(_Report, FileName)
            End If
        End If
        frmDesigner.Dispose()
        BISGlobalFunction.RefreshReport()

    End Sub

    ''' <summary>
    ''' One checked list for each fixed filter. Each list is wrapped in the popup declared after it;
    ''' the lists exist from construction, but the popups exist only from the end of Load.
    ''' </summary>
    Private WithEvents ChkCombo As New CheckedListBoxUserControl
    Private WithEvents popup As PopupControl.Popup
    Private WithEvents BrandChkCombo As New CheckedListBoxUserControl
    Private WithEvents Brandpopup As PopupControl.Popup
    Private WithEvents ProductChkCombo As New CheckedListBoxUserControl
    Private WithEvents Productpopup As PopupControl.Popup
    Private WithEvents SalesmanChkCombo As New CheckedListBoxUserControl
    Private WithEvents Salesmanpopup As PopupControl.Popup
    ''' <summary>
    ''' Popups and checked lists for combo-box columns. Load adds them in pairs in the same step, so
    ''' index i in both lists belongs to the same column. The lists are never placed in Panel1 and
    ''' can only be reached through this field.
    ''' </summary>
    Private RefColumnPopUP As New List(Of PopupControl.Popup)
    Private RefColumnChkCombo As New List(Of CheckedListBox)
    Private _Source As New List(Of EnumSource)
    ''' <summary>
    ''' Suffix that joins a column's OrderNo to its popup's name, e.g. OrderNo 3 gives "3PopUp";
    ''' ColumnReferenceSelectButtonClick rebuilds the same name to find the popup.
    ''' </summary>
    Private PopUpName As String = "PopUp"
    ''' <summary>
    ''' Popups are checked for Nothing because Load creates them only at its end, while the lists
    ''' exist from field initialisation. The loop relies on the two column lists having the same
    ''' length.
    ''' </summary>
    Public Overloads Sub Dispose()
        If popup IsNot Nothing Then popup.Dispose()
        ChkCombo.Dispose()
        If Brandpopup IsNot Nothing Then Brandpopup.Dispose()
        BrandChkCombo.Dispose()
        If Productpopup IsNot Nothing Then Productpopup.Dispose()
        ProductChkCombo.Dispose()
        If Salesmanpopup IsNot Nothing Then Salesmanpopup.Dispose()
        SalesmanChkCombo.Dispose()
        For i As Integer = 0 To RefColumnPopUP.Count - 1
            RefColumnPopUP(i).Dispose()
            RefColumnChkCombo(i).Dispose()
        Next
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the warehouse list in a popup anchored to its button; the popup exists only after Load
    ''' has run.
    ''' </summary>
    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WarehouseSelectButton.Click
        popup.Show(WarehouseSelectButton)
    End Sub

    ''' <summary>
    ''' Ticks or clears the warehouse rows by index, one for each item in the data source. It does
    ''' nothing before a data source is set or when the source is not an IList.
    ''' </summary>
    Private Sub CheckAllCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WarehouseCheckAllCheckBox.CheckedChanged
        If ChkCombo.VCheckedListBox1.DataSource Is Nothing Then Exit Sub
        If TypeOf ChkCombo.VCheckedListBox1.DataSource Is IList Then
            Dim list As IList = CType(ChkCombo.VCheckedListBox1.DataSource, IList)
            Dim i As Integer
            For i = 0 To list.Count - 1
                If WarehouseCheckAllCheckBox.Checked Then
                    ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                Else
                    ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Preview, Print and Save differ only in the flag passed to PrintOrPreview, which decides what
    ''' happens to the finished ReportForm.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        PrintOrPreview(False, True, False)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        PrintOrPreview(True, False, False)
    End Sub


    ''' <summary>
    ''' Set-up order matters: lists are filled first, then the column editors are built from the
    ''' sources collected in _Source, and the popups are made last around the filled lists.
    ''' </summary>
    Private Sub FilterReportForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetButtonBackColor()
        ' The stock report hides the salesman filter and disables the date controls, while the
        ' sales report shows and enables them. Both report types fill warehouses, brands and
        ' products from their tables and take extra columns from the product, warehouse and brand
        ' sources.
        Select Case _Report
            Case ReportTypes.LaporanStockByKolomLain

                SalesmanBrowseButton.Visible = False
                SalesmanLabel.Visible = False
                SalesmanSelectButton.Visible = False
                SalesmanSelectButton.Enabled = False
                SalesmanCheckAllCheckBox.Visible = False
                DateCheckBox.Enabled = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False
                ChkCombo.VCheckedListBox1.DisplayMember = DbColumns.WarehouseName
                ChkCombo.VCheckedListBox1.ValueMember = DbColumns.WarehouseNo
                ChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Warehouse)()


                BrandChkCombo.VCheckedListBox1.DisplayMember = DbColumns.BrandName
                BrandChkCombo.VCheckedListBox1.ValueMember = DbColumns.BrandNo
                BrandChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Brand)()

                ProductChkCombo.VCheckedListBox1.DisplayMember = DbColumns.ProductName
                ProductChkCombo.VCheckedListBox1.ValueMember = DbColumns.ProductNo
                ProductChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()
                _Source.Add(EnumSource.Product)
                _Source.Add(EnumSource.Warehouse)
                _Source.Add(EnumSource.Brand)
            Case ReportTypes.LaporanPenjualanDetailByKolom
                SalesmanBrowseButton.Visible = True
                SalesmanLabel.Visible = True
                SalesmanSelectButton.Visible = True
                SalesmanSelectButton.Enabled = True
                SalesmanCheckAllCheckBox.Visible = True
                DateCheckBox.Enabled = True
                FromDateTimePicker.Enabled = True
                ToDateTimePicker.Enabled = True
                ChkCombo.VCheckedListBox1.DisplayMember = DbColumns.WarehouseName
                ChkCombo.VCheckedListBox1.ValueMember = DbColumns.WarehouseNo
                ChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Warehouse)()

                BrandChkCombo.VCheckedListBox1.DisplayMember = DbColumns.BrandName
                BrandChkCombo.VCheckedListBox1.ValueMember = DbColumns.BrandNo
                BrandChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Brand)()

                ProductChkCombo.VCheckedListBox1.DisplayMember = DbColumns.ProductName
                ProductChkCombo.VCheckedListBox1.ValueMember = DbColumns.ProductNo
                ProductChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()

                SalesmanChkCombo.VCheckedListBox1.DisplayMember = DbColumns.SalesmanName
                SalesmanChkCombo.VCheckedListBox1.ValueMember = DbColumns.SalesmanNo
                SalesmanChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Salesman)()
                _Source.Add(EnumSource.Product)
                _Source.Add(EnumSource.Warehouse)
                _Source.Add(EnumSource.Brand)
        End Select
        ' The source enum values become a comma list for an IN filter on ColumnReference; members
        ' valued 1, 2 and 3 would give SourceNo IN ( 1,2,3).
        Dim str As IEnumerable(Of Integer) = _Source.Select(Function(p) CInt(p))
        Dim Strs As String = String.Join(",", str.ToArray())
        Dim refColumns = SQL.SelectTable(Of ColumnReference)(DbColumns.SourceNo & " IN ( " & Strs & ")", -1, "")
        If Not (refColumns Is Nothing OrElse refColumns.Count <= 0) Then
            ' Each column gets one row, with its label at x 0 and its editor at x 100; rows are 40
            ' apart, so the third column sits at y 80, while rw stays 0.
            _jumlahOrder = refColumns.Count
            Dim rw As Integer = 0
            Dim columnY As Integer = 0

            For Each refColumn In refColumns
                Dim lb As New Label
                lb.Location = New Point(rw, columnY)
                lb.Text = refColumn.ColumnName
                Panel1.Controls.Add(lb)

                ' A date column becomes a picker with a check box; only a ticked picker adds a
                ' filter in PrintOrPreview.
                If refColumn.ColumnDataType = Query.ColumnDataType.Dates Then
                    Dim dt As New DateTimePicker
                    dt.ShowCheckBox = True
                    dt.Tag = refColumn
                    dt.Location = New Point(rw + 100, columnY)
                    dt.Name = refColumn.OrderNo & ValueBox
                    Panel1.Controls.Add(dt)
                ElseIf refColumn.InputTypeNo = EnumInputType.ComboBox Then
                    Dim cb As New Button
                    Dim chk As New CheckedListBox
                    cb.BackColor = MainForm.ThemeColor
                    cb.Text = "Select"
                    Dim adder As String() = Split(refColumn.ComboValues, Delimiter)
                    If adder.Count > 0 Then chk.Items.AddRange(adder)
                    ' Both the list and the button carry the ColumnReference in Tag;
                    ' PrintOrPreview keeps the list through this Tag and drops the button by its
                    ' type.
                    chk.Tag = refColumn
                    chk.Name = refColumn.OrderNo & ValueBox
                    cb.Tag = refColumn
                    cb.Name = refColumn.OrderNo.ToString
                    cb.Location = New Point(rw + 100, columnY)
                    AddHandler cb.Click, AddressOf ColumnReferenceSelectButtonClick

                    Dim pop As New PopupControl.Popup(chk)
                    pop.Name = refColumn.OrderNo & PopUpName
                    Panel1.Controls.Add(cb)
                    RefColumnPopUP.Add(pop)
                    RefColumnChkCombo.Add(chk)
                ElseIf refColumn.InputTypeNo = EnumInputType.TextBox Then
                    Dim txb As New Control.MultiTypeTextBox
                    ' Numeric and varchar columns restrict what can be typed; any other data type
                    ' keeps the text box's default type.
                    If refColumn.ColumnDataType = Query.ColumnDataType.Numeric Then
                        txb.TextboxType = Control.MultiTypeTextBox.TextBoxSpecialField.NumbericOnly
                    ElseIf refColumn.ColumnDataType = Query.ColumnDataType.Varchar Then
                        txb.TextboxType = Control.MultiTypeTextBox.TextBoxSpecialField.TextOnly
                    End If
                    txb.Tag = refColumn
                    txb.Location = New Point(rw + 100, columnY)
                    txb.CueText = refColumn.ColumnName
                    txb.Name = refColumn.OrderNo & ValueBox
                    Panel1.Controls.Add(txb)
                End If
                ' Moves to the next row whether or not an editor was added, so a column with
                ' another input type still takes up a 40-unit row for its label.
                columnY += 40
            Next

        End If
        ' Popups are made here and nowhere else, so the Select buttons and Dispose depend on Load
        ' having run.
        popup = New PopupControl.Popup(ChkCombo)
        Productpopup = New PopupControl.Popup(ProductChkCombo)
        Brandpopup = New PopupControl.Popup(BrandChkCombo)
        Salesmanpopup = New PopupControl.Popup(SalesmanChkCombo)
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Replaces the warehouse ticks with the warehouses chosen in the browse dialog; for other
    ''' report types the dialog is disposed without being shown.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WarehouseBrowseButton.Click
        Dim dlg As New BrowseForm2
        Select Case _Report
            Case ReportTypes.LaporanPenjualanDetailByKolom, ReportTypes.LaporanStockByKolomLain
                dlg.BrowseType = BrowseForm2.BrowseTypes.Warehouse
                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim listWh As IList(Of Warehouse) = ChkCombo.VCheckedListBox1.DataSource
                    Dim selecteWh As IList = dlg.CheckedObjects
                    ' Every row is cleared first, so the dialog's choice replaces the current
                    ' ticks rather than adding to them.
                    For i As Integer = 0 To listWh.Count - 1
                        ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                    Next
                    ' The dialog may return Warehouse objects, DataRowViews or DataRows; rows are
                    ' converted to Warehouse before matching.
                    For Each obj In selecteWh
                        Dim wh As Warehouse = Nothing
                        If TypeOf obj Is Warehouse Then
                            wh = CType(obj, Warehouse)
                        ElseIf TypeOf obj Is DataRowView Then
                            wh = SQL.ConvertToObject(Of Warehouse)(CType(obj, DataRowView).Row)
                        ElseIf TypeOf obj Is DataRow Then
                            wh = SQL.ConvertToObject(Of Warehouse)(CType(obj, DataRow))
                        End If

                        ' Matches by WarehouseNo against the bound list. A chosen warehouse
                        ' missing from the list is ignored, and the tick is set by value rather
                        ' than by index.
                        Dim whWarehouse = From r In listWh
                                 Where r.WarehouseNo = wh.WarehouseNo
                                 Select r
                        If whWarehouse.Count > 0 Then
                            ChkCombo.VCheckedListBox1.SetItemCheckedByValue(whWarehouse.ToList(0).WarehouseNo, CheckState.Checked)
                        End If

                    Next
                End If
        End Select
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' For the custom-month sales report, the To date follows the From date.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        Select Case _Report
            Case ReportTypes.SalesOrderbyCustomMonth
                ToDateTimePicker.Value = FromDateTimePicker.Value
        End Select
    End Sub

    ''' <summary>
    ''' The same rule from the other side: a change to To is reverted to From. The assignment raises
    ''' ValueChanged once more, but the value then already equals From, so there is no further
    ''' change.
    ''' </summary>
    Private Sub ToDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToDateTimePicker.ValueChanged
        Select Case _Report
            Case ReportTypes.SalesOrderbyCustomMonth
                ToDateTimePicker.Value = FromDateTimePicker.Value
        End Select
    End Sub

    ''' <summary>
    ''' Lays out a plain grid: one header label and one detail label for each column of the first
    ''' table, each 100 wide and 20 high, on a landscape page whose wide content is split across
    ''' pages.
    ''' </summary>
    Public Sub InitDetailsBasedOnXRLabel(ByRef rep As DevExpress.XtraReports.UI.XtraReport)
        rep.Landscape = True
        rep.HorizontalContentSplitting = DevExpress.XtraPrinting.HorizontalContentSplitting.Smart

        ' Requires rep.DataSource to be a DataSet, since the cast fails otherwise; only its first
        ' table is read.
        Dim DS As DataSet = DirectCast(rep.DataSource, DataSet)
        Dim ColumnCount As Integer = DS.Tables(0).Columns.Count
        Dim ColWidht As Integer = 100


        ' Missing bands are added so the height and label steps below always find a header, detail
        ' and page footer band.
        If rep.Bands(DevExpress.XtraReports.UI.BandKind.ReportHeader) Is Nothing Then
            rep.Bands.Add(New DevExpress.XtraReports.UI.ReportHeaderBand)
        End If
        If rep.Bands(DevExpress.XtraReports.UI.BandKind.Detail) Is Nothing Then
            rep.Bands.Add(New DevExpress.XtraReports.UI.DetailBand)
        End If
        If rep.Bands(DevExpress.XtraReports.UI.BandKind.PageFooter) Is Nothing Then
            rep.Bands.Add(New DevExpress.XtraReports.UI.PageFooterBand)
        End If

        rep.Bands(DevExpress.XtraReports.UI.BandKind.ReportHeader).HeightF = 20
        rep.Bands(DevExpress.XtraReports.UI.BandKind.Detail).HeightF = 20
        rep.Bands(DevExpress.XtraReports.UI.BandKind.PageFooter).HeightF = 20

        'Penambahan Header
        Dim ColW As Integer = 0

        ' Header labels run left to right, so with three columns they start at 0, 100 and 200;
        ' ColW keeps the running x from each label's width.
        For i As Integer = 0 To ColumnCount - 1
            Dim xr2 As New DevExpress.XtraReports.UI.XRLabel
            xr2.CanGrow = False
            xr2.Location = New Point(ColW, 0)
            xr2.Size = New Size(ColWidht, 20)
            xr2.Text = DS.Tables(0).Columns(i).Caption
            xr2.Borders = DevExpress.XtraPrinting.BorderSide.All
            ColW += CInt(xr2.WidthF)
            rep.Bands(DevExpress.XtraReports.UI.BandKind.ReportHeader).Controls.Add(xr2)
        Next

        'Penambahan Detail
        For j As Integer = 0 To ColumnCount - 1
            Dim detailxr As New DevExpress.XtraReports.UI.XRLabel
            detailxr.CanGrow = False
            ' A detail label uses ColWidht * j, the same x as the header label above it, and binds
            ' Text to that column's caption.
            detailxr.Location = New Point(ColWidht * j, 0)
            detailxr.Size = New Size(ColWidht, 20)
            detailxr.DataBindings.Add("Text", Nothing, DS.Tables(0).Columns(j).Caption)
            detailxr.OddStyleName = "OddStyle"
            detailxr.EvenStyleName = "EvenStyle"
            rep.Bands(DevExpress.XtraReports.UI.BandKind.Detail).Controls.Add(detailxr)
        Next

    End Sub

    ''' <summary>
    ''' Wraps the report's DataTable in a new DataSet, points DataMember at that table and builds
    ''' the labels. The source must be a DataTable, and ADO.NET refuses to add a table that another
    ''' DataSet already owns.
    ''' </summary>
    Private Function DynamicReport(ByRef crep As DevExpress.XtraReports.UI.XtraReport) As DevExpress.XtraReports.UI.XtraReport
        Dim dt As DataTable
        Dim ds As New DataSet
        dt = CType(crep.DataSource, DataTable)

        ds.Tables.Add(dt)
        crep.DataSource = ds
        crep.DataMember = CType(crep.DataSource, DataSet).Tables(0).TableName
        InitDetailsBasedOnXRLabel(crep)
        Return crep
    End Function

    ''' <summary>
    ''' Shows the product list in a popup under its button, as the warehouse button does.
    ''' </summary>
    Private Sub ProductSelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductSelectButton.Click
        Productpopup.Show(ProductSelectButton)
    End Sub

    ''' <summary>
    ''' Same flow as the warehouse Browse button, here for products matched by ProductNo; the case
    ''' list names every report type for which the dialog opens.
    ''' </summary>
    Private Sub ProdukBrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProdukBrowseButton.Click
        Dim dlg As New BrowseForm2
        Select Case _Report
            Case ReportTypes.SalesOrderbyProduct,
                ReportTypes.SalesOrderbySalesman,
                ReportTypes.SalesOrderbyWarehouse,
                ReportTypes.StockBalanceBySite,
                ReportTypes.SalesDetailByWarehouse,
                ReportTypes.StockCardByWarehouse,
                ReportTypes.RekapHarianPenjualanPerItem,
                ReportTypes.StockBalancebyCustomTime,
                ReportTypes.SalesOrderbyProductWithZeroDB,
                ReportTypes.TOPthebest20ProductbyWarehouse,
                ReportTypes.TOPthebest20ProductbyWarehouseGroupbyProduct,
                ReportTypes.TOPthebest20ProductbyWarehouseGroupbyProductMonthly,
                ReportTypes.StockBalancebyCustomTimeByBatch,
                ReportTypes.StockBalanceByWarehouseAndProduct,
                ReportTypes.DeliveryOrderRecapBySkkB,
                ReportTypes.DeliveryOrderRecapBySkkC,
                ReportTypes.PenjualanBySalesmanByDay,
                ReportTypes.SalesbywarehouseByExpenseCodeMonthly,
                ReportTypes.PenjualanByGroupProdukByprodukByCustomMonth,
                ReportTypes.RekapPenjualanPerGolonganObat,
                ReportTypes.PersediaanPerGolonganObatByWarehouse,
                ReportTypes.LaporanPenjualanDetailByKolom,
                ReportTypes.LaporanStockByKolomLain

                dlg.BrowseType = BrowseForm2.BrowseTypes.Products
                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim listWh As IList(Of Product) = ProductChkCombo.VCheckedListBox1.DataSource
                    Dim selecteWh As IList = dlg.CheckedObjects
                    For i As Integer = 0 To listWh.Count - 1
                        ProductChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                    Next
                    For Each obj In selecteWh
                        Dim wh As Product = Nothing
                        If TypeOf obj Is Product Then
                            wh = CType(obj, Product)
                        ElseIf TypeOf obj Is DataRowView Then
                            wh = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
                        ElseIf TypeOf obj Is DataRow Then
                            wh = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))
                        End If

                        Dim whProduct = From r In listWh
                                 Where r.ProductNo = wh.ProductNo
                                 Select r
                        If whProduct.Count > 0 Then
                            ProductChkCombo.VCheckedListBox1.SetItemCheckedByValue(whProduct.ToList(0).ProductNo, CheckState.Checked)
                        End If

                    Next
                End If
        End Select
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as the warehouse Browse button, here for brands matched by BrandNo.
    ''' </summary>
    Private Sub BrandBrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrandBrowseButton.Click
        Dim dlg As New BrowseForm2
        Select Case _Report
            Case ReportTypes.SalesOrderbyBrand,
                ReportTypes.BrandSalesOrderbyCustomMonth,
                ReportTypes.LaporanPenjualanDetailByKolom,
                ReportTypes.LaporanStockByKolomLain

                dlg.BrowseType = BrowseForm2.BrowseTypes.Brand
                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim listWh As IList(Of Brand) = BrandChkCombo.VCheckedListBox1.DataSource
                    Dim selecteWh As IList = dlg.CheckedObjects
                    For i As Integer = 0 To listWh.Count - 1
                        BrandChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                    Next
                    For Each obj In selecteWh
                        Dim wh As Brand = Nothing
                        If TypeOf obj Is Brand Then
                            wh = CType(obj, Brand)
                        ElseIf TypeOf obj Is DataRowView Then
                            wh = SQL.ConvertToObject(Of Brand)(CType(obj, DataRowView).Row)
                        ElseIf TypeOf obj Is DataRow Then
                            wh = SQL.ConvertToObject(Of Brand)(CType(obj, DataRow))
                        End If

                        Dim whBrand = From r In listWh
                                 Where r.BrandNo = wh.BrandNo
                                 Select r
                        If whBrand.Count > 0 Then
                            BrandChkCombo.VCheckedListBox1.SetItemCheckedByValue(whBrand.ToList(0).BrandNo, CheckState.Checked)
                        End If

                    Next
                End If
        End Select
        dlg.Dispose()
    End Sub


    ''' <summary>
    ''' Same flow as the warehouse Browse button, here for salesmen matched by SalesmanNo; for the
    ''' stock report Load hides this button.
    ''' </summary>
    Private Sub SalesmanBrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesmanBrowseButton.Click
        Dim dlg As New BrowseForm2

        Select Case _Report
            Case ReportTypes.SalesOrderbySalesman, ReportTypes.SalesOrderbyProductSalesman, ReportTypes.LaporanPenjualanDetailByKolom, ReportTypes.LaporanStockByKolomLain
                dlg.BrowseType = BrowseForm2.BrowseTypes.Salesman
                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim listWh As IList(Of Salesman) = SalesmanChkCombo.VCheckedListBox1.DataSource
                    Dim selecteWh As IList = dlg.CheckedObjects
                    For i As Integer = 0 To listWh.Count - 1
                        SalesmanChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                    Next
                    For Each obj In selecteWh
                        Dim wh As Salesman = Nothing
                        If TypeOf obj Is Salesman Then
                            wh = CType(obj, Salesman)
                        ElseIf TypeOf obj Is DataRowView Then
                            wh = SQL.ConvertToObject(Of Salesman)(CType(obj, DataRowView).Row)
                        ElseIf TypeOf obj Is DataRow Then
                            wh = SQL.ConvertToObject(Of Salesman)(CType(obj, DataRow))
                        End If

                        Dim whSalesman = From r In listWh
                                 Where r.SalesmanNo = wh.SalesmanNo
                                 Select r
                        If whSalesman.Count > 0 Then
                            SalesmanChkCombo.VCheckedListBox1.SetItemCheckedByValue(whSalesman.ToList(0).SalesmanNo, CheckState.Checked)
                        End If

                    Next
                End If
        End Select
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Ticks or clears every product row, as the warehouse check-all does.
    ''' </summary>
    Private Sub ProductCheckAllCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductCheckAllCheckBox.CheckedChanged
        If ProductChkCombo.VCheckedListBox1.DataSource Is Nothing Then Exit Sub
        If TypeOf ProductChkCombo.VCheckedListBox1.DataSource Is IList Then
            Dim list As IList = CType(ProductChkCombo.VCheckedListBox1.DataSource, IList)
            Dim i As Integer
            For i = 0 To list.Count - 1
                If ProductCheckAllCheckBox.Checked Then
                    ProductChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                Else
                    ProductChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Ticks or clears every brand row, as the warehouse check-all does.
    ''' </summary>
    Private Sub BrandCheckAllCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrandCheckAllCheckBox.CheckedChanged
        If BrandChkCombo.VCheckedListBox1.DataSource Is Nothing Then Exit Sub
        If TypeOf BrandChkCombo.VCheckedListBox1.DataSource Is IList Then
            Dim list As IList = CType(BrandChkCombo.VCheckedListBox1.DataSource, IList)
            Dim i As Integer
            For i = 0 To list.Count - 1
                If BrandCheckAllCheckBox.Checked Then
                    BrandChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                Else
                    BrandChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Ticks or clears every salesman row, as the warehouse check-all does.
    ''' </summary>
    Private Sub SalesmanCheckAllCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalesmanCheckAllCheckBox.CheckedChanged
        If SalesmanChkCombo.VCheckedListBox1.DataSource Is Nothing Then Exit Sub
        If TypeOf SalesmanChkCombo.VCheckedListBox1.DataSource Is IList Then
            Dim list As IList = CType(SalesmanChkCombo.VCheckedListBox1.DataSource, IList)
            Dim i As Integer
            For i = 0 To list.Count - 1
                If SalesmanCheckAllCheckBox.Checked Then
                    SalesmanChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                Else
                    SalesmanChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                End If
            Next
        End If
    End Sub

    Private Sub BrandSelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrandSelectButton.Click
        Brandpopup.Show(BrandSelectButton)
    End Sub

    Private Sub SalesmanSelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesmanSelectButton.Click
        Salesmanpopup.Show(SalesmanSelectButton)
    End Sub

    ''' <summary>
    ''' Shared by every dynamic Select button. It finds the popup named after the clicked button
    ''' plus "PopUp", which is the list built for the same OrderNo, and shows it under the button.
    ''' If several popups share that name the first one is used; if none matches, nothing is shown.
    ''' </summary>
    Private Sub ColumnReferenceSelectButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim WarehouseSelectBtn = CType(sender, Button)
        Dim popup = (From p In RefColumnPopUP
                                    Where p.Name = WarehouseSelectBtn.Name & PopUpName
                                    Select p)

        If Not popup Is Nothing AndAlso popup.Count > 0 Then

            Dim getpopup As PopupControl.Popup = popup(0)
            getpopup.Show(WarehouseSelectBtn)

        End If
    End Sub

    ''' <summary>
    ''' Save runs the same build as Preview and Print, but exports the report instead.
    ''' </summary>
    Private Sub SaveReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaverReportToolStripMenuItem.Click
        PrintOrPreview(False, False, True)
    End Sub
#End Region


    ''' <summary>
    ''' Preview, Print and Save of the reports by other columns. The sales report takes the dates (while
    ''' checked) and the checked warehouses, products, brands and salesmen one for one; the stock report
    ''' takes the period and the checked warehouses, products and brands. Each filled editor in Panel1
    ''' keeps only the rows whose product, warehouse or brand holds its value for that column (a list:
    ''' one of its checked values), as the record forms store them in ColumnReferencesValues.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean, ByVal IsSave As Boolean)
        ' The status is reset to ready on the early exit too, so a missing layout does not leave
        ' the form showing the loading state.
        SetStatusLoading()
        Dim ReportPathName = GetReportFilename(_Report)
        If Not My.Computer.FileSystem.FileExists(ReportPathName) Then
            SetStatusReady()
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If
        ' Turns values into a quoted SQL list and doubles single quotes, so {"A01","O'K"} gives
        ' ('A01','O''K').
        Dim Daftar = Function(Nos As IEnumerable(Of String)) "('" & String.Join("','", Nos.Select(Function(n) Replace(n, "'", "''"))) & "')"
        ' Only ticked items of the bound entity type are taken, since OfType drops anything else.
        Dim Warehouses = ChkCombo.VCheckedListBox1.CheckedItems.OfType(Of Warehouse).ToList
        Dim Products = ProductChkCombo.VCheckedListBox1.CheckedItems.OfType(Of Product).ToList
        Dim Brands = BrandChkCombo.VCheckedListBox1.CheckedItems.OfType(Of Brand).ToList

        Dim KolomLain As String = ""
        ' Editors come from Panel1 plus the combo lists, which sit only in popups. The Tag test
        ' drops the labels, and the type test drops the Select buttons that carry the same Tag.
        For Each Editor In Panel1.Controls.Cast(Of System.Windows.Forms.Control).Concat(RefColumnChkCombo).Where(Function(c) TypeOf c.Tag Is ColumnReference AndAlso Not TypeOf c Is Button)
            Dim Values As New List(Of Object)
            If TypeOf Editor Is CheckedListBox Then
                ' A list gives its ticked items as strings, a picker gives its date part only
                ' while ticked, and any other editor gives its text when it is not blank; a column
                ' with no value adds no filter.
                Values.AddRange(CType(Editor, CheckedListBox).CheckedItems.Cast(Of Object).Select(Function(v) v.ToString))
            ElseIf TypeOf Editor Is DateTimePicker Then
                If CType(Editor, DateTimePicker).Checked Then Values.Add(CType(Editor, DateTimePicker).Value.Date.ToString)
            ElseIf Editor.Text.Trim <> "" Then
                Values.Add(Editor.Text)
            End If
            If Values.Count = 0 Then Continue For
            Dim Ref = CType(Editor.Tag, ColumnReference)
            ' Values are passed as parameters. For two values the filter reads Value IN ({2},{3})
            ' with arguments SourceNo, OrderNo, v1 and v2, because Enumerable.Range(2, 2) yields 2
            ' and 3. The RefNo of each matching row is kept.
            Dim RefNos = SQL.SelectTable(Of ColumnReferencesValue)(DbColumns.SourceNo & "={0} AND " & DbColumns.OrderNo & "={1} AND " & DbColumns.Value & " IN ({" & String.Join("},{", Enumerable.Range(2, Values.Count)) & "})",
                                                                    New Object() {Ref.SourceNo, Ref.OrderNo}.Concat(Values).ToArray).Select(Function(v) v.RefNo)
            ' A Warehouse source filters on WarehouseNo, a Brand source on BrandNo, and any other
            ' source on ProductNo; each filled column adds one AND term, so all of them must hold.
            Dim Kolom = If(Ref.SourceNo = EnumSource.Warehouse, DbColumns.WarehouseNo, If(Ref.SourceNo = EnumSource.Brand, DbColumns.BrandNo, DbColumns.ProductNo))
            KolomLain &= " AND " & DbTable.Product & "." & Kolom & " IN " & Daftar(RefNos)
        Next

        Dim rpt As New DevExpress.XtraReports.UI.XtraReport
        rpt.LoadLayout(ReportPathName)
        Select Case _Report
            Case ReportTypes.LaporanPenjualanDetailByKolom
                ' NoDate is typed Date? so that If(...) yields a nullable Nothing, not the Date
                ' default value, when the date box is off.
                Dim NoDate As Date? = Nothing
                rpt.DataSource = SQL.CreateLaporanPOSDetailByKolomLain(If(DateCheckBox.Checked, FromDateTimePicker.Value, NoDate), If(DateCheckBox.Checked, ToDateTimePicker.Value, NoDate), Warehouses, Products, Brands,
                                                                      SalesmanChkCombo.VCheckedListBox1.CheckedItems.OfType(Of Salesman).ToList, KolomLain)
            Case ReportTypes.LaporanStockByKolomLain
                ' The stock report always uses both picker values and joins the three lists into
                ' one WHERE clause, with the column filters appended at its end.
                rpt.DataSource = SQL.CreateLaporanRekapStock(FromDateTimePicker.Value, ToDateTimePicker.Value,
                    " WHERE " & DbTable.Product & "." & DbColumns.WarehouseNo & " IN " & Daftar(Warehouses.Select(Function(w) w.WarehouseNo)) &
                    " AND " & DbTable.Product & "." & DbColumns.ProductNo & " IN " & Daftar(Products.Select(Function(p) p.ProductNo)) &
                    " AND " & DbTable.Product & "." & DbColumns.BrandNo & " IN " & Daftar(Brands.Select(Function(b) b.BrandNo.ToString)) & KolomLain)
        End Select

        ' The viewer form gets the layout path and the report type along with the filled report.
        Dim frmRpt As New ReportForm
        frmRpt.ReportType = _Report
        frmRpt.ReportPath = ReportPathName
        frmRpt.IsInvoice = False
        frmRpt.DocumentViewer1.DocumentSource = rpt
        SetStatusReady()
        ' Preview only stores the viewer for FormResult, with the result OK; Print and Save run
        ' the viewer's print or export now and set the result to Yes.
        If IsPreview Then frmResult = frmRpt
        DialogResult = DialogResult.OK
        If IsPrint Then
            frmRpt.PrintReport()
            DialogResult = DialogResult.Yes
        ElseIf IsSave Then
            frmRpt.ExportReport()
            DialogResult = DialogResult.Yes
        End If
        ' Closing also runs FormClosing, which disposes this form's popups and lists.
        Me.Close()
    End Sub
End Class
