' Shows sales orders in a grid tab page and lets the user filter, delete, edit, copy, print and
' adjust the columns of that grid. RefreshData builds a WHERE clause from the login role's
' customer filter and the optional date range, loads the rows through SQL.SelectInherit, then
' reapplies the quick filter text, so every reload keeps what the user typed. Grid rows may arrive
' as DataRowView, DataRow or SalesOrder objects, so delete, copy and right-click each convert them
' to SalesOrder before use. A right-click stores the focused order in AccHis, which the context
' menu handlers then read. Column header menu items carry their column in Tag, so the shared
' handlers know which column to act on.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.Control
Imports IxroRel
Imports IxroRel.MessageBox
Imports BIS25.BISGlobalFunction
Imports IxroRel.Linq
Imports ZENTAVIO.AlriVio.Query

Public Class SalesOrderTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Module flag that controls whether the TutupSO context menu item is shown; Load passes it to
    ''' SQL.HasOtherModule.
    ''' </summary>
    Dim _allowCloseSOOtherModule As OtherModuleItemTypes = OtherModuleItemTypes.CloseSOStatus
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Skipped until the grid has a window handle, so events that fire during form construction
        ' do not query the database early; Load calls this again once the handle exists.
        If GridControl1.IsHandleCreated Then
            ' During initialization the status bar is left alone; otherwise it shows loading and
            ' then ready around the query.
            If Not IsInitializing Then SetStatusLoading()

            Dim whereString As String = ""

            'critia to retrieve customer that not allowed for user
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                whereString = " where " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                whereString = " where " & SQL.CustomerTypeIn
            End If

            ' The date condition is combined with any role condition through PutAndOrWhere. Both
            ' ends are inclusive and only the date part is sent as yyyy-MM-dd, so choosing the
            ' same day in both pickers returns that day's orders.
            If DateCheckBox.Checked Then
                whereString = GlobalModule.PutAndOrWhere(whereString, DbTable.SalesOrder & "." & DbColumns.OrderDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.SalesOrder & "." & DbColumns.OrderDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            End If

            ' ORDER BY must be appended after every condition, because anything added later would
            ' land after it and break the SQL. Newest orders come first.
            whereString = whereString & " ORDER BY " & DbColumns.OrderDate & " desc"


            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SalesOrderInherit, whereString, False)
            ' Reapplies the current filter text to the freshly loaded rows; QuickFilter also
            ' updates the row count shown in the status bar.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub PurchaseOrderTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub PurchaseOrderTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' Status bar count uses DataRowCount, the rows visible after filtering, so it drops as the
        ' quick filter narrows the grid.
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub


    Private Sub PurchaseOrderTabPage_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Toolbar buttons are shown or hidden from the login role's rights on this module before
        ' any data loads. Delete is hidden only when CanDelete returns AuthorizeType.No.
        If SQL.CanDelete(thisModule) = AuthorizeType.No Then DeleteToolStripButton.Visible = False
        BatalIndentToolStripMenuItem.Visible = SQL.HasOtherModule(OtherModuleItemTypes.BatalIndent)
        TutupSOToolStripMenuItem.Visible = SQL.HasOtherModule(Me._allowCloseSOOtherModule)
        NewToolStripButton.Visible = SQL.CanInsert(thisModule)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule)

        SetButtonBackColor()
        SetFormIcon(Me)

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)

        ' Data is loaded before the layout is restored, so the bound columns already exist when
        ' the saved layout is applied to them.
        RefreshData()

        AddColumn(GridView1)
        ' With AddNewColumns on and RemoveOldColumns off, restoring a saved layout keeps columns
        ' the layout does not mention and does not drop columns already in the grid.
        GridView1.OptionsLayout.Columns.AddNewColumns = True
        GridView1.OptionsLayout.Columns.RemoveOldColumns = False

        ' A saved layout file wins. Without one the default hidden columns are applied instead,
        ' and the default formats in RenameColumn follow in either case.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' User setting chooses between re-querying the database and filtering only the rows
        ' already loaded.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, typing does nothing until Enter is pressed; the TextChanged
        ' handler below covers the opposite setting, so only one of the two ever calls Filter.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject


        ' Access is checked twice: the role must have the module at all, then must not have
        ' AuthorizeType.No for delete. Either failure shows the no-access message and nothing is
        ' deleted.
        If Not SQL.HasModule(thisModule) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(thisModule) = AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid exits before any prompt is shown.
        If GridView1.DataRowCount = 0 Then Exit Sub

        Dim Rows() As Integer
        Dim Row As Integer
        ' The confirmation prompt appears only when there is a selection or a focused row;
        ' answering No ends the delete. With neither, no prompt appears, the row list below stays
        ' empty and nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow Is Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim IsSave As Boolean = False

        Dim RowList As New List(Of Object)
        ' From the Delete key the selected rows are used, falling back to the focused row when
        ' nothing is selected. From the toolbar button only selected rows count. Group header rows
        ' are skipped in both cases because they hold no order.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                Rows = GridView1.GetSelectedRows
                For Each Row In Rows
                    If Not GridView1.IsGroupRow(Row) Then
                        RowList.Add(GridView1.GetRow(Row))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow() IsNot Nothing Then RowList.Add(GridView1.GetFocusedRow())
            End If
        Else
            Rows = GridView1.GetSelectedRows
            For Each Row In Rows
                If GridView1.IsGroupRow(Row) Then
                Else
                    RowList.Add(GridView1.GetRow(Row))
                End If
            Next
        End If

        Dim salesOrders As New List(Of SalesOrder)

        ' Each grid row is turned into a SalesOrder whatever form it takes: a DataRowView is
        ' unwrapped to its DataRow, a DataRow is mapped by LinQDataset, and anything else is cast
        ' directly.
        For Each rowItem As Object In RowList
            SetStatusLoading()
            Dim so As SalesOrder = Nothing

            If TypeOf rowItem Is DataRowView Then
                so = LinQDataset.DataRowToObject(Of SalesOrder)(DirectCast(rowItem, DataRowView).Row)
            ElseIf TypeOf rowItem Is DataRow Then
                so = LinQDataset.DataRowToObject(Of SalesOrder)(DirectCast(rowItem, DataRow))
            Else
                so = DirectCast(rowItem, SalesOrder)
            End If

            salesOrders.Add(so)
        Next

        Dim b = salesOrders.Count > 0

        ' All chosen orders go to one DeleteSOWithSP call, so they are deleted in a single request
        ' rather than row by row.
        If b Then
            If SQL.DeleteSOWithSP(salesOrders, Nothing, True) Then
                IsSave = True
            End If

        End If


        SetStatusReady()


        ' The grid is reloaded only when the delete reports success, so a failed delete leaves the
        ' current rows on screen.
        If IsSave Then
            RefreshData()
        End If

    End Sub

    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim r As Integer
        Dim rowsend() As Integer
        ' Selected indexes are taken into an array first, so unselecting each row inside the loop
        ' does not change which rows are visited. Each non-group row opens its own edit form.
        rowsend = GridView1.GetSelectedRows
        For Each r In rowsend
            If GridView1.IsGroupRow(r) Then
            Else
                EditSalesOrderForm(GridView1.GetRow(r))
                GridView1.UnselectRow(r)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewSalesOrder()
    End Sub
    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub
    ''' <summary>
    ''' Order of the most recent right-clicked row. It is set by RowcellRightClick and read by the
    ''' history, indent and close handlers, and it keeps its value until the next right-click.
    ''' </summary>
    Dim AccHis As SalesOrder = Nothing

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' History opens only after a right-click has set AccHis.
        If Not AccHis Is Nothing Then DataSalesOrderHistory(AccHis)
    End Sub

    Private Sub PrintToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers run on every click; each checks the mouse button itself, so only one of
        ' them acts.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub


    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' KeyUp with Delete passes True so DeleteObject may fall back to the focused row when
        ' nothing is selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Caption picks the click handler: the three freeze captions get their own handlers, and any
    ''' other caption, such as the rename caption, falls through to RenameHeader. The column goes
    ''' into Tag so the handler knows its target.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)

        End Select

        dxItem.Tag = Column

        Return dxItem
    End Function

    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' Handlers take the target column from the menu item's Tag and do nothing for any other
        ' sender.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            SetFreezeLeft(GridView1, column)

        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.UnFreeze(GridView1, column)

        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            SetFreezeRight(GridView1, column)

        End If
    End Sub


    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim dxItem As DevExpress.Utils.Menu.DXMenuItem
        dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)

        dxItem.Tag = Column

        Return dxItem
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Extra items are added only to column header menus with a real column, not to row, group
        ' or summary menus.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not menu.Column Is Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
                Dim dxMenu = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                dxMenu.Tag = menu.Column
                menu.Items.Add(dxMenu)
                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))

                ' Remove is offered only for columns built from an unbound expression.
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If

                ' Format is offered only for DateTime, Integer, Decimal and Byte columns, the same
                ' types FormatColumn maps to a format type.
                If menu.Column.ColumnType = GetType(DateTime) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If

                ' A column fixed to either side gets only Unfreeze; an unfixed column gets both
                ' freeze choices.
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If
            End If

        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

        ChangeColumnTypeFunc(GridView1, sender)
        ' Data is reloaded after the column type changes so the grid shows values under the new
        ' type.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            ' A null Tag leaves the grid unchanged.
            If Not column Is Nothing Then
                GridView1.Columns.Remove(column)
            End If

        End If
    End Sub


    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim dxItem As DevExpress.Utils.Menu.DXMenuItem
        dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)

        dxItem.Tag = Column

        Return dxItem
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dxItem As DevExpress.Utils.Menu.DXMenuItem
        dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)

        dxItem.Tag = Column

        Return dxItem
    End Function

    Public Sub AddUnboundColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub
    Public Sub FormatColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim result As String = FormatColumnResult(column)
            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            ' Column type decides the format kind. For example a Decimal column becomes Numeric
            ' and a DateTime column DateTime; other types stay None while still receiving the
            ' typed format string.
            If column.ColumnType = GetType(DateTime) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType = GetType(Integer) Or column.ColumnType = GetType(Decimal) Or column.ColumnType = GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If

            column.DisplayFormat.FormatType = FormatType
            column.DisplayFormat.FormatString = result
            ' Format string is written both to the tagged column and to the grid column with the
            ' same FieldName, so the grid's own column shows the new format.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = result

        End If
    End Sub
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' Same path is read on Load and written by SaveLayout, so a saved layout comes back on
            ' the next open.
            Return GlobalModule.LayoutFolder & "SalesOrderTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        ' Default formats are applied only where FormatType is still None, so formats from a
        ' restored layout or set by the user are kept. For example GrandTotal with no format
        ' becomes Numeric using CurrencyFormat, while a restored GrandTotal keeps its saved
        ' format.
        If Not grid.Columns(DbColumns.OrderDate) Is Nothing Then
            If grid.Columns(DbColumns.OrderDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.OrderDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.OrderDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If Not grid.Columns(DbColumns.GrandTotal) Is Nothing Then
            If grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        ' ProgressPercentage uses the currency format string as well.
        If Not grid.Columns(DbColumns.ProgressPercentage) Is Nothing Then
            If grid.Columns(DbColumns.ProgressPercentage).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ProgressPercentage).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.ProgressPercentage).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        ' ValidateOn uses the long date format, while OrderDate uses the short DateFormat.
        If Not grid.Columns(DbColumns.ValidateOn) Is Nothing Then
            If grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim result As String = RenameColumnResult(column)
            ' An empty or whitespace-only answer keeps the current caption.
            If result.Trim <> "" Then
                column.Caption = result
                GridView1.Columns(column.FieldName).Caption = result
            End If
        End If
    End Sub
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Acts only on a left double-click; single clicks and other buttons exit. It opens the
        ' focused row, which the click has just set.
        If TryCast(e, System.Windows.Forms.MouseEventArgs).Button <> MouseButtons.Left Then Exit Sub
        If TryCast(e, System.Windows.Forms.MouseEventArgs).Clicks < 2 Then Exit Sub

        Dim row As Object = GridView1.GetFocusedRow
        EditSalesOrderForm(row)
    End Sub
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If TryCast(e, System.Windows.Forms.MouseEventArgs).Button <> MouseButtons.Right Then Exit Sub

        Dim row As Object = GridView1.GetFocusedRow

        ' Focused row is converted to a SalesOrder, from a DataRow, from a DataRowView's row, or
        ' by direct cast, and kept in AccHis for the menu handlers.
        If TypeOf row Is DataRow Then
            AccHis = SQL.ConvertToObject(Of SalesOrder)(DirectCast(row, DataRow))
        ElseIf TypeOf row Is DataRowView Then
            AccHis = SQL.ConvertToObject(Of SalesOrder)(DirectCast(row, DataRowView).Row)
        Else
            AccHis = DirectCast(row, SalesOrder)
        End If

        ' No menu is shown when the row yields no order.
        If AccHis Is Nothing Then Exit Sub
        ContextMenuStrip1.Show(GridControl1, TryCast(e, System.Windows.Forms.MouseEventArgs).Location)
        ' BatalIndent stays disabled for orders whose indent status is IndentReceived,
        ' CancelIndent or NoIndent, and is enabled for every other status.
        If AccHis.IndentStatusNo = EnumIndentStatus.IndentReceived Or AccHis.IndentStatusNo = EnumIndentStatus.CancelIndent Or AccHis.IndentStatusNo = EnumIndentStatus.NoIndent Then
            BatalIndentToolStripMenuItem.Enabled = False
        Else
            BatalIndentToolStripMenuItem.Enabled = True
        End If
    End Sub
    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle


    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.SalesOrder
        End Get
    End Property
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub BatalIndentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BatalIndentToolStripMenuItem.Click
        If AccHis Is Nothing Then Exit Sub
        ' Order is read again from the database by its SalesOrderNo, so the update works on
        ' current data rather than on the grid row captured at right-click. The message appears
        ' only when SetSOToCancelIndent succeeds, but the grid is reloaded in every case.
        Dim SO = SQL.SelectObject(Of SalesOrder)(DbColumns.SalesOrderNo, AccHis.SalesOrderNo, "")
        If SO IsNot Nothing Then
            If SQL.SetSOToCancelIndent(SO) Then
                MessageBox.ShowCancelSOIndentUpdate(SO.SalesOrderID)
            End If
        End If
        RefreshData()
    End Sub

    Private Sub TutupSOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TutupSOToolStripMenuItem.Click
        If AccHis Is Nothing Then Exit Sub
        ' Same flow as BatalIndent, calling SetSOStatusToClose; the grid is reloaded whether or
        ' not the close succeeds.
        Dim SO = SQL.SelectObject(Of SalesOrder)(DbColumns.SalesOrderNo, AccHis.SalesOrderNo, "")
        If SO IsNot Nothing Then
            If SQL.SetSOStatusToClose(SO) Then
                MessageBox.ShowCloseSOStatusUpdate(SO.SalesOrderID)
            End If
        End If
        RefreshData()

    End Sub

    ''' <summary>
    ''' Each change to either date picker reloads the grid. The pickers are disabled while
    ''' DateCheckBox is off, and RefreshData then ignores their values.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()

    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' Pickers are enabled only while the date filter is on, and the reload applies or removes
        ' the date range at once.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not AccHis Is Nothing Then DataLogHistory(AccHis)
    End Sub


    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Copying needs a selection; the focused row alone is not used here.
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        Dim rowsData As New List(Of Object)
        Dim rows() As Integer = GridView1.GetSelectedRows
        For Each row As Integer In rows
            ' Group rows are skipped and each data row is converted to a SalesOrder the same way
            ' as for a right-click.
            If GridView1.IsGroupRow(row) Then Continue For
            Dim rowData = GridView1.GetRow(row)

            If TypeOf rowData Is DataRow Then
                Dim dataRow As DataRow = TryCast(rowData, DataRow)
                rowsData.Add(SQL.ConvertToObject(Of SalesOrder)(dataRow))
            ElseIf TypeOf rowData Is DataRowView Then
                Dim dataRow As DataRowView = TryCast(rowData, DataRowView)
                rowsData.Add(SQL.ConvertToObject(Of SalesOrder)(dataRow.Row))
            Else
                rowsData.Add(DirectCast(rowData, SalesOrder))
            End If
        Next

        ' Selected orders go to ImportForm2 in CopySalesOrder mode. The selection is cleared only
        ' when the dialog returns OK, and the form is disposed in every case.
        Dim form As New ImportForm2
        form.SelectedObject = rowsData
        form.ImportType = ImportForm2.Type.CopySalesOrder

        If form.ShowDialog = Windows.Forms.DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        form.Dispose()

    End Sub
End Class
