' Shows room status records in a DevExpress grid on a tab-page form and routes toolbar buttons,
' keyboard input and grid events into the tab-page interface methods (refresh, filter, create,
' edit, delete, print, save, layout). The rows are reloaded from SQL.SelectTable, and the text in
' FilterMultiTypeTextBox is reapplied after each reload. Column header menus are built as
' DXMenuItems whose Tag carries the target GridColumn, and each menu handler reads that Tag back
' to know which column to act on. A right-click on a row stores the converted record in the Acchis
' field, which the history menu item reads later.
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Linq
Imports System.Xml.Linq
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Public Class RoomStatusTabpage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface
    ''' <summary>
    ''' Does nothing until the grid's window handle exists. The status bar is left alone while
    ''' IsInitializing is set. After the data source is replaced, QuickFilter reapplies the current
    ''' filter text and updates the row count.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            GridControl1.DataSource = SQL.SelectTable(Of RoomStatus)(Nothing)

            QuickFilter()

            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Disposes the form as soon as it closes, so a closed tab page is not reused.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Both branches end in QuickFilter, because RefreshData calls it after reloading. The setting
    ''' only decides whether the database is queried again before filtering.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' SetInfo runs after filtering so the count label shows the rows left by the filter, not
        ' the total loaded.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()

    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view currently shows, so a filter that matches 3
        ' of 10 rows displays "Count: 3".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Works together with the TextChanged handler below. With PressEnterToSearch on, only the
    ''' Enter key (character 13) filters; with it off, this handler does nothing.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs Filter on every text change when Enter-to-search is off. If RefreshWhenQuickFilter is
    ''' also on, each keystroke reloads the data from the database.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub


    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.BackColor

    End Sub
    ''' <summary>
    ''' Order matters here. RefreshData binds the data first, so AddColumn appends the colour column
    ''' after the bound columns. A saved layout file is then restored over them, and the default
    ''' hide and rename steps run only when no layout file exists.
    ''' </summary>
    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The Edit button is shown only when the current user may update this module.
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule)
        SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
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


    ''' <summary>
    ''' The module and delete permission checks come first, and either failure shows the no-access
    ''' message. The method then returns early on an empty grid. The confirmation prompt appears
    ''' only when a row is selected or focused.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not (SQL.HasModule(thisModule)) Then
            MessageBox.ShowNoAccess()
        ElseIf SQL.CanDelete(thisModule) = AuthorizeType.No Then
            MessageBox.ShowNoAccess()

        Else
            If GridView1.DataRowCount = 0 Then Return
            If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
                If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                    Return
                End If
            End If
            Dim cancel As Boolean = False
            Dim ListOfObject As New List(Of Object)
            ' From a key press, the selected rows are deleted, or the focused row when nothing is
            ' selected. From the toolbar button, only selected rows count, so with no selection no
            ' records are collected.
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each index As Integer In GridView1.GetSelectedRows
                        ' Group rows carry no record and are skipped.
                        If (GridView1.IsGroupRow(index)) Then
                            Continue For
                        End If
                        ListOfObject.Add(GridView1.GetRow(index))
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then ListOfObject.Add(GridView1.GetFocusedRow)
                End If
            Else
                For Each index As Integer In GridView1.GetSelectedRows
                    If (GridView1.IsGroupRow(index)) Then
                        Continue For
                    End If
                    ListOfObject.Add(GridView1.GetRow(index))
                Next
            End If


            Dim ListObject As New List(Of RoomStatus)

            For Each iObject As Object In ListOfObject

                SetStatusLoading()
                Dim Category As RoomStatus = Nothing
                ' Each row is turned into a RoomStatus whether the grid is bound to DataRowView,
                ' DataRow or RoomStatus objects. Any other row type fails in the DirectCast.
                If TypeOf (iObject) Is DataRowView Then
                    Category = DirectCast(iObject, DataRowView).Row.DataRowToObject(Of RoomStatus)()
                ElseIf TypeOf (iObject) Is DataRow Then
                    Category = DirectCast(iObject, DataRow).DataRowToObject(Of RoomStatus)()

                Else
                    Category = DirectCast(iObject, RoomStatus)
                End If

                ListObject.Add(Category)

            Next
            ' The delete is attempted only when at least one record was collected. A True result
            ' sets cancel, which here marks success and triggers the reload below.
            If ListObject IsNot Nothing AndAlso ListObject.Count > 0 Then
                If SQL.DeleteRoomStatusWithSP(ListObject, Nothing, True) Then
                    cancel = True
                End If

            End If
            SetStatusReady()
            If cancel Then
                RefreshData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' GetSelectedRows is evaluated once before the loop, so unselecting each row after its edit
    ''' form opens does not change which rows are visited. Group rows are skipped.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each index As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(index) Then
                Continue For
            End If
            EditRoomStatusForm(GridView1.GetRow(index))
            GridView1.UnselectRow(index)


        Next

    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewRoomStatus()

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

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        CustomDrawCell(sender, e)
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    ''' <summary>
    ''' Both handlers run on every cell click; each checks the mouse button and click count itself.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    ''' <summary>
    ''' Adds an unbound column with no FieldName, placed after the existing columns. Its Name
    ''' "Colour" is the key CustomDrawCell matches to paint each row's colour.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

        Dim Colum As New DevExpress.XtraGrid.Columns.GridColumn()
        Colum.Caption = "Warna"
        Colum.VisibleIndex = GridView1.Columns.Count
        Colum.Name = "Colour"

        grid.Columns.Add(Colum)
    End Sub


    ''' <summary>
    ''' The caption picks the click handler: the three freeze captions map to their freeze actions,
    ''' and any other caption gets RenameHeader. Tag stores the column so the handler knows what to
    ''' act on.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim MenuItem As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                MenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                MenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                MenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf unFreezeColumn))
            Case Else
                MenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        MenuItem.Tag = Column
        Return MenuItem

    End Function

    ''' <summary>
    ''' Reads the column back from the menu item's Tag and pins it to the left edge.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim Column As GridColumn = DirectCast(MenuItem.Tag, GridColumn)
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    ''' <summary>
    ''' Reads the column from the menu item's Tag and releases it from its fixed position.
    ''' </summary>
    Private Sub unFreezeColumn(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim Column As GridColumn = DirectCast(MenuItem.Tag, GridColumn)

            BISGlobalFunction.UnFreeze(GridView1, Column)


        End If
    End Sub


    ''' <summary>
    ''' Reads the column from the menu item's Tag and pins it to the right edge.
    ''' </summary>
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim Column As GridColumn = DirectCast(MenuItem.Tag, GridColumn)

            SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
        ' Negative row handles belong to group and other special rows, which have no record to
        ' colour.
        If e.RowHandle >= 0 Then
            Dim view As GridView = DirectCast(sender, GridView)

            Dim Row As Object = view.GetRow(e.RowHandle)
            ' Only rows bound as RoomStatus objects are coloured; DataRow-bound rows keep the
            ' default appearance.
            If TypeOf (Row) Is RoomStatus Then
                If e.Column.Name = "Colour" Then
                    Dim Category As RoomStatus = Row
                    ' The background comes from the record's RGB fields; for example, Red 255,
                    ' Green 0, Blue 0 gives pure red. Color.FromArgb throws if any value is
                    ' outside 0 to 255.
                    e.Appearance.BackColor = Color.FromArgb(Category.Red, Category.Green, Category.Blue)
                End If

            End If
        End If


    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' Builds the Format menu item, with the column in Tag for FormatColumn to read.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim MenuItem As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    ''' <summary>
    ''' Only column header menus are extended. Rename, change type and add column are always added;
    ''' remove appears only for unbound expression columns; format only for DateTime, Integer,
    ''' Decimal and Byte columns. A fixed column offers unfreeze, and an unfixed one offers freeze
    ''' left and freeze right.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim Menu As GridViewColumnMenu = e.Menu
            If Menu.Column IsNot Nothing Then

                Menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, Menu.Column))

                Dim ChangeColumnMenuItem As New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                ChangeColumnMenuItem.Tag = Menu.Column
                Menu.Items.Add(ChangeColumnMenuItem)

                Menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, Menu.Column))
                If IsFieldUnboundExpression(Menu.Column) Then
                    Menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, Menu.Column))
                End If


                If Menu.Column.ColumnType Is GetType(DateTime) Or Menu.Column.ColumnType Is GetType(Integer) Or Menu.Column.ColumnType Is GetType(Decimal) Or Menu.Column.ColumnType Is GetType(Byte) Then
                    Menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, Menu.Column))
                End If

                If Menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or Menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    Menu.Items.Add(CreateDXMenuItem(unFreezeCaption, Menu.Column))
                Else
                    Menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, Menu.Column))
                    Menu.Items.Add(CreateDXMenuItem(freezeRightCaption, Menu.Column))
                End If


            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the data after the column type changes so the grid shows values under the new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column stored in the menu item's Tag, if there is one.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim Column As GridColumn = DirectCast(MenuItem.Tag, GridColumn)
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If

        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim MenuItem As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        MenuItem.Tag = Column
        Return MenuItem
    End Function
    ''' <summary>
    ''' Builds the add-column menu item, with the clicked column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim MenuItem As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        MenuItem.Tag = Column
        Return MenuItem
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim Column As GridColumn = DirectCast(MenuItem.Tag, GridColumn)


            BISGlobalFunction.AddUnboundColumn(Column)

        End If
    End Sub
    ''' <summary>
    ''' The format string comes from FormatColumnResult. The format type follows the column type:
    ''' DateTime gives a date format, and Integer, Decimal or Byte give numeric. Any other type
    ''' leaves Fmt at the enum default.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim Column As GridColumn = DirectCast(MenuItem.Tag, GridColumn)
            Dim DisplayFormatString As String = FormatColumnResult(Column)

            Dim Fmt As FormatType = Nothing

            If Column.ColumnType Is GetType(DateTime) Then
                Fmt = FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                Fmt = FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = Fmt
            Column.DisplayFormat.FormatString = DisplayFormatString
            ' The same format string is also set through the view's column lookup by FieldName.
            GridView1.Columns.Item(Column.FieldName).DisplayFormat.FormatString = DisplayFormatString

        End If

    End Sub

    ''' <summary>
    ''' LayoutFolder is joined with the file name by plain concatenation, so it must already end
    ''' with a path separator.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "RoomStatusTabpage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    ''' <summary>
    ''' An empty or whitespace-only result from RenameColumnResult leaves the caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DXMenuItem = sender
            Dim Column As GridColumn = DirectCast(MenuItem.Tag, GridColumn)

            Dim Hasil As String = RenameColumnResult(Column)
            If Hasil.Trim <> "" Then
                Column.Caption = Hasil
                GridView1.Columns.Item(Column.FieldName).Caption = Hasil
            End If

        End If
    End Sub

    ''' <summary>
    ''' A double left click opens the edit form for the focused row rather than reading the clicked
    ''' cell's row.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim Row As Object = GridView1.GetFocusedRow
                EditRoomStatusForm(Row)


            End If
        End If

    End Sub
    ''' <summary>
    ''' Holds the record from the most recent right-click until the next one.
    ''' HistoryUbahToolStripMenuItem_Click reads it.
    ''' </summary>
    Dim Acchis As RoomStatus
    ''' <summary>
    ''' Converts the focused row the same three ways as DeleteObject. The context menu opens only
    ''' when that yields a record; with no focused row, the DirectCast gives Nothing and no menu is
    ''' shown.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then

            Dim Row As Object = GridView1.GetFocusedRow
            If TypeOf Row Is DataRow Then
                Dim RowData As DataRow = Row
                Acchis = SQL.ConvertToObject(Of RoomStatus)(RowData)
            ElseIf TypeOf Row Is DataRowView Then
                Dim RowDataView As DataRowView = Row
                Acchis = SQL.ConvertToObject(Of RoomStatus)(RowDataView.Row)
            Else
                Acchis = DirectCast(Row, RoomStatus)
            End If

            If Acchis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If
    End Sub
    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub


    ''' <summary>
    ''' This module value drives the update and delete permission checks in the load and delete
    ''' code.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.RoomStatus
        End Get

    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Passes key presses on to SelectCellBySpace.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)

    End Sub

    ''' <summary>
    ''' Shows the change history of the record captured by the last right-click.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)
        End If

    End Sub

End Class
