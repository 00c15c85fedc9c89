' Shows contacts in a DevExpress grid as a tab page that implements TabPageInterface, and routes
' toolbar, keyboard and mouse events to that interface's methods. On load it uses permission
' checks to decide which toolbar buttons appear, binds the data, and then either restores a saved
' layout or applies the defaults. Typing in the filter box calls Filter, which either reloads from
' the database or refilters the rows already loaded. QuickFilter then calls SetInfo to update the
' main form's status bar count. Column header menu items carry their target column in Tag so the
' shared handlers know which column to change. A right-click stores the clicked row in
' CategoryHis, and the history menu item later reads it.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Utils.Menu
Imports ZENTAVIO.AlriVio.Query
Public Class ContactTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Does nothing until the grid's window handle exists, so calls made before the control is
    ''' shown are ignored. The loading and ready status is only switched when not initializing.
    ''' QuickFilter runs again after each rebind so the text in the filter box still applies to the
    ''' new rows.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ContactInherit, "", False)
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disposes the page once its form closes.
    ''' </summary>
    Private Sub ContactTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Refreshes the status bar when focus returns, so the count shown belongs to this page and not
    ''' to the tab that was last active.
    ''' </summary>
    Private Sub ContactTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The setting chooses between a full database reload, where RefreshData also reapplies the
    ''' quick filter, and a refilter of the rows already in the grid.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' DataRowCount counts only the rows left after filtering. For example, 120 loaded contacts
    ''' narrowed by the filter to 7 shows "Count: 7".
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' This handler and the TextChanged handler below are complementary. With PressEnterToSearch
    ''' on, only the Enter key (character 13) filters. With it off, TextChanged filters on every
    ''' edit.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only when PressEnterToSearch is off, so each change to the text runs Filter at once.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Passes the checkbox state on to MainForm.SelectAll through SelectAll.
    ''' </summary>
    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.BackColor
    End Sub

    ''' <summary>
    ''' The Delete button is hidden only when CanDelete returns AuthorizeType.No. New and Edit
    ''' visibility comes straight from the CanInsert and CanUpdate results. The data is bound before
    ''' the layout is restored. DefaultHideColumn and RenameColumn run only when no saved layout
    ''' file exists.
    ''' </summary>
    Private Sub ContactTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.No Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Module)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        RefreshData()
        AddColumn(GridView1)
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

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Collects the target rows, turns each into a ZENTAVIO.Contact, and deletes them in one
    ''' DeleteContactWithSP call. The grid reloads only when that call returns True.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

        ' Module access is checked before anything else, so a user without access never sees the
        ' delete prompt.
        If Not SQL.HasModule(thisModule, ObjectTypes.Module) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid exits at once. The confirmation prompt appears only when at least one row
        ' is selected or focused, and answering No cancels the delete.
        If GridView1.DataRowCount = 0 Then Exit Sub
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim HasChanged As Boolean = False
        Dim objList As New List(Of Object)
        ' Keyboard deletes fall back to the focused row when nothing is selected. Toolbar deletes
        ' use only the selected rows, so with no selection they collect nothing.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    ' Group rows have no record behind them and are skipped.
                    If GridView1.IsGroupRow(i) Then
                        Continue For
                    End If
                    objList.Add(GridView1.GetRow(i))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then objList.Add(GridView1.GetFocusedRow)
            End If

        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then
                    Continue For
                End If
                objList.Add(GridView1.GetRow(i))
            Next
        End If

        Dim objectList As New List(Of ZENTAVIO.Contact)
        For Each i As Object In objList
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            Dim myobject As ZENTAVIO.Contact = Nothing

            ' Grid rows can be a DataRowView, a bare DataRow or an existing Contact, and each form
            ' is converted to the same Contact type before the delete.
            If TypeOf i Is DataRowView Then
                myobject = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Contact)(DirectCast(i, DataRowView).Row)
            ElseIf TypeOf i Is DataRow Then

                myobject = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Contact)(DirectCast(i, DataRow))

            Else
                myobject = DirectCast(i, ZENTAVIO.Contact)
            End If
            objectList.Add(myobject)

        Next

        If objectList IsNot Nothing AndAlso objectList.Count > 0 Then
            If SQL.DeleteContactWithSP(objectList, Nothing, True) Then
                HasChanged = True
            End If
        End If

        ' The status goes back to ready whether or not the delete succeeded.
        SetStatusReady()

        If HasChanged Then
            RefreshData()
        End If

    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Passes IsMultiSelect so the shared save routine knows whether several rows can be selected.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected non-group row, then unselects that row.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then
                Continue For
            End If
            EditContactForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewContact()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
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

    ''' <summary>
    ''' The Delete key calls DeleteObject with True, which turns on the focused-row fallback.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption decides the click handler. Any caption that is not one of the three freeze
    ''' captions goes to RenameHeader, and this is how the rename item gets built. The column is
    ''' stored in Tag for the handler to read.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim MenuItem As DXMenuItem = Nothing

        Select Case Caption
            Case freezeLeftCaption
                MenuItem = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                MenuItem = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                MenuItem = New DXMenuItem(Caption, AddressOf unFreeze)

            Case Else
                MenuItem = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        MenuItem.Tag = Column
        Return MenuItem
    End Function

    ''' <summary>
    ''' Each freeze handler reads its column back from the menu item's Tag. A sender that is not a
    ''' DXMenuItem is ignored.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = MenuItem.Tag
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = MenuItem.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = MenuItem.Tag
            SetFreezeRight(GridView1, Column)
        End If
    End Sub


    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' Ties the format item to FormatColumn and stores the column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim MenuItem As DXMenuItem

        MenuItem = New DXMenuItem(Caption, AddressOf FormatColumn)

        MenuItem.Tag = Column
        Return MenuItem
    End Function

    Public Sub GridViewPopupMenuShowing(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

        ' Only column header menus that have a column get items. Rename, change type and add
        ' column appear every time. Remove appears only for unbound expression fields. Format
        ' appears only for DateTime, Integer, Decimal or Byte columns. A column fixed left or
        ' right offers unfreeze, and any other column offers both freeze directions.
        If e.MenuType = GridMenuType.Column Then
            Dim i As GridViewColumnMenu = e.Menu
            If Not i.Column Is Nothing Then
                i.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, i.Column))
                Dim _dxMenuItem As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                _dxMenuItem.Tag = i.Column
                i.Items.Add(_dxMenuItem)
                i.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, i.Column))
                If IsFieldUnboundExpression(i.Column) Then
                    i.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, i.Column))
                End If
                If i.Column.ColumnType Is GetType(DateTime) Or i.Column.ColumnType Is GetType(Integer) Or i.Column.ColumnType Is GetType(Decimal) Or i.Column.ColumnType Is GetType(Byte) Then
                    i.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, i.Column))
                End If
                If i.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or i.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    i.Items.Add(CreateDXMenuItem(unFreezeCaption, i.Column))
                Else
                    i.Items.Add(CreateDXMenuItem(freezeLeftCaption, i.Column))
                    i.Items.Add(CreateDXMenuItem(freezeRightCaption, i.Column))
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Reloads the data after the column type changes.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column stored in the menu item's Tag when one is present.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = MenuItem.Tag
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim MenuItem As DXMenuItem
        MenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim MenuItem As DXMenuItem
        MenuItem = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    ''' <summary>
    ''' Hands the column from Tag to the shared AddUnboundColumn routine.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = MenuItem.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub


    ''' <summary>
    ''' The format string comes from the dialog result. The format type follows the column type:
    ''' DateTime gives DateTime, Integer, Decimal or Byte gives Numeric, and any other type gives
    ''' None. The string is set on the Tag column and again on the grid column found by the same
    ''' field name.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = MenuItem.Tag

            Dim currentFormatString As String = FormatColumnResult(Column)

            Dim ColumnFormat As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If Column.ColumnType Is GetType(DateTime) Then
                ColumnFormat = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                ColumnFormat = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = ColumnFormat
            Column.DisplayFormat.FormatString = currentFormatString
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = currentFormatString

        End If
    End Sub

    ''' <summary>
    ''' LayoutFolder is joined to the file name with no separator added, so it must already end with
    ''' one for the file to land inside that folder.
    ''' </summary>
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "ContactTabPage.xml"
        End Get
    End Property

    ''' <summary>
    ''' Like Save, passes IsMultiSelect on to the shared print routine.
    ''' </summary>
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)

    End Sub

    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only result from the rename dialog leaves the caption as it was.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = MenuItem.Tag
            Dim ColumnName As String = RenameColumnResult(Column)

            If ColumnName.Trim <> "" Then
                Column.Caption = ColumnName
                GridView1.Columns(Column.FieldName).Caption = ColumnName
            End If

        End If
    End Sub

    ''' <summary>
    ''' Called from RowCellClick, so it checks for a left-button click with Clicks equal to 2 before
    ''' opening the focused row in the edit form.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow
                EditContactForm(obj)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Holds the contact from the most recent right-click. It stays set until the next right-click
    ''' replaces it, and the history menu item reads it.
    ''' </summary>
    Private CategoryHis As ZENTAVIO.Contact

    ''' <summary>
    ''' Converts the focused row the same three ways DeleteObject does. The context menu opens at
    ''' the click point only when the result is not Nothing.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                CategoryHis = SQL.ConvertToObject(Of ZENTAVIO.Contact)(DirectCast(obj, DataRow))
            ElseIf TypeOf obj Is DataRowView Then
                CategoryHis = SQL.ConvertToObject(Of ZENTAVIO.Contact)(DirectCast(obj, DataRowView).Row)
            Else
                CategoryHis = DirectCast(obj, ZENTAVIO.Contact)
            End If

            If CategoryHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ''' <summary>
    ''' Writes the layout to the same path that the load handler checks for and restores from.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.ContactTabPage
        End Get
    End Property

    ''' <summary>
    ''' Each forwarded handler checks the mouse button itself, so a single click event feeds both
    ''' the double-click edit and the right-click menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Passes key presses to SelectCellBySpace, which handles space-key row selection.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the history only after a right-click has stored a contact in CategoryHis.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If CategoryHis IsNot Nothing Then
            DataLogHistory(CategoryHis)
        End If
    End Sub

End Class
