' Shows Template records in a DevExpress grid on a tab page and lets the user filter, create,
' edit, delete, print, save and lay out that list. On load it reads the user's rights for the
' tblTemplate module to show or hide toolbar buttons, binds data through RefreshData, then
' restores a saved layout file or applies defaults. Filtering, deletion and column changes act on
' GridView1 and then call RefreshData, QuickFilter or SetInfo, so the main form's status-bar count
' matches the grid. Column header menu items carry their GridColumn in Tag for their handlers to
' read back, and a right-click stores the focused row in Acchis for the history menu item.
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.AbstractOOP
Imports IxroRel.Linq
Imports IxroRel.Logging

Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Repository
Imports DevExpress.XtraGrid.Views.Base

Public Class TemplateTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Holds the Template built from the row last right-clicked; RowcellRightClick sets it
    ''' (possibly to Nothing) and the history menu handler reads it.
    ''' </summary>
    Private Acchis As Template

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Does nothing until the grid's window handle exists, so a call made before the control is
        ' shown neither loads data nor touches the status bar.
        If GridControl1.IsHandleCreated Then
            ' Status-bar loading/ready messages are skipped while the page is initializing; the
            ' query and filter still run.
            If Not Me.IsInitializing Then SetStatusLoading()
            ' Reloads the full table each time and then reapplies the current quick-filter text,
            ' so a refresh never drops the user's filter.
            GridControl1.DataSource = SQL.SelectTable(Of Template)(Nothing)
            QuickFilter()
            If Not Me.IsInitializing Then SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' Disposes the page when its form closes so the grid and its data are released with it.
    ''' </summary>
    Private Sub TemplateTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' GotFocus and Activated both refresh the status bar so it shows this page's row count when
    ''' the user switches back to it.
    ''' </summary>
    Private Sub TemplateTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Call SetInfo()
    End Sub
   
    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Call SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter set, filtering goes back to the database (RefreshData itself
        ' calls QuickFilter); otherwise only the already loaded rows are filtered.
        If MySettings.RefreshWhenQuickFilter Then
            Call RefreshData()
        Else
            Call QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        Call SetInfo()
    End Sub
    ''' <summary>
    ''' Clears the info label and shows how many data rows the view currently holds after filtering,
    ''' so it must run after any filter or data change.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' This handler and the TextChanged one split on PressEnterToSearch: when set, only the Enter
    ''' key filters; when clear, every text change filters at once.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Return) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    ''' <summary>
    ''' Buttons are shown by the module's rights: Delete is hidden only on an explicit Deny, while
    ''' New and Edit take their visibility straight from CanInsert and CanUpdate.
    ''' </summary>
    Private Sub TemplateTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Check Authorize
        If SQL.CanDelete(thisModule) = AuthorizeType.Deny Then Me.DeleteToolStripButton.Visible = False
        Me.NewToolStripButton.Visible = SQL.CanInsert(thisModule)
        Me.EditToolStripButton.Visible = SQL.CanUpdate(thisModule)

        Call SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        Call SetButtonBackColor()
        ' Data is bound before columns are added and before the layout is restored, so the
        ' restored layout is applied to the bound columns.
        Call RefreshData()

        Call AddColumn(GridView1)

        ' A saved layout file replaces the default column hiding and naming; DefaultHideColumn and
        ' RenameColumn have no body here, so without a file the grid keeps its bound column setup.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Rights are checked again here because the Delete key reaches this method even when the
        ' toolbar button is hidden.
        If Not SQL.HasModule(thisModule) Then
            MessageBox.ShowNoAccess() : Exit Sub
        ElseIf SQL.CanDelete(thisModule) = AuthorizeType.Deny Then
            MessageBox.ShowNoAccess() : Exit Sub
        End If
        ' An empty view exits silently with no prompt.
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation is shown when any row is selected or focused; answering No cancels
        ' before anything is gathered.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim isSucceed As Boolean = False
        Dim selecteds As List(Of Object) = New List(Of Object)
        ' From the Delete key, selected rows are used and, when none are selected, the focused
        ' row; from the toolbar button only selected rows count. For example, with no selection
        ' and row 3 focused, the key deletes row 3 while the button deletes nothing.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    ' Group header rows have no record behind them and are skipped.
                    If GridView1.IsGroupRow(i) Then
                        Continue For
                    End If
                    selecteds.Add(GridView1.GetRow(i))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then selecteds.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then
                    Continue For
                End If
                selecteds.Add(GridView1.GetRow(i))
            Next
        End If

        Dim objlist As New List(Of Template)

        For Each selected In selecteds
            Call SetStatusLoading()
            Dim obj As Template = Nothing
            ' The grid may hold DataRowView, DataRow or Template items depending on how it was
            ' bound, so each kind is turned into a Template before deletion.
            If TypeOf selected Is DataRowView Then
                obj = LinQDataset.DataRowToObject(Of Template)(CType(selected, DataRowView).Row)
            ElseIf TypeOf selected Is DataRow Then
                obj = LinQDataset.DataRowToObject(Of Template)(CType(selected, DataRow))
            Else
                obj = CType(selected, Template)
            End If
            objlist.Add(obj)
        Next

        If objlist IsNot Nothing AndAlso objlist.Count > 0 Then
            ' All gathered templates go to the database in a single call, and success is recorded
            ' only when that call returns True.
            If SQL.DeleteTemplateWithSP(objlist, Nothing, True) Then
                isSucceed = True
            End If
        End If

        Call SetStatusReady()

        ' The grid is reloaded only after a successful delete; on failure the old rows stay
        ' visible.
        If isSucceed Then Call RefreshData()
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        Call DeleteObject(False)
    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected non-group row and unselects it; GetSelectedRows returns
    ''' an array taken before the loop, so unselecting inside it does not disturb the iteration.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then
                Continue For
            End If
            EditTemplateForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewTemplate()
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

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers; each one checks the mouse button and click count
    ''' itself.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Delete is handled on KeyUp, while KeyDown is left to the space-bar selection handler.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Chooses the click handler by caption; any caption that is not a freeze or unfreeze caption,
    ''' including the rename caption, gets RenameHeader. The column is stored in Tag so the handler
    ''' knows which column was clicked.
    ''' </summary>
    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                item = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                item = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                item = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                item = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' The freeze handlers ignore senders that are not DXMenuItem and read the target column from
    ''' the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            Call BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            SetFreezeRight(GridView1, Column)
        End If
    End Sub
    Sub CustomDrawCell(ByVal sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item = New DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Adds items only to column header menus with a column under the mouse; row and summary menus
    ''' keep their default items.
    ''' </summary>
    Sub GridViewPopupMenuShowing(ByVal sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim theMenu As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)

            If theMenu.Column IsNot Nothing Then
                theMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, theMenu.Column))
                Dim ChangeColumnTypeMenu As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                ChangeColumnTypeMenu.Tag = theMenu.Column
                theMenu.Items.Add(ChangeColumnTypeMenu)
                theMenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, theMenu.Column))
                ' The remove item is offered only for columns that are unbound expressions.
                If BISGlobalFunction.IsFieldUnboundExpression(theMenu.Column) Then theMenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, theMenu.Column))
                ' Formatting is offered only for DateTime, Integer, Decimal and Byte columns, the
                ' same types FormatColumn maps to a format type.
                If theMenu.Column.ColumnType Is GetType(DateTime) Or theMenu.Column.ColumnType Is GetType(Integer) Or theMenu.Column.ColumnType Is GetType(Decimal) Or theMenu.Column.ColumnType Is GetType(Byte) Then theMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, theMenu.Column))
                ' A column fixed left or right offers only Unfreeze; an unfixed column offers both
                ' freeze directions.
                If theMenu.Column.Fixed = FixedStyle.Left Or theMenu.Column.Fixed = FixedStyle.Right Then
                    theMenu.Items.Add(CreateDXMenuItem(unFreezeCaption, theMenu.Column))
                Else
                    theMenu.Items.Add(CreateDXMenuItem(freezeLeftCaption, theMenu.Column))
                    theMenu.Items.Add(CreateDXMenuItem(freezeRightCaption, theMenu.Column))
                End If
            End If
        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        ' The data is reloaded after the column type changes so the grid re-binds with the new
        ' type.
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column from the view only; nothing is written to the database.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim itemMenu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(itemMenu.Tag, GridColumn)
            If column IsNot Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item = New DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column
        Return item
    End Function
    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column
        Return item
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    ''' <summary>
    ''' Reads the new format string, picks the format type from the column's data type, and applies
    ''' both to the column.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim theItemMenu As DXMenuItem = CType(sender, DXMenuItem)
            Dim theColumn As GridColumn = CType(theItemMenu.Tag, GridColumn)
            Dim currentColFormatString = BISGlobalFunction.FormatColumnResult(theColumn)

            ' Types other than DateTime and the three numeric types keep FormatType.None. For
            ' example, a Decimal column gets Numeric and a DateTime column gets DateTime.
            Dim colFormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If theColumn.ColumnType Is GetType(DateTime) Then
                colFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf theColumn.ColumnType Is GetType(Integer) Or theColumn.ColumnType Is GetType(Decimal) Or theColumn.ColumnType Is GetType(Byte) Then
                colFormatType = DevExpress.Utils.FormatType.Numeric
            End If
            theColumn.DisplayFormat.FormatType = colFormatType
            theColumn.DisplayFormat.FormatString = currentColFormatString
            ' Also sets the string on the column found by field name in GridView1, so the grid's
            ' own column gets it even when it is a different object from the one in Tag.
            GridView1.Columns(theColumn.FieldName).DisplayFormat.FormatString = currentColFormatString
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The path is the folder string followed directly by the file name, so LayoutFolder
            ' must already end with a path separator.
            Return LayoutFolder & "TemplateTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    Sub RenameHeader(ByVal sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim itemMenu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(itemMenu.Tag, GridColumn)
            Dim caption As String = RenameColumnResult(column)
            ' A blank or whitespace-only result leaves the caption unchanged.
            If caption.Trim <> "" Then
                column.Caption = caption
                GridView1.Columns(column.FieldName).Caption = caption
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a left double-click opens the editor, and it edits the focused row, which the click has
    ''' just moved to.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim selObj As Object = GridView1.GetFocusedRow()
                Call EditTemplateForm(selObj)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts the focused row to a Template and shows the context menu only when that conversion
    ''' gives an object; the stored object stays in Acchis for the menu's history item.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim selobj As Object = GridView1.GetFocusedRow
            If (TypeOf selobj Is DataRow) Then
                Dim getrows As DataRow = CType(selobj, DataRow)
                Acchis = SQL.ConvertToObject(Of Template)(getrows)
            ElseIf (TypeOf selobj Is DataRowView) Then
                Dim dr As DataRowView = CType(selobj, DataRowView)
                Acchis = SQL.ConvertToObject(Of Template)(dr.Row)
            Else
                Acchis = CType(selobj, Template)
            End If
            If Acchis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub
    Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
  
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub


    ''' <summary>
    ''' Every rights check on this page (CanInsert, CanUpdate, CanDelete, HasModule) uses this
    ''' module value.
    ''' </summary>
    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Query.ModuleItemTypes.tblTemplate
        End Get
    End Property

	Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
		SelectCellBySpace(GridView1, e)
	End Sub


	''' <summary>
	''' KeyDown is passed to the space-bar cell selection helper for the checkbox selector column.
	''' </summary>
	Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
		Call GridviewCheckBoxSelectorColumnName(e)
	End Sub

	''' <summary>
	''' Shows the change log for the template from the last right-click; nothing happens if that
	''' right-click gave no template.
	''' </summary>
	Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
		If Acchis IsNot Nothing Then BISGlobalFunction.DataLogHistory(Acchis)
	End Sub
End Class
