' Shows product records in a DevExpress grid on a tab page, and lets the user filter, edit,
' create, delete, print and restyle that list. Load checks permissions and reads the warehouse
' list. It then fills the grid through RefreshData, restores or defaults the column layout, and
' applies numeric display formats. RefreshData, Filter and QuickFilter share one path: data is
' reloaded from SQL, the text filter is reapplied, and SetInfo writes the visible row count to the
' main form's status bar. Column header menus are built on each open, and every menu item carries
' its grid column in Tag so its click handler can act on that column. A right-click stores the
' row's Product in a field that the history menu item reads later.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Objects
Imports IxroRel.AdoNetOOP
Imports System.Data.Common
Imports IxroRel.Linq
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress

Public Class ProductDetailTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Warehouses are read once in Load, before RefreshData and RenameColumn. RenameColumn formats
    ''' any grid column whose field name equals a warehouse name, so this list must be filled before
    ''' it runs. Nothing or an empty list just skips that step.
    ''' </summary>
    Dim _ListWarehouse As List(Of Warehouse)

    ''' <summary>
    ''' Reloads the grid from the database and reapplies the current text filter. Nothing happens
    ''' until GridControl1 has a window handle, so a call made before then loads no data. The
    ''' loading and ready status calls are skipped while IsInitializing is set.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' The query fragment starts empty and is built by SQL.ProductInQuery, then passed to
            ' SelectProduct together with the fixed product type and flags.
            Dim inquery As String = ""
            inquery = SQL.ProductInQuery(inquery)
            GridControl1.DataSource = SQL.SelectProduct(EnumProductType.Group, True, inquery, Nothing, Nothing, False)
            ' QuickFilter runs after every reload, so the grid shows only rows matching the filter
            ' box and the status bar count reflects the new data.
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Hands the grid and its multi-select mode to the shared save routine.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Disposes the form and its controls once the tab is closed.
    ''' </summary>
    Private Sub ProductGroupTapPage_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' GotFocus and Activated both call SetInfo, so the shared status bar shows this tab's row
    ''' count whenever the user comes back to it.
    ''' </summary>
    Private Sub ProductGroupTapPage_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Setup order matters. Permissions hide toolbar buttons first, and warehouses are loaded
    ''' before the data and formats. Data is loaded before column setup so there are columns to
    ''' restore and format. Formatting runs after the layout restore so it only touches columns the
    ''' saved layout left unformatted.
    ''' </summary>
    Private Sub ProductGroupTapPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Delete is hidden when the delete check returns AuthorizeType.None; New and Edit
        ' visibility follow the insert and update checks directly.
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Form)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetFormIcon(Me)
        ' Passing Nothing to SelectTable loads the Warehouse rows that RenameColumn later matches
        ' against column field names.
        _ListWarehouse = SQL.SelectTable(Of Warehouse)(Nothing)
        RefreshData()
        AddColumn(GridView1)

        ' A saved layout file for this tab takes precedence over DefaultHideColumn. That method
        ' has an empty body here, so without a file the columns stay as the data binding created
        ' them.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        ' RenameColumn only sets formats on columns whose FormatType is still None, so formats
        ' kept in a restored layout are not overwritten.
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)

    End Sub

    ''' <summary>
    ''' MySettings.RefreshWhenQuickFilter chooses between a full database reload and filtering only
    ''' the rows already loaded. Both branches end in QuickFilter, so the count is refreshed either
    ''' way.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' Applies the filter box text to GridView1 through the main form, then refreshes the count.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    ''' <summary>
    ''' Clears the info label and shows GridView1.DataRowCount, which counts data rows remaining
    ''' after filtering and excludes group rows. For example, 40 loaded products with 7 matching the
    ''' filter shows "Count: 7".
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, the filter runs only when Enter (character code 13) is typed.
    ''' The TextChanged handler below covers the opposite setting, so only one of the two handlers
    ''' ever calls Filter for a given setting.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters on every keystroke when PressEnterToSearch is off; if RefreshWhenQuickFilter is also
    ''' on, each keystroke reloads from the database.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Selects or clears all grid rows to match the checkbox state.
    ''' </summary>
    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Deletes the chosen products after permission checks and a confirmation prompt, then reloads
    ''' the grid only if the delete call reports success. IsFromKeyPress decides how rows are
    ''' gathered: the Delete key path falls back to the focused row when nothing is selected, while
    ''' the toolbar path counts only selected rows. Both paths skip group rows.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' A missing module and a zero delete permission both show the same no-access message and
        ' delete nothing.
        If Not SQL.HasModule(thisModule, ObjectTypes.Form) Then
            MessageBox.ShowNoAccess()
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.Form) = 0 Then
            MessageBox.ShowNoAccess()
        Else
            ' An empty view returns without a prompt. The prompt appears when a row is selected or
            ' focused, and answering No stops here. When neither holds, no prompt is shown and the
            ' gathering below finds no rows, so nothing is deleted.
            If GridView1.DataRowCount = 0 Then
                Exit Sub
            ElseIf GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
                If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If


            ' DoRefresh stays False unless DeleteProductWithSP returns True, so a failed delete
            ' leaves the grid as it was.
            Dim DoRefresh As Boolean = False
            Dim List As New List(Of Object)
            If IsFromKeyPress Then
                ' Key path: selected rows take priority. With none selected, only the focused row
                ' is deleted; for example, pressing Delete on one highlighted product deletes just
                ' that product.
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each selectedrow In GridView1.GetSelectedRows
                        If GridView1.IsGroupRow(selectedrow) Then
                            Continue For
                        End If
                        List.Add(GridView1.GetRow(selectedrow))
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then List.Add(GridView1.GetFocusedRow)
                End If
            Else

                ' Toolbar path: only explicitly selected data rows are gathered, so a focused row
                ' that is not selected is not added.
                For Each selectedrow In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(selectedrow) Then
                        Continue For
                    End If
                    List.Add(GridView1.GetRow(selectedrow))
                Next
            End If
            Dim ListNames As New List(Of Product)
            For Each row In List
                ' SetStatusLoading is called once for each gathered row, not once overall.
                If Not IsInitializing Then
                    SetStatusLoading()
                End If
                Dim Item As Product = Nothing


                ' A grid row may arrive as a DataRowView, a DataRow or another object, depending
                ' on the data source. Each shape is turned into a Product before the
                ' stored-procedure delete.
                If TypeOf row Is DataRowView Then
                    Item = DataRowToObject(Of Product)(CType(row, DataRowView).Row)
                ElseIf TypeOf row Is DataRow Then
                    Item = DataRowToObject(Of Product)(row)
                Else
                    ' Any other row object is assigned directly, which relies on it being a
                    ' Product at run time.
                    Item = row
                End If
                ListNames.Add(Item)
            Next
            ' The whole list goes to the database in one call; an empty list skips the call.
            If ListNames IsNot Nothing AndAlso ListNames.Count > 0 Then
                If SQL.DeleteProductWithSP(ListNames, Nothing, True) Then
                    DoRefresh = True
                End If
            End If
            ' Runs whether or not IsInitializing is set and whether or not anything was deleted.
            SetStatusReady()

            If DoRefresh Then
                RefreshData()
            End If
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens the edit form for each selected data row in turn and unselects that row afterwards.
    ''' When the loop ends the selection is empty, so a second Edit click opens nothing until rows
    ''' are selected again.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each selectrow In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(selectrow) Then
                Continue For
            End If
            EditProductDetailForm(GridView1.GetRow(selectrow))
            GridView1.UnselectRow(selectrow)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub


    ''' <summary>
    ''' Opens the new product detail entry through the shared routine.
    ''' </summary>
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewProductDetail()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub UpdateToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Prints through Print, which hands the grid and its multi-select mode to the shared routine.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()

    End Sub

    ''' <summary>
    ''' Writes the current column layout to the file that Load restores on the next open.
    ''' </summary>
    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    ''' <summary>
    ''' Forwards to GridViewPopupMenuShowing, which adds the column header menu items.
    ''' </summary>
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers, and each checks the mouse button itself. A left
    ''' double click opens the editor, a right click shows the context menu, and other clicks do
    ''' nothing.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' The Delete key uses the key path of DeleteObject, which falls back to the focused row when
    ''' nothing is selected; the delete runs when the key is released.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If

    End Sub

#Region "add column"
    ''' <summary>
    ''' Empty here; Load still calls it between RefreshData and the layout restore.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption picks the click handler: the three freeze captions map to their handlers, and
    ''' any other caption gets RenameHeader. That includes the rename caption passed by
    ''' GridViewPopupMenuShowing. The column goes into Tag so the handler can find it when the item
    ''' is clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    ''' <summary>
    ''' Reads the column from the clicked item's Tag and pins it to the left side of GridView1; a
    ''' sender that is not a DXMenuItem is ignored. The unFreeze and freezeRight handlers below use
    ''' the same pattern.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DXMenu.Tag
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    ''' <summary>
    ''' Unpins the tagged column through the shared BISGlobalFunction.UnFreeze.
    ''' </summary>
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DXMenu.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    ''' <summary>
    ''' Pins the tagged column to the right side of GridView1.
    ''' </summary>
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DXMenu.Tag
            SetFreezeRight(GridView1, Column)
        End If
    End Sub

    ''' <summary>
    ''' customdrawcell.
    ''' </summary>
    ''' <param name="sender">gridview</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    ''' <summary>
    ''' customsummary eventargs.
    ''' </summary>
    ''' <param name="e">e</param>
    ''' <remarks></remarks>
    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub


    ''' <summary>
    ''' default hide column.
    ''' </summary>
    ''' <param name="grid">gridview</param>
    ''' <remarks></remarks>
    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' Builds a menu item whose click runs FormatColumn on the column stored in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem
        MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    ''' <summary>
    ''' Adds items only to column header menus; menus for other grid areas are left as they are.
    ''' Items are appended in this order: rename, change column type, add column, remove (only for
    ''' unbound expression columns), format (only for Date, Integer, Decimal or Byte columns), then
    ''' either unfreeze or the two freeze choices.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim hitInfo As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            ' When the menu has no column, no items are added.
            If hitInfo.Column IsNot Nothing Then
                hitInfo.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, hitInfo.Column))
                Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                MenuItem.Tag = hitInfo.Column
                hitInfo.Items.Add(MenuItem)
                hitInfo.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, hitInfo.Column))
                If IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If
                ' For example, a Decimal price column gets the Format entry, while a String column
                ' or a Double column does not.
                If hitInfo.Column.ColumnType = GetType(Date) Or hitInfo.Column.ColumnType = GetType(Integer) Or hitInfo.Column.ColumnType = GetType(Decimal) Or hitInfo.Column.ColumnType = GetType(Byte) Then
                    hitInfo.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, hitInfo.Column))
                End If
                ' A column fixed left or right only gets the unfreeze item; an unfixed column gets
                ' both freeze items.
                If hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    hitInfo.Items.Add(CreateDXMenuItem(unFreezeCaption, hitInfo.Column))
                Else
                    hitInfo.Items.Add(CreateDXMenuItem(freezeLeftCaption, hitInfo.Column))
                    hitInfo.Items.Add(CreateDXMenuItem(freezeRightCaption, hitInfo.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Changes the type of the clicked column through the shared routine, then reloads the data so
    ''' the grid is refilled after the change.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from GridView1; a missing tag or a sender that is not a menu item
    ''' leaves the grid unchanged.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DXMenu.Tag
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the remove item, which is offered only for unbound expression columns; its click runs
    ''' RemoveField with the column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem
        MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    ''' <summary>
    ''' Builds the add column item; its click runs AddUnboundColumn with the clicked column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem
        MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    ''' <summary>
    ''' add column.
    ''' </summary>
    ''' <param name="sender">textbox</param>
    ''' <param name="e">e</param>
    ''' <remarks></remarks>
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        ' Passes the column the menu was opened on to the shared
        ' BISGlobalFunction.AddUnboundColumn.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DXMenu.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' format column.
    ''' </summary>
    ''' <param name="sender">textbox</param>
    ''' <param name="e">e</param>
    ''' <remarks></remarks>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        ' The format string comes from FormatColumnResult, and the format type from the column's
        ' data type. Date gives DateTime; Integer, Decimal or Byte give Numeric; anything else
        ' gives None. For example, a Decimal column with a result of "n2" becomes Numeric with
        ' "n2".
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DXMenu.Tag
            Dim result As String = FormatColumnResult(Column)
            Dim FormatType As DevExpress.Utils.FormatType = Utils.FormatType.None ''tipe formatnya
            If Column.ColumnType = GetType(Date) Then
                FormatType = Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                FormatType = Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = FormatType
            Column.DisplayFormat.FormatString = result
            ' The same string is also written to the column GridView1 returns for this field name.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Path of the layout file used by Load and SaveLayout. LayoutFolder is joined by plain
    ''' concatenation, so it must already end with a path separator for the file to land inside that
    ''' folder.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "ProductDetailTabPage.xml"
        End Get
    End Property

    ''' <summary>
    ''' Prints GridView1, passing whether multiple rows can be selected.
    ''' </summary>
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Sets display formats, not captions. Each listed price, quantity and day column, and each
    ''' column named after a warehouse, is switched to Numeric with MySettings.CurrencyFormat, but
    ''' only while its FormatType is still None. Columns not present in the grid are skipped, and a
    ''' column already formatted by a saved layout or by FormatColumn keeps its format. For example,
    ''' QtyInHand with FormatType None becomes Numeric with the currency format, and running the
    ''' method again changes nothing.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.SalesPrice) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel2) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel2).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel2).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel2).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel3) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel3).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel3).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel3).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel4) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel4).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel4).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel4).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel5) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel5).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel5).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel5).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel6) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel6).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel6).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel6).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel7) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel7).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel7).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel7).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel8) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel8).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel8).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel8).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel9) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel9).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel9).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel9).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel10) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel10).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel10).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel10).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        ' EstimatedDay and ActiveDays receive the same currency format string as the price
        ' columns.
        If grid.Columns(DbColumns.EstimatedDay) IsNot Nothing Then
            If grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.ActiveDays) IsNot Nothing Then
            If grid.Columns(DbColumns.ActiveDays).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.ActiveDays).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.ActiveDays).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.TotalValue) IsNot Nothing Then
            If grid.Columns(DbColumns.TotalValue).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.TotalValue).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.TotalValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.AVGPrice) IsNot Nothing Then
            If grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.LastPurchasePrice) IsNot Nothing Then
            If grid.Columns(DbColumns.LastPurchasePrice).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.LastPurchasePrice).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.LastPurchasePrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.LastSalesPrice) IsNot Nothing Then
            If grid.Columns(DbColumns.LastSalesPrice).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.LastSalesPrice).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.LastSalesPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.MinimumQty) IsNot Nothing Then
            If grid.Columns(DbColumns.MinimumQty).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.MinimumQty).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.MinimumQty).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.QtyInHand) IsNot Nothing Then
            If grid.Columns(DbColumns.QtyInHand).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.QtyInHand).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.QtyInHand).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.Qty) IsNot Nothing Then
            If grid.Columns(DbColumns.Qty).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.Qty).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.Qty).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.QtyRI) IsNot Nothing Then
            If grid.Columns(DbColumns.QtyRI).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.QtyRI).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.QtyRI).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.QtyDO) IsNot Nothing Then
            If grid.Columns(DbColumns.QtyDO).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.QtyDO).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.QtyDO).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.QtyTrf) IsNot Nothing Then
            If grid.Columns(DbColumns.QtyTrf).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.QtyTrf).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.QtyTrf).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.QtyShipped) IsNot Nothing Then
            If grid.Columns(DbColumns.QtyShipped).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.QtyShipped).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.QtyShipped).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.QtyReceived) IsNot Nothing Then
            If grid.Columns(DbColumns.QtyReceived).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.QtyReceived).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.QtyReceived).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.QtyPO) IsNot Nothing Then
            If grid.Columns(DbColumns.QtyPO).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.QtyPO).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.QtyPO).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.QtySO) IsNot Nothing Then
            If grid.Columns(DbColumns.QtySO).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.QtySO).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.QtySO).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPrice) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.AVGPrice) IsNot Nothing Then
            If grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.EstimatedDay) IsNot Nothing Then
            If grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.Maxticket) IsNot Nothing Then
            If grid.Columns(DbColumns.Maxticket).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.Maxticket).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.Maxticket).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.QtyLeft) IsNot Nothing Then
            If grid.Columns(DbColumns.QtyLeft).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.QtyLeft).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.QtyLeft).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        ' Warehouse columns are matched by using the warehouse name as the column field name. A
        ' warehouse whose name matches a grid column gets that column shown in the currency
        ' format, and names without a matching column are skipped.
        If _ListWarehouse IsNot Nothing AndAlso _ListWarehouse.Count > 0 Then
            For Each row In _ListWarehouse
                If grid.Columns(row.WarehouseName) IsNot Nothing Then
                    If grid.Columns(row.WarehouseName).DisplayFormat.FormatType = Utils.FormatType.None Then
                        grid.Columns(row.WarehouseName).DisplayFormat.FormatType = Utils.FormatType.Numeric
                        grid.Columns(row.WarehouseName).DisplayFormat.FormatString = MySettings.CurrencyFormat
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Asks for a new caption through RenameColumnResult and applies it to the tagged column and to
    ''' the GridView1 column with the same field name. An empty or whitespace-only answer keeps the
    ''' old caption.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DXMenu.Tag
            Dim result As String = RenameColumnResult(Column)
            If result.Trim <> "" Then
                Column.Caption = result
                GridView1.Columns(Column.FieldName).Caption = result
            End If
        End If
    End Sub

    ''' <summary>
    ''' double click row cell.
    ''' </summary>
    ''' <param name="e">e</param>
    ''' <remarks></remarks>
    Public Sub RowCellDoubleClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left double click opens the editor, and it uses the focused row rather than the
        ' clicked cell's row handle; a single click does nothing here.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim rowitem As Object = GridView1.GetFocusedRow
                EditProductDetailForm(rowitem)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Product from the most recent right-click, kept until the next one;
    ''' HistoryUbahToolStripMenuItem_Click reads it to show history for the row that opened the
    ''' context menu.
    ''' </summary>
    Dim Acchis As Product
    ''' <summary>
    ''' row cell right click.
    ''' </summary>
    ''' <param name="e">e</param>
    ''' <remarks></remarks>
    Public Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        ' Converts the focused row to a Product with SQL.ConvertToObject for DataRow and
        ' DataRowView sources, or takes it as it is otherwise. The context menu opens at the click
        ' point only when that gives a product.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim rowitem As Object = GridView1.GetFocusedRow
            Dim dt As DataRow
            Dim dtv As DataRowView
            If TypeOf rowitem Is DataRow Then
                dt = rowitem
                Acchis = SQL.ConvertToObject(Of Product)(dt)
            ElseIf TypeOf rowitem Is DataRowView Then
                dtv = rowitem
                Acchis = SQL.ConvertToObject(Of Product)(dtv.Row)
            Else
                Acchis = rowitem
            End If
            ' A right-click with no focused row leaves Acchis as Nothing, and no menu appears.
            If Acchis Is Nothing Then
                Exit Sub
            Else
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ''' <summary>
    ''' Writes the current grid layout to LayoutName, which Load restores on the next open.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' Applies the select-all checkbox state to GridView1 through the main form.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Module key used by every permission check in Load and DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Query.ModuleItemTypes.ProductDetail
        End Get
    End Property

    ''' <summary>
    ''' Called from KeyDown; SelectCellBySpace handles the key for row selection in GridView1.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the change history for the product stored by the last right-click, and does nothing if
    ''' no right-click has stored one.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)
        End If

    End Sub
End Class
