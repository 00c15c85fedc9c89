' Shows news records in a DevExpress grid and lets the main form drive the page through the shared
' tab-page interface: refresh, filter, create, edit, delete, print, save and layout handling. On
' load, module permissions decide which toolbar buttons are visible. Data is then loaded, and a
' saved grid layout is restored if one exists. Date columns get their display formats last. The
' column header menu adds format, rename, change-type and freeze items, each carrying its target
' column in Tag so the shared handlers can read it back. A right-click on a row stores that row's
' News object in AccHis, which the history menu item later uses.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Utils.Menu
Imports IxroRel.Linq

Public Class NewsTabPage : Implements TabPageInterface

    ''' <summary>
    ''' News object behind the row last right-clicked with a successful conversion; set by
    ''' RowcellRightClick and read by the history menu item, and it keeps its value until the next
    ''' right-click replaces it.
    ''' </summary>
    Private AccHis As ZENTAVIO.News
    ''' <summary>
    ''' Does nothing until the grid's window handle exists, so calls made before the control is
    ''' created are ignored. Status bar changes are skipped while the application is initializing.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' Replaces the grid's whole data source with a fresh query result, so any unsaved row
            ' objects from the previous source are dropped.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.News, "", False)
            ' Re-applies the filter box text to the newly loaded rows; QuickFilter also updates
            ' the count label through SetInfo.
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Disposes the page as soon as it is closed, so it cannot be reopened or reused afterwards.
    ''' </summary>
    Private Sub NewTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the shared status bar so it shows this page's row count
    ''' rather than another page's.
    ''' </summary>
    Private Sub NewTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The setting chooses between a full database reload (RefreshData, which itself ends in
    ''' QuickFilter) and filtering only the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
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

    ''' <summary>
    ''' Clears the info label and shows the grid's data row count, which reflects the current
    ''' filter.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & CStr(GridView1.DataRowCount)

    End Sub

    ''' <summary>
    ''' With enter-to-search enabled, only the Return key (KeyChar compared to the Return character)
    ''' triggers filtering, and the TextChanged handler below stays idle.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = CChar(ChrW(Keys.Return)) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With enter-to-search disabled, every text change filters at once. Together with the KeyPress
    ''' handler, this means exactly one of the two paths reacts for a given setting.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckBox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' The Delete button is hidden only when access is NoAccess, while New and Edit visibility
    ''' follow the boolean insert and update checks directly.
    ''' </summary>
    Private Sub CategoryTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.NoAccess Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Module)

        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()
        ' Data is loaded before the layout is restored and columns are formatted, so those steps
        ' act on the columns the data source produced.
        RefreshData()
        AddColumn(GridView1)

        ' A saved layout file under LayoutName takes precedence; otherwise DefaultHideColumn runs,
        ' which leaves every column as it is on this page.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        ' Runs after the layout restore, so the date formats set here are applied on top of
        ' whatever the saved layout contained.
        RenameColumn(GridView1)

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Deletes the selected (or, from the Delete key, focused) news rows after checking module
    ''' access and delete permission; either check failing shows the no-access message instead.
    ''' </summary>
    Public Overloads Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If SQL.HasModule(thisModule, ObjectTypes.Module) Then
            If SQL.CanDelete(thisModule, ObjectTypes.Module) <> AuthorizeType.NoAccess Then
                If GridView1.DataRowCount = 0 Then Exit Sub

                ' The confirmation prompt appears only when something can be deleted. From the
                ' toolbar with no selection there is no prompt, selectedRow stays empty, and
                ' nothing is deleted.
                If GridView1.SelectedRowsCount > 0 Or (IsFromKeyPress AndAlso GridView1.GetFocusedRow IsNot Nothing) Then
                    If MessageBox.ShowDeletePrompt() = Microsoft.VisualBasic.MsgBoxResult.No Then Exit Sub
                End If

                Dim IsDeleted As Boolean = False
                Dim selectedRow As New List(Of Object)
                ' Keyboard path: selected rows win; with none selected, the focused row is used
                ' instead. For example, pressing Delete on a focused but unselected row deletes
                ' just that row.
                If IsFromKeyPress Then
                    If GridView1.GetSelectedRows.Length > 0 Then
                        For Each rowHandle In GridView1.GetSelectedRows
                            ' Group rows are skipped because they are headings and have no
                            ' underlying record to delete.
                            If GridView1.IsGroupRow(rowHandle) Then
                            Else
                                selectedRow.Add(GridView1.GetRow(rowHandle))
                            End If
                        Next
                    ElseIf GridView1.GetFocusedRow IsNot Nothing Then
                        selectedRow.Add(GridView1.GetFocusedRow)
                    End If
                Else
                    For Each rowHandle In GridView1.GetSelectedRows
                        If GridView1.IsGroupRow(rowHandle) Then
                        Else
                            selectedRow.Add(GridView1.GetRow(rowHandle))
                        End If
                    Next
                End If

                Dim lst As New List(Of ZENTAVIO.News)
                ' Each grid row may be a DataRowView, a DataRow or already a News object, and is
                ' converted to News accordingly. The loading status is set again on every
                ' iteration.
                For Each row In selectedRow
                    If Not IsInitializing Then
                        SetStatusLoading()
                    End If
                    Dim ObjBerita As ZENTAVIO.News = Nothing
                    If TypeOf row Is DataRowView Then
                        ObjBerita = LinQDataset.DataRowToObject(Of ZENTAVIO.News)(CType(row, DataRowView).Row)
                    ElseIf TypeOf row Is DataRow Then
                        ObjBerita = LinQDataset.DataRowToObject(Of ZENTAVIO.News)(row)
                    Else
                        ObjBerita = row
                    End If
                    lst.Add(ObjBerita)
                Next

                ' The count check keeps the stored procedure from being called with an empty list;
                ' IsDeleted stays False in that case.
                If lst IsNot Nothing AndAlso lst.Count > 0 Then
                    If SQL.DeleteNewsWithSP(lst, Nothing, True) Then IsDeleted = True
                End If
                ' The ready status is restored even when nothing was deleted, and this line is not
                ' guarded by IsInitializing.
                SetStatusReady()

                ' The grid reloads only after a successful delete, so a failed delete leaves the
                ' current rows on screen.
                If IsDeleted Then RefreshData()
            Else
                MessageBox.ShowNoAccess()
            End If
        Else
            MessageBox.ShowNoAccess()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens the news editor for each selected non-group row and unselects it afterwards, so
    ''' repeating the command does not reopen rows already handled.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each rowHandle In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(rowHandle) Then
            Else
                EditNewsForm(GridView1.GetRow(rowHandle))
                GridView1.UnselectRow(rowHandle)
            End If
        Next
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewBerita()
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

    Private Sub SaveLayoutToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers; each checks the mouse button itself, so at most one
    ''' of them acts.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)

    End Sub

    ''' <summary>
    ''' The Delete key deletes through the keyboard path of DeleteObject, which also allows deleting
    ''' the focused row when no rows are selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption decides which handler the item runs. The three freeze captions map to their
    ''' handlers, and any other caption, including the rename caption, falls through to
    ''' RenameHeader. The column goes into Tag for the handler to read back.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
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
    ''' Each menu handler below follows the same pattern: confirm the sender is a DXMenuItem, read
    ''' the column from its Tag, then act on GridView1.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim clickedItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim c As GridColumn = CType(clickedItem.Tag, GridColumn)
            SetFreezeLeft(GridView1, c)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim clickedItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim c As GridColumn = CType(clickedItem.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, c)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim clickedItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim c As GridColumn = CType(clickedItem.Tag, GridColumn)
            SetFreezeRight(GridView1, c)
        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    ''' <summary>
    ''' Builds the format item; FormatColumn reads the column from Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menu As DXMenuItem = New DXMenuItem(Caption, AddressOf FormatColumn)
        menu.Tag = Column
        Return menu
    End Function

    ''' <summary>
    ''' Only column header menus are extended. The format item appears only for Date, Integer,
    ''' Decimal and Byte columns, and the freeze items depend on the column's current Fixed state: a
    ''' column pinned left or right gets only Unfreeze, any other column gets both freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim columnMenu As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)
            If columnMenu.Column IsNot Nothing Then
                If columnMenu.Column.ColumnType Is GetType(Date) Or columnMenu.Column.ColumnType Is GetType(Integer) Or columnMenu.Column.ColumnType Is GetType(Decimal) Or columnMenu.Column.ColumnType Is GetType(Byte) Then
                    columnMenu.Items.Add(CreateDXMenuItemFormat(DxItemMenuFormatName, columnMenu.Column))
                End If

                columnMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, columnMenu.Column))

                Dim mnu = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                mnu.Tag = columnMenu.Column
                columnMenu.Items.Add(mnu)

                If columnMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or columnMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    columnMenu.Items.Add(CreateDXMenuItem(unFreezeCaption, columnMenu.Column))
                Else
                    columnMenu.Items.Add(CreateDXMenuItem(freezeLeftCaption, columnMenu.Column))
                    columnMenu.Items.Add(CreateDXMenuItem(freezeRightCaption, columnMenu.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the column type changes, the data is reloaded so the grid shows values under the new
    ''' type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column held in the menu item's Tag from the view; a Tag of Nothing is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim clickedItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim c As GridColumn = CType(clickedItem.Tag, GridColumn)

            If c IsNot Nothing Then
                GridView1.Columns.Remove(c)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a menu item that runs RemoveField for the column stored in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menu As DXMenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        menu.Tag = Column
        Return menu
    End Function

    ''' <summary>
    ''' Builds a menu item whose handler passes the Tag column to the shared AddUnboundColumn
    ''' routine.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menu As DXMenuItem = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        menu.Tag = Column
        Return menu
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim clickedItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim c As GridColumn = CType(clickedItem.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(c)
        End If
    End Sub

    ''' <summary>
    ''' The format type is derived from the column's data type: Date gives DateTime, Integer,
    ''' Decimal or Byte gives Numeric, and anything else gives None. The chosen string is then
    ''' applied to the column and to the column looked up by the same FieldName.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim clickedItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim c As GridColumn = CType(clickedItem.Tag, GridColumn)
            Dim Result As String = FormatColumnResult(c)

            Dim effform As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If c.ColumnType Is GetType(Date) Then
                effform = DevExpress.Utils.FormatType.DateTime
            ElseIf c.ColumnType Is GetType(Integer) Or c.ColumnType Is GetType(Decimal) Or c.ColumnType Is GetType(Byte) Then
                effform = DevExpress.Utils.FormatType.Numeric
            End If

            c.DisplayFormat.FormatType = effform
            c.DisplayFormat.FormatString = Result
            GridView1.Columns(c.FieldName).DisplayFormat.FormatString = Result
        End If
    End Sub

    ''' <summary>
    ''' Built by plain concatenation, so LayoutFolder must already end with a path separator. The
    ''' same path is written by SaveLayout and read during Load.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "NewsTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Despite the name, this sets display formats rather than captions. FromDate and ToDate use
    ''' the short date setting, while CreatedOn and UpdateOn use the long date-time setting.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        BISGlobalFunction.FormatGridColumn(grid, DbColumns.FromDate, DevExpress.Utils.FormatType.DateTime, ZENTAVIO.AlriVio.MySettings.DateFormat, Nothing, Nothing)
        BISGlobalFunction.FormatGridColumn(grid, DbColumns.ToDate, DevExpress.Utils.FormatType.DateTime, ZENTAVIO.AlriVio.MySettings.DateFormat, Nothing, Nothing)
        BISGlobalFunction.FormatGridColumn(grid, DbColumns.CreatedOn, DevExpress.Utils.FormatType.DateTime, ZENTAVIO.AlriVio.MySettings.LongDateTimeFormat, Nothing, Nothing)
        BISGlobalFunction.FormatGridColumn(grid, DbColumns.UpdateOn, DevExpress.Utils.FormatType.DateTime, ZENTAVIO.AlriVio.MySettings.LongDateTimeFormat, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only result leaves the caption unchanged. Otherwise the new text is
    ''' set on the column and on the column found by the same FieldName.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim clickedItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim c As GridColumn = CType(clickedItem.Tag, GridColumn)
            Dim Result As String = RenameColumnResult(c)

            If Not Result.Trim = "" Then
                c.Caption = Result
                GridView1.Columns(c.FieldName).Caption = Result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a left-button click with a click count of 2 opens the editor, and it opens the focused
    ''' row rather than the clicked cell's row handle.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow
                EditNewsForm(row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts the focused row into a News object by the same three-way type test used for
    ''' deletion, and shows the context menu only when the conversion yields an object.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim row As Object = GridView1.GetFocusedRow
            If TypeOf row Is DataRow Then
                Dim obj As DataRow = CType(row, DataRow)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.News)(obj)
            ElseIf TypeOf row Is DataRowView Then
                Dim obj As DataRowView = CType(row, DataRowView)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.News)(obj.Row)
            Else
                AccHis = CType(row, ZENTAVIO.News)
            End If
            If AccHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' Selects or clears every row according to the checkbox state.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckBox.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.NewsTabPage
        End Get
    End Property

    ''' <summary>
    ''' Space-key row selection is handled by the shared SelectCellBySpace helper, called from the
    ''' KeyDown handler below.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Uses the record captured by the last right-click. If no row has been right-clicked yet, the
    ''' click does nothing.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub

End Class
