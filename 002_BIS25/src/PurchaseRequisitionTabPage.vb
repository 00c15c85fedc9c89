' Shows purchase requisitions in a DevExpress grid inside a tab page that the main form drives
' through TabPageInterface. RefreshData loads rows from the database, optionally limited to a date
' range, and then reapplies the text quick filter and the row count shown in the status bar.
' Toolbar buttons, keys and grid clicks route to delete, edit, create, print, copy and layout
' actions. The grid's column header menu lets the user rename, retype, format, add, remove and
' freeze columns, with each menu item carrying its target column in Tag. A right-click stores the
' clicked requisition in Acchis so the context menu can show its change history.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress
Imports DevExpress.Utils
Imports System.Windows.Forms
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports System.ComponentModel
Imports ZENTAVIO.AlriVio.Query

Public Class PurchaseRequisitionTabPage
    Implements TabPageInterface

#Region "TabPage Interface"

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Does nothing until the grid has a window handle, so calls from value-changed events
        ' during form construction do not query the database.
        If GridControl1.IsHandleCreated Then
            ' IsInitializing suppresses the loading/ready status text, so a refresh during setup
            ' leaves the status bar alone.
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            Dim q As String = ""

            If DateCheckBox.Checked Then
                ' Both bounds are formatted as yyyy-MM-dd and compared with >= and <=, so the
                ' range includes both ends; for example, 2024-01-01 to 2024-01-31 covers all of
                ' January.
                q = PutAndOrWhere(q, DbTable.PurchaseRequisition & "." & DbColumns.RequisitionDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.PurchaseRequisition & "." & DbColumns.RequisitionDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            End If

            ' ORDER BY is appended after any WHERE text from PutAndOrWhere, so when the date
            ' filter is off the query is only the ordering clause, newest requisitions first.
            q &= " ORDER BY " & DbColumns.RequisitionDate & " desc"
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.PurchaseRequisitionView, q, False)
            ' Replacing the data source drops the client-side text filter, so it is reapplied
            ' here; QuickFilter also updates the row count.
            QuickFilter()
            If Not IsInitializing Then GlobalModule.SetStatusReady()
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

#End Region

    Private Sub PurchaseRequisitionTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The page is disposed as soon as it closes, so nothing may use it after FormClosed.
        Me.Dispose()
    End Sub

    Private Sub PurchaseRequisitionTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' GotFocus and Activated both refresh the shared status bar, because another tab may have
        ' written its own count there.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub PurchaseRequisitionTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Button visibility follows the user's rights on this module: delete is hidden only when
        ' the delete authorization is None, and new and edit follow the insert and update checks
        ' directly.
        If SQL.CanDelete(thisModule, ObjectTypes.Browse) = AuthorizeType.None Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Browse)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Browse)

        SetButtonBackColor()
        GlobalModule.SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.CopyTo)

        ' Data is loaded before the layout is restored or columns are formatted, so the columns
        ' bound from the data exist when those steps look them up.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file replaces the default setup; only when there is none are the default
        ' hidden columns and date formats applied.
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

    ''' <summary>
    ''' IsFromKeyPress selects which rows are deleted: the Delete key falls back to the focused row
    ''' when nothing is selected, while the toolbar button uses only selected rows.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Access is checked twice: the user needs the module itself and a delete authorization
        ' other than None, and either failure shows the no-access message.
        If Not SQL.HasModule(thisModule, ObjectTypes.Browse) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Browse) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GridView1.DataRowCount = 0 Then Exit Sub

        ' The confirmation appears only when there is a selection or a focused row, and answering
        ' No stops the whole delete.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim HasDeleted As Boolean = False
        Dim ls As New List(Of Object)
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each I As Integer In GridView1.GetSelectedRows
                    ' Group rows are headers for grouped data, not requisitions, so they are
                    ' skipped.
                    If GridView1.IsGroupRow(I) Then Continue For
                    ls.Add(GridView1.GetRow(I))
                Next
            ElseIf GridView1.GetFocusedRow IsNot Nothing Then
                ls.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each I As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(I) Then Continue For
                ls.Add(GridView1.GetRow(I))
            Next
        End If

        Dim LS1 As New List(Of ZENTAVIO.PurchaseRequisition)
        For Each p1 As Object In ls
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            Dim p As ZENTAVIO.PurchaseRequisition = Nothing
            ' The grid can hold DataRowView, DataRow or entity objects depending on how the data
            ' source was built, so each is turned into a PurchaseRequisition before the delete
            ' call.
            If TypeOf p1 Is DataRowView Then
                p = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.PurchaseRequisition)(DirectCast(p1, DataRowView).Row)
            ElseIf TypeOf p1 Is DataRow Then
                p = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.PurchaseRequisition)(DirectCast(p1, DataRow))
            Else
                p = DirectCast(p1, ZENTAVIO.PurchaseRequisition)
            End If
            LS1.Add(p)
        Next

        If LS1 IsNot Nothing AndAlso LS1.Count > 0 Then
            ' The stored-procedure delete gets the whole list in one call, and the grid is
            ' reloaded only when that call returns True.
            If SQL.DeletePurchaseRequisitionWithSP(LS1, Nothing, True) Then HasDeleted = True
        End If

        ' Ready is set even when nothing was deleted, which clears the loading status set inside
        ' the loop.
        GlobalModule.SetStatusReady()
        If HasDeleted Then RefreshData()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' The user setting chooses between reloading from the database and filtering the rows
        ' already loaded; RefreshData ends with QuickFilter, so both paths apply the text filter.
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

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows currently in the view, so the number reflects the
        ' active filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, only Enter (character 13) filters; with it off, the
        ' TextChanged handler below filters on every keystroke, so the two handlers never both run
        ' a search.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckBox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckBox.CheckChanged
        SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array taken before the loop, so unselecting each row after
        ' opening its edit form does not disturb the iteration.
        For Each I As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(I) Then Continue For
            BISGlobalFunction.EditPurchaseRequisitionForm(GridView1.GetRow(I))
            GridView1.UnselectRow(I)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewPurchaseRequisition()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

#Region "GridView"

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers, and each one checks the mouse button and click
        ' count itself.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' KeyUp with Delete uses the key-press mode, which can delete the focused row when
            ' nothing is selected.
            DeleteObject(True)
        End If

    End Sub

    Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption chooses the click handler: the three freeze captions map to their own actions,
    ''' and any other caption becomes a rename item. The column goes in Tag so the handler knows
    ''' which column to act on.
    ''' </summary>
    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menu As DXMenuItem = Nothing

        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                menu = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                menu = New DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                menu = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                menu = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        menu.Tag = Column

        Return menu
    End Function

    ''' <summary>
    ''' freezeLeft, unFreeze and freezeRight all read the target column back from the menu item's
    ''' Tag and pass it to the shared freeze helpers for GridView1.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(menu.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(menu.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(menu.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The menu item is bound to FormatColumn, and Tag carries the column to format.
        Dim menu As New DXMenuItem(Caption, AddressOf FormatColumn)
        menu.Tag = Column
        Return menu
    End Function

    Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only to the column header menu and only when a column was right-clicked;
        ' row and other menus are left unchanged.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then

            Dim grid As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If grid.Column IsNot Nothing Then
                grid.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, grid.Column))

                Dim Item01 As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                Item01.Tag = grid.Column
                grid.Items.Add(Item01)

                grid.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, grid.Column))

                ' Remove is offered only for columns that the helper reports as unbound
                ' expressions, so bound data columns cannot be removed from this menu.
                If BISGlobalFunction.IsFieldUnboundExpression(grid.Column) Then
                    grid.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, grid.Column))
                End If

                ' Formatting is offered only for Date, Integer, Decimal and Byte columns, the same
                ' types FormatColumn maps to a format type.
                If grid.Column.ColumnType = GetType(Date) Or grid.Column.ColumnType = GetType(Integer) Or grid.Column.ColumnType = GetType(Decimal) Or grid.Column.ColumnType = GetType(Byte) Then
                    grid.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, grid.Column))
                End If

                ' A frozen column, whether left or right, gets only Unfreeze; an unfrozen one gets
                ' both freeze options.
                If grid.Column.Fixed = FixedStyle.Left Or grid.Column.Fixed = FixedStyle.Right Then
                    grid.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, grid.Column))
                Else
                    grid.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, grid.Column))
                    grid.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, grid.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        ' The data is reloaded after the column type changes so the grid shows values under the
        ' new type.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim clickedItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim col As GridColumn = DirectCast(clickedItem.Tag, GridColumn)
            If col IsNot Nothing Then
                ' The column is removed from the view only; nothing in the data source is changed.
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub

    Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menu As New DXMenuItem(Caption, AddressOf RemoveField)
        menu.Tag = Column
        Return menu
    End Function

    Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menu As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        menu.Tag = Column
        Return menu
    End Function

    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(menu.Tag, GridColumn)

            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(menu.Tag, GridColumn)

            Dim result As String = BISGlobalFunction.FormatColumnResult(Column)
            ' The format type follows the column type: Date becomes DateTime, Integer, Decimal or
            ' Byte becomes Numeric, and anything else stays None. For example, a Decimal column
            ' gets Numeric with the pattern the user entered.
            Dim ft As FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType = GetType(Date) Then
                ft = FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                ft = FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = ft
            Column.DisplayFormat.FormatString = result

            ' The pattern is also written through the grid's column looked up by FieldName, so the
            ' grid's entry holds the same pattern as the tagged column.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

#End Region

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined to the file name with no separator, so it must already end
            ' with one; the layout is saved to and restored from this one file.
            Return LayoutFolder & "PurchaseRequisitionTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Only the two date columns are set up here, and only when they exist, with the user's
    ''' DateFormat; this runs only when no saved layout was found.
    ''' </summary>
    Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

        If grid.Columns(DbColumns.RequisitionDate) IsNot Nothing Then
            grid.Columns(DbColumns.RequisitionDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns(DbColumns.RequisitionDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If

        If grid.Columns(DbColumns.ValidateOn) IsNot Nothing Then
            grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatString = MySettings.DateFormat
        End If

    End Sub

    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(menu.Tag, GridColumn)

            Dim result As String = BISGlobalFunction.RenameColumnResult(Column)
            ' A blank or whitespace-only result leaves the caption unchanged, so a column never
            ' gets an empty header.
            If result.Trim <> "" Then
                Column.Caption = result
                GridView1.Columns(Column.FieldName).Caption = result
            End If
        End If
    End Sub

    Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Two left clicks open the edit form for the focused row, which the grid has already
            ' moved to the clicked row.
            If e.Clicks = 2 Then
                Dim MyRow As Object = GridView1.GetFocusedRow()
                BISGlobalFunction.EditPurchaseRequisitionForm(MyRow)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Holds the requisition from the last right-click; it keeps that value until the next
    ''' right-click and is read by the history menu item.
    ''' </summary>
    Private Acchis As ZENTAVIO.PurchaseRequisition
    Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim MyRow As Object = GridView1.GetFocusedRow()
            ' Rows are converted the same way as elsewhere in this page, from DataRow, DataRowView
            ' or an entity, so the context menu always works with a PurchaseRequisition.
            If TypeOf MyRow Is DataRow Then
                Dim x As DataRow = MyRow
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.PurchaseRequisition)(x)
            ElseIf TypeOf MyRow Is DataRowView Then
                Dim x As DataRowView = MyRow
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.PurchaseRequisition)(x.Row)
            Else
                Acchis = MyRow
            End If

            ' The context menu opens at the click position only when a requisition was found, so
            ' right-clicking where there is no row shows nothing.
            If Acchis IsNot Nothing Then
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
        MainForm.SelectAll(SelectAllCheckBox.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.PurchaseRequisition
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Each date change reloads at once; the pickers are disabled while the date filter is off, so
    ''' they can only trigger reloads while the filter is active.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The checkbox turns the pickers on or off along with the filter, then reloads so the grid
        ' matches the new state.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' History is shown for the requisition stored by the last right-click, not for the
        ' currently focused row.
        If Acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If

    End Sub

    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Copying needs an explicit selection; a row that is only focused is not enough.
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        Dim ls As New List(Of Object)
        For Each I As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(I) Then Continue For
            Dim met As Object = GridView1.GetRow(I)
            If TypeOf met Is DataRow Then
                ls.Add(SQL.ConvertToObject(Of ZENTAVIO.PurchaseRequisition)(DirectCast(met, DataRow)))
            ElseIf TypeOf met Is DataRowView Then
                ls.Add(SQL.ConvertToObject(Of ZENTAVIO.PurchaseRequisition)(DirectCast(met, DataRowView).Row))
            Else
                ls.Add(DirectCast(met, ZENTAVIO.PurchaseRequisition))
            End If
        Next
        ' The import dialog receives the selected requisitions and the PurchaseRequisition import
        ' type; the selection is cleared only when the dialog returns OK, and the form is disposed
        ' either way.
        Dim m As New ImportForm2
        m.SelectedObject = ls
        m.ImportType = ImportForm2.Type.PurchaseRequisition
        If m.ShowDialog = DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        m.Dispose()
    End Sub
End Class
