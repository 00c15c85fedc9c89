' Shows warehouse stock rows in a DevExpress grid, narrowed to one warehouse or one product, for
' either plain items or combination items. The caller sets Warehouse or Product and Type before
' the form loads. Load then fetches rows through RefreshData, adds columns, and either restores
' the saved layout for the current mode or applies default number formats. The filter box drives
' Filter and QuickFilter, which keep the status-bar count current. Column header menu items carry
' their target column in Tag and route to the rename, format, freeze and unbound-column handlers.
' A right-click stores the clicked row in ProductHis for the serial-number context menu.
Imports IxroRel
Imports IxroRel.Control
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

''' <summary>
''' Form used as a tab page through TabPageInterface; most interface members it must provide are
''' left empty here.
''' </summary>
Public Class WarehouseItemTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface
    ''' <summary>
    ''' Source of the warehouse filter; RefreshData checks it before _Product, so when both are set
    ''' the warehouse wins.
    ''' </summary>
    Private _WareHouse As Warehouse
    Private _Product As Product
    ''' <summary>
    ''' Defaults to Normal, so a page whose Type is never assigned lists plain warehouse items and
    ''' uses the plain layout file.
    ''' </summary>
    Private _Type As EnumType = EnumType.Normal
    Public Enum EnumType As Byte
        Normal = 1
        Kombinasi = 2
    End Enum
    ''' <summary>
    ''' Holds the row last right-clicked, converted to a WarehouseItem; the serial-number menu item
    ''' reads it later, so it stays set until the next right-click.
    ''' </summary>
    Private ProductHis As WarehouseItem = Nothing


    Public Property Warehouse As Warehouse
        Get
            Return _WareHouse
        End Get
        Set(value As Warehouse)
            _WareHouse = value
            ' The setter reads WarehouseName at once, so the value must not be Nothing; the title
            ' shows whichever of Warehouse or Product was set last.
            Me.Text = "Daftar Barang " + _WareHouse.WarehouseName
        End Set
    End Property
    Public Property Product As Product
        Get
            Return _Product
        End Get
        Set(value As Product)
            _Product = value
            ' Same rule as Warehouse: a Nothing product would fail here, and the title is
            ' overwritten by whichever setter runs last.
            Me.Text = "Gudang Barang " + _Product.ProductName
        End Set
    End Property

    ''' <summary>
    ''' Read by RefreshData, AddColumn and LayoutName; set it before Load, because columns are built
    ''' only once during Load and changing it later leaves the old mode's columns.
    ''' </summary>
    Public Property Type As EnumType
        Get
            Return _Type
        End Get
        Set(value As EnumType)
            _Type = value
        End Set
    End Property

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Calls made before the grid has a window handle do nothing, so no data is bound until the
        ' control exists.
        If Not GridControl1.IsHandleCreated Then Exit Sub
        ' While initializing, the status bar is left alone; otherwise the loading state is shown
        ' and then reset to ready at the end.
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        ' With auto-population off, only columns added by AddColumn or restored from a layout
        ' appear, whatever the query returns.
        GridView1.OptionsBehavior.AutoPopulateColumns = False
        Dim strwhere As String = ""
        If _Type = EnumType.Normal Then
            If Not _WareHouse Is Nothing Then
                ' Single quotes are doubled so the value stays inside the SQL literal; for example
                ' a number A'1 becomes 'A''1'.
                strwhere = " Where " & DbTable.WarehouseItem & "." & DbColumns.WarehouseNo & "='" & Replace(_WareHouse.WarehouseNo, "'", "''") & "'"
            ElseIf Not _Product Is Nothing Then
                strwhere = " Where " & DbTable.WarehouseItem & "." & DbColumns.ProductNo & "='" & Replace(_Product.ProductNo, "'", "''") & "'"
            End If
            ' Rows always come back sorted by warehouse number, whichever filter was applied.
            strwhere = strwhere & " ORDER BY " & DbTable.WarehouseItem & "." & DbColumns.WarehouseNo & " asc "
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.WarehouseItemInherit, strwhere, False)
        ElseIf _Type = EnumType.Kombinasi Then
            If Not _WareHouse Is Nothing Then
                strwhere = " Where " & DbTable.WarehouseItemsCombination & "." & DbColumns.WarehouseNo & "='" & Replace(_WareHouse.WarehouseNo, "'", "''") & "'"
            ElseIf Not _Product Is Nothing Then
                strwhere = " Where " & DbTable.WarehouseItemsCombination & "." & DbColumns.ProductNo & "='" & Replace(_Product.ProductNo, "'", "''") & "'"
            End If
            strwhere = strwhere & " ORDER BY " & DbTable.WarehouseItemsCombination & "." & DbColumns.WarehouseNo & " asc "
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.WarehouseItemCombinationView, strwhere, False)
        End If

        ' The text filter is reapplied after every reload, which also updates the row count in the
        ' status bar.
        QuickFilter()
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, the data is fetched again from the database (RefreshData
    ''' then filters it); otherwise only the rows already loaded are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' Passes the filter box text to the shared MainForm filter for this view, then refreshes the
    ''' status-bar info.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub


    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' Clears the info label and shows the view's data row count, so it reflects the current
        ' filter.
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

    End Sub

    ''' <summary>
    ''' Disposing on close releases the form and its grid, so a closed page cannot be reused.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Focus and activation both refresh the shared status bar, so switching back to this page
    ''' shows its own count instead of another page's.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub


    Private Sub MembersTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetFormIcon(Me)
        SetButtonBackColor()
        ' Data is loaded before columns are added; because auto-population is off, the grid shows
        ' no columns until AddColumn runs.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout for the current Type replaces the default hiding and formatting; defaults
        ' are applied only when no file exists yet.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(Me.GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        ' The shared list settings are applied after the layout, and the option lines that follow
        ' are set last, so they override whatever the saved layout stored.
        MainForm.ApplyListViewSetting(GridView1)


        ' Cells are read-only, and rows are selected through a checkbox column, which also appears
        ' in group rows.
        GridView1.OptionsBehavior.Editable = False


        GridView1.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        GridView1.OptionsSelection.MultiSelect = True
        GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        ' The odd-row color keeps the configured RGB but uses alpha 128, so it is drawn half
        ' transparent.
        GridView1.Appearance.OddRow.BackColor = Drawing.Color.FromArgb(128, TabpageOddRowBackColor.R, TabpageOddRowBackColor.G, TabpageOddRowBackColor.B)
        GridView1.OptionsMenu.ShowConditionalFormattingItem = True

    End Sub

    ''' <summary>
    ''' In Enter-to-search mode, only the Enter key starts filtering; any other key just edits the
    ''' text.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When Enter-to-search is off, every text change filters at once, so this handler and the
    ''' KeyPress one never both filter on the same edit.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub




    Private Sub SelectAllCheckBox_CheckedChanged(sender As Object, e As EventArgs)
        SelectAll()
    End Sub

    ''' <summary>
    ''' Uses the row captured by the last right-click; if no row was captured, the menu item does
    ''' nothing.
    ''' </summary>
    Private Sub NoSerialToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NoSerialToolStripMenuItem.Click
        If Not ProductHis Is Nothing Then
            DataSNByWarehouse(ProductHis)
        End If
    End Sub
    ''' <summary>
    ''' The menu item's Tag holds the target column; a blank or whitespace-only answer leaves the
    ''' caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(MenuItem.Tag, GridColumn)
            Dim result As String = RenameColumnResult(col)
            If Not result.Trim = "" Then
                col.Caption = result
                ' The same caption is also set on the view's column looked up by field name, which
                ' keeps the two in step when it is a separate object.
                GridView1.Columns(col.FieldName).Caption = result
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds a format menu item whose click goes to FormatColumn, with the column stored in Tag
    ''' for the handler to read.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim DXMenuItem As New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        DXMenuItem.Tag = Column
        Return DXMenuItem
    End Function
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only to column header menus, and only when a column was hit; other grid
        ' menus are left as they are.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim hitInfo As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)

            If Not hitInfo.Column Is Nothing Then
                ' The rename caption is not one of the three freeze captions, so CreateDXMenuItem
                ' wires it to RenameHeader.
                hitInfo.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, hitInfo.Column))
                Dim DxItemChangeColumnTypeName As New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                DxItemChangeColumnTypeName.Tag = hitInfo.Column
                hitInfo.Items.Add(DxItemChangeColumnTypeName)
                hitInfo.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, hitInfo.Column))
                ' The remove item is offered only for columns built from an unbound expression, so
                ' bound data columns cannot be removed from this menu.
                If IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If
                ' Formatting is offered only for DateTime, Int32, Decimal and Byte columns, the
                ' same types FormatColumn maps to a format type.
                If hitInfo.Column.ColumnType Is GetType(DateTime) Or hitInfo.Column.ColumnType Is GetType(Int32) Or hitInfo.Column.ColumnType Is GetType(Decimal) Or hitInfo.Column.ColumnType Is GetType(Byte) Then
                    hitInfo.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, hitInfo.Column))
                End If
                ' A column pinned to either side gets only Unfreeze; a scrolling column gets both
                ' Freeze Left and Freeze Right.
                If hitInfo.Column.Fixed = FixedStyle.Left Or hitInfo.Column.Fixed = FixedStyle.Right Then
                    hitInfo.Items.Add(CreateDXMenuItem(unFreezeCaption, hitInfo.Column))
                Else
                    hitInfo.Items.Add(CreateDXMenuItem(freezeLeftCaption, hitInfo.Column))
                    hitInfo.Items.Add(CreateDXMenuItem(freezeRightCaption, hitInfo.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the column type changes, the data is fetched again so the grid shows values under the
    ''' new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(Me.GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column stored in the menu item's Tag from the view; if the Tag is empty, nothing
    ''' happens.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(MenuItem.Tag, GridColumn)
            If Not col Is Nothing Then
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The created item's click goes to RemoveField, with the column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim DXMenuItem As New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        DXMenuItem.Tag = Column
        Return DXMenuItem
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim DXMenuItem As New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        DXMenuItem.Tag = Column
        Return DXMenuItem
    End Function
    ''' <summary>
    ''' Passes the clicked column to the shared routine that adds an unbound column.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(MenuItem.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub

    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(MenuItem.Tag, GridColumn)
            ' The format string comes from a user prompt; FormatType follows the column's data
            ' type.
            Dim result As String = FormatColumnResult(col)
            Dim TypeNew As FormatType = FormatType.None
            ' DateTime columns get a date format type, and Int32, Decimal or Byte columns get
            ' Numeric; for example, a Decimal column given "n2" ends up Numeric with "n2". Any
            ' other type is reset to None.
            If col.ColumnType Is GetType(DateTime) Then
                TypeNew = FormatType.DateTime
            ElseIf col.ColumnType Is GetType(Int32) Or col.ColumnType Is GetType(Decimal) Or col.ColumnType Is GetType(Byte) Then
                TypeNew = FormatType.Numeric
            End If
            col.DisplayFormat.FormatType = TypeNew
            col.DisplayFormat.FormatString = result
            GridView1.Columns(col.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    ''' <summary>
    ''' Picks the click handler by comparing the caption text with the three freeze captions.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim DXMenuItem As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            ' Any other caption, such as the rename caption, falls through to RenameHeader, so a
            ' new caption added without its own case would also open rename.
            Case Else
                DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        DXMenuItem.Tag = Column
        Return DXMenuItem
    End Function

    ''' <summary>
    ''' The three freeze handlers read the column from the menu item's Tag and pass it, with this
    ''' page's view, to the shared freeze routines.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(MenuItem.Tag, GridColumn)
            SetFreezeLeft(Me.GridView1, col)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(MenuItem.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(Me.GridView1, col)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(MenuItem.Tag, GridColumn)
            SetFreezeRight(Me.GridView1, col)
        End If
    End Sub
    ''' <summary>
    ''' Writes to LayoutName for the current Type, the same file Load restores from, so each mode
    ''' keeps its own saved layout.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub
    ''' <summary>
    ''' Passes whether multi-select is on, so printing can take the checked rows into account.
    ''' </summary>
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub


    ''' <summary>
    ''' Builds the fixed column set for the current Type; it must run after data binding, because
    ''' auto-population is off.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
        If _Type = EnumType.Normal Then
            With grid.Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    ' In Normal mode, 12 columns are given explicit visible positions 1 to 12,
                    ' from warehouse name through quantity received.
                    .VisibleIndex = 1
                    .Caption = "Nama Gudang"
                    .FieldName = DbColumns.WarehouseName
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .VisibleIndex = 2
                    .Caption = "No Produk"
                    .FieldName = DbColumns.ProductID
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .VisibleIndex = 3
                    .Caption = "Nama Produk"
                    .FieldName = DbColumns.ProductName
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .VisibleIndex = 4
                    .Caption = "Qty In Hand"
                    .FieldName = DbColumns.QtyInHand
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .VisibleIndex = 5
                    .Caption = "Qty"
                    .FieldName = DbColumns.Qty
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .VisibleIndex = 6
                    .Caption = "Qty SO"
                    .FieldName = DbColumns.QtySO
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .VisibleIndex = 7
                    .Caption = "Qty PO"
                    .FieldName = DbColumns.QtyPO
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .VisibleIndex = 8
                    .Caption = "Qty RI"
                    .FieldName = DbColumns.QtyRI
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .VisibleIndex = 9
                    .Caption = "Qty DO"
                    .FieldName = DbColumns.QtyDO
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .VisibleIndex = 10
                    .Caption = "Qty Trf"
                    .FieldName = DbColumns.QtyTrf
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .VisibleIndex = 11
                    .Caption = "Qty Shipping"
                    .FieldName = DbColumns.QtyShipped
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .VisibleIndex = 12
                    .Caption = "Qty Receiving"
                    .FieldName = DbColumns.QtyReceived
                    grid.Columns.Add(col)
                End With
            End With
        ElseIf _Type = EnumType.Kombinasi Then
            With grid.Columns
                Dim col As New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "Nama Gudang"
                    .FieldName = DbColumns.WarehouseName
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "No Produk"
                    .FieldName = DbColumns.ProductID
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "Nama Produk"
                    .FieldName = DbColumns.ProductName
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "Kombinasi"
                    .FieldName = DbColumns.CombinationName
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "Qty In Hand"
                    .FieldName = DbColumns.QtyInHand
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "Qty"
                    .FieldName = DbColumns.Qty
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "Qty SO"
                    .FieldName = DbColumns.QtySO
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "Qty PO"
                    .FieldName = DbColumns.QtyPO
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "Qty RI"
                    .FieldName = DbColumns.QtyRI
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "Qty DO"
                    .FieldName = DbColumns.QtyDO
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "Qty Trf"
                    .FieldName = DbColumns.QtyTrf
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "Qty Shipping"
                    .FieldName = DbColumns.QtyShipped
                    grid.Columns.Add(col)
                End With
                col = New DevExpress.XtraGrid.Columns.GridColumn
                With col
                    .Visible = True
                    .Caption = "Qty Receiving"
                    .FieldName = DbColumns.QtyReceived
                    grid.Columns.Add(col)
                End With

            End With
        End If
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub


    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub


    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    ''' <summary>
    ''' The file name depends on Type. Normal and Kombinasi lists therefore save to and
    ''' restore from separate layout files.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            If _Type = EnumType.Kombinasi Then
                ' Any Type other than Kombinasi, Normal included, uses the plain file name.
                Return LayoutFolder & "WarehouseitemTabPageKombinasi.xml"
            End If
            Return LayoutFolder & "WarehouseitemTabPage.xml"
        End Get
    End Property
    ''' <summary>
    ''' Gives each quantity column a numeric display using the app's currency format string; each
    ''' column is checked first, so a missing one is skipped.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(DbColumns.QtyInHand) Is Nothing Then
            grid.Columns(DbColumns.QtyInHand).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyInHand).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

        If Not grid.Columns(DbColumns.Qty) Is Nothing Then
            grid.Columns(DbColumns.Qty).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.Qty).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns(DbColumns.QtySO) Is Nothing Then
            grid.Columns(DbColumns.QtySO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtySO).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns(DbColumns.QtyPO) Is Nothing Then
            grid.Columns(DbColumns.QtyPO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyPO).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns(DbColumns.QtyRI) Is Nothing Then
            grid.Columns(DbColumns.QtyRI).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyRI).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns(DbColumns.QtyDO) Is Nothing Then
            grid.Columns(DbColumns.QtyDO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyDO).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns(DbColumns.QtyTrf) Is Nothing Then
            grid.Columns(DbColumns.QtyTrf).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyTrf).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns(DbColumns.QtyShipped) Is Nothing Then
            grid.Columns(DbColumns.QtyShipped).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyShipped).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns(DbColumns.QtyReceived) Is Nothing Then
            grid.Columns(DbColumns.QtyReceived).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyReceived).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
    End Sub
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick

    End Sub

    ''' <summary>
    ''' Runs on every cell click through GridView1_RowCellClick but acts only on the right mouse
    ''' button.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The focused row may be a DataRow, a DataRowView (when the grid is bound to a table
            ' or view), or already an object; the first two are converted to WarehouseItem.
            Dim row = GridView1.GetFocusedRow
            If TypeOf row Is DataRow Then
                Dim dr As DataRow = row
                ProductHis = SQL.ConvertToObject(Of WarehouseItem)(dr)
            ElseIf TypeOf row Is DataRowView Then
                Dim dr As DataRowView = row
                ProductHis = SQL.ConvertToObject(Of WarehouseItem)(dr.Row)
            Else
                ProductHis = row
            End If
            ' The context menu opens at the click point only when a row was captured.
            If Not ProductHis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle


    End Sub


    Public Sub Save() Implements TabPageInterface.Save


    End Sub

    Public ReadOnly Property thisModule() As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get

        End Get
    End Property

    ''' <summary>
    ''' Every cell click goes to both handlers; the double-click one is empty, and the right-click
    ''' one checks the button itself.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        Me.RowCellDoubleClick(e)
        Me.RowcellRightClick(e)
    End Sub
    ''' <summary>
    ''' Hands key presses to the shared routine that toggles the checkbox selector with the space
    ''' bar.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub
    ''' <summary>
    ''' Sends every key down in the grid to the space-bar selector handler.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
End Class
