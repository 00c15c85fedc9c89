' Shows shipping records in a grid tab page and lets the user filter, create, edit, delete, print
' and rearrange them. RefreshData builds a WHERE clause from the login role's customer restriction
' and an optional date range, hands it to SQL.SelectInherit, and then re-applies the text quick
' filter. Load runs that first query before it restores the saved column layout and sets date
' formats. Toolbar buttons, grid keys and clicks all route into the TabPageInterface members, and
' most of those hand the work to BISGlobalFunction or MainForm. Column header menu items carry
' their target column in Tag, and a right click stores the clicked row in Acchis for the context
' menu's history item.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq

Public Class ShippingTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Holds the row from the most recent right click, converted to Shipping. Only
    ''' RowcellRightClick writes it and only the history menu item reads it. It is Nothing until the
    ''' first right click, and it keeps its value after the menu closes.
    ''' </summary>
    Private Acchis As Shipping
    ''' <summary>
    ''' Opens the shipping editor once for each selected row. Group rows are skipped because they
    ''' hold no record. Each row is unselected after its editor call so that a later call does not
    ''' reopen it.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array, so unselecting rows inside the loop does not change
        ' what the loop visits.
        For Each intRow As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(intRow) Then Continue For
            BISGlobalFunction.EditShippingForm(GridView1.GetRow(intRow))
            GridView1.UnselectRow(intRow)
        Next
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts only data rows that pass the current filter. Because QuickFilter
        ' calls this method, the count shown always matches the filtered view.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Does nothing at all until the grid has a window handle, so value-change events that
        ' arrive earlier do not trigger a query.
        If GridControl1.IsHandleCreated Then
            ' The loading and ready status messages are skipped while IsInitializing is set. The
            ' query itself still runs.
            If Not IsInitializing Then SetStatusLoading()
            Dim strWhere As String = ""
            ' A FilterByDetails role is limited to the customers in SQL.CustomerIn, and a
            ' FilterByCategory role to SQL.CustomerTypeIn. For any other filter method strWhere
            ' stays empty and no customer restriction applies.
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                strWhere = " where " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                strWhere = " where " & SQL.CustomerTypeIn
            End If
            If DateCheckBox.Checked Then
                ' Only the date part of each picker is used, written as yyyy-MM-dd text, and both
                ' ends of the range are inclusive. If From is later than Until, no row can satisfy
                ' both comparisons and the grid comes back empty. PutAndOrWhere joins this
                ' condition to any customer clause built above.
                strWhere = PutAndOrWhere(strWhere, DbTable.Shipping & "." & DbColumns.ShippingDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.Shipping & "." & DbColumns.ShippingDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            End If
            ' ORDER BY has to be the last thing appended, because any condition added after it
            ' would follow the sort. With no conditions, strWhere is just this clause, so all rows
            ' come back newest first.
            strWhere = strWhere & " ORDER BY " & DbColumns.ShippingDate & " desc"
            ' Replaces the grid's whole data source with the new result rather than merging it
            ' into the old one.
            Me.GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ShippingInherit, strWhere, False)
            ' Re-applies the text box filter to the freshly loaded rows, which also updates the
            ' row count in the status bar.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes along whether the grid allows multiple selection, so the save helper knows how
        ' selection applies.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub ShippingTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposes the page as soon as it starts closing.
        Dispose()
    End Sub

    Private Sub ShippingInTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' Both GotFocus and Activated refresh the shared status bar, so it shows this page's count
        ' whenever the page comes forward.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' When RefreshWhenQuickFilter is on, the data is reloaded from the database, and
        ' RefreshData ends with QuickFilter anyway. Otherwise only the rows already loaded are
        ' filtered.
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        'filtering by multicolumn
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        ' Updates the count after filtering so that the status bar reflects the visible rows.
        SetInfo()
    End Sub

    Private Sub ShippingTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The Delete button is hidden only when CanDelete returns AuthorizeType.None. The New and
        ' Edit buttons take their visibility straight from the Boolean results.
        If SQL.CanDelete(thisModule, ObjectTypes.Appointment) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Appointment)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Appointment)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetFormIcon(Me)
        ' Data is loaded before the layout is restored and the columns are formatted. RenameColumn
        ' looks columns up by field name and skips any that are absent.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes priority. Without one, DefaultHideColumn runs instead, and it
        ' hides nothing here.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        ' Creation is left entirely to the helper, and the grid is not reloaded afterwards.
        BISGlobalFunction.CreateNewShipping()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        ' The check box state decides whether MainForm selects all rows or clears the selection.
        SelectAll()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            ' Chr(13) is the Enter key. The TextChanged handler below covers the opposite setting,
            ' so exactly one of the two handlers starts filtering for any value of
            ' PressEnterToSearch.
            If e.KeyChar = Chr(13) Then Filter()
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = False Then
            ' Filters on every keystroke when Enter-to-search is off, and each keystroke may
            ' reload the data from the database.
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Checks module access and delete rights first and shows the no-access message if either
    ''' fails. An empty grid returns silently. If rows are selected or one is focused, the user is
    ''' asked to confirm, and answering No aborts. If none of these branches applies, execution
    ''' continues with whatever the collection step below finds.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Appointment) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.Appointment) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf Me.GridView1.DataRowCount = 0 Then
            Exit Sub
        ElseIf GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
        End If

        Dim HasChanges As Boolean = False
        Dim objs = New List(Of Object)
        ' A Delete key press falls back to the focused row when nothing is selected. The toolbar
        ' button uses only selected rows, so with no selection it collects nothing and deletes
        ' nothing.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each intRow As Integer In GridView1.GetSelectedRows
                    ' Group rows hold no record, so they are left out of the delete list.
                    If GridView1.IsGroupRow(intRow) Then Continue For
                    objs.Add(GridView1.GetRow(intRow))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then objs.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each intRow As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(intRow) Then objs.Add(GridView1.GetRow(intRow))
            Next
        End If

        Dim DT As New List(Of Shipping)
        ' Grid rows may arrive as DataRowView, DataRow or an already built object. The first two
        ' are converted to Shipping, and anything else is assigned as is, on the assumption that
        ' it is already a Shipping.
        For Each obj As Object In objs
            SetStatusLoading()
            Dim dr As Shipping = Nothing
            If TypeOf obj Is DataRowView Then
                dr = LinQDataset.DataRowToObject(Of Shipping)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                dr = LinQDataset.DataRowToObject(Of Shipping)(CType(obj, DataRow))
            Else
                dr = obj
            End If
            DT.Add(dr)
        Next

        ' The stored procedure runs only when at least one row was collected. The grid reloads
        ' only if it reports success; on failure or an empty list the grid is left as it was.
        If DT IsNot Nothing AndAlso DT.Count > 0 Then
            If SQL.DeleteShippingWithSP(DT, Nothing, True) Then
                HasChanges = True
            End If
        End If

        ' Resets the status bar even when nothing was deleted.
        SetStatusReady()
        If HasChanges Then
            RefreshData()
        End If
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click is passed to both handlers. Each one checks the mouse button, so at
        ' most one of them acts. The double click is detected here through the click count, not
        ' through a separate event.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Uses the key-press mode, so a single focused row can be deleted without selecting it
        ' first.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' The caption chooses the handler: the three freeze captions map to their own handlers, and
    ''' any other caption, such as the rename caption, opens RenameHeader. Tag carries the column,
    ''' so the handler knows which column was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim result As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        result.Tag = Column
        Return result
    End Function

    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        ' The freeze and unfreeze handlers all take the same steps: confirm that the sender is a
        ' menu item, read the column from its Tag, and pass it to the helper together with
        ' GridView1.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            BISGlobalFunction.SetFreezeLeft(GridView1, col)

        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            BISGlobalFunction.UnFreeze(GridView1, col)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            BISGlobalFunction.SetFreezeRight(GridView1, col)
        End If
    End Sub
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    ''' <summary>
    ''' Builds the Format menu item. Its Tag carries the column, which FormatColumn reads back when
    ''' the item is clicked.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim result As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        result.Tag = Column
        Return result
    End Function

    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only to column header menus that have a column. Rename, Change Column
        ' Type and Add Column always appear; Remove appears only for unbound expression columns.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim Menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Menu.Column IsNot Nothing Then
                Menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, Menu.Column))
                Dim itemColType As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf TabPageInterface_ChangeColumnTypeHeader)
                itemColType.Tag = Menu.Column
                Menu.Items.Add(itemColType)
                Menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, Menu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(Menu.Column) Then Menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, Menu.Column))
                ' Offers Format only for Date, Integer, Decimal and Byte columns, which are
                ' exactly the types FormatColumn maps to a format type.
                If Menu.Column.ColumnType Is GetType(Date) Or Menu.Column.ColumnType Is GetType(Integer) Or Menu.Column.ColumnType Is GetType(Decimal) Or Menu.Column.ColumnType Is GetType(Byte) Then
                    Menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, Menu.Column))
                End If
                ' A column fixed to either side gets only Unfreeze. Any other column gets both
                ' freeze options, so a column never shows Unfreeze next to a freeze item.
                If Menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or Menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    Menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, Menu.Column))
                Else
                    Menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, Menu.Column))
                    Menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, Menu.Column))
                End If
            End If
        End If
    End Sub
    Private Sub TabPageInterface_ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        ' Reloads the data after the helper changes the column type.
        RefreshData()
    End Sub
    Private Sub TabPageInterface_RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        ' Removes the column carried in the menu item's Tag from GridView1. It does nothing if the
        ' sender is not a menu item or the Tag holds no column.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            If col IsNot Nothing Then
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' The item calls RemoveField, and its Tag carries the column to remove.
        Dim result As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        result.Tag = Column
        Return result
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        ' The item calls AddUnboundColumn, and its Tag carries the column the user right-clicked.
        Dim result As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        result.Tag = Column
        Return result
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        Dim col As DevExpress.XtraGrid.Columns.GridColumn
        ' The column from the Tag is handed to the helper. A sender that is not a menu item is
        ' ignored.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = sender
            col = itm.Tag
            BISGlobalFunction.AddUnboundColumn(col)
        End If


    End Sub
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        Dim DisplayFormat As DevExpress.Utils.FormatType
        Dim itm As DevExpress.Utils.Menu.DXMenuItem
        Dim col As DevExpress.XtraGrid.Columns.GridColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            itm = sender
            col = itm.Tag
            ' The format string comes from the helper and is applied as is, whatever it contains.
            Dim hasil As String = BISGlobalFunction.FormatColumnResult(col)
            DisplayFormat = DevExpress.Utils.FormatType.None
            ' Date columns get DateTime formatting, and Integer, Decimal and Byte columns get
            ' Numeric. Every other type gets None, so the format string has no effect on them.
            If col.ColumnType Is GetType(Date) Then
                DisplayFormat = DevExpress.Utils.FormatType.DateTime
            ElseIf col.ColumnType Is GetType(Integer) Or col.ColumnType Is GetType(Decimal) Or col.ColumnType Is GetType(Byte) Then
                DisplayFormat = DevExpress.Utils.FormatType.Numeric
            End If
            col.DisplayFormat.FormatType = DisplayFormat
            col.DisplayFormat.FormatString = hasil
            ' Also sets the format on the GridView1 column found by the same field name, which is
            ' the same column whenever the Tag column belongs to GridView1.
            Me.GridView1.Columns(col.FieldName).DisplayFormat.FormatString = hasil
        End If

    End Sub


    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The file name is joined to LayoutFolder by plain concatenation, so LayoutFolder must
            ' already end with a path separator. SaveLayout writes this file and Load reads it.
            Return GlobalModule.LayoutFolder & "ShippingTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Despite its name, this method only sets date display formats. ShippingDate and ShipDate get
    ''' DateFormat, and ValidateOn gets LongDateFormat. A column is changed only if it exists and
    ''' its format type is still None, so any format restored from a layout or chosen by the user is
    ''' kept.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ShippingDate) IsNot Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ShippingDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ShippingDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ShippingDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
            End If
        End If
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ShipDate) IsNot Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ShipDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ShipDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ShipDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
            End If
        End If

        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ValidateOn) IsNot Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ValidateOn).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.LongDateFormat
            End If
        End If


    End Sub
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            Dim hasil As String = BISGlobalFunction.RenameColumnResult(col)
            ' A blank or whitespace-only answer leaves the caption unchanged.
            If hasil.Trim <> "" Then
                col.Caption = hasil
                Me.GridView1.Columns(col.FieldName).Caption = hasil
            End If
        End If
    End Sub
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Fires from RowCellClick when the left button is clicked twice, and opens the editor for
        ' the focused row.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row = GridView1.GetFocusedRow
                BISGlobalFunction.EditShippingForm(row)
            End If
        End If
    End Sub
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        ' Converts the focused row the same three ways DeleteObject does, but through
        ' SQL.ConvertToObject. The context menu opens only when the conversion yields an object.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim row = GridView1.GetFocusedRow
            If TypeOf row Is DataRow Then
                Dim dr As DataRow = row
                Acchis = SQL.ConvertToObject(Of Shipping)(dr)
            ElseIf TypeOf row Is DataRowView Then
                Dim drv As DataRowView = row
                Acchis = SQL.ConvertToObject(Of Shipping)(drv.Row)
            Else
                Acchis = row
            End If
            If Acchis IsNot Nothing Then ContextMenuStrip1.Show(GridControl1, e.Location)
        End If
    End Sub
    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes the current layout to the same file that Load restores from.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub
    ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Identifies this page as the Shipping module in all the permission checks above.
            Return ModuleItemTypes.Shipping
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Every key press in the grid goes to the space-bar cell selection helper.
        BISGlobalFunction.SelectCellBySpace(CType(Me.GridView1, DevExpress.XtraGrid.Views.Grid.GridView), CType(e, System.Windows.Forms.KeyEventArgs))
    End Sub

    Private Sub GridView1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub


    ''' <summary>
    ''' Changing either date reloads the data straight away, even while the date check box is
    ''' unchecked and the range is not used.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers can be edited only while the range is in use. The reload then adds or drops
        ' the date condition.
        FromDateTimePicker.Enabled = Me.DateCheckBox.Checked
        UntilDateTimePicker.Enabled = Me.DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the change history for the row from the last right click. It does nothing until a
        ' row has been right-clicked.
        If Acchis IsNot Nothing Then BISGlobalFunction.DataLogHistory(Acchis)
    End Sub
End Class
