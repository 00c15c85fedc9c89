' Shows the sales-detail rows of one product in a read-only DevExpress grid, as a tab page that
' the main form drives through TabPageInterface. Setting Product stores the product and retitles
' the page. RefreshData then builds a WHERE and ORDER BY tail from the product number, the login
' role's customer filter and an optional date range, passes it to SQL.SelectInherit and binds the
' returned DataTable to GridControl1. Every load ends in QuickFilter, which applies the filter
' text box through MainForm and refreshes the status-bar count. The filter box, date check box and
' date pickers call back into RefreshData or QuickFilter as the user edits them.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.DbColumns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils

Public Class ProductSalesHistoryTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Backing field for Product. While it is Nothing, RefreshData adds no product-number
    ''' condition.
    ''' </summary>
    Private _Product As ZENTAVIO.Product
    Property Product() As ZENTAVIO.Product
        Get
            Return _Product

        End Get
        Set(ByVal value As ZENTAVIO.Product)
            _Product = value
            ' The tab caption follows the product; a product named Pen gives "Item History Pen".
            Text = "Item History " & _Product.ProductName
        End Set
    End Property

    Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Returns without querying until the grid has a window handle, so calls made before the
        ' grid exists do nothing.
        If GridControl1.IsHandleCreated = False Then Exit Sub

        ' The status bar's loading and ready states are skipped while IsInitializing is true, both
        ' here and at the end.
        If IsInitializing = False Then
            SetStatusLoading()
        End If

        ' Columns come only from AddColumn, so binding a table with more fields adds no extra grid
        ' columns.
        GridView1.OptionsBehavior.AutoPopulateColumns = False

        Dim MyDataTable As DataTable


        Dim WhereClause As String = ""

        If Not _Product Is Nothing Then
            ' Single quotes in the product number are doubled for the SQL literal, so O'Neil
            ' becomes 'O''Neil'.
            WhereClause = " WHERE " & DbTable.SalesDetail & "." & DbColumns.ProductNo & "='" & Replace(_Product.ProductNo, "'", "''") & "'"
        End If

        ' FilterByDetails appends SQL.CustomerIn, FilterByCategory appends SQL.CustomerTypeIn, and
        ' any other method adds no customer condition.
        If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
            WhereClause &= " and " & SQL.CustomerIn
        ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
            WhereClause &= " and " & SQL.CustomerTypeIn
        End If

        If DateCheckBox.Checked = True Then
            ' The range is inclusive at both ends and uses only the picker dates as yyyy-MM-dd
            ' text. For example, From on the first of a month and To on the tenth give SalesDate
            ' >= 'yyyy-MM-01' AND SalesDate <= 'yyyy-MM-10'.
            WhereClause = WhereClause & " AND " & DbColumns.SalesDate & ">='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.SalesDate & "<='" & ToDateTimePicker.Value.ToString("yyyy-MM-dd") & "'"
        End If

        ' ORDER BY is appended last so the newest sales come first, and SelectInherit receives the
        ' whole tail, ordering included.
        WhereClause += " ORDER BY " & DbColumns.SalesDate & " DESC"


        MyDataTable = SQL.SelectInherit(Query.EnumSelectInheritType.SalesDetailInherit, WhereClause, False)




        ' Rebinding replaces the previous table. Because auto-populate is off, the grid keeps the
        ' columns it already has.
        GridControl1.DataSource = MyDataTable

        ' Reapplies the text filter after every reload so the shown rows and the count match the
        ' filter box.
        QuickFilter()

        If IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, the database is queried again, and that run ends in
    ''' QuickFilter anyway. Otherwise only the loaded rows are filtered.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter = True Then
            RefreshData()
        Else
            QuickFilter()
        End If

    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' SetInfo runs after the filter so the count reflects the filtered rows, since
        ' DataRowCount counts rows that pass the grid filter.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Sub SetInfo() Implements TabPageInterface.SetInfo
        ' The info label is cleared because this page puts only a row count on the shared status
        ' bar.
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
    End Sub

    Private Sub ProductSalesHistoryTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub ProductSalesHistoryTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing disposes the page together with its grid.
        Dispose()
    End Sub

    ''' <summary>
    ''' Refreshes the shared status bar with this page's count when the page gets focus.
    ''' </summary>
    Private Sub ProductSalesHistoryTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    ''' <summary>
    ''' Does the same on activation, so switching back to this tab shows its own count.
    ''' </summary>
    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub ProductSalesHistoryTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetFormIcon(Me)

        ' The range starts on the first day of the current month. When this changes the value,
        ' FromDateTimePicker_ValueChanged also runs RefreshData.
        FromDateTimePicker.Value = New Date(Today.Year, Today.Month, 1)

        SetButtonBackColor()

        ' RefreshData binds the table before AddColumn runs. RenameColumn must come after
        ' AddColumn, because it formats the SalesDate and Price columns that AddColumn creates.
        RefreshData()

        AddColumn(GridView1)

        RenameColumn(GridView1)

        ' The shared list settings are applied first and Editable is set afterwards, so the grid
        ' stays read-only whatever those settings hold.
        MainForm.ApplyListViewSetting(GridView1)
        GridView1.OptionsBehavior.Editable = False


        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DefaultBoolean.True
        GridView1.OptionsView.GroupFooterShowMode = GroupFooterShowMode.VisibleAlways
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch = True Then
            ' Chr(13) is the Enter key, so with PressEnterToSearch on, filtering waits for Enter.
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With Enter-to-search off, every text change filters and, depending on
    ''' RefreshWhenQuickFilter, may re-query the database.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        ' RefreshData reads DateCheckBox.Checked directly, so the date range is applied or dropped
        ' here whether or not the pickers are enabled yet.
        RefreshData()
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub ToDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
        ' Fixed columns at VisibleIndex 1 to 6. Each FieldName must match a column name in the
        ' SelectInherit result, or that grid column stays empty.
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() With {.VisibleIndex = 1, .Caption = "No Penjualan", .FieldName = DbColumns.SalesID})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.SalesDate})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() With {.VisibleIndex = 3, .Caption = "No Produk", .FieldName = DbColumns.ProductID})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() With {.VisibleIndex = 4, .Caption = "Nama Produk", .FieldName = DbColumns.ProductName})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() With {.VisibleIndex = 5, .Caption = "Pelanggan", .FieldName = DbColumns.CustomerName})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() With {.VisibleIndex = 6, .Caption = "Harga", .FieldName = DbColumns.Price})
    End Sub

    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The target column rides in Tag so that FormatColumn can recover it from the clicked menu
        ' item.
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column

        Return item
    End Function

    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Format As String = FormatColumnResult(Column)
            Dim formattype As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            ' Date columns get DateTime formatting, and Integer, Decimal and Byte columns get
            ' Numeric. Any other type, such as String or Double, keeps FormatType None.
            If Column.ColumnType = GetType(Date) Then
                formattype = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                formattype = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = formattype
            Column.DisplayFormat.FormatString = Format

            ' Looks the column up again in GridView1 by FieldName. When the tagged column belongs
            ' to GridView1, this sets the same format string twice.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Format
        End If
    End Sub

    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

    End Sub

    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

    End Sub

    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        ' Removes the column carried in the menu item's Tag. Nothing happens when Tag holds
        ' Nothing or the sender is not a DXMenuItem.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem _
       Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' Clicking the item calls RemoveField with the item as sender, and the column travels in
        ' Tag.
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column

        Return item
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column

        Return item
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            ' Adding the column is left to BISGlobalFunction.AddUnboundColumn, which receives the
            ' column taken from the menu item.
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' SaveLayout writes GridView1's layout to this file name under LayoutFolder.
            Return LayoutFolder & "ProductSalesHistoryTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        ' Passes whether the grid allows multiple selection along to the shared print routine.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        ' Despite its name, RenameColumn only sets display formats: dates use
        ' MySettings.DateFormat and prices use MySettings.CurrencyFormat. Each column is checked
        ' for Nothing first, so a missing column is skipped.
        If grid.Columns(DbColumns.SalesDate) IsNot Nothing Then
            grid.Columns(DbColumns.SalesDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.SalesDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If

        If grid.Columns(DbColumns.Price) IsNot Nothing Then
            grid.Columns(DbColumns.Price).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.Price).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

    End Sub

    Public Sub RenameHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader

    End Sub

    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick

    End Sub

    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle


    End Sub

    Public Sub Save() Implements TabPageInterface.Save
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
    End Sub

    ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Returning Nothing yields the default value of ModuleItemTypes.
            Return Nothing
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Key presses in the grid go through the interface member to SelectCellBySpace.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
End Class
