' Shows Recurring records in a DevExpress grid and lets the user filter, print, edit, create and
' delete them. The grid is loaded through SQL.SelectTable and narrowed by the shared MainForm
' quick filter. The New, Edit and Delete buttons are shown or hidden by the module permissions for
' thisModule. Deletes and edits read the selected grid rows, which can be DataRowView, DataRow or
' Recurring, and turn them into Recurring objects. A right-click stores the focused record in
' AccHis, and the history menu items then use it. The column header menu builds DXMenuItems that
' carry their GridColumn in Tag, and each handler reads the column back from Tag.
Imports IxroRel
Imports IxroRel.AdoNetOOP.SQLFramework
Imports IxroRel.AdoNetOOP
Imports IxroRel.Linq
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Utility
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base

Public Class RecurringTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Holds the Recurring record from the last right-click. Only RowcellRightClick sets it, and
    ''' the two history menu handlers read it, so it keeps the earlier record (or Nothing) until the
    ''' next right-click.
    ''' </summary>
    Dim AccHis As Recurring = Nothing

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Leaves the data source unset for any call made before the grid has a window handle.
        If Not GridControl1.IsHandleCreated Then Exit Sub

        ' While IsInitializing is set, both status-bar updates are skipped. The two checks match,
        ' so a loading status is never left without its ready status.
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        ' Replaces the whole data source, so the filter text has to be applied again to the new
        ' rows. The next call does that.
        GridControl1.DataSource = SQL.SelectTable(Of Recurring)(Nothing)

        QuickFilter()

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes the grid together with its multi-select flag; Print below does the same.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub RecurringTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the status-bar count, so the count matches this page when
    ''' the user switches back to it.
    ''' </summary>
    Private Sub RecurringTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub RecurringTabPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Delete is hidden only when CanDelete returns AuthorizeType.No. New and Edit visibility
        ' are set straight from the CanInsert and CanUpdate results.
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.No Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Module)

        SetButtonBackColor()

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetFormIcon(Me)

        ' Data is loaded before the column steps run, so AddColumn, the layout restore and
        ' RenameColumn act on a grid that already has its data source. AddColumn,
        ' DefaultHideColumn and RenameColumn have empty bodies in this class.
        RefreshData()

        AddColumn(GridView1)

        ' A saved layout file at LayoutName is used when it exists; otherwise the default column
        ' hiding runs.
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
        ' With RefreshWhenQuickFilter on, filtering reloads from the database, and RefreshData
        ' then calls QuickFilter itself. With it off, only the rows already loaded are filtered.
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
        ' DataRowCount counts the data rows left after filtering. For example, 40 loaded rows
        ' narrowed to 5 by the filter show "Count: 5".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' This handler and the TextChanged handler below split on PressEnterToSearch, so only one
        ' of them calls Filter for a given setting.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(Keys.Enter) Then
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

    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Checks run in order: module access, then delete permission, then a non-empty grid. Any
        ' failed check returns before anything is collected.
        If Not SQL.HasModule(thisModule, ObjectTypes.Module) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GridView1.DataRowCount > 0 Then
            Exit Sub
        End If
        ' The confirmation appears only when a row is selected or focused. If neither is true, no
        ' prompt is shown, the collected list stays empty and nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow Is Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim IsSucces As Boolean = False
        Dim ids As New List(Of Object)

        ' From the Delete key, selected rows are used, and the focused row is used only when
        ' nothing is selected. From the toolbar button, only selected rows count, so a row that is
        ' focused but not selected is left alone.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i In GridView1.GetSelectedRows
                    ' Group rows carry no record and are skipped.
                    If GridView1.IsGroupRow(i) Then
                        Continue For
                    End If
                    ids.Add(GridView1.GetRow(i))
                Next
            ElseIf GridView1.GetFocusedRow IsNot Nothing Then
                ids.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each intRow As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(intRow) Then
                    ids.Add(GridView1.GetRow(intRow))
                End If
            Next
        End If

        Dim lst As New List(Of Recurring)
        For Each row In ids
            Dim data As Recurring
            ' The loading status is set on every pass through the loop, not once before it.
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            data = Nothing

            ' DataRowView and DataRow rows are mapped to Recurring through LinQDataset. Any other
            ' row object is cast directly to Recurring.
            If TypeOf row Is DataRowView Then
                data = LinQDataset.DataRowToObject(Of Recurring)(DirectCast(row, DataRowView).Row)
            ElseIf TypeOf row Is DataRow Then
                data = LinQDataset.DataRowToObject(Of Recurring)(DirectCast(row, DataRow))
            Else
                data = DirectCast(row, Recurring)
            End If

            lst.Add(data)
        Next

        ' Skips the stored-procedure call when no rows were collected. The grid is reloaded only
        ' when DeleteRecurringWithSP returns True.
        If lst IsNot Nothing AndAlso lst.Count > 0 Then
            If SQL.DeleteRecurringWithSP(lst, Nothing, True) Then
                IsSucces = True
            End If

        End If

        ' The ready status is set whether or not the delete succeeded, without the IsInitializing
        ' check that RefreshData uses.
        SetStatusReady()
        If IsSucces Then
            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected
        ' Each selected non-group row opens its edit form and is then unselected, so calling this
        ' again does not reopen the same rows.
        For Each i As Integer In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(i) Then
                Continue For
            End If
            EditRecurringForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewRecurring()
    End Sub

    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub HistoryToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HistoryToolStripMenuItem.Click
        ' History uses the record from the last right-click, which may differ from the row that is
        ' focused now.
        If AccHis IsNot Nothing Then
            DataRecurringHistory(AccHis)
        End If

    End Sub

    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

#Region "Gridview Settings"
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers. Each checks the mouse button itself, so a left
        ' double-click opens the editor and a right-click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' The Delete key takes the keyboard path of DeleteObject, which falls back to the focused
        ' row.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
        Return
    End Sub

    Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Captions that match the freeze or unfreeze constants get those handlers. Any other caption,
    ''' including the rename caption, is wired to RenameHeader. The column goes in Tag so the
    ''' handler knows which column was clicked.
    ''' </summary>
    Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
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
    ''' Reads the target column back from the Tag set by CreateDXMenuItem; senders that are not a
    ''' DXMenuItem are ignored. freezeRight and unFreeze work the same way.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim col As GridColumn = MenuItem.Tag
            SetFreezeLeft(GridView1, col)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim col As GridColumn = MenuItem.Tag
            BISGlobalFunction.UnFreeze(GridView1, col)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim col As GridColumn = MenuItem.Tag
            SetFreezeRight(GridView1, col)
        End If
    End Sub

    Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn


    End Sub

    ''' <summary>
    ''' Every format item is wired to FormatColumn, with the column in Tag.
    ''' </summary>
    Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat

        Dim MenuItem As DXMenuItem = New DXMenuItem(Caption, AddressOf FormatColumn)

        MenuItem.Tag = Column


        Return MenuItem
    End Function

    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only header menus for a real column get items: rename, change type and add column;
        ' remove, only for unbound-expression columns; format, only for Date, Integer, Decimal and
        ' Byte columns. The last is unfreeze for a column fixed left or right, and both freeze
        ' options otherwise.
        If e.MenuType = GridMenuType.Column Then
            Dim ColumnMenu As GridViewColumnMenu = e.Menu
            If Not ColumnMenu.Column Is Nothing Then
                ColumnMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, ColumnMenu.Column))

                Dim itemCols As DXMenuItem
                itemCols = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                itemCols.Tag = ColumnMenu.Column
                ColumnMenu.Items.Add(itemCols)


                '' Add Column
                ColumnMenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, ColumnMenu.Column))


                '' Remove Unbound Column
                If IsFieldUnboundExpression(ColumnMenu.Column) Then
                    ColumnMenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, ColumnMenu.Column))

                End If

                If ColumnMenu.Column.ColumnType = GetType(Date) Or ColumnMenu.Column.ColumnType = GetType(Integer) Or ColumnMenu.Column.ColumnType = GetType(Decimal) Or ColumnMenu.Column.ColumnType = GetType(Byte) Then
                    ColumnMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, ColumnMenu.Column))
                End If
                If ColumnMenu.Column.Fixed = FixedStyle.Left Or ColumnMenu.Column.Fixed = FixedStyle.Right Then
                    ColumnMenu.Items.Add(CreateDXMenuItem(unFreezeCaption, ColumnMenu.Column))
                Else
                    ColumnMenu.Items.Add(CreateDXMenuItem(freezeLeftCaption, ColumnMenu.Column))
                    ColumnMenu.Items.Add(CreateDXMenuItem(freezeRightCaption, ColumnMenu.Column))
                End If

            End If

        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        ' After a column type change the data is reloaded, so the grid shows values under the new
        ' type.
        RefreshData()
    End Sub


    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim AccCol As GridColumn = MenuItem.Tag
            ' Does nothing when the menu item carries no column.
            If Not AccCol Is Nothing Then
                GridView1.Columns.Remove(AccCol)
            End If
        End If
        Return

    End Sub

    Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim MenuItem As DXMenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim MenuItem As DXMenuItem = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    ''' <summary>
    ''' Passes the column taken from Tag to the shared AddUnboundColumn routine.
    ''' </summary>
    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim col As GridColumn = MenuItem.Tag
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub

    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim Column As GridColumn = MenuItem.Tag
            Dim formatString As String = FormatColumnResult(Column)

            Dim columnFormatType As FormatType = FormatType.None
            ' Date maps to DateTime, and Integer, Decimal and Byte map to Numeric; other types
            ' keep None. The format string is set both on the tagged column and on the GridView1
            ' column with the same FieldName.
            If Column.ColumnType = GetType(Date) Then
                columnFormatType = FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                columnFormatType = FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = columnFormatType
            Column.DisplayFormat.FormatString = formatString
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = formatString

        End If
    End Sub

#End Region

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The layout folder is joined to the file name without a separator being added.
            Return LayoutFolder & "RecurringTabPage.xml"
        End Get

    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader

        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim col As GridColumn = MenuItem.Tag
            Dim newName As String = RenameColumnResult(col)
            ' A blank or whitespace-only result leaves the caption unchanged; otherwise both the
            ' tagged column and the GridView1 column with the same FieldName are renamed.
            If newName.Trim <> "" Then
                col.Caption = newName

                GridView1.Columns(col.FieldName).Caption = newName
            End If

        End If


    End Sub

    Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A left click with a click count of 2 opens the editor for the focused row, not the
            ' row given in the event arguments.
            If e.Clicks = 2 Then
                Dim row = GridView1.GetFocusedRow
                EditRecurringForm(row)
            End If
        End If
    End Sub

    Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim row = GridView1.GetFocusedRow
            ' The focused row is turned into a Recurring the same way as in DeleteObject, but
            ' through SQL.ConvertToObject. The menu opens at the click point only when that gives
            ' a record.
            If TypeOf row Is DataRow Then
                AccHis = SQL.ConvertToObject(Of Recurring)(CType(row, DataRow))
            ElseIf TypeOf row Is DataRowView Then
                AccHis = SQL.ConvertToObject(Of Recurring)(CType(row, DataRowView).Row)
            Else
                AccHis = CType(row, Recurring)
            End If
            If AccHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub
    Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll
        ' Passes the checkbox state, so checking selects all rows and unchecking clears the
        ' selection through MainForm.
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.RecurringTabPage
        End Get

    End Property

    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Key-down events go to SelectCellBySpace so the checkbox selector column can be toggled
        ' from the keyboard.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the change log for the record from the last right-click, when there is one.
        If AccHis IsNot Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub
End Class
