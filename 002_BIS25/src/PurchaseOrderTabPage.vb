' Lists purchase orders in a DevExpress grid on a tab page of the main form, and lets the user
' create, edit, delete, copy, close, print and save them. Rows load through GlobalModule.SQL,
' filtered by the login role's supplier rule and, optionally, by an order-date range. RefreshData
' builds the filter text and rebinds the grid, then QuickFilter applies the text box filter and
' SetInfo writes the row count to the main form's status bar. Permission checks against thisModule
' decide which toolbar items are shown on load and whether a delete may go ahead. A right click
' stores the chosen order in AccHis, which the context menu's history and close items then read,
' while header menu items carry their column in Tag for the rename, format, freeze and
' unbound-column handlers.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports IxroRel.Linq

''' <summary>
''' Implements TabPageInterface, so the main form can drive refresh, filter, save, print and delete
''' through the same calls it uses for its other tab pages.
''' </summary>
Public Class PurchaseOrderTabPage : Implements TabPageInterface
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Handlers such as the date pickers' ValueChanged can call this before the grid has a
        ' window handle; in that case nothing is loaded and the status bar is left alone.
        If GridControl1.IsHandleCreated = False Then Exit Sub
        If IsInitializing = False Then Call GlobalModule.SetStatusLoading()
        Dim Filter As String = ""
        ' The supplier restriction comes from the login role: one method filters by the SupplierIn
        ' fragment and the other by SupplierTypeIn. Any other method leaves Filter empty, so all
        ' suppliers are listed.
        If GlobalModule.SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
            Filter = " where " & GlobalModule.SQL.SupplierIn
        ElseIf GlobalModule.SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
            Filter = " where " & GlobalModule.SQL.SupplierTypeIn
        End If
        ' When the date box is ticked, the range is inclusive at both ends and is compared as
        ' yyyy-MM-dd text. For example, 1 to 31 March gives OrderDate >='2024-03-01' And OrderDate
        ' <= '2024-03-31'. PutAndOrWhere receives the current Filter, which may still be empty,
        ' and its result replaces it.
        If Me.DateCheckBox.Checked Then
            Filter = PutAndOrWhere(Filter, DbTable.PurchaseOrder & "." & DbColumns.OrderDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.PurchaseOrder & "." & DbColumns.OrderDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
        End If

        ' The sort is appended even when no condition was added, so the smallest text
        ' SelectInherit receives is " ORDER BY OrderDate desc" and the newest orders come first.
        Filter = Filter & " ORDER BY " & DbColumns.OrderDate & " desc"
        ' Rebinding replaces the grid's rows completely, which drops any selection made before the
        ' refresh.
        GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.PurchaseOrderInherit, Filter, False)

        ' The text box filter is reapplied to the new rows, and QuickFilter also calls SetInfo, so
        ' the status count matches the reloaded data.
        QuickFilter()
        If IsInitializing = False Then Call GlobalModule.SetStatusReady()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' The grid and its multi-select flag are handed to the shared save routine.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.BackColor
    End Sub

    ''' <summary>
    ''' The page disposes itself once closed, so the instance must not be reused after its
    ''' FormClosed event.
    ''' </summary>
    Private Sub PurchaseOrderTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub PurchaseOrderTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Focus and activation both call SetInfo, so switching back to this page puts its own row
        ' count back in the main form's status bar.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Names the extra permission that controls whether the close-PO menu item is shown on load.
    ''' </summary>
    Dim _allowClosePOOtherModule As BISFramework.Query.OtherModuleItemTypes = BISFramework.Query.OtherModuleItemTypes.HideClosePurchase
    ''' <summary>
    ''' Load order: permissions and images first, then data, then layout restore or default column
    ''' hiding, then the main form's settings and the default column formats. RenameColumn runs
    ''' after the layout restore and only sets formats still at None, so formats saved in the layout
    ''' win.
    ''' </summary>
    Private Sub PurchaseOrderTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Delete access is compared with AuthorizeType.No, and the button is only ever hidden
        ' here, never made visible. Insert and update visibility take the result of their checks
        ' directly.
        If GlobalModule.SQL.CanDelete(thisModule, BISFramework.Query.ObjectTypes.Base) = BISFramework.Query.AuthorizeType.No Then
            Me.DeleteToolStripButton.Visible = False
        End If
        Me.NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(thisModule, BISFramework.Query.ObjectTypes.Base)
        Me.EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(thisModule, BISFramework.Query.ObjectTypes.Base)
        Me.TutupPOToolStripMenuItem.Visible = GlobalModule.SQL.HasOtherModule(_allowClosePOOtherModule, BISFramework.Query.ObjectTypes.Base)
        SetButtonBackColor()
        SetFormIcon(Me)
        Me.SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        Me.CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        RefreshData()
        AddColumn(Me.GridView1)
        ' A saved layout file takes the place of DefaultHideColumn. That routine is empty on this
        ' page, so without a file all columns stay visible.
        If My.Computer.FileSystem.FileExists(LayoutName) = True Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            Call DefaultHideColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)
        RenameColumn(GridView1)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, the rows are reloaded from the database, and RefreshData
    ''' ends by calling QuickFilter anyway. With it off, only the rows already loaded are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If BISFramework.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()

    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' Clears any leftover info text and shows GridView1.DataRowCount. That value is the count
        ' after the quick filter, for example "Count: 12" when 12 of 40 loaded rows match.
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount

    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' The KeyPress and TextChanged handlers split on PressEnterToSearch. When it is True, only
        ' Enter here runs Filter. When it is False, this handler does nothing and every text
        ' change filters at once.
        If BISFramework.MySettings.PressEnterToSearch = False Then Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            Filter()
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If BISFramework.MySettings.PressEnterToSearch Then Exit Sub
        Filter()
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripCheckBox1.CheckChanged
        ' The checkbox state is passed to MainForm.SelectAll, which selects or clears the grid
        ' rows to match it.
        Call SelectAll()
    End Sub


    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        Call Me.RefreshData()
    End Sub

    ''' <summary>
    ''' Deletes the chosen purchase orders in one call to DeletePOWithSP. IsFromKeyPress is True
    ''' from the Delete key and False from the toolbar button. Both module access and delete
    ''' permission are checked first, and each failure shows the no-access message and stops.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If GlobalModule.SQL.HasModule(thisModule, BISFramework.Query.ObjectTypes.Base) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GlobalModule.SQL.CanDelete(thisModule, BISFramework.Query.ObjectTypes.Base) = BISFramework.Query.AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Me.GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation appears only when rows are selected or a row is focused. Answering No
        ' ends the delete before any database call.
        If Me.GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow Is Nothing = False Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If
        Dim StatusSave As Boolean = False
        Dim SelectedList As New List(Of Object)
        ' From the keyboard, if nothing is selected the focused row is used instead. If the
        ' selection holds only group rows, the list stays empty and there is no fallback. From the
        ' toolbar, only selected rows count.
        If IsFromKeyPress Then
            If Me.GridView1.GetSelectedRows.Length > 0 Then
                For Each row As Integer In Me.GridView1.GetSelectedRows
                    ' Group rows stand for grouping headers, not orders, so they are skipped here
                    ' and in each later loop over selected rows.
                    If GridView1.IsGroupRow(row) Then
                    Else
                        SelectedList.Add(Me.GridView1.GetRow(row))
                    End If
                Next
            Else
                If Me.GridView1.GetFocusedRow IsNot Nothing Then SelectedList.Add(Me.GridView1.GetFocusedRow)
            End If
        Else
            For Each row As Integer In Me.GridView1.GetSelectedRows
                If Me.GridView1.IsGroupRow(row) = False Then
                    SelectedList.Add(Me.GridView1.GetRow(row))
                End If
            Next
        End If
        Dim DeleteList As New List(Of ZENTAVIO.PurchaseOrder)
        ' Grid rows can arrive as DataRowView, DataRow or already-built PurchaseOrder objects, and
        ' each form is turned into a PurchaseOrder before deletion.
        For Each objectrow As Object In SelectedList
            If IsInitializing = False Then Call GlobalModule.SetStatusLoading()
            Dim MyObject As ZENTAVIO.PurchaseOrder = Nothing
            If TypeOf objectrow Is DataRowView Then
                MyObject = LinQDataset.DataRowToObject(Of ZENTAVIO.PurchaseOrder)(CType(objectrow, DataRowView).Row)
            ElseIf TypeOf objectrow Is DataRow Then
                MyObject = LinQDataset.DataRowToObject(Of ZENTAVIO.PurchaseOrder)(CType(objectrow, DataRow))
            Else
                MyObject = CType(objectrow, ZENTAVIO.PurchaseOrder)
            End If
            DeleteList.Add(MyObject)
        Next
        ' An empty list makes no database call. The grid reloads only when DeletePOWithSP returns
        ' True, so after a failed delete the rows stay on screen.
        If Not DeleteList Is Nothing AndAlso DeleteList.Count > 0 Then
            If GlobalModule.SQL.DeletePOWithSP(DeleteList, Nothing, True) = True Then
                StatusSave = True
            End If
        End If
        Call GlobalModule.SetStatusReady()
        If StatusSave = True Then
            RefreshData()
        End If

    End Sub


    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        Call Me.DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens the edit form for each selected non-group row and unselects it. GetSelectedRows gives
    ''' an array taken before the loop starts, so unselecting inside the loop does not change which
    ''' rows are visited.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each row As Integer In Me.GridView1.GetSelectedRows
            If Me.GridView1.IsGroupRow(row) Then
            Else

                BISGlobalFunction.EditPurchaseOrderForm(Me.GridView1.GetRow(row))
                Me.GridView1.UnselectRow(row)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        Call Me.EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewPurchaseOrder()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        Call Me.CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Call Me.Save()
    End Sub
    ''' <summary>
    ''' Holds the order from the last right click and outlives the click. The history, log-history
    ''' and close-PO menu items all read it, and each does nothing while it is Nothing.
    ''' </summary>
    Dim AccHis As ZENTAVIO.PurchaseOrder = Nothing
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        If AccHis Is Nothing = False Then
            BISGlobalFunction.DataPurchaseOrderHistory(AccHis)
        End If
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Call Me.Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        Call Me.SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        Call GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers receive every cell click but check the mouse button themselves, so at most
        ' one of them acts on a given click.
        Call RowCellDoubleClick(e)
        Call RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Delete is handled on KeyUp and passes True, which lets the focused row be deleted when
        ' no row is selected.
        If e.KeyCode = Keys.Delete Then
            Call DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Picks the click handler from the caption: the three freeze captions map to their handlers,
    ''' and any other caption gets RenameHeader. The column goes into Tag, where each handler reads
    ''' it back. For example, the rename caption from the header menu falls to Case Else.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim Result As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                Result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                Result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                Result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                Result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)

        End Select
        Result.Tag = Column
        Return Result
    End Function

    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        ' Menu items from CreateDXMenuItem always carry a GridColumn in Tag. The type check on
        ' sender means a call from anything else does nothing.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim _dxItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim _col As DevExpress.XtraGrid.Columns.GridColumn = CType(_dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(Me.GridView1, _col)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim _dxItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim _col As DevExpress.XtraGrid.Columns.GridColumn = CType(_dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(Me.GridView1, _col)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim _dxItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim _col As DevExpress.XtraGrid.Columns.GridColumn = CType(_dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(Me.GridView1, _col)
        End If
    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim Result As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        Result.Tag = Column
        Return Result
    End Function
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Extra items are added only to a column header menu that belongs to a real column. Menus
        ' for rows, footers or empty header space are left unchanged.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim _HeaderMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If _HeaderMenu.Column Is Nothing = False Then
                _HeaderMenu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, _HeaderMenu.Column))

                Dim ChangeColumnTypeMenuItem As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                ChangeColumnTypeMenuItem.Tag = _HeaderMenu.Column
                _HeaderMenu.Items.Add(ChangeColumnTypeMenuItem)

                _HeaderMenu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, _HeaderMenu.Column))
                ' A remove item is offered only when the column is an unbound expression column,
                ' so ordinary data columns cannot be removed from this menu.
                If BISGlobalFunction.IsFieldUnboundExpression(_HeaderMenu.Column) Then
                    _HeaderMenu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, _HeaderMenu.Column))
                End If
                ' Formatting is offered only for Date, Integer, Decimal and Byte columns, the same
                ' types FormatColumn maps to a DateTime or Numeric format.
                If _HeaderMenu.Column.ColumnType = GetType(Date) Or _HeaderMenu.Column.ColumnType = GetType(Integer) Or _HeaderMenu.Column.ColumnType = GetType(Decimal) Or _HeaderMenu.Column.ColumnType = GetType(Byte) Then
                    _HeaderMenu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, _HeaderMenu.Column))
                End If
                ' A column fixed to the left or right gets only an unfreeze item. An unfixed
                ' column gets both freeze items, so the menu never offers both kinds at once.
                If _HeaderMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or _HeaderMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    _HeaderMenu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, _HeaderMenu.Column))
                Else
                    _HeaderMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, _HeaderMenu.Column))
                    _HeaderMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, _HeaderMenu.Column))
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' After the shared routine changes the column's type, the data is reloaded so the rows are
    ''' read again for the new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim _dxItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim _col As DevExpress.XtraGrid.Columns.GridColumn = CType(_dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If _col Is Nothing = False Then
                ' The column is removed from GridView1's collection itself, taking any layout set
                ' on it with it. A Tag holding Nothing is ignored.
                Me.GridView1.Columns.Remove(_col)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' Bound to RemoveField, with the target column in Tag for that handler to read.
        Dim Result As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        Result.Tag = Column
        Return Result
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim Result As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        Result.Tag = Column
        Return Result
    End Function

    ''' <summary>
    ''' Reads the header column from the menu item's Tag and passes it to the shared routine that
    ''' adds an unbound column.
    ''' </summary>
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim _dxItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim _col As DevExpress.XtraGrid.Columns.GridColumn = CType(_dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(_col)
        End If
    End Sub

    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim _dxItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim _col As DevExpress.XtraGrid.Columns.GridColumn = CType(_dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' The format string comes from FormatColumnResult. The format type is decided here
            ' from the column's type: Date gives DateTime, Integer, Decimal or Byte gives Numeric,
            ' and anything else stays None.
            Dim _format As String = BISGlobalFunction.FormatColumnResult(_col)
            Dim _formatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If _col.ColumnType = GetType(Date) Then
                _formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf _col.ColumnType = GetType(Integer) Or _col.ColumnType = GetType(Decimal) Or _col.ColumnType = GetType(Byte) Then
                _formatType = DevExpress.Utils.FormatType.Numeric
            End If
            _col.DisplayFormat.FormatType = _formatType
            _col.DisplayFormat.FormatString = _format
            ' Looks up the column by field name in GridView1 and sets the same format string
            ' there, for the grid column that has this field name.
            Me.GridView1.Columns(_col.FieldName).DisplayFormat.FormatString = _format
        End If

    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' The folder and file name are joined with no separator added, so LayoutFolder must
            ' already end with one. SaveLayout and the Load restore both use this path.
            Return GlobalModule.LayoutFolder + "PurchaseOrderTabPage.xml"
        End Get

    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)

    End Sub

    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        ' Each default below applies only when the column exists and its format type is still
        ' None. Dates use the short date setting, ValidateOn uses the long date setting, and
        ' GrandTotal and ProgressPercentage both use the currency format.
        If grid.Columns(BISFramework.DbColumns.OrderDate) Is Nothing = False Then
            If grid.Columns(BISFramework.DbColumns.OrderDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(BISFramework.DbColumns.OrderDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(BISFramework.DbColumns.OrderDate).DisplayFormat.FormatString = BISFramework.MySettings.DateFormat
            End If
        End If
        If grid.Columns(BISFramework.DbColumns.GrandTotal) Is Nothing = False Then
            If grid.Columns(BISFramework.DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(BISFramework.DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(BISFramework.DbColumns.GrandTotal).DisplayFormat.FormatString = BISFramework.MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(BISFramework.DbColumns.ProgressPercentage) Is Nothing = False Then
            If grid.Columns(BISFramework.DbColumns.ProgressPercentage).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(BISFramework.DbColumns.ProgressPercentage).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(BISFramework.DbColumns.ProgressPercentage).DisplayFormat.FormatString = BISFramework.MySettings.CurrencyFormat
            End If
        End If

        If grid.Columns(BISFramework.DbColumns.ValidateOn) Is Nothing = False Then
            If grid.Columns(BISFramework.DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(BISFramework.DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(BISFramework.DbColumns.ValidateOn).DisplayFormat.FormatString = BISFramework.MySettings.LongDateFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim _dxItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim _col As DevExpress.XtraGrid.Columns.GridColumn = CType(_dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' The text returned by RenameColumnResult becomes the new caption. A blank or
            ' all-space answer leaves the caption unchanged.
            Dim _format As String = BISGlobalFunction.RenameColumnResult(_col)
            If _format.Trim <> "" Then

                _col.Caption = _format

                Me.GridView1.Columns(_col.FieldName).Caption = _format
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A left double click opens the edit form for the focused row, not for a row taken
            ' from the event's cell data.
            If e.Clicks = 2 Then
                Dim MyRow As Object = Me.GridView1.GetFocusedRow
                BISGlobalFunction.EditPurchaseOrderForm(MyRow)
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim MyRow As Object = Me.GridView1.GetFocusedRow
            ' The focused row is turned into a PurchaseOrder the same way DeleteObject does it.
            ' With no focused row, none of the type tests match and CType gives Nothing, so AccHis
            ' is cleared and no menu appears.
            If TypeOf MyRow Is DataRow Then
                AccHis = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.PurchaseOrder)(CType(MyRow, DataRow))
            ElseIf TypeOf MyRow Is DataRowView Then
                AccHis = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.PurchaseOrder)(CType(MyRow, DataRowView).Row)
            Else
                AccHis = CType(MyRow, ZENTAVIO.PurchaseOrder)
            End If
            ' The context menu appears at the click point, taken relative to GridControl1.
            If AccHis Is Nothing = False Then ContextMenuStrip1.Show(GridControl1, e.Location)
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)

    End Sub

    Public ReadOnly Property thisModule As BISFramework.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Every permission check on this page uses the PurchaseOrder module value.
            Return BISFramework.Query.ModuleItemTypes.PurchaseOrder
        End Get
    End Property
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' KeyDown goes to the shared routine that toggles the row checkbox selection on Space.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        Call GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Marks the right-clicked order as closed.
    ''' </summary>
    Private Sub TutupPOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TutupPOToolStripMenuItem.Click
        If AccHis Is Nothing = False Then
            ' The order is read again from the database by its number, so the status change is
            ' applied to current data rather than to the copy held in AccHis.
            Dim _po As ZENTAVIO.PurchaseOrder = GlobalModule.SQL.SelectObject(Of ZENTAVIO.PurchaseOrder)(BISFramework.DbColumns.PurchaseOrderNo, AccHis.PurchaseOrderNo, "")
            If _po Is Nothing = False Then
                GlobalModule.SQL.SetPOStatusToClose(_po)
                MessageBox.ShowClosePOStatusUpdate(_po.PurchaseOrderID)
            End If
            ' The grid reloads after any attempt, including when no order with that number was
            ' found.
            RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Each date change reloads at once. This also happens when the date box is unticked, and then
    ''' the pickers' values are not part of the filter.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers can be edited only while date filtering is on, and switching it either way
        ' reloads the grid.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis Is Nothing = False Then
            ' Shows the change-log history for the order picked by the last right click.
            BISGlobalFunction.DataLogHistory(AccHis)
        End If
    End Sub

    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Needs at least one selected row. Group rows are skipped and the other rows are turned
        ' into PurchaseOrder objects, in selection order, before the import form receives them.
        If Me.GridView1.SelectedRowsCount = 0 Then
            Exit Sub
        End If
        Dim Selected As New List(Of Object)
        For Each row As Integer In Me.GridView1.GetSelectedRows
            If Me.GridView1.IsGroupRow(row) Then
            Else
                Dim _row As Object = Me.GridView1.GetRow(row)

                If TypeOf _row Is DataRow Then
                    Dim _dt As DataRow = CType(_row, DataRow)
                    Selected.Add(GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.PurchaseOrder)(_dt))
                ElseIf TypeOf _row Is DataRowView Then
                    Dim _dt As DataRowView = CType(_row, DataRowView)
                    Selected.Add(GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.PurchaseOrder)(_dt.Row))
                Else
                    Selected.Add(CType(_row, ZENTAVIO.PurchaseOrder))
                End If
            End If
        Next
        Dim _form As New ImportForm2
        _form.SelectedObject = Selected
        _form.ImportType = ImportForm2.Type.PurchaseOrder
        ' The grid selection is cleared only when the import form returns OK. The form is disposed
        ' whatever the result.
        If _form.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.GridView1.ClearSelection()
        End If
        _form.Dispose()
    End Sub
End Class
