' Shows a read-only grid of either the purchase rows for one product or the user activity log,
' chosen by the Types property. Callers set Types, and Product or Users and IsAll, before the page
' loads. Load then queries once, adds the columns for the chosen mode, restores a saved layout or
' hides default columns, and applies date and number formats. RefreshData builds a SQL suffix from
' those fields, the login role's supplier filter and the optional date range, passes it to
' SQL.SelectInherit and binds the returned DataTable. Text in the filter box either requeries or
' only refilters the grid, depending on the settings, and both paths update the status-bar count.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class ProductPurchaseHistoryTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' In UserLog mode, True lists the log of every user and ignores _user; in
    ''' ProductPurchaseHistory mode it is not read.
    ''' </summary>
    Private _IsAll As Boolean = False
    ''' <summary>
    ''' Every branching method (RefreshData, AddColumn, RenameColumn, RowCellDoubleClick) tests this
    ''' value, so it must be set before Load runs; left unset it is ProductPurchaseHistory, the
    ''' first enum member.
    ''' </summary>
    Private _Type As BrowseTypes
    Private _user As User
    Private _Product As Product

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Enum BrowseTypes
        ProductPurchaseHistory
        UserLog
    End Enum

    Public Property IsAll As Boolean
        Set(ByVal value As Boolean)
            _IsAll = value
        End Set
        Get
            Return _IsAll
        End Get
    End Property

    Property Types As BrowseTypes
        Set(value As BrowseTypes)
            _Type = value
        End Set
        Get
            Return _Type
        End Get
    End Property

    Property Users As User
        Set(ByVal value As User)
            _user = value
        End Set
        Get
            Return _user
        End Get
    End Property
    ''' <summary>
    ''' Setting a product also retitles the tab from its ProductName; the new product only reaches
    ''' the grid on the next RefreshData.
    ''' </summary>
    Property Product As Product
        Set(value As Product)
            _Product = value
            Me.Text = "Item History " & _Product.ProductName
        End Set
        Get
            Return _Product
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the grid's rows from the database for the current mode, then reapplies the quick
    ''' filter text and refreshes the status bar count.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Nothing happens until the grid's window handle exists, so calls made before the control
        ' is created are ignored.
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()

            ' Stops the grid from creating a column for every DataTable field, so only the columns
            ' added by AddColumn or a restored layout are shown.
            GridView1.OptionsBehavior.AutoPopulateColumns = False

            ' stb collects the WHERE, AND and ORDER BY text that SelectInherit appends to its
            ' select; it may stay empty apart from the ORDER BY.
            Dim stb As String = ""
            If _Type = BrowseTypes.ProductPurchaseHistory Then

                If Not _Product Is Nothing Then
                    ' Single quotes are doubled so a product number containing an apostrophe stays
                    ' inside the SQL string literal.
                    stb = " WHERE " & DbTable.PurchaseDetail & "." & DbColumns.ProductNo & "='" & Replace(_Product.ProductNo, "'", "''") & "'"
                End If
                ' Filter method 2 limits rows to the login's supplier list and 3 to its supplier
                ' types. Any other value adds no restriction.
                If SQL.LoginRole.FilterSupplierMethodNo = 2 Then
                    stb &= " and " & SQL.SupplierIn
                ElseIf SQL.LoginRole.FilterSupplierMethodNo = 3 Then
                    stb &= " and " & SQL.SupplierTypeIn
                End If
                If DateCheckBox.Checked Then
                    ' Both bounds are inclusive and written as yyyy-MM-dd, so the text does not
                    ' depend on the machine's culture settings.
                    stb &= " AND " & DbColumns.PurchaseDate & ">='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.PurchaseDate & "<='" & ToDateTimePicker.Value.ToString("yyyy-MM-dd") & "'"
                End If
                ' Newest purchases are listed first.
                stb = stb & " ORDER BY " & DbColumns.PurchaseDate & " DESC"

                ' The returned table replaces the grid's previous data source in one step.
                Dim dt As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseDetailInherit, stb, False)
                GridControl1.DataSource = dt
            ElseIf _Type = BrowseTypes.UserLog Then
                ' Without IsAll, the log is limited to one user, whose name also becomes the tab
                ' caption.
                If Not _IsAll Then
                    If _user Is Nothing Then
                        ' With no user set, the method returns before querying, so the grid keeps
                        ' its previous rows and the count label is not updated.
                        Exit Sub
                    End If
                    Me.Text = "History Log " & _user.UserName
                    Dim stdtl As String = " WHERE " & DbTable.UserLog & "." & DbColumns.UserName & " = '" & Replace(_user.UserName, "'", "''") & "'"

                    If DateCheckBox.Checked Then
                        ' Casting LogTime to DATE drops the time of day, so an entry at 17:45 on
                        ' the To day still passes the <= test.
                        stdtl &= " AND CAST(" & DbColumns.LogTime & " AS DATE) >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND CAST(" & DbColumns.LogTime & " AS DATE) <='" & ToDateTimePicker.Value.ToString("yyyy-MM-dd") & "'"
                    End If

                    Dim dt As DataTable = SQL.SelectInherit(EnumSelectInheritType.UserLogView, stdtl, False)
                    GridControl1.DataSource = dt
                Else
                    ' All-users mode has no user condition, so the date range below has to open
                    ' the clause with Where instead of AND.
                    Me.Text = "History Log "
                    Dim stdtl As String = ""

                    If DateCheckBox.Checked Then
                        stdtl &= " Where CAST(" & DbColumns.LogTime & " AS DATE) >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND CAST(" & DbColumns.LogTime & " AS DATE) <='" & ToDateTimePicker.Value.ToString("yyyy-MM-dd") & "'"
                    End If

                    Dim dt As DataTable = SQL.SelectInherit(EnumSelectInheritType.UserLogView, stdtl, False)
                    GridControl1.DataSource = dt
                End If
            End If

            ' The count is taken after binding; QuickFilter then recounts through SetInfo once the
            ' filter text is applied to the new rows.
            MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' RefreshWhenQuickFilter decides whether filtering goes back to the database or only narrows
    ''' the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' The shared MainForm.QuickFilter applies the typed text to GridView1; SetInfo then shows
        ' the filtered row count.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' Clears the info label and shows the visible row count; also called when the page is focused
    ''' or activated so the shared status bar reflects this page.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

    End Sub

    Private Sub ProductSalesHistoryTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub ProductSalesHistoryTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The page disposes itself while closing, which releases the grid and its bound DataTable.
        Dispose()
    End Sub

    Private Sub ProductSalesHistoryTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()

    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub ProductSalesHistoryTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFormIcon(Me)

        ' The range defaults to the first of the current month; if this changes the value,
        ' ValueChanged fires and triggers its own RefreshData.
        FromDateTimePicker.Value = New Date(Today.Year, Today.Month, 1)

        SetButtonBackColor()
        ' Data is loaded before any columns exist; because auto-populate is off, the columns come
        ' from AddColumn and the layout below.
        RefreshData()

        AddColumn(GridView1)
        ' A saved layout from SaveLayout wins over the default column visibility.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        ' Formats are applied after the layout is restored, so the date and currency formats from
        ' settings replace any stored ones.
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        GridView1.OptionsBehavior.Editable = False

        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        ' StoreAllOptions makes SaveLayout persist every column option, not only position and
        ' width.
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor

    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            ' Chr(13) is the Enter key, so with PressEnterToSearch on, filtering runs only when
            ' Enter is pressed.
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' With PressEnterToSearch off, every keystroke filters; the two handlers never both act
        ' for the same setting.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If

    End Sub

    Private Sub DateCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        ' Toggling the range requeries at once, and the pickers are enabled only while the range
        ' is part of the query.
        RefreshData()
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub ToDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' Adds the fixed columns for the current mode, keyed by FieldName so they bind to the matching
    ''' DataTable fields; purchase mode gets five, user log mode four.
    ''' </summary>
    Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

        If _Type = BrowseTypes.ProductPurchaseHistory Then
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No Pembelian", .FieldName = DbColumns.PurchaseID})
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.PurchaseDate})
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "No Produk", .FieldName = DbColumns.ProductName})
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "Supplier", .FieldName = DbColumns.SupplierName})
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Harga", .FieldName = DbColumns.Price})

        ElseIf _Type = BrowseTypes.UserLog Then
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "Nama", .FieldName = DbColumns.UserName})
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.LogTime})
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "Aksi", .FieldName = DbColumns.ActionName})
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "Keterangan", .FieldName = DbColumns.Description})
        End If
    End Sub

    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function

    Sub CreateNew() Implements TabPageInterface.CreateNew
    End Sub

    Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected
    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The column travels in the menu item's Tag so FormatColumn knows which column was
        ' clicked.
        Dim r As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        r.Tag = Column
        Return r
    End Function

    Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = mnu.Tag

            Dim rslt As String = FormatColumnResult(column)

            ' The format type follows the column's data type: DateTime columns get DateTime,
            ' Integer, Decimal or Byte get Numeric, and any other type such as Double or String
            ' gets None.
            Dim tp As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType Is GetType(DateTime) Then
                tp = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                tp = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = tp
            column.DisplayFormat.FormatString = rslt
            ' The format string is also set on the GridView1 column with the same FieldName.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = rslt

        End If
    End Sub

    Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

    End Sub

    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

    End Sub

    ''' <summary>
    ''' Removes the column carried in the clicked menu item's Tag; a Tag of Nothing leaves the grid
    ''' unchanged.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = mnu.Tag
            If Not col Is Nothing Then
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub

    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' Builds a menu item wired to RemoveField, with the target column stored in Tag.
        Dim i As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        i.Tag = Column
        Return i
    End Function

    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        ' Builds a menu item whose click hands the Tag column to
        ' BISGlobalFunction.AddUnboundColumn.
        Dim i As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        i.Tag = Column
        Return i
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXMenuItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DXMenuItem.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' Both browse modes read and write this same layout file.
            Return LayoutFolder & "ProductPurchaseHistoryTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print

    End Sub

    ''' <summary>
    ''' Sets display formats for the date and price or log time columns; each column is checked for
    ''' existence first, since a restored layout may not contain it.
    ''' </summary>
    Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

        If _Type = BrowseTypes.ProductPurchaseHistory Then

            If Not grid.Columns(DbColumns.PurchaseDate) Is Nothing Then
                grid.Columns(DbColumns.PurchaseDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.PurchaseDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
            If Not grid.Columns(DbColumns.Price) Is Nothing Then
                grid.Columns(DbColumns.Price).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.Price).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If

        ElseIf _Type = BrowseTypes.UserLog Then
            If Not grid.Columns(DbColumns.LogTime) Is Nothing Then
                grid.Columns(DbColumns.LogTime).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.LogTime).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
            End If
        End If
    End Sub

    Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader

    End Sub

    ''' <summary>
    ''' Acts only on a left-button double click in UserLog mode, opening the logged object for the
    ''' focused row.
    ''' </summary>
    Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim drv As Object = GridView1.GetFocusedRow
                If _Type = BrowseTypes.UserLog Then
                    ' The focused row is read as a DataRowView, and its LogNo value is converted
                    ' to Long before being passed to ShowOldObject.
                    If Not drv Is Nothing Then ShowOldObject(CLng(CType(drv, DataRowView).Row(DbColumns.LogNo)))
                End If
            End If
        End If
    End Sub

    Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub

    Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Sub Save() Implements TabPageInterface.Save

    End Sub

    ''' <summary>
    ''' Writes the grid's current layout to LayoutName, which Load restores the next time the page
    ''' opens.
    ''' </summary>
    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get

        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Key presses go to SelectCellBySpace for the grid's selection handling.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click is passed to both handlers, and each one checks the button and click
        ' count itself.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

End Class
