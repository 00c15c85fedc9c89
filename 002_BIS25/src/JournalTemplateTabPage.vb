' Shows journal template records in a DevExpress grid on a form that serves as a tab page of the
' main window, and lets the user filter, create, edit, delete, print and save them. The grid is
' loaded from SQL.SelectTable in RefreshData, which then reapplies the quick filter and pushes the
' row count into status labels that belong to MainForm and are shared by every page. Toolbar
' buttons, grid events and the column header menu all route into the TabPageInterface members
' declared here. Each menu item carries its target GridColumn in Tag, and its handler reads the
' column back from there. The row last right-clicked is kept in a field so the history menu item
' can act on it later.
Imports System.ComponentModel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Linq
Public Class JournalTemplateTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface

    ''' <summary>
    ''' Does nothing until the grid's window handle exists, so calls made before the form is shown
    ''' are ignored. After a new binding it reapplies the filter text, so the grid does not show
    ''' unfiltered rows. The loading and ready status messages are skipped while the application is
    ''' initializing.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            ' Replaces the whole data source with a fresh query result, so edits made elsewhere
            ' show up here only after this call.
            GridControl1.DataSource = SQL.SelectTable(Of JournalTemplate)()
            GridControl1.RefreshDataSource()
            ' QuickFilter also calls SetInfo, so the row count in the status bar matches the new
            ' data.
            QuickFilter()
            If Not IsInitializing Then GlobalModule.SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' The form disposes itself on close, so a closed page must not be reused or shown again.
    ''' </summary>
    Private Sub AreaTabPage_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub


    ''' <summary>
    ''' Focus and activation both refresh the shared status labels, so they show this page's count
    ''' again after another page has written to them.
    ''' </summary>
    Private Sub AreaTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' The RefreshWhenQuickFilter setting decides whether filtering reloads the data first or only
    ''' filters the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter = True Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' Applies the text in FilterMultiTypeTextBox to GridView1 through MainForm's filter logic.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''Untuk menampilkan info load 
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts only the data rows that pass the current filter. For example, 120
        ' templates with a filter that matches 7 show "Count: 7".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Only one of the two text-box handlers acts, depending on PressEnterToSearch: when it is
        ' True only the Enter key filters, and when it is False every text change filters.
        If MySettings.PressEnterToSearch = True Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    Private Sub FastDataListView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As System.Object, e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub AreaTabPage_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        ' The toolbar is trimmed to the user's rights for this module. Hiding a button does not
        ' block the action, so DeleteObject checks the rights again itself.
        If SQL.CanDelete(Me.thisModule) = False Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(Me.thisModule)
        EditToolStripButton.Visible = SQL.CanUpdate(Me.thisModule)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        ' With AddNewColumns on, columns that are in the grid but missing from an older saved
        ' layout file still appear after RestoreLayout.
        GridView1.OptionsLayout.Columns.AddNewColumns = True
        ' The grid is bound before the layout is restored, so the data source's columns already
        ' exist when the saved layout is applied to them.
        RefreshData()

        AddColumn(GridView1)

        ' A saved layout file takes precedence. Only when no file exists are the default hidden
        ' columns and captions applied.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        ' Binds again after the list view and toolbar settings from MainForm have been applied.
        RefreshData()
        setDefaultGridview(GridView1)


    End Sub


    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' IsFromKeyPress picks which rows are deleted. From the keyboard, the selected rows are used,
    ''' or the focused row when nothing is selected. From the button, only the selected rows are
    ''' used. Access to the module and delete rights are both checked first, and an empty grid exits
    ''' without any prompt.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(Me.thisModule) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(Me.thisModule) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If
        ' The confirmation appears only when there is something to delete. If nothing is selected
        ' or focused, no prompt is shown, the lists below stay empty, and the SQL delete is
        ' skipped.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim IsSuccessfullDelete As Boolean = False
        Dim dataRowHandles As New List(Of Object)

        If IsFromKeyPress = True Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each RowHandle As Integer In GridView1.GetSelectedRows()

                    ' Group rows are headers of groupings, not records, so they are left out of
                    ' the delete list.
                    If GridView1.IsGroupRow(RowHandle) Then Continue For
                    dataRowHandles.Add(GridView1.GetRow(RowHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then dataRowHandles.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each RowHandle As Integer In GridView1.GetSelectedRows()

                If GridView1.IsGroupRow(RowHandle) Then Continue For
                dataRowHandles.Add(GridView1.GetRow(RowHandle))
            Next
        End If

        Dim myList As New List(Of JournalTemplate)

        For Each RowData In dataRowHandles

            ' The loading status is set inside the loop, once per row. The ready status below is
            ' set once, whether or not the delete succeeded.
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            Dim DeletedObject As JournalTemplate = Nothing

            ' The grid row can be a DataRowView, a DataRow or an object, depending on the data
            ' source. Each form is turned into a JournalTemplate before the list is passed to the
            ' stored-procedure delete.
            If TypeOf RowData Is DataRowView Then
                DeletedObject = LinQDataset.DataRowToObject(Of JournalTemplate)(CType(RowData, DataRowView).Row)
            ElseIf TypeOf RowData Is DataRow Then
                DeletedObject = LinQDataset.DataRowToObject(Of JournalTemplate)(CType(RowData, DataRow))
            Else
                DeletedObject = RowData
            End If

            myList.Add(DeletedObject)
        Next
        ' The list is created above and is never Nothing. The count test is what skips the SQL
        ' call when no rows were gathered.
        If myList IsNot Nothing AndAlso myList.Count > 0 Then
            Dim ErrNum As XElement = Nothing
            If SQL.DeleteJournalTemplateWithSP(myList, ErrNum, True) Then
                IsSuccessfullDelete = True
            End If
        End If
        GlobalModule.SetStatusReady()
        ' The grid is reloaded only after a successful delete, so on failure the rows stay visible
        ' as they were.
        If IsSuccessfullDelete Then RefreshData()


    End Sub

    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click

        DeleteObject(False)
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Opens the edit form for each selected non-group row and unselects the row after it. With no
    ''' selection, nothing happens.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each RowHandle As Integer In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(RowHandle) Then Continue For
            EditJournalTemplateForm(GridView1.GetRow(RowHandle))
            GridView1.UnselectRow(RowHandle)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewJournalTemplate()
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
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub
    ''' <summary>
    ''' The caption picks the click handler: the freeze left, freeze right and unfreeze captions map
    ''' to their own handlers, and any other caption, such as the rename caption, maps to
    ''' RenameHeader. Tag holds the column so the handler knows which column was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menu As DevExpress.Utils.Menu.DXMenuItem = Nothing

        Select Case Caption
            Case freezeLeftCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        menu.Tag = Column
        Return menu
    End Function
    ''' <summary>
    ''' Reads the column from the menu item's Tag and pins it to the left edge of GridView1.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        'if sender is DXMenuItem then
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag
            SetFreezeLeft(GridView1, col)
        End If
    End Sub

    ''' <summary>
    ''' Reads the column from the menu item's Tag and passes it to BISGlobalFunction.UnFreeze to
    ''' release it from a fixed edge.
    ''' </summary>
    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        'if sender is DXMenuItem then
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag
            BISGlobalFunction.UnFreeze(GridView1, col)
        End If
    End Sub
    ''' <summary>
    ''' Reads the column from the menu item's Tag and pins it to the right edge of GridView1.
    ''' </summary>
    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag
            SetFreezeRight(GridView1, col)
        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat

        Dim menu As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)

        menu.Tag = Column
        Return menu
    End Function
    ''' <summary>
    ''' Adds items only to the column header menu, and only when a column was clicked. Every column
    ''' gets rename, change type and add column. Remove appears only for unbound expression columns,
    ''' and Format only for DateTime, Integer, Decimal and Byte columns. A column fixed left or
    ''' right gets Unfreeze; any other column gets both freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim Menu As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)

            If Menu.Column IsNot Nothing Then
                'menu Rename
                Menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, Menu.Column))
                Dim dxChangeColumn As DevExpress.Utils.Menu.DXMenuItem
                dxChangeColumn = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                dxChangeColumn.Tag = Menu.Column
                Menu.Items.Add(dxChangeColumn)


                'add Column and remove FIeld
                Menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, Menu.Column))

                If IsFieldUnboundExpression(Menu.Column) Then
                    Menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, Menu.Column))
                End If
                If Menu.Column.ColumnType = GetType(DateTime) Or Menu.Column.ColumnType = GetType(Integer) Or Menu.Column.ColumnType = GetType(Decimal) Or _
               Menu.Column.ColumnType = GetType(Byte) Then
                    Menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, Menu.Column))
                End If

                If Menu.Column.Fixed = FixedStyle.Left Or Menu.Column.Fixed = FixedStyle.Right Then
                    Menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, Menu.Column))
                Else
                    Menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, Menu.Column))
                    Menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, Menu.Column))

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads after changing the column type, so the rows are bound again under the changed
    ''' column.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column carried in the menu item's Tag from GridView1; a missing Tag is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then


            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag
            If col IsNot Nothing Then
                GridView1.Columns.Remove(col)
            End If
        End If

    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField

        Dim menu As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        menu.Tag = Column
        Return menu

    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn

        Dim menu As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        menu.Tag = Column
        Return menu

    End Function
    ''' <summary>
    ''' Passes the column from the menu item's Tag to BISGlobalFunction.AddUnboundColumn.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then


            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As GridColumn = dxMenu.Tag
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub
    ''' <summary>
    ''' Asks the user for a format string and picks the format type from the column's data type:
    ''' DateTime gets DateTime formatting, and Integer, Decimal or Byte get Numeric. Any other type
    ''' keeps None.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag

            Dim FormatTypeString As String = FormatColumnResult(col)
            Dim type As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If col.ColumnType = GetType(DateTime) Then
                type = DevExpress.Utils.FormatType.DateTime
            ElseIf col.ColumnType = GetType(Integer) Or _
                                col.ColumnType = GetType(Decimal) Or _
                                col.ColumnType = GetType(Byte) Then
                type = DevExpress.Utils.FormatType.Numeric
            End If

            col.DisplayFormat.FormatType = type
            col.DisplayFormat.FormatString = FormatTypeString
            ' Also sets the format string on the column that GridView1 holds under the same field
            ' name.
            GridView1.Columns(col.FieldName).DisplayFormat.FormatString = FormatTypeString

        End If
    End Sub
    ''' <summary>
    ''' Used both when loading, to check for and restore a saved layout, and by SaveLayout, so both
    ''' read and write the same file.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "JournalTemplateTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer leaves the caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then


            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag
            Dim Result As String = RenameColumnResult(col)
            If Result.Trim <> "" Then
                col.Caption = Result
                GridView1.Columns(col.FieldName).Caption = Result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every cell click, because GridView1_RowCellClick forwards all clicks here. It acts
    ''' only on a left-button click with a click count of 2, and opens the focused row in the edit
    ''' form.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim ObjectRow As Object = GridView1.GetFocusedRow
                EditJournalTemplateForm(ObjectRow)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Holds the record of the row last right-clicked. It is set only in RowcellRightClick and read
    ''' by the history menu item, so it keeps its value until the next right click.
    ''' </summary>
    Dim acchis As JournalTemplate = Nothing
    ''' <summary>
    ''' Turns the focused row into a JournalTemplate, whether the row is a DataRow, a DataRowView or
    ''' an object. The context menu is shown at the click point only when a record was obtained.
    ''' </summary>
    Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim objectRow As Object = GridView1.GetFocusedRow
            If TypeOf objectRow Is DataRow Then
                Dim row As DataRow = objectRow
                acchis = SQL.ConvertToObject(Of JournalTemplate)(row)
            ElseIf TypeOf objectRow Is DataRowView Then
                Dim row As DataRowView = objectRow
                acchis = SQL.ConvertToObject(Of JournalTemplate)(row.Row)
            Else
                acchis = objectRow
            End If
            If acchis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)

    End Sub

    ''' <summary>
    ''' Identifies this page's module for the insert, update and delete checks made on load and when
    ''' deleting.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.JournalTemplate
        End Get
    End Property


    ''' <summary>
    ''' Both handlers receive every click, and each one checks the mouse button itself, so left
    ''' double clicks edit and right clicks open the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Every key press in the grid is passed to BISGlobalFunction.SelectCellBySpace.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Does nothing until a row has been right-clicked, because the record comes from the last
        ' right click.
        If acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(acchis)
        End If
    End Sub
End Class
