' Shows branch records in a DevExpress grid inside a tab page and runs the page's commands:
' refresh, filter, create, edit, delete, print, save and layout handling. Rows come from
' SQL.SelectInherit into GridControl1, are narrowed by MainForm.QuickFilter on GridView1, and
' SetInfo writes the resulting row count to the main form's status bar. Load first hides toolbar
' buttons the user has no rights for, binds the data, and only then restores a saved layout file
' or applies default column handling. Column header menu items are built each time the menu opens,
' and each item carries its target column in Tag for its handler to read back. A right click
' stores the clicked record in acchis, which the history menu item reads later.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Control
Imports IxroRel
Imports IxroRel.Linq

Partial Public Class BranchTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Rebinds the grid only once its window handle exists; before that the call does nothing. The
    ''' quick filter is reapplied after rebinding so the current filter text still holds on the
    ''' fresh rows, and the status bar is left alone while IsInitializing is set.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Me.GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            Me.GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.BranchView, "", False)
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Disposes the page as soon as it closes, so the instance must not be used after this event.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Delegates to the shared save routine, passing the grid and its current multi-select setting.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the status bar, so it shows this page's count again when
    ''' the user switches back to it.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter set, each filter request reloads from the database, and
    ''' RefreshData applies the quick filter itself; otherwise only the in-memory filter runs on the
    ''' rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' SetInfo runs after filtering because DataRowCount counts only the rows that pass the
        ' filter.
        MainForm.QuickFilter(Me.GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' Clears any message another page left behind and shows this grid's count; for example, 12
        ' rows passing the filter give "Count: 12".
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & Me.GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' In enter-to-search mode only the Enter key (carriage return, character 13) starts a search,
    ''' and other keys just edit the text.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then Filter()
        End If
    End Sub

    ''' <summary>
    ''' The two modes exclude each other: with enter-to-search off, every text change filters at
    ''' once, so if RefreshWhenQuickFilter is also on, each keystroke reloads from the database.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Selects or clears all rows to match the checkbox state.
    ''' </summary>
    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' Called during load and through the interface, so the toolbar takes the main form's theme
    ''' colour.
    ''' </summary>
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

#Region "CRUD"
    ''' <summary>
    ''' Order matters: permissions set button visibility first, then data is bound, then AddColumn
    ''' and the layout restore work on the bound columns. The main form's list and toolbar settings
    ''' and the grid defaults are applied last, after any restored layout.
    ''' </summary>
    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Delete stays visible unless its authorization is exactly No, while New and Edit
        ' visibility is taken straight from CanInsert and CanUpdate.
        If SQL.CanDelete(thisModule, Query.ObjectTypes.Form) = Query.AuthorizeType.No Then Me.DeleteToolStripButton.Visible = False
        Me.NewToolStripButton.Visible = SQL.CanInsert(thisModule, Query.ObjectTypes.Form)
        Me.EditToolStripButton.Visible = SQL.CanUpdate(thisModule, Query.ObjectTypes.Form)

        SetFormIcon(Me)

        Me.SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()

        RefreshData()
        AddColumn(Me.GridView1)
        ' A saved layout file takes precedence; default hiding and renaming apply only when no
        ' file exists at LayoutName.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(Me.GridView1, LayoutName)
        Else
            DefaultHideColumn(Me.GridView1)
            RenameColumn(Me.GridView1)
        End If
        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)

        BISGlobalFunction.setDefaultGridview(Me.GridView1)

    End Sub
    ''' <summary>
    ''' Checks access, asks for confirmation, gathers the chosen rows, converts each one to a Branch
    ''' and sends them all in one stored procedure call. The grid reloads only when that call
    ''' reports success.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim thisModule As Query.ModuleItemTypes = Me.thisModule

        ' A missing module and a No delete right both end with the same no-access message before
        ' anything is touched.
        If Not SQL.HasModule(thisModule, Query.ObjectTypes.Form) Then
            MessageBox.ShowNoAccess()
            Return
        ElseIf SQL.CanDelete(thisModule, Query.ObjectTypes.Form) = Query.AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Return
        End If
        Dim RowHandle As Integer

        'Cek apabila tidak ada data 
        If Me.GridView1.DataRowCount = 0 Then Return

        'Konfirmasi 
        If Me.GridView1.SelectedRowsCount > 0 Or Not Me.GridView1.GetFocusedRow Is Nothing Then
            ' The prompt appears only when rows are selected or a row has focus. Answering No
            ' returns before any row is collected.
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Return
            End If
        End If
        ' Stays False unless the stored procedure call succeeds, and that decides whether the grid
        ' is reloaded at the end.
        Dim Success As Boolean = False
        'Initailize
        Dim SelectedRecordObj As New List(Of Object)

        'User menekan delete via keyboard 
        If IsFromKeyPress Then

            'Cek apakah user ngeblok isi datagrid
            If Me.GridView1.GetSelectedRows.Length > 0 Then
                ' Keyboard delete prefers the selected rows and skips group header rows, which
                ' hold no record; with no selection it falls back to the focused row.
                For Each rowHandle In Me.GridView1.GetSelectedRows
                    If Me.GridView1.IsGroupRow(rowHandle) Then Continue For
                    SelectedRecordObj.Add(Me.GridView1.GetRow(rowHandle))
                Next
            Else
                If Me.GridView1.GetFocusedRow IsNot Nothing Then SelectedRecordObj.Add(Me.GridView1.GetFocusedRow)
            End If

        Else
            'Delete via tombol delete di atas 
            For Each rowHandle In Me.GridView1.GetSelectedRows
                ' The toolbar path collects selected non-group rows only and has no focused-row
                ' fallback.
                If Not Me.GridView1.IsGroupRow(rowHandle) Then SelectedRecordObj.Add(Me.GridView1.GetRow(rowHandle))
            Next

        End If


        ' Grid rows may be DataRowView, DataRow or already Branch objects depending on the data
        ' source, so each one is normalised to Branch before the delete call.
        Dim SelectedRecordConverted As New List(Of Branch)
        For Each obj In SelectedRecordObj
            If Not Me.IsInitializing Then SetStatusLoading()
            Dim Record As Branch = Nothing
            If TypeOf obj Is DataRowView Then
                Record = DirectCast(obj, DataRowView).Row.DataRowToObject(Of Branch)
            ElseIf TypeOf (obj) Is DataRow Then
                Record = CType(obj, DataRow).DataRowToObject(Of Branch)
            Else
                Record = obj
            End If
            SelectedRecordConverted.Add(Record)

        Next

        ' An empty list skips the database call entirely and leaves Success False.
        If Not SelectedRecordConverted Is Nothing AndAlso SelectedRecordConverted.Count > 0 Then

            Dim ResultXml As System.Xml.Linq.XElement = Nothing
            ' All records go in a single call, and only its Boolean result is used here.
            If SQL.DeleteBranchWithSP(SelectedRecordConverted, ResultXml, True) Then Success = True

        End If

        ' Runs whether or not the delete succeeded, so the status bar returns to ready after any
        ' attempt that got past the checks and the prompt.
        SetStatusReady()

        If Success Then RefreshData()

    End Sub
    ''' <summary>
    ''' Opens one edit form per selected data row, skipping group rows, and unselects each row once
    ''' its form has been requested. The loop walks the array taken from GetSelectedRows before it
    ''' starts, so unselecting rows inside the loop skips none.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim rowHandle As Integer
        For Each rowHandle In Me.GridView1.GetSelectedRows
            If Not Me.GridView1.IsGroupRow(rowHandle) Then
                BISGlobalFunction.EditBranchForm(Me.GridView1.GetRow(rowHandle))
                Me.GridView1.UnselectRow(rowHandle)
            End If
        Next
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewBranch()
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

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' Delete on key up takes the keyboard path, which falls back to the focused row when nothing
    ''' is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' Every click goes to both handlers, and each checks the button itself: only a left
    ''' double-click edits, and only a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Chooses the handler by comparing the caption with the freeze captions; any other caption,
    ''' such as the rename caption, gets RenameHeader. The column is kept in Tag so the shared
    ''' handlers know which header was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Ignores senders that are not menu items; otherwise it reads the column from Tag, where
    ''' CreateDXMenuItem put it.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(Me.GridView1, Column)
        End If
    End Sub
    ''' <summary>
    ''' Same Tag lookup as freezeLeft, but releases the column from its fixed side.
    ''' </summary>
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(Me.GridView1, Column)
        End If
    End Sub

    ''' <summary>
    ''' Same Tag lookup as freezeLeft, pinning the column to the right edge instead.
    ''' </summary>
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(Me.GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell


    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    ''' <summary>
    ''' The popup builder offers this item only for Date, Integer, Decimal and Byte columns.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Extends only column header menus, and only when a header was hit. Items are added in this
    ''' order: rename, change type, add column, remove (unbound expression columns only), format
    ''' (Date, Integer, Decimal or Byte only), then either unfreeze for a fixed column or freeze
    ''' left and freeze right for a free one. For example, an unfixed Decimal column gets format
    ''' plus both freeze items.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Not menu.Column Is Nothing Then

                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))

                ' Built inline rather than through a factory; ChangeColumnTypeHeader receives this
                ' item as sender and passes it on.
                Dim item As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                item.Tag = menu.Column
                menu.Items.Add(item)

                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))

                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If

                If menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or _
                    menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If

                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the data after the shared routine changes the column, so the grid is rebound with
    ''' the changed column.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column held in Tag from the grid; a non-menu sender or an empty Tag does
    ''' nothing.
    ''' </summary>
    Private Sub TabPageInterface_RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not Column Is Nothing Then
                Me.GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column
        Return item
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Only the clicked column from Tag is handed to the shared routine.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)

        End If
    End Sub

    ''' <summary>
    ''' Asks for a format string, then sets the format type from the column type. Date gives
    ''' DateTime; Integer, Decimal or Byte give Numeric; any other type keeps the enum's default
    ''' value. The string is written both to the Tag column and to the grid column found by the same
    ''' field name.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim FormatString As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim FormatType As DevExpress.Utils.FormatType = Nothing
            If Column.ColumnType Is GetType(Date) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = FormatType
            Column.DisplayFormat.FormatString = FormatString
            Me.GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = FormatString
        End If
    End Sub

    ''' <summary>
    ''' The same path is read on load and written by SaveLayout, so renaming the file would leave
    ''' layouts saved under the old name unread.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "BranchTabPage.xml"
        End Get
    End Property

    ''' <summary>
    ''' Printing goes through the shared routine with the grid's multi-select setting, like Save.
    ''' </summary>
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input leaves the caption unchanged. Otherwise the caption is set on
    ''' the Tag column and on the grid column with the same field name.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim result As String = BISGlobalFunction.RenameColumnResult(Column)
            If result.Trim <> "" Then
                Column.Caption = result
                Me.GridView1.Columns(Column.FieldName).Caption = result
            End If


        End If
    End Sub


    ''' <summary>
    ''' Acts only for a left click with a click count of 2, and edits the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj = Me.GridView1.GetFocusedRow
                BISGlobalFunction.EditBranchForm(obj)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Holds the Branch from the last right click; the history menu item reads it, so it stays set
    ''' after the menu closes, until the next right click.
    ''' </summary>
    Private acchis As Branch = Nothing
    ''' <summary>
    ''' Converts the focused row to a Branch the same three ways as delete does. The context menu
    ''' opens at the click point only when that conversion yields a record.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            'right click
            Dim obj As Object = Me.GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim DataRow As DataRow = DirectCast(obj, DataRow)
                acchis = SQL.ConvertToObject(Of Branch)(DataRow)
            ElseIf TypeOf obj Is DataRowView Then
                Dim DataRowView As DataRowView = DirectCast(obj, DataRowView)
                acchis = SQL.ConvertToObject(Of Branch)(DataRowView.Row)
            Else
                acchis = DirectCast(obj, Branch)
            End If

            If acchis IsNot Nothing Then
                Me.ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle


    End Sub

    ''' <summary>
    ''' Writes the current grid layout to LayoutName, which load reads back the next time the page
    ''' opens.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(Me.GridView1, LayoutName)
    End Sub


    ''' <summary>
    ''' Driven by the select-all checkbox; its checked state decides select or clear.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, Me.GridView1)
    End Sub

    ''' <summary>
    ''' Module key used by every permission check on this page.
    ''' </summary>
    Public ReadOnly Property thisModule() As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Query.ModuleItemTypes.Branch
        End Get
    End Property

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Delegates the space-key cell selection to the shared routine; it is wired to KeyDown below.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

#End Region

    ''' <summary>
    ''' Opens the change history for the Branch from the last right click, and does nothing if no
    ''' right click has produced one.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(acchis)
        End If
    End Sub
End Class
