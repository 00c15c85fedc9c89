' Shows queue records in a DevExpress grid, loaded through SQL.SelectInherit with an optional
' inclusive date range, newest first, and filtered again by the quick-filter text after every
' load. Load checks delete rights, loads the data, then either restores a saved layout file or
' applies default column formatting. Deleting gathers the chosen rows, turns each into a Queue
' object and passes the whole list to SQL.DeleteQueueWithSP, reloading only if that reports
' success. Column header menu items carry their column in Tag, and a right-clicked row is kept in
' Acchis for the history menu item.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq

Public Class QueueTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Holds the row last right-clicked, converted to a Queue by RowcellRightClick.
    ''' HistoryUbahToolStripMenuItem_Click reads it, so the history entry acts on the row the
    ''' context menu was opened for.
    ''' </summary>
    Dim Acchis As ZENTAVIO.Queue

    Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Loading is skipped until the grid's window handle exists, so the date picker and
        ' checkbox handlers, which also call this, do nothing before the grid is shown.
        If GridControl1.IsHandleCreated Then
            ' The status bar is switched only outside initialization; the matching SetStatusReady
            ' below follows the same rule.
            If Not IsInitializing Then SetStatusLoading()
            Dim Where As String = ""
            If DateCheckBox.Checked Then
                ' Where starts empty, so PutAndOrWhere receives only the date condition; both
                ' bounds are cut to the day and compared inclusively at both ends.
                Where = PutAndOrWhere(Where, DbTable.Queue & "." & DbColumns.QueueDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.Queue & "." & DbColumns.QueueDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            End If
            Where &= " ORDER BY " & DbColumns.QueueDate & " desc"
            ' ORDER BY is appended whether or not the date box is checked, so with no date filter
            ' Where holds only " ORDER BY <date column> desc".
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.QueueView, Where, False)
            ' A new DataSource replaces every row, so the text filter is applied again here, and
            ' SetInfo inside QuickFilter updates the row count.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Private Sub CategoryTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The page disposes itself as soon as it is closed.
        Dispose()
    End Sub

    Sub Save() Implements TabPageInterface.Save
        ' The multi-select flag is passed along with the grid so the shared save routine can tell
        ' how rows are selected.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub CategoryTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Sub Filter() Implements TabPageInterface.Filter
        ' Depending on the setting, a filter request either reloads from the database, which ends
        ' in QuickFilter anyway, or only filters the rows already loaded.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the rows left visible after filtering, so the label follows the
        ' quick filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' ChrW(13) is the Enter key; together with the TextChanged handler below, exactly one of
        ' the two paths runs a filter, chosen by PressEnterToSearch.
        If MySettings.PressEnterToSearch AndAlso e.KeyChar = ChrW(13) Then Filter()
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' Without PressEnterToSearch, each keystroke filters at once.
        If Not MySettings.PressEnterToSearch Then Filter()
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub CategoryTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Hiding the button is not enough on its own: DeleteObject checks the right again, because
        ' the Delete key reaches it without the button.
        If SQL.CanDelete(Me.thisModule, ObjectTypes.ListView) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        ' Data is loaded before columns are added and the layout is restored, so the grid already
        ' holds the data source's columns when those steps run.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence; only without it are default hiding and the
        ' QueueDate format from RenameColumn applied.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

        ' Both the module right and the delete right must be present; either one missing shows the
        ' no-access message and nothing is deleted.
        If SQL.HasModule(thisModule, ObjectTypes.ListView) = False Then
            ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.ListView) = AuthorizeType.None Then
            ShowNoAccess()
            Exit Sub
        End If
        ' An empty grid ends here with no prompt; otherwise the prompt appears when a row is
        ' selected or focused, and answering No cancels everything.
        If GridView1.DataRowCount = 0 Then Exit Sub
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
        End If
        Dim hasDeleted As Boolean = False
        Dim listToDelete As New List(Of Object)
        ' From the Delete key, selected rows are used, or the focused row when none are selected;
        ' from the toolbar button, only selected rows count. Example: with no selection but a
        ' focused row, the key deletes that row, while the button builds an empty list and no
        ' delete call is made.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each rowhandle As Integer In GridView1.GetSelectedRows
                    ' Group row handles do not map to a data row, so they are skipped.
                    If GridView1.IsGroupRow(rowhandle) Then
                    Else
                        listToDelete.Add(GridView1.GetRow(rowhandle))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then listToDelete.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each rowhandle As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(rowhandle) = False Then listToDelete.Add(GridView1.GetRow(rowhandle))
            Next
        End If


        Dim objlist As New List(Of ZENTAVIO.Queue)
        For Each obj As Object In listToDelete
            ' The loading status is set once per row, and only outside initialization.
            If Not IsInitializing Then SetStatusLoading()
            Dim newobj As ZENTAVIO.Queue = Nothing
            ' Rows from a DataView arrive as DataRowView and are unwrapped to their DataRow first.
            ' Any other object is assigned as is, so it must already be a Queue.
            If TypeOf (obj) Is DataRowView Then
                newobj = CType(obj, DataRowView).Row.DataRowToObject(Of ZENTAVIO.Queue)
            ElseIf TypeOf (obj) Is DataRow Then
                newobj = CType(obj, DataRow).DataRowToObject(Of ZENTAVIO.Queue)
            Else
                newobj = obj
            End If
            objlist.Add(newobj)
        Next


        ' The stored procedure is called only for a non-empty list, and only its True result marks
        ' the delete as done.
        If objlist IsNot Nothing AndAlso objlist.Count > 0 Then
            If SQL.DeleteQueueWithSP(objlist, Nothing, True) Then hasDeleted = True

        End If
        ' Ready is shown on every path that reaches here, but the grid reloads only after a
        ' successful delete, so a failed call leaves the rows on screen.
        SetStatusReady()
        If hasDeleted Then RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        ' Every cell click goes to both handlers; RowcellRightClick ignores all buttons but the
        ' right one.
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' KeyUp passes True so that a focused but unselected row can be deleted from the keyboard.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption picks the handler, and any caption that matches none of the three freeze
    ''' captions gets RenameHeader, which the rename menu item depends on. The column is stored in
    ''' Tag so the shared handlers know which column was clicked.
    ''' </summary>
    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dxmenu As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                dxmenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                dxmenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                dxmenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreezeColumn))
            Case Else
                dxmenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        dxmenu.Tag = Column

        Return dxmenu
    End Function

    ''' <summary>
    ''' The three freeze handlers share one pattern: senders that are not DXMenuItem are ignored,
    ''' and the column comes from Tag.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeLeft(GridView1, col)
        End If
    End Sub

    Private Sub unFreezeColumn(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            UnFreeze(GridView1, col)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeRight(GridView1, col)
        End If
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub

    Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim dxmenu As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        dxmenu.Tag = Column
        Return dxmenu
    End Function

    Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus are extended, and only when a column was clicked, not the empty
        ' header area.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not menu.Column Is Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))

                Dim dxchangecolumns As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New System.EventHandler(AddressOf ChangeColumnTypeHeader))
                dxchangecolumns.Tag = menu.Column
                menu.Items.Add(dxchangecolumns)

                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                ' The remove item is offered only for columns that IsFieldUnboundExpression
                ' accepts.
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ' Formatting is offered for exactly the types FormatColumn maps to a FormatType:
                ' DateTime, Integer, Decimal and Byte.
                If menu.Column.ColumnType Is GetType(DateTime) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If
                ' A column fixed to either side is offered only Unfreeze; any other column is
                ' offered both freeze directions.
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub


    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        ' The grid is reloaded after a type change so the column shows data under its new type.
        RefreshData()
    End Sub


    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' A Tag of Nothing leaves the grid unchanged.
            If Not Column Is Nothing Then GridView1.Columns.Remove(Column)
        End If
    End Sub

    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim dxmenu As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        dxmenu.Tag = Column
        Return dxmenu
    End Function

    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dxmenu As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        dxmenu.Tag = Column
        Return dxmenu
    End Function

    Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' The format string comes from the user through FormatColumnResult. The FormatType follows the
    ''' column type: DateTime for dates, Numeric for Integer, Decimal or Byte, and None otherwise.
    ''' </summary>
    Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim formatresult As String = FormatColumnResult(column)
            Dim formattype As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType Is GetType(DateTime) Then formattype = DevExpress.Utils.FormatType.DateTime Else If column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then formattype = DevExpress.Utils.FormatType.Numeric
            column.DisplayFormat.FormatType = formattype
            column.DisplayFormat.FormatString = formatresult
            ' The string is set again through a lookup by FieldName, so it lands on the grid's
            ' column with that field name.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = formatresult
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' Load reads this file when it exists, and SaveLayout writes it.
            Return GlobalModule.LayoutFolder & "\ueueTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        ' Only QueueDate is formatted, and only if the column exists, so a layout without it
        ' passes through unchanged.
        If grid.Columns(DbColumns.QueueDate) IsNot Nothing Then
            grid.Columns(DbColumns.QueueDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.QueueDate).DisplayFormat.FormatString = MySettings.LongDateFormat
        End If

    End Sub

    Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim res As String = RenameColumnResult(column)
            ' An answer that is blank or only spaces leaves the caption unchanged.
            If Not res.Trim = "" Then
                column.Caption = res
                GridView1.Columns(column.FieldName).Caption = res
            End If
        End If
    End Sub

    Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
    End Sub

    Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The focused row is converted in the same three ways as in DeleteObject, but through
            ' SQL.ConvertToObject.
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf (obj) Is DataRow Then
                Dim row As DataRow = CType(obj, DataRow)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Queue)(row)
            ElseIf TypeOf (obj) Is DataRowView Then
                Dim row As DataRowView = CType(obj, DataRowView)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Queue)(row.Row)
            Else
                ' When no row is focused, obj is Nothing, so Acchis becomes Nothing and the menu
                ' stays hidden.
                Acchis = CType(obj, ZENTAVIO.Queue)
            End If
            If Not Acchis Is Nothing Then
                ' The menu opens at the click point, given in GridControl1's coordinates.
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If
    End Sub

    Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll
        ' The checkbox state is applied to every row of the grid.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' This module value is used by the permission checks in Load and DeleteObject.
            Return ModuleItemTypes.Queue
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' KeyDown goes to SelectCellBySpace, so rows can be ticked with the keyboard.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        ' Each change reloads at once; while DateCheckBox is off, the pickers are disabled and
        ' their values are not put into the query.
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are usable only while date filtering is on, and toggling it reloads with or
        ' without the range.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Acchis IsNot Nothing Then
            ' Nothing happens until a right-click has set Acchis.
            DataLogHistory(Acchis)
        End If
    End Sub
End Class
