' Builds the service work order screen: on load it creates one tab, grid control and grid view for
' each work order status the user may see, wires each view to shared handlers, and configures the
' detail grids, permission-gated menus and total labels. Each tab, its grid control and its grid
' view share one name, the numeric status value as text. QuickFilter and RefreshTab rely on that
' shared name to find the grid of the selected tab. The fields gridcon and fastdatalistview1 are
' reassigned for every tab built and again by the filter and refresh paths, so they hold whichever
' grid was set last. Searching goes through Filter, which either reloads data or filters in place
' depending on a user setting.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid

Partial Public Class ServiceWorkOrderTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface
    ''' <summary>
    ''' Adds the fifteen list columns to a status grid view, with VisibleIndex 0 to 14 fixing their
    ''' left-to-right order. Load calls this once per status view, before the tab is added and
    ''' before RenameColumn runs. Each FieldName must match a column in the data later bound to the
    ''' view, or that column shows empty.
    ''' </summary>
    Public Sub AddColumn(grid As Views.Grid.GridView) Implements TabPageInterface.AddColumn
        ' Each block builds a fresh GridColumn and adds it, so calling this twice on one view
        ' would add every column a second time.
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 0
                .Caption = "No Service Work Order"
                .FieldName = ZENTAVIO.AlriVio.DbColumns.ServiceWorkOrderID
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 1
                .Caption = "No Tiket"
                .FieldName = ZENTAVIO.AlriVio.DbColumns.TicketID
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 2
                .Caption = "Nama Pelanggan"
                .FieldName = ZENTAVIO.AlriVio.DbColumns.CustomerName
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 3
                .Caption = "Alias"
                .FieldName = DbColumns.Aliasname
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 4
                .Caption = "Tanggal Service Work Order"
                .FieldName = BISFramework.DbColumns.ServiceWorkOrderDate
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 5
                .Caption = "Title"
                .FieldName = BISFramework.DbColumns.ServiceWorkOrderTitle
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 6
                .Caption = "Produk"
                .FieldName = ZENTAVIO.AlriVio.DbColumns.ProductName
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 7
                .Caption = "Serial Number"
                .FieldName = BISFramework.DbColumns.ProductSerialNumberID
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 8
                .Caption = "Status"
                .FieldName = BISFramework.DbColumns.ServiceWorkOrderStatusName
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 9
                .Caption = "Keterangan"
                .FieldName = ZENTAVIO.AlriVio.DbColumns.Remarks
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 10
                .Caption = "Total Print"
                .FieldName = ZENTAVIO.AlriVio.DbColumns.TotalPrint
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 11
                .Caption = "Total Generated Faktur"
                .FieldName = BISFramework.DbColumns.TotalGeneratedFaktur
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 12
                .Caption = "Lama Indent"
                .FieldName = BISFramework.DbColumns.JumlahHariIndent
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 13
                .Caption = "Tanggal Indent"
                .FieldName = BISFramework.DbColumns.IndentDate
            End With
            .Add(column)
        End With
        With grid.Columns
            Dim column As New Columns.GridColumn
            With column
                .VisibleIndex = 14
                .Caption = "Tanggal Akhir Indent"
                .FieldName = BISFramework.DbColumns.TanggalAkhirIndent
            End With
            .Add(column)
        End With
    End Sub
    ''' <summary>
    ''' Runs once when the form loads. It sets up the detail grids, then builds the status tabs the
    ''' user has rights to, then applies the editing and visibility rules for whichever tab ends up
    ''' selected.
    ''' </summary>
    Private Sub ProductionTabPage_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        ' Gives the left pane 60 percent of the client width; for a width of 1000 the splitter
        ' lands at 600.
        SplitContainer1.SplitterDistance = SplitContainer1.ClientSize.Width * 0.6
        AvailabilityinfoTextBox.Text = ""
        ' The warehouse combo columns show the warehouse name but store the warehouse number. Each
        ' one gets its own table from a separate query.
        With WareHouseColumn
            .DisplayMember = DbColumns.WarehouseName
            .ValueMember = DbColumns.WarehouseNo
            .DataSource = SQL.SelectTable(Of Warehouse)(Nothing)
        End With
        With SWODetailWarehouseColumn
            .DisplayMember = DbColumns.WarehouseName
            .ValueMember = DbColumns.WarehouseNo
            .DataSource = SQL.SelectTable(Of Warehouse)(Nothing)
        End With
        ' Setting ValueType to Decimal keeps edited cell values numeric, and DecimalFormat
        ' controls how they are shown.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat

        SWODetailQtyColumn.ValueType = GetType(Decimal)
        SWODetailQtyColumn.DefaultCellStyle.Format = DecimalFormat

        SOWProductDetailPrice.ValueType = GetType(Decimal)
        SOWProductDetailPrice.DefaultCellStyle.Format = DecimalFormat

        SWODetailSubTotalColumn.ValueType = GetType(Decimal)
        SWODetailSubTotalColumn.DefaultCellStyle.Format = DecimalFormat

        PriceColumn.ValueType = GetType(Decimal)
        PriceColumn.DefaultCellStyle.Format = DecimalFormat

        SubtotalColumn.ValueType = GetType(Decimal)
        SubtotalColumn.DefaultCellStyle.Format = DecimalFormat

        ' These menu items are enabled only when the user may insert the matching module item.
        GenerateFakturToolStripMenuItem.Enabled = SQL.CanInsert(ModuleItemTypes.FakturJual, Query.ObjectTypes.ModuleItem)
        BuatPerubahanSNToolStripMenuItem.Enabled = SQL.CanInsert(ModuleItemTypes.ChangeSN, Query.ObjectTypes.ModuleItem)

        ' The totals start at zero until a work order is selected.
        GrandtotalValueLabel.Text = "0"
        DetailTotalValueLabel.Text = "0"
        itemTotalValueLabel.Text = "0"

        ' Statuses are sorted by their number, so tabs are added in ascending status order.
        Dim statuss As List(Of ZENTAVIO.ServiceWorkOrderStatus) = SQL.SelectTable(Of ZENTAVIO.ServiceWorkOrderStatus)(Nothing).OrderBy(Function(f) f.ServiceWorkOrderStatusNo).ToList

        For Each stat As ZENTAVIO.ServiceWorkOrderStatus In statuss

            ' Cancel never gets its own tab; cancelled orders are reached through the Finish tab,
            ' whose access also counts the cancel right.
            If stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Cancel Then
                Continue For
            End If
            ' A status not listed in this chain keeps hasAccess False and gets no tab.
            Dim hasAccess As Boolean = False
            If stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.baru Then
                hasAccess = SQL.HasOtherModule(OtherModuleItemTypes.AllowServiceWorkOrderNew, Query.ObjectTypes.ModuleItem)
            ElseIf stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Process Then
                hasAccess = SQL.HasOtherModule(OtherModuleItemTypes.AllowServiceWorkOrderproses, Query.ObjectTypes.ModuleItem)
            ElseIf stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.WaitingCUstomerInformation Then
                hasAccess = SQL.HasOtherModule(OtherModuleItemTypes.AllowServiceWorkOrderwaitingCustomerInformation, Query.ObjectTypes.ModuleItem)
            ElseIf stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.OnProgress Then
                hasAccess = SQL.HasOtherModule(OtherModuleItemTypes.AllowServiceWorkOrderOnProgress, Query.ObjectTypes.ModuleItem)
            ElseIf stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Finish Then
                ' The Finish tab opens for users who hold either the finish or the cancel right.
                ' Because Or is used, both permission queries are run.
                If SQL.HasOtherModule(OtherModuleItemTypes.AllowServiceWorkOrderFinish, Query.ObjectTypes.ModuleItem) Or SQL.HasOtherModule(OtherModuleItemTypes.AllowServiceWorkOrderCancel, Query.ObjectTypes.ModuleItem) Then
                    hasAccess = True
                Else
                    hasAccess = False
                End If
            ElseIf stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Reject Then
                hasAccess = SQL.HasOtherModule(OtherModuleItemTypes.AllowServiceWorkOrderReject, Query.ObjectTypes.ModuleItem)
            ElseIf stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Calling Then
                hasAccess = SQL.HasOtherModule(OtherModuleItemTypes.AllowServiceWorkOrderCalling, Query.ObjectTypes.ModuleItem)
            ElseIf stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Called Then
                hasAccess = SQL.HasOtherModule(OtherModuleItemTypes.AllowServiceWorkOrderCalled, Query.ObjectTypes.ModuleItem)
            ElseIf stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Wasted Then
                hasAccess = SQL.HasOtherModule(OtherModuleItemTypes.AllowServiceWorkOrderWasted, Query.ObjectTypes.ModuleItem)
            ElseIf stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Preparing Then
                hasAccess = SQL.HasOtherModule(OtherModuleItemTypes.AllowServiceWorkOrderPreparing, Query.ObjectTypes.ModuleItem)
            ElseIf stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Indent Then
                hasAccess = SQL.HasOtherModule(OtherModuleItemTypes.AllowServiceWorkOrderIndent, Query.ObjectTypes.ModuleItem)
            End If

            ' Users lacking the right for this status get no tab, grid or handlers for it.
            If hasAccess = False Then
                Continue For
            End If

            ' A new grid control and view are made for each tab. The shared fields are overwritten
            ' on each pass, so after the loop they refer to the last status built.
            gridcon = New DevExpress.XtraGrid.GridControl
            fastdatalistview1 = New Views.Grid.GridView

            gridcon.Dock = DockStyle.Fill
            fastdatalistview1.OptionsSelection.MultiSelect = False
            fastdatalistview1.OptionsView.ColumnAutoWidth = False
            fastdatalistview1.OptionsBehavior.Editable = False
            fastdatalistview1.OptionsView.ShowFooter = True
            fastdatalistview1.OptionsView.ShowGroupPanel = False
            fastdatalistview1.OptionsView.EnableAppearanceOddRow = True
            fastdatalistview1.OptionsView.EnableAppearanceEvenRow = True
            fastdatalistview1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
            gridcon.MainView = fastdatalistview1

            ' The grid sits inside a docked panel that fills the tab.
            taba = New DevExpress.XtraTab.XtraTabPage

            Dim panelfilter1 As New Panel
            panelfilter1.Dock = DockStyle.Fill

            taba.Controls.Add(panelfilter1)

            ' Status number as text, for example "3" for a status numbered 3. Grid control and
            ' view receive the same name below, which the selected-tab lookups depend on.
            taba.Name = CByte(stat.ServiceWorkOrderStatusNo).ToString
            ' Panel2 is moved into the Finish tab and shown there, so it appears only on that tab.
            If stat.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.Finish Then
                taba.Text = "Finish / Cancel"
                Panel2.Visible = True
                taba.Controls.Add(Panel2)
            Else
                taba.Text = stat.ServiceWorkOrderStatusName
            End If

            fastdatalistview1.OptionsBehavior.Editable = False

            fastdatalistview1.Name = CByte(stat.ServiceWorkOrderStatusNo).ToString
            fastdatalistview1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
            gridcon.Name = CByte(stat.ServiceWorkOrderStatusNo).ToString


            ' Every status view shares these three handlers, so each handler has to act on
            ' whichever view raised the event.
            AddHandler fastdatalistview1.RowCellClick, AddressOf FastDataListView1_MouseClick
            AddHandler fastdatalistview1.FocusedRowObjectChanged, AddressOf indexchange
            AddHandler fastdatalistview1.KeyDown, AddressOf GridKeyDown

            panelfilter1.Controls.Add(gridcon)
            MainForm.ApplyListViewSetting(fastdatalistview1)
            ' statusGrids is the list QuickFilter and RefreshTab search by name; colgridview keeps
            ' the views in the same order.
            statusGrids.Add(gridcon)
            colgridview.Add(fastdatalistview1)

            ' Columns are added before the tab joins the tab control, and RenameColumn runs after
            ' AddColumn so it has columns to work on.
            AddColumn(fastdatalistview1)

            XtraTabControl2.TabPages.Add(taba)

            RenameColumn(fastdatalistview1)
            fastdatalistview1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
            fastdatalistview1.OptionsLayout.Columns.StoreAllOptions = True
        Next

        SetButtonBackColor()
        SetFormIcon(Me)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        ' Formats are applied again through the owning grids' column collections after the status
        ' tabs exist.
        VDataGridView3.Columns(SOWProductDetailPrice.Index).DefaultCellStyle.Format = DecimalFormat
        ItemVDataGridView.Columns(PriceColumn.Index).DefaultCellStyle.Format = DecimalFormat

        RemarksVDataGridView.Columns(RemakeCreateon.Index).DefaultCellStyle.Format = MySettings.LongDateFormat
        KomentarVDataGridView4.Columns(CreatedOnColumn.Index).DefaultCellStyle.Format = MySettings.LongDateFormat
        VDataGridView2.Columns(CallDateColumn.Index).DefaultCellStyle.Format = MySettings.LongDateFormat

        VDataGridView3.Columns(SOWDetailEstimateDays.Index).ValueType = GetType(Integer)
        ItemVDataGridView.Columns(HariColumn.Index).ValueType = GetType(Integer)

        VDataGridView3.Columns(SWODetailSubTotalColumn.Index).DefaultCellStyle.Format = DecimalFormat
        ItemVDataGridView.Columns(SubtotalColumn.Index).DefaultCellStyle.Format = DecimalFormat

        ' Fills the technician selector from BindTechnicianToComboBox.
        BindTechnicianToComboBox(TechnicianMultiColumnComboBox)

        ' Nothing is selected when the user had rights to no status, and then the else branch
        ' disables the action buttons.
        If XtraTabControl2.SelectedTabPage IsNot Nothing Then
            ' The New status tab hides the right-hand detail pane; every other status shows it.
            Select Case XtraTabControl2.SelectedTabPage.Name
                Case CByte(EnumServiceWorkOrderStatus.baru).ToString
                    SplitContainer1.Panel2.Visible = False
                Case Else
                    SplitContainer1.Panel2.Visible = True
            End Select

            ' Only Process and OnProgress leave the detail grids editable. The order of these
            ' blocks matters. For OnProgress this block first sets them read-only and disables
            ' Save, and the next block turns both back on.
            If XtraTabControl2.SelectedTabPage.Name = CByte(EnumServiceWorkOrderStatus.Process).ToString Then
                VDataGridView3.ReadOnly = False
                ItemVDataGridView.ReadOnly = False
                SaveButton.Enabled = True
            Else
                VDataGridView3.ReadOnly = True
                ItemVDataGridView.ReadOnly = True
                SaveButton.Enabled = False
            End If

            ' This Else does not touch ReadOnly or Save, so for tabs other than OnProgress the
            ' result of the Process block stands.
            If XtraTabControl2.SelectedTabPage.Name = CByte(EnumServiceWorkOrderStatus.OnProgress).ToString Then
                VDataGridView3.ReadOnly = False
                ItemVDataGridView.ReadOnly = False
                AvailabilityinfoTextBox.Visible = True
                SaveButton.Enabled = True
                SplitButton2.Visible = True
            Else
                AvailabilityinfoTextBox.Visible = False
                SplitButton2.Visible = False
            End If

            ' Must come after the OnProgress block, whose Else has just hidden the availability
            ' box; this re-shows it for WaitingCUstomerInformation.
            If XtraTabControl2.SelectedTabPage.Name = CByte(EnumServiceWorkOrderStatus.WaitingCUstomerInformation).ToString Then
                AvailabilityinfoTextBox.Visible = True
            End If

            ' Calls can be recorded only from the Calling tab.
            If XtraTabControl2.SelectedTabPage.Name = CByte(EnumServiceWorkOrderStatus.Calling).ToString Then
                InsertCallButton.Enabled = True
            Else
                InsertCallButton.Enabled = False
            End If

            ' Prices, discounts, subtotals and the total labels are shown only for these statuses;
            ' every other tab hides them all.
            If XtraTabControl2.SelectedTabPage.Name = CByte(EnumServiceWorkOrderStatus.WaitingCUstomerInformation).ToString _
                Or XtraTabControl2.SelectedTabPage.Name = CByte(EnumServiceWorkOrderStatus.Cancel).ToString _
                Or XtraTabControl2.SelectedTabPage.Name = CByte(EnumServiceWorkOrderStatus.Calling).ToString _
                Or XtraTabControl2.SelectedTabPage.Name = CByte(EnumServiceWorkOrderStatus.Finish).ToString _
                Or XtraTabControl2.SelectedTabPage.Name = CByte(EnumServiceWorkOrderStatus.Process).ToString _
                Then

                VDataGridView3.Columns(SOWProductDetailPrice.Index).Visible = True
                ItemVDataGridView.Columns(PriceColumn.Index).Visible = True
                VDataGridView3.Columns(SWODetailSubTotalColumn.Index).Visible = True
                ItemVDataGridView.Columns(SubtotalColumn.Index).Visible = True
                VDataGridView3.Columns(SWODetailDiscountColumn.Index).Visible = True
                ItemVDataGridView.Columns(DiscountColumn.Index).Visible = True
                DetailTotalValueLabel.Visible = True
                itemTotalValueLabel.Visible = True
                GrandtotalValueLabel.Visible = True
                GrandtotalLabel.Visible = True
                total1.Visible = True
                Total2.Visible = True

            Else
                VDataGridView3.Columns(SOWProductDetailPrice.Index).Visible = False
                ItemVDataGridView.Columns(PriceColumn.Index).Visible = False
                VDataGridView3.Columns(SWODetailSubTotalColumn.Index).Visible = False
                ItemVDataGridView.Columns(SubtotalColumn.Index).Visible = False
                DetailTotalValueLabel.Visible = False
                itemTotalValueLabel.Visible = False
                GrandtotalValueLabel.Visible = False
                GrandtotalLabel.Visible = False
                total1.Visible = False
                Total2.Visible = False
                VDataGridView3.Columns(SWODetailDiscountColumn.Index).Visible = False
                ItemVDataGridView.Columns(DiscountColumn.Index).Visible = False
            End If
        Else
            ' With no status tab there is no work order to save, process or call, so these actions
            ' are disabled.
            SaveButton.Enabled = False
            SplitButton2.Enabled = False
            InsertCallButton.Enabled = False
        End If
        ' Builds the preview template menu last, once the rest of the form is configured.
        AddPriviewFileName()
    End Sub
    ''' <summary>
    ''' Picks the default SWO item-out invoice template and builds preview menu entries for choosing
    ''' among them. With no templates of that type it changes nothing.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim temp = SQL.AllInvoiceTemplate
        If Not IsNothing(temp) AndAlso temp.Count > 0 Then
            ' Keeps only item-out templates, so no other invoice type is offered for preview.
            Dim Temp2 = temp.Where(Function(f) f.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SWOItemOut).Select(Function(f) f).ToList
            If Not IsNothing(Temp2) AndAlso Temp2.Count > 0 Then
                ' Uses the template flagged IsDefault; with none flagged, the first one in the
                ' list. For example, with templates A and B and neither flagged, A becomes the
                ' default.
                DefaultSWOItemOutInvoice = Temp2.Where(Function(f) f.IsDefault).Select(Function(f) f).FirstOrDefault
                If IsNothing(DefaultSWOItemOutInvoice) Then
                    DefaultSWOItemOutInvoice = Temp2(0)
                End If
                ' A single template gives no dropdown entries, since the default already covers
                ' it. With two or more, each one gets its own menu item.
                If Temp2.Count > 1 OrElse IsNothing(DefaultSWOItemOutInvoice) Then
                    For Each Item In Temp2
                        ' The report name is shown as the caption, and the template file name is
                        ' kept in the item's Name for the click handler.
                        Dim dpght As New ToolStripMenuItem(Item.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        dpght.Name = Item.FileName
                        dpght.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(dpght)
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shared click handler for every template menu item built above.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(sender As Object, e As EventArgs)
        Dim Tipe = DirectCast(sender, ToolStripMenuItem)
        ' The file name comes from the clicked item's Name, so each entry previews its own
        ' template.
        Print(True, Nothing, Tipe.Name)
    End Sub
    ''' <summary>
    ''' When RefreshWhenQuickFilter is on, every search reloads the data. Otherwise it filters the
    ''' rows already loaded.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    ''' <summary>
    ''' Does nothing when no status tab is selected.
    ''' </summary>
    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        If XtraTabControl2.SelectedTabPage IsNot Nothing Then
            ' Picks the grid whose name equals the selected tab's name. Every tab built in Load
            ' has a grid with the same name, so index 0 exists for those tabs.
            gridcon = statusGrids.Where(Function(f) f.Name = XtraTabControl2.SelectedTabPage.Name).Select(Function(f) f).ToList(0)
            MainForm.QuickFilter(fastdatalistview1, FilterMultiTypeTextBox.Text)
            SetInfo()
        End If
    End Sub

    ''' <summary>
    ''' Clears the info text and shows the view's data row count in the main form status bar.
    ''' </summary>
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & fastdatalistview1.DataRowCount
    End Sub

    ''' <summary>
    ''' Used when PressEnterToSearch is on: only the Enter key starts a search.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Used when PressEnterToSearch is off: each text change starts a search. The two handlers
    ''' check opposite settings, so one input never triggers both.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Points gridcon at the selected tab's grid before reloading, so RefreshData works on that
    ''' grid. With no tab selected nothing happens.
    ''' </summary>
    Sub RefreshTab()
        If XtraTabControl2.SelectedTabPage IsNot Nothing Then
            gridcon = statusGrids.Where(Function(f) f.Name = XtraTabControl2.SelectedTabPage.Name).Select(Function(f) f).ToList(0)
            RefreshData()
        End If
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshTab()
    End Sub
    ''' <summary>
    ''' Nothing is passed to CreateNewServiceWorkOrder, so the new order starts without existing
    ''' data.
    ''' </summary>
    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewServiceWorkOrder(Nothing)
    End Sub
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
End Class
