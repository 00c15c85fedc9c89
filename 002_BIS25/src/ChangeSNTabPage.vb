' Shows ChangeSN records from the database in a DevExpress grid hosted in a tab page that
' implements TabPageInterface, and routes toolbar buttons, keys and mouse clicks to shared helpers
' for filtering, deleting, editing, creating, printing, saving and layout handling. On load the
' page checks the user's rights for its module to decide which buttons are visible, restores a
' saved column layout or applies the default one, and fills the grid. RefreshData replaces the
' grid's data source and then reapplies the quick filter, which also updates the main form's
' status count. Column header menus are built each time they open, and every menu item carries its
' GridColumn in Tag so that handlers read the column back from the sender. A right-click stores
' the focused row as a ChangeSN in CategoryHis, and the context menu's history item later uses
' that record.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Interop
Imports IxroRel.Control
Imports IxroRel.Linq
Imports BISGlobalFunction
Partial Public Class ChangeSNTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Does nothing until the grid control has a window handle, so a call made before the handle
    ''' exists leaves the grid empty. The loading and ready status calls are skipped while the page
    ''' is initializing.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Me.GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' A new result from SQL.SelectTable replaces the previous data source on every call.
            GridControl1.DataSource = SQL.SelectTable(Of ChangeSN)()
            GridControl1.RefreshDataSource()
            ' The filter is reapplied after the new source is bound, so the visible rows and the
            ' status count match the current filter text.
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Disposes the form as soon as it closes. Nothing else in this page releases it.
    ''' </summary>
    Private Sub AreaTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Record converted from the focused row on the most recent right-click. It stays Nothing until
    ''' the first right-click and keeps its value until the next one. The history menu item reads
    ''' it.
    ''' </summary>
    Dim CategoryHis As ChangeSN
    ''' <summary>
    ''' Getting focus and being activated both refresh the status bar, so switching to this page
    ''' shows this grid's count rather than another page's.
    ''' </summary>
    Private Sub AreaTabPage_GotFocus(sender As System.Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' MySettings.RefreshWhenQuickFilter chooses between reloading from the database and filtering
    ''' the rows already loaded. Both paths end in QuickFilter, because RefreshData calls it too.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    ''' <summary>
    ''' Passes the current text box text to the main form's filter for GridView1, then updates the
    ''' count so it reflects the filtered rows.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    ''' <summary>
    ''' DataRowCount counts the data rows in the view, not group rows, so the count shown follows
    ''' the active filter.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    ''' <summary>
    ''' When PressEnterToSearch is on, only the Enter key starts a filter. The TextChanged handler
    ''' below covers the other setting, so each setting has exactly one trigger.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If (e.KeyChar = ChrW(Keys.Enter)) Then
                Filter()
            End If
        End If
    End Sub
    ''' <summary>
    ''' When PressEnterToSearch is off, every text change filters. If RefreshWhenQuickFilter is also
    ''' on, each keystroke reloads the table through RefreshData.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    ''' <summary>
    ''' The Delete key passes True, which lets DeleteObject fall back to the focused row when no
    ''' rows are selected.
    ''' </summary>
    Private Sub FastDataListView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub
    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub
    ''' <summary>
    ''' Keeps the toolbar's background colour in step with the main form's theme colour.
    ''' </summary>
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    ''' <summary>
    ''' The Delete button is hidden only when CanDelete returns AuthorizeType.None. The New and Edit
    ''' buttons follow the insert and update rights directly.
    ''' </summary>
    Private Sub AreaTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SQL.CanDelete(thisModule, ObjectTypes.Program) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Program)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Program)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        ' Data is loaded before the layout steps below so that they act on the columns bound from
        ' the data source.
        RefreshData()
        AddColumn(GridView1)
        ' The saved layout is restored only when its file exists at LayoutName. Otherwise the
        ' default column hiding is applied.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        ' Runs after the layout restore, so it sets date formats only on columns that the restored
        ' layout left at FormatType.None.
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        RefreshData()
        setDefaultGridview(GridView1)
    End Sub
    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub
    ''' <summary>
    ''' Missing module access and a delete right of AuthorizeType.None both show the no-access
    ''' message and stop. An empty grid returns silently. The confirmation prompt appears only when
    ''' rows are selected or a row has focus, and answering No cancels the delete.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Program) Then
            MessageBox.ShowNoAccess()
            Return
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Program) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Return
        End If
        If GridView1.DataRowCount = 0 Then Return
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Return
            End If
        End If

        Dim DeleteSuccess As Boolean = False
        Dim Result As New List(Of Object)
        ' A key press uses the selected rows and falls back to the focused row when nothing is
        ' selected. The toolbar button uses only the selected rows, so with no selection it
        ' collects nothing. Group rows are skipped in both cases. For example, if the selection
        ' holds handles 0, 1 and a negative group row handle, only rows 0 and 1 are collected.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(i) Then
                        'do nothing
                    Else
                        Result.Add(GridView1.GetRow(i))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then Result.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(i) Then Result.Add(GridView1.GetRow(i))
            Next
        End If
        ' The grid may hand back a DataRowView, a DataRow or a ChangeSN, depending on how the
        ' source is bound. Each one is converted to a ChangeSN so that a single batch call can
        ' delete them all.
        Dim collection As New List(Of ChangeSN)
        For Each Row In Result
            If Not Me.IsInitializing Then SetStatusLoading()
            Dim DeletedObject As ChangeSN = Nothing
            If TypeOf Row Is DataRowView Then
                DeletedObject = DataRowToObject(Of ChangeSN)(CType(Row, DataRowView).Row)
            ElseIf TypeOf Row Is DataRow Then
                DeletedObject = DataRowToObject(Of ChangeSN)(CType(Row, DataRow))
            Else
                DeletedObject = CType(Row, ChangeSN)
            End If

            collection.Add(DeletedObject)
        Next
        If collection IsNot Nothing AndAlso collection.Count > 0 Then
            ' All collected records go to one stored-procedure call. DeleteSuccess becomes True
            ' only when that call returns True.
            If SQL.DeleteChangeSNMultiWithSP(collection, Nothing, True) Then DeleteSuccess = True
        End If
        ' The status returns to ready whatever the outcome. The grid reloads only after a
        ' successful delete, so after a failure the rows stay visible.
        SetStatusReady()
        If DeleteSuccess Then RefreshData()
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    ''' <summary>
    ''' Hands the view and its multi-select flag to the shared Save routine.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Opens the edit form for each selected non-group row in turn, then unselects that row.
    ''' GetSelectedRows returns an array, so unselecting rows inside the loop does not change which
    ''' rows it visits.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then
                'do nothing
            Else
                EditChangeSNForm(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewChangeSN()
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
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' Chooses the click handler from the caption. The three freeze captions map to their freeze
    ''' handlers, and any other caption, including the rename caption, gets RenameHeader. For
    ''' example, freezeRightCaption leads to freezeRight and then SetFreezeRight. The column is
    ''' stored in Tag so the handler can recover it from the sender.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim result As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)

            Case Else
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        result.Tag = Column
        Return result
    End Function
    ''' <summary>
    ''' Ignores senders that are not DXMenuItem. The column comes from the Tag set when the menu was
    ''' built.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            SetFreezeLeft(GridView1, column)
        End If
    End Sub
    ''' <summary>
    ''' Releases a left- or right-frozen column through the shared UnFreeze helper. The same sender
    ''' check and Tag lookup apply as in freezeLeft.
    ''' </summary>
    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub
    ''' <summary>
    ''' Pins the tagged column to the right side through SetFreezeRight.
    ''' </summary>
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            SetFreezeRight(GridView1, column)
        End If
    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    ''' <summary>
    ''' Every item made here runs FormatColumn, whatever its caption.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim result As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        result.Tag = Column
        Return result
    End Function
    ''' <summary>
    ''' Only column-header menus that belong to a column are extended. Rename, Change Column Type
    ''' and Add Column are always added. Remove is added only for unbound-expression columns, and
    ''' Format only for Date, Integer, Decimal and Byte columns. A column fixed Left or Right gets
    ''' Unfreeze, and any other column gets both freeze options. For example, a Decimal column fixed
    ''' Left gets Format and Unfreeze but neither freeze option.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim dxitem As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not dxitem.Column Is Nothing Then
                dxitem.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, dxitem.Column))
                Dim itemChangeColumnHeader As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                itemChangeColumnHeader.Tag = dxitem.Column
                dxitem.Items.Add(itemChangeColumnHeader)
                dxitem.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, dxitem.Column))
                If IsFieldUnboundExpression(dxitem.Column) Then
                    dxitem.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, dxitem.Column))
                End If
                If dxitem.Column.ColumnType Is GetType(Date) Or dxitem.Column.ColumnType Is GetType(Integer) Or dxitem.Column.ColumnType Is GetType(Decimal) Or dxitem.Column.ColumnType Is GetType(Byte) Then
                    dxitem.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, dxitem.Column))
                End If

                If dxitem.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or dxitem.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    dxitem.Items.Add(CreateDXMenuItem(unFreezeCaption, dxitem.Column))
                Else
                    dxitem.Items.Add(CreateDXMenuItem(freezeLeftCaption, dxitem.Column))
                    dxitem.Items.Add(CreateDXMenuItem(freezeRightCaption, dxitem.Column))
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' One click handler serves both actions. Each method checks the button and the click count
    ''' itself, so a single left click does nothing here.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    ''' <summary>
    ''' The shared helper changes the type of the column tagged on the sender, and the grid data is
    ''' reloaded afterwards.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    ''' <summary>
    ''' Removes the column stored in the menu item's Tag from GridView1. A null Tag or a sender that
    ''' is not a DXMenuItem is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxitem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gc As DevExpress.XtraGrid.Columns.GridColumn = dxitem.Tag
            If Not gc Is Nothing Then
                GridView1.Columns.Remove(gc)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim result As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        result.Tag = Column
        Return result
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim result As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        result.Tag = Column
        Return result
    End Function
    ''' <summary>
    ''' Passes the clicked column to the shared helper that adds an unbound column.
    ''' </summary>
    Public Sub AddUnboundColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxitem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gc As DevExpress.XtraGrid.Columns.GridColumn = dxitem.Tag
            BISGlobalFunction.AddUnboundColumn(gc)
        End If
    End Sub
    ''' <summary>
    ''' Asks for a format string, then sets FormatType from the column's type: Date becomes
    ''' DateTime, Integer, Decimal and Byte become Numeric, and any other type becomes None. For
    ''' example, a Decimal column given "n2" gets Numeric with "n2". The string is written both to
    ''' the tagged column and to the column found by FieldName.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxitem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gc As DevExpress.XtraGrid.Columns.GridColumn = dxitem.Tag
            Dim result As String = FormatColumnResult(gc)
            Dim templateType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If gc.ColumnType Is GetType(Date) Then
                templateType = DevExpress.Utils.FormatType.DateTime
            ElseIf gc.ColumnType Is GetType(Integer) Or gc.ColumnType Is GetType(Decimal) Or gc.ColumnType Is GetType(Byte) Then
                templateType = DevExpress.Utils.FormatType.Numeric
            End If
            gc.DisplayFormat.FormatType = templateType
            gc.DisplayFormat.FormatString = result
            GridView1.Columns(gc.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub
    ''' <summary>
    ''' LayoutFolder is joined to the file name without a separator, so LayoutFolder must already
    ''' end with one. Load restores from this path and SaveLayout writes to it.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "ChangeSNTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Sets display formats for three date columns: ChangeSNDate uses MySettings.DateFormat, and
    ''' CreatedOn and UpdateOn use LongDateTimeFormat. Each column is changed only when it exists
    ''' and its FormatType is still None, so formats chosen by the user or restored from a layout
    ''' are kept.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.ChangeSNDate) IsNot Nothing Then
            If grid.Columns(DbColumns.ChangeSNDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ChangeSNDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ChangeSNDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns(DbColumns.CreatedOn) IsNot Nothing Then
            If grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
            End If
        End If
        If grid.Columns(DbColumns.UpdateOn) IsNot Nothing Then
            If grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
            End If
        End If
    End Sub
    ''' <summary>
    ''' Blank or whitespace-only input leaves the caption unchanged. Otherwise the caption is set on
    ''' the tagged column and on the column found by its FieldName.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxitem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gc As DevExpress.XtraGrid.Columns.GridColumn = dxitem.Tag
            Dim result As String = RenameColumnResult(gc)
            If result.Trim <> "" Then
                gc.Caption = result
                GridView1.Columns(gc.FieldName).Caption = result
            End If
        End If
    End Sub
    ''' <summary>
    ''' A left double-click opens the edit form for the focused row, not for the row handle carried
    ''' in the event arguments.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow
                EditChangeSNForm(row)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts the focused row into a ChangeSN whatever form the row takes. If no row has focus,
    ''' CType of Nothing gives Nothing, so the context menu is not shown.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim row As Object = GridView1.GetFocusedRow
            If TypeOf row Is DataRow Then
                Dim dr As DataRow = CType(row, DataRow)
                CategoryHis = SQL.ConvertToObject(Of ChangeSN)(dr)
            ElseIf TypeOf row Is DataRowView Then
                Dim drv As DataRowView = CType(row, DataRowView)
                CategoryHis = SQL.ConvertToObject(Of ChangeSN)(drv.Row)
            Else
                CategoryHis = CType(row, ChangeSN)
            End If
            If CategoryHis IsNot Nothing Then ContextMenuStrip1.Show(GridControl1, e.Location)
        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    ''' <summary>
    ''' Writes to the same path that Load checks and restores from.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    ''' <summary>
    ''' Selects or clears every row according to the checkbox state.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    ''' <summary>
    ''' Every permission check on this page uses this module value.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.ChangeSN
        End Get
    End Property
    ''' <summary>
    ''' Lets the space key toggle row selection through the shared SelectCellBySpace helper.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
    ''' <summary>
    ''' Shows the log history of the record captured at the last right-click. Before any right-click
    ''' the field is Nothing and the click does nothing.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If CategoryHis IsNot Nothing Then DataLogHistory(CategoryHis)
    End Sub
End Class
