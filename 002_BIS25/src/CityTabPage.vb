' Shows every City record in a DevExpress grid and lets the user filter, delete, edit, create,
' print and save rows, within the rights that SQL grants for the City module. On Load, permissions
' decide which toolbar buttons are visible; the data is loaded; then either the saved layout file
' is restored or the default column steps run. Any change to the data (a refresh, a successful
' delete, a column type change) goes through RefreshData. RefreshData reloads the whole table and
' then re-applies the filter text, so the grid and the status-bar count stay in step. The column
' header menu builds DXMenuItems that carry their target GridColumn in Tag, and the shared
' handlers read it back from there. A right-click stores the clicked row as a City in CategoryHis,
' which the history menu item later uses.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports IxroRel.Linq
Imports IxroRel.Control
Imports BIS.Query
Imports ZENTAVIO.AlriVio.Util
Imports ZENTAVIO.AlriVio.CustomSetting
Imports BIS.My
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.ExportFramework
Imports CalcEngine
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Data
Imports GarvaRia
Imports DevExpress.XtraGrid.Repository
Imports System.Data.Linq

''' <summary>
''' Most TabPageInterface members here are thin wrappers that pass GridView1 to shared helpers.
''' Several members are left empty because this page needs no custom columns, drawing or styling.
''' </summary>
Public Class CityTabPage
    Implements TabPageInterface
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Until the grid has a window handle, RefreshData does nothing at all, so an early call
        ' leaves the grid unbound.
        If GridControl1.IsHandleCreated = True Then
            ' The status bar is left alone while IsInitializing is true, both here and at
            ' SetStatusReady below.
            If IsInitializing = False Then SetStatusLoading()
            ' Each refresh replaces the whole data source with a newly queried City table. The
            ' current filter text therefore has to be applied again straight away.
            GridControl1.DataSource = SQL.SelectTable(Of City)(Nothing)
            QuickFilter()
            If IsInitializing = False Then SetStatusReady()
        End If
    End Sub

    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the page also disposes it, so the instance must not be used after FormClosed.
        Dispose()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' GotFocus and Activated both call SetInfo, so the shared status-bar labels always
        ' describe whichever page the user is on.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, every filter request reloads from the database;
        ' RefreshData then calls QuickFilter itself. With it off, only the rows already loaded are
        ' filtered.
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter = True Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        ' SetInfo runs after the filter so that the count shows the rows left after filtering, not
        ' the loaded total.
        SetInfo()
    End Sub

    Sub SetInfo() Implements TabPageInterface.SetInfo
        My.Forms.MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows that pass the current filter. For example, 12 matching
        ' cities produce "Count: 12".
        My.Forms.MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' The KeyPress and TextChanged handlers split on PressEnterToSearch. When it is true, only
        ' Enter triggers Filter; when it is false, every keystroke does.
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = True Then
            If e.KeyChar = ChrW(Keys.Enter) Then Filter()
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = False Then Filter()

    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = My.Forms.MainForm.ThemeColor
    End Sub
    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Delete is hidden only when CanDelete returns AuthorizeType.None. The results of the
        ' insert and update checks drive Visible directly.
        If SQL.CanDelete(CInt(thisModule), ObjectTypes.Module) = AuthorizeType.None Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(CInt(thisModule), ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(CInt(thisModule), ObjectTypes.Module)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()
        ' Data is loaded before the layout is restored, so the columns made from the City table
        ' exist when RestoreLayout or the default column steps act on them.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence. DefaultHideColumn and RenameColumn only run when
        ' no file exists, and both are empty in this class.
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

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim ModulID As ModuleItemTypes = thisModule
        ' There are two checks, module access and then delete rights. Failing either shows the
        ' no-access message and stops before any prompt.
        If SQL.HasModule(CInt(ModulID), ObjectTypes.Module) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(CInt(ModulID), ObjectTypes.Module) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        ' An empty or fully filtered-out grid returns silently.
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation appears when there is a selection or a focused row. Answering No stops
        ' the whole delete.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If
        Dim IsUpdated As Boolean = False
        Dim obj As Object
        Dim SelectedRowList As New List(Of Object)
        ' Only a delete started from the keyboard falls back to the focused row when nothing is
        ' selected. The toolbar path collects selected rows only, so with no selection it ends
        ' with an empty list and deletes nothing.
        If IsFromKeyPress = True Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each RowHandle As Integer In GridView1.GetSelectedRows
                    ' Group rows are skipped because they are headers, not City records.
                    If GridView1.IsGroupRow(RowHandle) = True Then Continue For
                    SelectedRowList.Add(GridView1.GetRow(RowHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then SelectedRowList.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each RowHandle As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(RowHandle) = True Then Continue For
                SelectedRowList.Add(GridView1.GetRow(RowHandle))
            Next
        End If
        Dim ListOfObject As New List(Of City)

        ' Each row is turned into a City: a DataRowView through its Row, a DataRow directly, and
        ' anything else is taken as already being a City.
        For Each obj In SelectedRowList
            If IsInitializing = False Then SetStatusLoading()
            Dim ObjectToDelete As City = Nothing
            If TypeOf obj Is DataRowView Then
                ObjectToDelete = DataRowToObject(Of City)(obj.Row)
            ElseIf TypeOf obj Is DataRow Then
                ObjectToDelete = DataRowToObject(Of City)(obj)
            Else
                ObjectToDelete = obj
            End If
            ListOfObject.Add(ObjectToDelete)
        Next

        ' All the collected cities go to DeleteCityWithSP in one call. The grid reloads only when
        ' that call returns True, so a failed delete leaves the rows on screen.
        If ListOfObject IsNot Nothing AndAlso ListOfObject.Count > 0 Then
            If SQL.DeleteCityWithSP(ListOfObject, Nothing, True) = True Then
                IsUpdated = True
            End If
        End If

        ' Unlike SetStatusLoading inside the loop, this call is not guarded by IsInitializing.
        SetStatusReady()
        If IsUpdated Then
            RefreshData()
        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array taken before the loop, so unselecting each row as its
        ' edit form opens does not disturb the iteration.
        For Each RowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) = True Then Continue For
            EditCityForm(GridView1.GetRow(RowHandle))
            GridView1.UnselectRow(RowHandle)
        Next

    End Sub
    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewCity()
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

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' The Delete key passes True so that a focused but unselected row can still be deleted.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub


    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The three freeze captions map to their own handlers. Any other caption, including the rename
    ''' caption, gets RenameHeader. The column goes in Tag so the handler knows which column to act
    ''' on.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menuItem As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                menuItem = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                menuItem = New DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                menuItem = New DXMenuItem(Caption, AddressOf unFreezeColumn)
            Case Else
                menuItem = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        menuItem.Tag = column
        Return menuItem
    End Function

    ''' <summary>
    ''' The freeze and unfreeze handlers ignore senders that are not DXMenuItems. They read the
    ''' target column back from the Tag set by CreateDXMenuItem.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(menu.Tag, GridColumn)
            SetFreezeLeft(GridView1, column)
        End If

    End Sub
    Private Sub unFreezeColumn(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(menu.Tag, GridColumn)
            UnFreeze(GridView1, column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(menu.Tag, GridColumn)
            SetFreezeRight(GridView1, column)
        End If

    End Sub

    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub


    Public Function CreateDXMenuItemFormat(Caption As String, column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menuItem As DXMenuItem = New DXMenuItem(Caption, AddressOf FormatColumn)
        menuItem.Tag = column
        Return menuItem
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only to a column header menu that has a column; the menus for rows and
        ' empty space are left as they are.
        If e.MenuType = GridMenuType.Column Then
            Dim columnMenu As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)
            If columnMenu.Column IsNot Nothing Then
                columnMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, columnMenu.Column))

                ' This item is built inline with a literal caption, not through a helper. Its
                ' handler reloads the data after the type change.
                Dim show As DXMenuItem = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                show.Tag = columnMenu.Column
                columnMenu.Items.Add(show)

                columnMenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, columnMenu.Column))
                ' The remove item is offered only for columns that IsFieldUnboundExpression
                ' reports as unbound-expression fields.
                If IsFieldUnboundExpression(columnMenu.Column) Then
                    columnMenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, columnMenu.Column))
                End If
                ' Format is offered only for DateTime, Integer, Decimal and Byte columns, the same
                ' types FormatColumn maps to a FormatType.
                If columnMenu.Column.ColumnType Is GetType(DateTime) Or columnMenu.Column.ColumnType Is GetType(Integer) Or columnMenu.Column.ColumnType Is GetType(Decimal) Or columnMenu.Column.ColumnType Is GetType(Byte) Then
                    columnMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, columnMenu.Column))
                End If
                ' A column fixed to either side gets a single unfreeze item. An unfixed column
                ' gets both freeze options instead.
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
        ChangeColumnTypeFunc(GridView1, sender)
        ' The table is reloaded so the grid shows the data under the changed column type.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(menu.Tag, GridColumn)
            ' A Tag that is not set (Nothing) is ignored instead of being passed to
            ' Columns.Remove.
            If column IsNot Nothing Then GridView1.Columns.Remove(column)
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menuItem As DXMenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        menuItem.Tag = column
        Return menuItem
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menuItem As DXMenuItem = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        menuItem.Tag = column
        Return menuItem
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim mnitem As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(mnitem.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub

    ''' <summary>
    ''' The format type is chosen from the column type and the format string comes from
    ''' FormatColumnResult. For example, a Decimal column gets Numeric with the string the user
    ''' entered, and a String column gets None.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim mnitem As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(mnitem.Tag, GridColumn)
            Dim FormatString As String = FormatColumnResult(column)
            Dim columnFormatType As DevExpress.Utils.FormatType
            columnFormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType Is GetType(DateTime) Then
                columnFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                columnFormatType = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = columnFormatType
            column.DisplayFormat.FormatString = FormatString
            ' The same string is also written through the grid's column looked up by FieldName.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = FormatString
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined to the file name with no separator added, so it must already
            ' end with one.
            Return LayoutFolder + "CityTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(menu.Tag, GridColumn)
            Dim NewName As String = RenameColumnResult(col)
            ' A blank or whitespace-only answer leaves the caption unchanged.
            If NewName.Trim <> "" Then
                col.Caption = NewName
                GridView1.Columns(col.FieldName).Caption = NewName
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' RowCellClick sends every click here, so a check for a left-button double-click is needed
        ' before the focused row opens in the editor.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row = GridView1.GetFocusedRow
                EditCityForm(row)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Holds the City under the last right-click, for the history menu item. Each right-click
    ''' overwrites it.
    ''' </summary>
    Dim CategoryHis As City = Nothing
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim row = GridView1.GetFocusedRow
            ' The row is converted the same way DeleteObject does it, but through
            ' SQL.ConvertToObject. The menu appears only if a City results.
            If TypeOf row Is DataRow Then
                Dim dataR As DataRow = row
                CategoryHis = SQL.ConvertToObject(Of City)(dataR)
            ElseIf TypeOf row Is DataRowView Then
                Dim dataR As DataRowView = row
                CategoryHis = SQL.ConvertToObject(Of City)(dataR.Row)
            Else
                CategoryHis = row
            End If
            If CategoryHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' The City module ID used in every permission check on this page.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.City
        End Get
    End Property

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers receive every cell click, and each one acts only on its own button and
        ' click count.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Space handling for the checkbox selector is done entirely by SelectCellBySpace, which is
        ' called on every KeyDown.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' History opens only after a right-click has captured a row. Otherwise the menu item does
        ' nothing.
        If CategoryHis IsNot Nothing Then
            DataLogHistory(CategoryHis)
        End If
    End Sub
End Class
