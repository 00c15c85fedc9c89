' Recolors the settings form's buttons and menu strips with the main form's theme color and sets
' the form's opacity from the saved transparency percentage. It also finds a grid inside a form's
' control tree and hands that grid's first GridView to MainForm.ApplyListViewSetting. Finally, it
' builds T-SQL "update if present, else insert" statements for single settings. These statements
' are appended to a string the caller owns, so several calls produce one semicolon-separated batch
' for the caller to execute. The only shared state read here is MainForm.ThemeColor,
' MySettings.Transparancy, and the setting names returned by SQL.GetSettingName.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraGrid
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraCharts
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Columns
Imports BIS.IxroRel
Imports BIS25.GlobalModule
Imports System.Drawing.Printing


Partial Public Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Gives every listed control the same back color, reading MainForm.ThemeColor again on each
    ''' line, so calling it after the theme changes recolors them all. The assignments are
    ''' independent, and the blank-line groups are only for reading. A button added to the form
    ''' keeps its designer color until a line for it is added here.
    ''' </summary>
    Sub SetButtonBackColor()
        'Button Usability
        SaveButton.BackColor = MainForm.ThemeColor
        BatalButton.BackColor = MainForm.ThemeColor
        PointFormulaButton.BackColor = MainForm.ThemeColor
        VoucherFormulaButton.BackColor = MainForm.ThemeColor
        FormulaEditorKolektorButton.BackColor = MainForm.ThemeColor
        FormulaEditorSalesmanButton.BackColor = MainForm.ThemeColor
        FormulaEditorDiscButton.BackColor = MainForm.ThemeColor
        BrowseProductButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        LotteryFormulaButton.BackColor = MainForm.ThemeColor
        ' Menu strips are themed along with the buttons, so the form's menus match the button
        ' color.
        MenuStrip1.BackColor = MainForm.ThemeColor
        ChoosePrinterButton.BackColor = MainForm.ThemeColor
        CreateButton.BackColor = MainForm.ThemeColor
        ImageButton.BackColor = MainForm.ThemeColor
        BrowsePathButton.BackColor = MainForm.ThemeColor
        Button1.BackColor = MainForm.ThemeColor
        MenuStrip2.BackColor = MainForm.ThemeColor
        ' VB's "/" always divides in floating point, so a whole-number setting still gives a
        ' fraction: Transparancy 80 gives Opacity 0.8, and 100 gives a fully opaque form.
        Me.Opacity = MySettings.Transparancy / 100
        DeliveryFormulaEditorButton.BackColor = MainForm.ThemeColor
        SalesmanORFormulaEditorButton.BackColor = MainForm.ThemeColor
        SalesInvoiceAddButton.BackColor = MainForm.ThemeColor
        PurchaseInvoiceAddButton.BackColor = MainForm.ThemeColor
        SalesReturnInvoiceAddButton.BackColor = MainForm.ThemeColor
        PurchaseReturnInvoiceAddButton.BackColor = MainForm.ThemeColor
        ProductionInvoiceAddButton.BackColor = MainForm.ThemeColor
        SWOInvoiceAddButton.BackColor = MainForm.ThemeColor
        SalesDOAddButton.BackColor = MainForm.ThemeColor
        FakturPajakAddButton.BackColor = MainForm.ThemeColor
        CustomerDPInvoiceButton.BackColor = MainForm.ThemeColor
        SalesQuotationInvoiceAddButton.BackColor = MainForm.ThemeColor
        SOAddButton.BackColor = MainForm.ThemeColor
        DOInvoiceAddButton.BackColor = MainForm.ThemeColor
        ShippingInvoiceAddButton.BackColor = MainForm.ThemeColor
        CustomerPaymentInvoiceButton.BackColor = MainForm.ThemeColor
        CustomerPaymentInstallmentInvoiceButton.BackColor = MainForm.ThemeColor

        ' Add buttons for the supplier-side and purchasing documents, continuing the add-button
        ' group begun above.
        SupplierDPInvoiceAddButton.BackColor = MainForm.ThemeColor
        PurchaseRequistionInvoiceButton.BackColor = MainForm.ThemeColor
        POInvoiceAddButton.BackColor = MainForm.ThemeColor
        RIInvoiceAddButton.BackColor = MainForm.ThemeColor
        ReceivingInvoiceButton.BackColor = MainForm.ThemeColor
        SupplierPaymentInvoiceButton.BackColor = MainForm.ThemeColor

        OtherDepositInvoiceButton.BackColor = MainForm.ThemeColor
        OtherPaymentInvoiceButton.BackColor = MainForm.ThemeColor
        JournalInvoiceButton.BackColor = MainForm.ThemeColor

        ItemTransferINInvoiceButton.BackColor = MainForm.ThemeColor
        ItemTransferOutInvoiceButton.BackColor = MainForm.ThemeColor
        AdjustmentInvoiceAddButton.BackColor = MainForm.ThemeColor

        BOMInvoiceButton.BackColor = MainForm.ThemeColor
        WOInvoiceButton.BackColor = MainForm.ThemeColor
        WOFormulaInvoiceButton.BackColor = MainForm.ThemeColor
        WOMaterialInvoiceButton.BackColor = MainForm.ThemeColor
        MaterialReleaseInvoiceButton.BackColor = MainForm.ThemeColor
        MaterialResultInvoiceButton.BackColor = MainForm.ThemeColor
        SWOProsesButton.BackColor = MainForm.ThemeColor

        ' The delete buttons follow the same document order as the add buttons above. Several
        ' names here are spelled differently from their add counterparts, so copy the exact
        ' designer name when adding lines.
        SalesInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        PurchaseInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        SalesReturnInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        PurchaseReturnInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        ProductionInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        SWOInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        SalesDOInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        FakturPajakDeleteButton.BackColor = MainForm.ThemeColor
        CustomerDPInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        SalesQuotationInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        SalesOrderDeleteButton.BackColor = MainForm.ThemeColor
        DeiveryOrderInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        ShippingInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        CustomerPaymentinvoiceDeleteButton.BackColor = MainForm.ThemeColor
        CustomerPaymentInstallmentInvoiceDelteButton.BackColor = MainForm.ThemeColor

        SupplierDPInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        PurchaseRequistionInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        PurchaseOrderInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        ReceivedItemInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        ReceivingInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        SupplierPaymentInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        OtherDepositInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        OtherPaymentInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        JpurnalVoucherInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        ItemTransferInInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        ItemTransferOutInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        AdjustmentInvoiceDeleteButton.BackColor = MainForm.ThemeColor

        BOMInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        WOInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        WOFormulaInvoiceDelteButton.BackColor = MainForm.ThemeColor
        WOMaterialInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        MaterialReleaseInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        MaterialResultInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        SWOProsesInvoiceDeleteButton.BackColor = MainForm.ThemeColor

        ' Up and down buttons come in pairs, and each pair gets the same color so that neither
        ' half of a pair stands out.
        SalesInvoiceUpButton.BackColor = MainForm.ThemeColor
        SalesInvoiceDownButton.BackColor = MainForm.ThemeColor
        PurchaseInvoiceUpButton.BackColor = MainForm.ThemeColor
        PurchaseInvoiceDownButton.BackColor = MainForm.ThemeColor
        SalesReturnInvoiceUpButton.BackColor = MainForm.ThemeColor
        SalesReturnInvoiceDownButton.BackColor = MainForm.ThemeColor
        PurchaseReturnInvoiceUpButton.BackColor = MainForm.ThemeColor
        PurchaseReturnInvoiceDownButton.BackColor = MainForm.ThemeColor
        ProductionInvoiceUpButton.BackColor = MainForm.ThemeColor
        ProductionInvoiceDownButton.BackColor = MainForm.ThemeColor
        SWOUpButton.BackColor = MainForm.ThemeColor
        SWODownButton.BackColor = MainForm.ThemeColor

        SupplierDPUpButton.BackColor = MainForm.ThemeColor
        SupplierDPDownButton.BackColor = MainForm.ThemeColor
        PurchaseRequisitionUpButton.BackColor = MainForm.ThemeColor
        PurchaseRequisitionDownButton.BackColor = MainForm.ThemeColor
        POInvoiceUpButton.BackColor = MainForm.ThemeColor
        POInvoiceDownButton.BackColor = MainForm.ThemeColor
        RIInvoiceUpButton.BackColor = MainForm.ThemeColor
        RIInvoiceDownButton.BackColor = MainForm.ThemeColor
        ReceivingInvoiceUpButton.BackColor = MainForm.ThemeColor
        ReceivingInvoiceDownButton.BackColor = MainForm.ThemeColor
        SupplierPaymentInvoiceUpButton.BackColor = MainForm.ThemeColor
        SupplierPaymentInvoiceDownButton.BackColor = MainForm.ThemeColor
        OtherDepositInvoiceUpButton.BackColor = MainForm.ThemeColor
        OtherDepositInvoiceDownButton.BackColor = MainForm.ThemeColor

        ' Only the item transfer out pair is here. The item transfer in pair is set further down,
        ' so look in both places before adding a duplicate.
        ItemTransferOutInvoiceUpButton.BackColor = MainForm.ThemeColor
        ItemTransferOutInvoiceDownButton.BackColor = MainForm.ThemeColor

        BOMInvoiceUpButton.BackColor = MainForm.ThemeColor
        BOMInvoiceDownButton.BackColor = MainForm.ThemeColor
        WOFormulaInvoiceUpButton.BackColor = MainForm.ThemeColor
        WOFormulaInvoiceDownButton.BackColor = MainForm.ThemeColor
        MaterialReleaseUpButton.BackColor = MainForm.ThemeColor
        MaterialReleaseDownButton.BackColor = MainForm.ThemeColor
        SWOProsesUpButton.BackColor = MainForm.ThemeColor
        SWOProsesDownButton.BackColor = MainForm.ThemeColor

        FakturPajakUpButton.BackColor = MainForm.ThemeColor
        FakturPajakDownButton.BackColor = MainForm.ThemeColor
        SalesDOInvoiceUpButton.BackColor = MainForm.ThemeColor
        SalesDOInvoiceDownButton.BackColor = MainForm.ThemeColor
        CustomerDPInvoiceUpButton.BackColor = MainForm.ThemeColor
        CustomerDPInvoiceDownButton.BackColor = MainForm.ThemeColor
        SalesQuotationInvoiceUpButton.BackColor = MainForm.ThemeColor
        SalesQuotationInvoiceDownButton.BackColor = MainForm.ThemeColor
        SOUpButton.BackColor = MainForm.ThemeColor
        SODownButton.BackColor = MainForm.ThemeColor
        DOInvoiceUpButton.BackColor = MainForm.ThemeColor
        DOInvoiceDownButton.BackColor = MainForm.ThemeColor
        ShippingInvoiceUpButton.BackColor = MainForm.ThemeColor
        ShippingInvoiceDownButton.BackColor = MainForm.ThemeColor
        CustomerPaymentInvoiceUpButton.BackColor = MainForm.ThemeColor
        CustomerPaymentInvoiceDownButton.BackColor = MainForm.ThemeColor
        CustomerPaymentInstallmentInvoiceUpButton.BackColor = MainForm.ThemeColor
        CustomerPaymentInstallmentInvoiceDownButton.BackColor = MainForm.ThemeColor
        OtherPaymentInvoiceUpButton.BackColor = MainForm.ThemeColor
        OtherPaymentInvoiceDownButton.BackColor = MainForm.ThemeColor
        JournalInvoiceUpButton.BackColor = MainForm.ThemeColor
        JournalInvoiceDownButton.BackColor = MainForm.ThemeColor
        ItemTransferINInvoiceUpButton.BackColor = MainForm.ThemeColor
        ItemTransferINInvoiceDownButton.BackColor = MainForm.ThemeColor
        AdjustmentInvoiceUpButton.BackColor = MainForm.ThemeColor
        AdjustmentInvoiceDownButton.BackColor = MainForm.ThemeColor

        WOInvoiceUpButton.BackColor = MainForm.ThemeColor
        WOInvoiceDownButton.BackColor = MainForm.ThemeColor
        WOMaterialInvoiceUpButton.BackColor = MainForm.ThemeColor
        WOMaterialInvoiceDownButton.BackColor = MainForm.ThemeColor
        MaterialResultInvoiceUpButton.BackColor = MainForm.ThemeColor
        MaterialResultInvoiceDownButton.BackColor = MainForm.ThemeColor

        ' The ticket document's four buttons are grouped together, so all of one document's
        ' controls sit in one block.
        TicketInvoiceAddButton.BackColor = MainForm.ThemeColor
        TicketInvoiceDeleteButton.BackColor = MainForm.ThemeColor
        TicketInvoiceDownButton.BackColor = MainForm.ThemeColor
        TicketInvoiceUpButton.BackColor = MainForm.ThemeColor

    End Sub

    ''' <summary>
    ''' Looks at most three levels deep, and only through direct child collections. It checks the
    ''' form's own controls first, then the first Panel, then the first SplitContainer inside that
    ''' panel. Only the first match at each level is followed, so a grid in a second panel or in a
    ''' deeper container is never found. When nothing matches, the method does nothing.
    ''' </summary>
    Private Sub FindListView(Frm As Form)
        ' OfType is lazy, so each Count and ToList below walks the Controls collection again
        ' rather than using a stored result.
        Dim ListViewMenu = Frm.Controls.OfType(Of GridControl)()
        If ListViewMenu.Count = 0 Then
            Dim Panel = Frm.Controls.OfType(Of Panel)()
            If Panel.Count > 0 Then
                ' ToList(0) takes the first Panel in the order the controls appear in
                ' Frm.Controls, which is normally the order they were added.
                Dim Panel1 = Panel.ToList(0)
                ListViewMenu = Panel1.Controls.OfType(Of GridControl)()
                If ListViewMenu.Count = 0 Then
                    Dim SplitC = Panel1.Controls.OfType(Of SplitContainer)()
                    If SplitC.Count > 0 Then
                        Dim SplitC1 = SplitC.ToList(0)
                        Dim PanelListView = SplitC1.Controls.OfType(Of SplitterPanel)()
                        If PanelListView.Count > 0 Then
                            ' Every splitter panel is visited, so a split container with a grid on
                            ' each side gets the list-view setting applied to both grids.
                            For Each xPanel As SplitterPanel In PanelListView
                                ListViewMenu = xPanel.Controls.OfType(Of GridControl)()
                                If ListViewMenu.Count > 0 Then
                                    Dim xListView As GridControl = ListViewMenu.ToList(0)
                                    ' Only GridView instances in the grid's view collection count.
                                    ' The first one found gets the setting, and other view kinds
                                    ' are ignored.
                                    Dim xGridView = xListView.ViewCollection.OfType(Of DevExpress.XtraGrid.Views.Grid.GridView)()
                                    If xGridView.Count > 0 Then
                                        MainForm.ApplyListViewSetting(xGridView.ToList(0))
                                    End If
                                End If
                            Next
                            ' Returning here skips the final block. Without it, ListViewMenu would
                            ' still hold the last splitter panel's grid, and that grid would have
                            ' the setting applied a second time.
                            Return
                        End If
                    End If
                End If
            End If
        End If
        ' This is reached when the grid sits directly on the form or directly in the first panel.
        ' It is also reached when the panel has no split container, or its split container has no
        ' splitter panels. In those last two cases ListViewMenu is empty, so nothing happens.
        If ListViewMenu.Count > 0 Then
            Dim xListView As GridControl = ListViewMenu.ToList(0)
            Dim xGridView = xListView.ViewCollection.OfType(Of DevExpress.XtraGrid.Views.Grid.GridView)()
            If xGridView.Count > 0 Then
                MainForm.ApplyListViewSetting(xGridView.ToList(0))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends one upsert statement for one setting to ExecQuery, which is passed ByRef. Calling it
    ''' once per changed setting builds a batch: for two calls the string ends with "...;...;". The
    ''' setting number is the enum's integer value, and the stored name comes from
    ''' SQL.GetSettingName.
    ''' </summary>
    Private Sub CreateSettingQuery(ByRef ExecQuery As String, SettingNo As Query.EnumSettings, Value As Object)

        ' @no is left unquoted because it becomes the integer setting number, while @value is
        ' inside quotes because the setting value is stored as text.
        Dim Update = "UPDATE " + DbTable.Setting + " SET " + DbColumns.SettingValue + "='@value' WHERE " + DbColumns.SettingNo + "=@no"
        ' The INSERT has no column list, so it relies on the Setting table having exactly three
        ' columns in the order number, name, value.
        Dim Insert As String = " INSERT INTO " + DbTable.Setting + " VALUES (@no,'@name','@value')"
        ' IF EXISTS ... ELSE is a T-SQL construct. A setting that already has a row is updated in
        ' place, and one that has no row yet gets a new row, so no setting number ever gets a
        ' second row from this statement.
        Dim Found = "IF EXISTS(SELECT * FROM " + DbTable.Setting + " WHERE " + DbColumns.SettingNo + "=@no) " +
            Update + " ELSE " + Insert
        ' A Nothing value stays as an empty string, so it is stored as an empty setting value
        ' rather than skipped. Any other value goes through ToString, and each single quote is
        ' doubled so it stays inside the quoted literal.
        Dim xValue As String = ""
        If Not Value Is Nothing Then xValue = Value.ToString().Replace("'", "''")
        ' @value is replaced after @no and @name. The setting number is the enum's integer value.
        ' For example, SettingNo 12 with value a'b gives SettingValue='a''b' WHERE SettingNo=12.
        Dim NextQuery = Found.Replace("@no", CInt(SettingNo).ToString).Replace("@name", SQL.GetSettingName(SettingNo)).Replace("@value", xValue)

        ' The semicolon keeps consecutive upserts apart when the caller runs the whole accumulated
        ' string as one batch.
        ExecQuery += NextQuery + ";"

    End Sub

End Class
