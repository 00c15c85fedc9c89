' Shows attribute records in a grid tab page and routes its toolbar buttons, keys, clicks and
' column-header menus into the page's interface methods. On load, permissions decide which buttons
' are visible. Data is then bound, and a saved layout file, if there is one, takes precedence over
' the default column setup. Filtering reloads or only re-filters depending on a setting, and
' always ends in SetInfo, which shows the row count. Column menu items carry their column in Tag
' for their handlers. A right-click stores the clicked row's attribute in acchis, which the
' history menu item later reads.
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns

Public Class AttributeTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Attribute from the most recent right-click on a row. RowcellRightClick reassigns it on every
    ''' right-click, including to Nothing when no row is focused, and the history menu item reads
    ''' it.
    ''' </summary>
    Private acchis As ZENTAVIO.Attribute = Nothing

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Until the grid has a window handle, calls return at once, with no status change, loading
        ' or filtering.
        If Not GridControl1.IsHandleCreated Then Exit Sub
        ' Status updates are skipped while IsInitializing is set, both here and at the end.
        If Not IsInitializing Then SetStatusLoading()
        ' The whole data source is replaced on each refresh rather than updated in place.
        GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.Attribute)(Nothing)
        ' Re-applies the current filter text to the fresh rows, which also refreshes the count in
        ' the status bar.
        QuickFilter()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes the grid's multi-select mode so the save can take it into account.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        Setinfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Setinfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' When RefreshWhenQuickFilter is on, the data is reloaded from the database, and
        ' RefreshData itself ends in QuickFilter. Otherwise only the rows already loaded are
        ' filtered.
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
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
        ' DataRowCount counts data rows after filtering and excludes group rows, so the label
        ' shows how many records are currently visible.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Together with the TextChanged handler below, this splits on the same setting. With
        ' PressEnterToSearch on, only Enter (character 13) filters. With it off, every text change
        ' filters. Either way, each edit triggers at most one filter.
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Delete is hidden only when CanDelete returns Forbidden. New and Edit take their
        ' visibility directly from the results of CanInsert and CanUpdate.
        If SQL.CanDelete(thisModule, ObjectTypes.None) = AuthorizeType.Forbidden Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.None)

        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.None)

        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        ' Data is bound before any layout work. If a saved layout file exists, it is restored
        ' instead of running DefaultHideColumn and RenameColumn, and both of those are empty in
        ' this page.
        RefreshData()
        AddColumn(GridView1)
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

    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Two separate gates apply: the module must be accessible, and delete must not be
        ' Forbidden. Either failure shows the same no-access message.
        If Not SQL.HasModule(thisModule, ObjectTypes.None) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.None) = AuthorizeType.Forbidden Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid returns without a prompt.
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If
        ' The confirmation appears when there is a selection or a focused row. Answering No aborts
        ' before anything is collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim RetVal = False
        Dim rowdeleted As New List(Of Object)
        ' The Delete key takes the selected rows, or the focused row when nothing is selected. The
        ' toolbar button takes only selected rows, so with no selection its list stays empty and
        ' no delete call is made.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i In GridView1.GetSelectedRows
                    ' Group rows are skipped because they hold no attribute object.
                    If GridView1.IsGroupRow(i) Then
                        Continue For
                    End If
                    rowdeleted.Add(GridView1.GetRow(i))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then rowdeleted.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(i) Then
                    rowdeleted.Add(GridView1.GetRow(i))
                End If
            Next
        End If

        Dim y As New List(Of ZENTAVIO.Attribute)
        ' A row can arrive in three forms, and each becomes an Attribute. A DataRowView from a
        ' table-bound grid is converted through its Row. A bare DataRow is converted directly.
        ' Anything else is cast as an Attribute.
        For Each o In rowdeleted
            If Not IsInitializing Then SetStatusLoading()
            Dim x As ZENTAVIO.Attribute = Nothing
            If TypeOf o Is DataRowView Then
                x = LinQDataset.DataRowToObject(Of ZENTAVIO.Attribute)(DirectCast(o, DataRowView).Row)
            ElseIf TypeOf o Is DataRow Then
                x = LinQDataset.DataRowToObject(Of ZENTAVIO.Attribute)(DirectCast(o, DataRow))
            Else
                x = DirectCast(o, ZENTAVIO.Attribute)
            End If
            y.Add(x)
        Next
        If If(y Is Nothing, 0, y.Count) > 0 Then
            ' All collected attributes go to a single stored-procedure call. The grid reloads only
            ' when that call reports success, while the status is set back to ready in every case.
            If SQL.DeleteAttributeWithSP(y, Nothing, True) Then
                RetVal = True
            End If
        End If
        SetStatusReady()
        If RetVal Then RefreshData()
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' Each selected non-group row opens its own editor in turn and is then unselected.
        For Each i In GridView1.GetSelectedRows
            If Not GridView1.IsGroupRow(i) Then
                EditAttributeForm(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewAttribute()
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

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every click reaches both handlers, and each checks the button and click count itself. A
        ' left double-click edits the focused row, and a right click opens the row context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption chooses the handler. Any caption that is not a freeze or unfreeze caption gets
    ''' RenameHeader, which is how the rename item is wired. The column is stored in Tag, where the
    ''' handler reads it back.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dx As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                dx = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                dx = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                dx = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                dx = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        dx.Tag = Column
        Return dx
    End Function

    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' Senders that are not DXMenuItem are ignored. The column comes from the Tag set when the
        ' menu item was created.
        If TypeOf sender Is DXMenuItem Then
            Dim dx As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(dx.Tag, GridColumn)
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim dx As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(dx.Tag, GridColumn)
            ' Releases the column from its left or right fixed position.
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim dx As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(dx.Tag, GridColumn)
            SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn


    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim dx As New DXMenuItem(Caption, AddressOf FormatColumn)
        dx.Tag = Column
        Return dx
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column-header menus get extra items, and only when the menu belongs to a column.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim m As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu

            If m.Column IsNot Nothing Then
                ' Items are added in this order: rename, change type, add column, remove (for
                ' unbound-expression columns only), format (for Date, Integer, Decimal or Byte
                ' columns), then freeze options.
                m.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, m.Column))
                Dim dxx As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                dxx.Tag = m.Column
                m.Items.Add(dxx)
                m.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, m.Column))
                If IsFieldUnboundExpression(m.Column) Then
                    m.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, m.Column))
                End If
                If m.Column.ColumnType Is GetType(Date) Or m.Column.ColumnType Is GetType(Integer) Or m.Column.ColumnType Is GetType(Decimal) Or m.Column.ColumnType Is GetType(Byte) Then
                    m.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, m.Column))
                End If
                ' A column fixed left or right is offered only Unfreeze. An unfixed column is
                ' offered both freeze directions.
                If m.Column.Fixed = FixedStyle.Left Or m.Column.Fixed = FixedStyle.Right Then
                    m.Items.Add(CreateDXMenuItem(unFreezeCaption, m.Column))
                Else
                    m.Items.Add(CreateDXMenuItem(freezeLeftCaption, m.Column))
                    m.Items.Add(CreateDXMenuItem(freezeRightCaption, m.Column))
                End If

            End If

        End If

    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        ' Reloads the data after the type change.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim dx As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(dx.Tag, GridColumn)
            ' A Tag holding no column leaves the grid unchanged.
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim dx As DXMenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        dx.Tag = Column
        Return dx
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dx As DXMenuItem = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        dx.Tag = Column
        Return dx
    End Function
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim dx As DXMenuItem = sender
            Dim column As GridColumn = dx.Tag
            ' Hands the column stored in Tag to the shared routine that adds the unbound column.
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim dx As DXMenuItem = sender
            Dim Column As GridColumn = dx.Tag
            ' The format type follows the column type: Date becomes DateTime; Integer, Decimal and
            ' Byte become Numeric; any other type becomes None. The same format string goes to the
            ' tagged column and to the grid column found by its FieldName.
            Dim result As String = FormatColumnResult(Column)
            Dim ForType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(Date) Then
                ForType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                ForType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = ForType
            Column.DisplayFormat.FormatString = result
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' The path is built by plain concatenation, so LayoutFolder must already end with a
            ' path separator. For example, a folder ending in a separator gives that folder
            ' followed by AttributeTabPage.xml.
            Return LayoutFolder & "AttributeTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim dx As DXMenuItem = sender
            Dim Column As GridColumn = dx.Tag
            Dim result As String = RenameColumnResult(Column)
            ' A blank or whitespace-only answer leaves the caption unchanged.
            If result.Trim <> "" Then
                Column.Caption = result
                GridView1.Columns(Column.FieldName).Caption = result
            End If

        End If
    End Sub
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Requiring Clicks = 2 ignores single clicks. The editor opens for the focused row.
        If e.Button = MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim objfocused As Object = GridView1.GetFocusedRow
            EditAttributeForm(objfocused)
        End If

    End Sub
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim objfocused As Object = GridView1.GetFocusedRow

            ' The row is converted by the same three-way check used for delete, but through
            ' SQL.ConvertToObject.
            If TypeOf objfocused Is DataRow Then
                Dim row As DataRow = DirectCast(objfocused, DataRow)
                acchis = SQL.ConvertToObject(Of ZENTAVIO.Attribute)(row)
            ElseIf TypeOf objfocused Is DataRowView Then
                Dim rowView As DataRowView = DirectCast(objfocused, DataRowView)
                acchis = SQL.ConvertToObject(Of ZENTAVIO.Attribute)(rowView.Row)
            Else
                acchis = objfocused
            End If
            ' The context menu opens at the click point only when an attribute was obtained, so
            ' right-clicking where no row is focused shows nothing.
            If Not acchis Is Nothing Then ContextMenuStrip1.Show(GridControl1, e.Location)

        End If

    End Sub
    Public Sub RowStyle(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes the layout to the same file that Load restores from when it exists.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' Selects or clears rows according to the checkbox state.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    Public ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' This module identity feeds every permission check on the page: delete, insert,
            ' update and module access.
            Return ModuleItemTypes.Attribute
        End Get
    End Property

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Every key pressed in the grid is forwarded here on KeyDown. The Delete key is handled
        ' separately on KeyUp.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the history of the attribute captured by the last right-click, and does nothing if
        ' none was captured.
        If Not acchis Is Nothing Then DataLogHistory(acchis)
    End Sub
End Class
