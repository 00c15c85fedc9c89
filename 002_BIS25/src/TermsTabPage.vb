' Shows Term records in a grid loaded through SQL.SelectTable and lets the user filter, create,
' edit, delete, print and save them, with the grid layout kept in an XML file. Load checks module
' permissions to hide buttons, loads the data, then restores a saved layout or falls back to
' default column hiding. Filtering runs on every text change or only on Enter, depending on
' MySettings.PressEnterToSearch, and may reload the data first when RefreshWhenQuickFilter is set.
' Deletion gathers the chosen rows, converts each to a Term and sends them to one stored-procedure
' call, reloading only if that call succeeds. The column header menu gains rename, type change,
' unbound column, format and freeze items, and each item carries its target column in its Tag.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Public Class TermsTabPage : Implements TabPageInterface

    ''' <summary>
    ''' Term taken from the focused row on the last right-click. HistoryUbahToolStripMenuItem_Click
    ''' reads it, so it keeps that value until the next right-click replaces it, and it becomes
    ''' Nothing if that click had no focused row.
    ''' </summary>
    Private Acchis As Term

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Disposes the page as soon as it starts closing.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both rewrite the main form's shared status labels, so they show this
    ''' page's row count again after another page has used them.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Replaces the grid's data source with a fresh Term table and then reapplies the current
    ''' filter text, so a reload keeps the user's filter. Calls made before the grid's handle exists
    ''' do nothing.
    ''' </summary>
    Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' Status bar changes are skipped while IsInitializing is set.
            If Not IsInitializing Then SetStatusLoading()
            GridControl1.DataSource = SQL.SelectTable(Of Term)(Nothing)
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter set, each filter first reloads from the database, and
        ' RefreshData applies the filter itself. Otherwise only the rows already loaded are
        ' filtered.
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
        ' DataRowCount counts only the data rows that pass the active filter, so after QuickFilter
        ' the label shows the filtered count, not the table size.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch set, filtering waits for Enter (ChrW(Keys.Enter) is the
        ' carriage-return character). The TextChanged handler below covers the opposite setting,
        ' so only one of the two handlers filters for any keystroke.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As System.Object, e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Private Sub MembersTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Delete is hidden only when CanDelete returns AuthorizeType._False. New and Edit take the
        ' Boolean results of CanInsert and CanUpdate directly.
        If SQL.CanDelete(thisModule, ObjectTypes.Transaksi) = AuthorizeType._False Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Transaksi)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Transaksi)

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetFormIcon(Me)
        SetButtonBackColor()
        ' Data is loaded before the column steps below, so they run on a grid whose data source is
        ' already set.
        RefreshData()

        AddColumn(GridView1)
        ' A saved layout file takes precedence. DefaultHideColumn runs only when no file exists
        ' yet, and it is empty in this page.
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

    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' IsFromKeyPress chooses the rows: from the Delete key, selected rows are used, with the
    ''' focused row as a fallback when nothing is selected; from the toolbar button, only selected
    ''' rows are used. Both the module check and the delete permission must pass before anything
    ''' else happens.
    ''' </summary>
    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Transaksi) Then
            ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Transaksi) = AuthorizeType._False Then
            ShowNoAccess()
            Exit Sub
        End If
        ' An empty grid exits before any prompt. The prompt appears only when a row is selected or
        ' focused, and answering No exits with nothing deleted.
        If GridView1.DataRowCount = 0 Then Exit Sub
        If GridView1.SelectedRowsCount > 0 Or (Not GridView1.GetFocusedRow Is Nothing) Then
            If ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim needRefresh = False

        'Object to Delete
        Dim ListOfObject As New List(Of Object)
        If IsFromKeyPress Then
            '--------Using Space------------
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each iRow In GridView1.GetSelectedRows
                    ' Group rows are skipped because they hold no record.
                    If GridView1.IsGroupRow(iRow) Then Continue For
                    ListOfObject.Add(GridView1.GetRow(iRow))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then ListOfObject.Add(GridView1.GetFocusedRow)
            End If
            '--------End Using Space------------
        Else
            '--------Using Selected Rows------------
            For Each iRow In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(iRow) Then
                    ListOfObject.Add(GridView1.GetRow(iRow))
                End If
            Next
            '--------End Using Selected Rows------------
        End If
        '----------- Convert RowObject To Table Object--------------
        Dim ListOfTransObject As New List(Of Term)
        ' Each grid row object becomes a Term. A DataRowView is unwrapped to its Row, and a
        ' DataRow is converted directly, both through LinQDataset.DataRowToObject. Any other
        ' object is assigned as-is, on the assumption that it already is a Term.
        For Each ro In ListOfObject
            ' The loading status is set again for every row. It is reset only once, after the
            ' delete.
            SetStatusLoading()
            Dim tObject As Term = Nothing
            If TypeOf ro Is DataRowView Then
                tObject = LinQDataset.DataRowToObject(Of Term)(DirectCast(ro, DataRowView).Row)
            ElseIf TypeOf ro Is DataRow Then
                tObject = LinQDataset.DataRowToObject(Of Term)(DirectCast(ro, DataRow))
            Else
                tObject = ro
            End If
            ListOfTransObject.Add(tObject)
        Next


        ' DELETE procedure
        If Not ListOfTransObject Is Nothing AndAlso ListOfTransObject.Count > 0 Then
            ' All collected Terms go to one DeleteTermWithSP call. The grid reloads only when that
            ' call returns True, so a failed delete leaves the current rows on screen.
            If SQL.DeleteTermWithSP(ListOfTransObject, Nothing, True) Then needRefresh = True
        End If

        SetStatusReady()
        If needRefresh Then
            RefreshData()
        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens EditTermsForm for each selected non-group row in turn and unselects each one after its
    ''' form returns. GetSelectedRows is read once before the loop, so unselecting rows does not
    ''' disturb the iteration.
    ''' </summary>
    Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each iRow In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(iRow) Then Continue For
            EditTermsForm(GridView1.GetRow(iRow))
            GridView1.UnselectRow(iRow)
        Next
    End Sub
    Sub Save() Implements TabPageInterface.Save
        ' IsMultiSelect is passed so the shared Save routine knows whether the view allows several
        ' selected rows.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewTerm()
    End Sub
    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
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
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers. Each checks the mouse button itself, so a left
    ''' double-click edits and a right-click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' The Delete key uses the key-press mode, which can fall back to the focused row.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub


    Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Maps a menu caption to its handler. Any caption other than the three freeze captions,
    ''' including DxItemMenuRenameName, reaches RenameHeader through Case Else. The column goes into
    ''' Tag so the handler knows which column to act on.
    ''' </summary>
    Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim xMenu As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                xMenu = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                xMenu = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                xMenu = New DXMenuItem(Caption, AddressOf unFreezeColumn)
            Case Else
                xMenu = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        xMenu.Tag = Column
        Return xMenu
    End Function
    ''' <summary>
    ''' Each freeze handler reads its column back from the menu item's Tag and ignores senders that
    ''' are not DXMenuItem.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim xMenu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim column As GridColumn = DirectCast(xMenu.Tag, GridColumn)
            SetFreezeLeft(GridView1, column)
        End If
    End Sub
    Private Sub unFreezeColumn(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim xMenu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim column As GridColumn = DirectCast(xMenu.Tag, GridColumn)
            UnFreeze(GridView1, column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim xMenu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim column As GridColumn = DirectCast(xMenu.Tag, GridColumn)
            SetFreezeRight(GridView1, column)
        End If
    End Sub

    Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' Builds the format menu item wired to FormatColumn, with the column stored in Tag.
    ''' </summary>
    Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim xMenu As New DXMenuItem(Caption, AddressOf FormatColumn)
        xMenu.Tag = Column
        Return xMenu
    End Function
    ''' <summary>
    ''' Acts only on column header menus that belong to a column. For example, an unfixed Decimal
    ''' column gets rename, change type, add column, format, freeze left and freeze right, plus
    ''' remove when it is an unbound-expression column. A column already fixed left or right gets
    ''' Unfreeze instead of the two freeze items.
    ''' </summary>
    Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim columnMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Not columnMenu.Column Is Nothing Then
                columnMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, columnMenu.Column))
                Dim xMenuChangeColumnType As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                xMenuChangeColumnType.Tag = columnMenu.Column
                columnMenu.Items.Add(xMenuChangeColumnType)

                columnMenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, columnMenu.Column))
                ' The remove item is offered only for unbound-expression columns and is wired to
                ' RemoveField.
                If IsFieldUnboundExpression(columnMenu.Column) Then
                    columnMenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, columnMenu.Column))
                End If

                ' Formatting is offered only for DateTime, Integer, Decimal and Byte columns, the
                ' same types FormatColumn maps to a FormatType.
                If columnMenu.Column.ColumnType = GetType(DateTime) Or columnMenu.Column.ColumnType = GetType(Integer) Or columnMenu.Column.ColumnType = GetType(Decimal) Or columnMenu.Column.ColumnType = GetType(Byte) Then
                    columnMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, columnMenu.Column))
                End If
                If columnMenu.Column.Fixed = FixedStyle.Left Or columnMenu.Column.Fixed = FixedStyle.Right Then
                    columnMenu.Items.Add(CreateDXMenuItem(unFreezeCaption, columnMenu.Column))
                Else
                    columnMenu.Items.Add(CreateDXMenuItem(freezeLeftCaption, columnMenu.Column))
                    columnMenu.Items.Add(CreateDXMenuItem(freezeRightCaption, columnMenu.Column))

                End If
            End If
        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        ' Reloads the data after the column type changes so the grid shows the rows under the new
        ' type.
        RefreshData()
    End Sub
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim xMenu As DXMenuItem = DirectCast(sender, DXMenuItem)

            Dim column As GridColumn = DirectCast(xMenu.Tag, GridColumn)
            ' A menu item whose Tag holds no column does nothing.
            If Not column Is Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim xMenuRemoveColumn As New DXMenuItem(Caption, AddressOf RemoveField)
        xMenuRemoveColumn.Tag = Column
        Return xMenuRemoveColumn
    End Function
    Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim xMenuRemoveColumn As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        xMenuRemoveColumn.Tag = Column
        Return xMenuRemoveColumn
    End Function
    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim xMenu As DXMenuItem = DirectCast(sender, DXMenuItem)

            Dim column As GridColumn = DirectCast(xMenu.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim xMenu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim column As GridColumn = DirectCast(xMenu.Tag, GridColumn)
            ' FormatColumnResult supplies the format string. The FormatType follows the column
            ' type: DateTime gives DateTime, Integer, Decimal or Byte give Numeric, and any other
            ' type gives None.
            Dim s As String = FormatColumnResult(column)
            Dim type As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType = GetType(DateTime) Then
                type = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType = GetType(Integer) Or column.ColumnType = GetType(Decimal) Or column.ColumnType = GetType(Byte) Then
                type = DevExpress.Utils.FormatType.Numeric
            End If

            column.DisplayFormat.FormatType = type
            column.DisplayFormat.FormatString = s
            ' Writes the same format string through the view's column looked up by FieldName.
            GridView1.Columns.Item(column.FieldName).DisplayFormat.FormatString = s

        End If
    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined without a separator, so it must already end with one for the
            ' file to land inside that folder.
            Return LayoutFolder & "TermsTabPage.xml"
        End Get
    End Property


    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

    End Sub

    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim xMenu As DXMenuItem = DirectCast(sender, DXMenuItem)

            Dim column As GridColumn = DirectCast(xMenu.Tag, GridColumn)
            Dim s As String = RenameColumnResult(column)
            ' A blank or whitespace-only answer leaves the caption unchanged.
            If Not (s.Trim = "") Then
                column.Caption = s
                GridView1.Columns.Item(column.FieldName).Caption = s
            End If
        End If
    End Sub
    Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Reached from RowCellClick. Only a left click with Clicks = 2 opens the focused row in
        ' EditTermsForm.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim ro As Object = GridView1.GetFocusedRow
                EditTermsForm(ro)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts the focused row to a Term with SQL.ConvertToObject: a DataRow directly, a
    ''' DataRowView through its Row, and anything else as-is. It stores the result in Acchis and
    ''' shows the context menu at the click position only when a Term was obtained.
    ''' </summary>
    Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim ro As Object = GridView1.GetFocusedRow()
            If TypeOf (ro) Is DataRow Then
                Dim dr As DataRow = ro
                Acchis = SQL.ConvertToObject(Of Term)(dr)
            ElseIf TypeOf (ro) Is DataRowView Then
                Dim drv As DataRowView = ro
                Acchis = SQL.ConvertToObject(Of Term)(drv.Row)
            Else
                Acchis = ro
            End If
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule() As BISFramework.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' This module value is what every permission check on this page is made against.
            Return BISFramework.Query.ModuleItemTypes.Terms
        End Get
    End Property
    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Every key-down on the grid is passed to SelectCellBySpace, which gets the key event to
        ' act on.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the data log history only for the Term captured on the last right-click.
        If Not Acchis Is Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub
End Class
