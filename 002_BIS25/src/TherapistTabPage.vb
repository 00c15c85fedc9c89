' Shows therapist records in a DevExpress grid filled from SQL.SelectInherit, with a text box that
' filters them and toolbar buttons and keys to create, edit, delete, save, print and save the
' layout. On load, module permissions decide which buttons are visible. The grid is then filled,
' and either a saved XML layout is restored or the default column setup is applied. Deleting
' gathers the chosen rows, turns each into a Therapyst whatever form the row takes, and passes the
' list to SQL.DeleteTherapistWithSP, refreshing only on success. Column header menus are rebuilt
' on every popup, and each item keeps its column in Tag so the shared handlers know which column
' to act on. A right click stores the focused row as a Therapyst in a field that the history menu
' item reads later.
Imports System.Drawing.Printing
Imports DevExpress.XtraGrid
Imports System.ComponentModel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

''' <summary>
''' Most members implement TabPageInterface. Several of them (AddColumn, DefaultHideColumn,
''' RenameColumn, CustomDrawCell, CustomSummaryCalculate, RowStyle) have empty bodies, so calls to
''' them do nothing on this page.
''' </summary>
Public Class TherapistTabPage
    Implements TabPageInterface
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        ' The toolbar follows the shared theme colour held on MainForm.
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub MembersTabPage_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Disposes the page as soon as it closes, which releases the grid and its bound data.
        Me.Dispose()
    End Sub
    Private Sub MembersTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        ' The status bar labels on MainForm are shared by all pages, so they are rewritten with
        ' this page's count whenever it gains focus.
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Until the grid has a window handle nothing is bound, and the call returns without a
        ' query. The status bar switches to loading and back to ready only when IsInitializing is
        ' false.
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.TherapystInherit, "", False)
            ' A new data source is bound on every refresh, so the text box filter is applied
            ' again, and SetInfo updates the count shown.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, each filter request queries the database again before
        ' filtering. With it off, only the rows already loaded are filtered.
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
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view currently shows, so the number reflects the
        ' quick filter and leaves out group rows.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, typing does nothing until Enter (carriage return, character
        ' 13) is pressed. With it off, the TextChanged handler below filters on every edit.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(Keys.Enter) Then Filter()
        End If
    End Sub
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then Filter()
    End Sub
    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Private Sub MembersTabPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The Delete button is hidden only when CanDelete returns No. New and Edit visibility
        ' follow the boolean results of CanInsert and CanUpdate directly.
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = BISFramework.Query.AuthorizeType.No Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Module)
        SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        ' Data is bound first, then columns are added. After that, the layout file named by
        ' LayoutName is restored if it exists; otherwise the default hide and rename steps run,
        ' and both are empty here.
        RefreshData()
        AddColumn(GridView1)
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub
    Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Two checks must pass: access to the module, then delete rights. A failure at either one
        ' shows the no-access message and deletes nothing.
        If Not SQL.HasModule(thisModule, ObjectTypes.Module) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = BISFramework.Query.AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid, including one whose rows are all filtered out, exits without a prompt.
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If
        ' The confirmation appears only when there is a selection or a focused row. If neither
        ' exists there is no prompt, the list stays empty and nothing is deleted.
        If Me.GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
        End If
        Dim IsFinish As Boolean = False
        Dim rowHandles As New List(Of Object)
        ' The Delete key path falls back to the focused row when nothing is selected. The button
        ' path takes only selected rows, so a focused row that is not selected is not included
        ' there.
        If IsFromKeyPress Then
            If Me.GridView1.GetSelectedRows.Length > 0 Then
                For Each rowIndex In Me.GridView1.GetSelectedRows
                    ' Group rows have no record behind them, so they are skipped and only data
                    ' rows are collected.
                    If GridView1.IsGroupRow(rowIndex) Then Continue For
                    rowHandles.Add(Me.GridView1.GetRow(rowIndex))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then rowHandles.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each rowIndex In Me.GridView1.GetSelectedRows
                If GridView1.IsGroupRow(rowIndex) Then Continue For
                rowHandles.Add(Me.GridView1.GetRow(rowIndex))
            Next
        End If

        Dim Temp As New List(Of ZENTAVIO.Therapyst)
        For Each CurrentRow In rowHandles
            SetStatusLoading()
            Dim Sample As ZENTAVIO.Therapyst = Nothing
            ' A row can come back as a DataRowView, a DataRow or a Therapyst object, depending on
            ' the data source. The first two are mapped into a Therapyst through DataRowToObject,
            ' and anything else is cast directly.
            If TypeOf CurrentRow Is DataRowView Then
                Sample = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Therapyst)(CType(CurrentRow, DataRowView).Row)
            ElseIf TypeOf CurrentRow Is DataRow Then
                Sample = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Therapyst)(CType(CurrentRow, DataRow))
            Else
                Sample = CType(CurrentRow, ZENTAVIO.Therapyst)
            End If
            Temp.Add(Sample)
        Next
        ' The delete call runs only for a non-empty list. IsFinish becomes true only when
        ' DeleteTherapistWithSP returns True, so a failed delete leaves the grid as it was.
        If Temp IsNot Nothing AndAlso Temp.Count > 0 Then
            If SQL.DeleteTherapistWithSP(Temp, Nothing, True) Then
                IsFinish = True
            End If
        End If
        ' The status goes back to ready whether or not the delete succeeded. The re-query then
        ' runs only after success.
        SetStatusReady()
        If IsFinish Then
            RefreshData()
        End If
    End Sub


    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array taken before the loop starts, so unselecting each row
        ' after its edit form opens does not disturb the loop. When the loop ends, every row that
        ' was edited has been unselected.
        For Each rowIndex In Me.GridView1.GetSelectedRows
            If GridView1.IsGroupRow(rowIndex) Then Continue For
            EditTherapistForm(Me.GridView1.GetRow(rowIndex))
            GridView1.UnselectRow(rowIndex)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewTherapist()
    End Sub
    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub


    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Sub Save() Implements TabPageInterface.Save
        ' IsMultiSelect is passed along with the view, so saving can take the multi-select state
        ' of the grid into account.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub


    Private Sub GridView1_PopupMenuShowing(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every click goes to both handlers. Each checks the mouse button itself, so a left double
        ' click edits and a right click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridView1.KeyUp
        ' Passing True means a focused row is deleted even when no row is selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub
    ''' <summary>
    ''' The handler is chosen by matching the caption against the three freeze captions. Any other
    ''' caption, including the rename caption passed from GridViewPopupMenuShowing, is wired to
    ''' RenameHeader. Tag carries the column so the handler knows which header was clicked.
    ''' </summary>
    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim ItemMenu As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        ItemMenu.Tag = Column
        Return ItemMenu
    End Function
    Private Sub freezeLeft(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The column to fix on the left comes from the Tag that CreateDXMenuItem set. The same
        ' pattern is used by unFreeze and freezeRight below.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim it As DevExpress.Utils.Menu.DXMenuItem
            it = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            column = CType(it.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, column)

        End If
    End Sub
    Private Sub unFreeze(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim it As DevExpress.Utils.Menu.DXMenuItem
            it = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            column = CType(it.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim it As DevExpress.Utils.Menu.DXMenuItem
            it = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            column = CType(it.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.SetFreezeRight(GridView1, column)
        End If
    End Sub
    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub
    Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub
    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim ItemMenu As DevExpress.Utils.Menu.DXMenuItem
        ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        ItemMenu.Tag = Column
        Return ItemMenu
    End Function
    Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus are extended. The items are added each time the menu opens, so
        ' the choices always match the column's current type and frozen state.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu

            menu = e.Menu

            If menu.Column IsNot Nothing Then
                ' Example: an unfrozen Date column that is not an unbound expression gets Rename,
                ' Change Column Type, Add Column, Format, Freeze Left and Freeze Right, in that
                ' order.
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
                Dim menuchangeColumn As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", (AddressOf ChangeColumnTypeHeader))
                menuchangeColumn.Tag = menu.Column
                menu.Items.Add(menuchangeColumn)
                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                ' A remove item is offered only for columns that IsFieldUnboundExpression reports
                ' as unbound expression columns.
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ' The Format item appears only for Date, Int32, Decimal and Byte columns, the same
                ' types FormatColumn maps to a format type.
                If menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Int32) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If
                ' A column fixed on either side offers only Unfreeze. Any other column offers both
                ' freeze sides.
                If menu.Column.Fixed = Columns.FixedStyle.Left Or menu.Column.Fixed = Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' After the column type is changed, the data is queried again so the grid shows values
        ' under the new type.
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    Private Sub RemoveUnboundColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If (TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem) Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem
            item = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            column = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' A Tag that does not hold a column is cast to Nothing, and in that case the view is
            ' left unchanged.
            If column IsNot Nothing Then
                Me.GridView1.Columns.Remove(column)
            End If
        End If
    End Sub


    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim ItemMenu As DevExpress.Utils.Menu.DXMenuItem
        ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        ItemMenu.Tag = Column
        Return ItemMenu
    End Function

    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim ItemMenu As DevExpress.Utils.Menu.DXMenuItem
        ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        ItemMenu.Tag = Column
        Return ItemMenu
    End Function

    Sub AddUnboundColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If (TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem) Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem
            item = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            column = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' The new unbound column is created next to the column whose header was clicked, which
            ' is passed in from Tag.
            BISGlobalFunction.AddUnboundColumn(column)

        End If
    End Sub

    Sub FormatColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem
            item = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            column = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Result As String
            Result = BISGlobalFunction.FormatColumnResult(column)
            Dim ftyp As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            ' The format type is taken from the column type: Date gives DateTime, Int32, Decimal
            ' and Byte give Numeric, and any other type stays None. The format string from
            ' FormatColumnResult is then applied to the Tag column and again to the GridView1
            ' column with the same FieldName.
            If column.ColumnType Is GetType(Date) Then
                ftyp = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Int32) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                ftyp = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = ftyp
            column.DisplayFormat.FormatString = Result
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = Result
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The file name is appended straight to LayoutFolder with no separator added, so
            ' LayoutFolder must already end with one. This same path is used to restore the layout
            ' on load and to write it in SaveLayout.
            LayoutName = LayoutFolder & "TherapistTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        ' Printing is given the multi-select state of the grid, just as Save is.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
    End Sub

    Sub RenameHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem
            item = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            column = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Result As String
            Result = BISGlobalFunction.RenameColumnResult(column)
            ' An empty or whitespace-only result, such as a cancelled rename, leaves the caption
            ' unchanged.
            If Not Result.Trim = "" Then
                column.Caption = Result
                GridView1.Columns(column.FieldName).Caption = Result
            End If
        End If
    End Sub
    Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left-button click with two clicks opens the editor, and it edits the focused row
        ' rather than the selected rows.
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim Cosultan As Object = GridView1.GetFocusedRow
                EditTherapistForm(Cosultan)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Holds the therapist from the most recent right click. RowcellRightClick sets it and the
    ''' history menu item reads it, and it keeps the earlier value until the next right click
    ''' replaces it.
    ''' </summary>
    Dim Acchis As ZENTAVIO.Therapyst
    Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim cons As Object = GridView1.GetFocusedRow
            ' The focused row is converted the same three ways as in DeleteObject, but here
            ' through SQL.ConvertToObject.
            If TypeOf cons Is System.Data.DataRow Then
                Dim row As DataRow = CType(cons, System.Data.DataRow)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Therapyst)(row)
            ElseIf TypeOf cons Is System.Data.DataRowView Then
                Dim row As DataRowView = CType(cons, System.Data.DataRowView)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Therapyst)(row.Row)
            Else
                Acchis = CType(cons, ZENTAVIO.Therapyst)
            End If
            ' The context menu opens at the click point only when a therapist was obtained. When
            ' there is no focused row the cast gives Nothing, and no menu appears.
            If Not Acchis Is Nothing Then
                Me.ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If
        End If
    End Sub
    Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub
    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    Sub SelectAll() Implements TabPageInterface.SelectAll
        ' The checkbox state is passed along, so checking it selects all rows and unchecking it
        ' clears the selection through MainForm.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    Public ReadOnly Property thisModule As BISFramework.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' This module value is what Load and DeleteObject pass to the permission checks.
            thisModule = ModuleItemTypes.Therapist
        End Get
    End Property
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Every key press in the grid goes to SelectCellBySpace, which gets the grid and the key
        ' details and handles space-bar selection.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' History can be shown only after a right click has stored a therapist, and it shows the
        ' one from the latest right click.
        If Acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub
End Class
