' Shows cost centers in a DevExpress grid and lets the user filter, edit, create, delete, print
' and save them, and change how the grid's columns look. On load, toolbar buttons are shown or
' hidden by the user's rights, the rows are loaded, and then a saved layout is restored or default
' column settings are applied. Filtering either reloads from the database or only filters the rows
' already loaded, and each pass ends by writing the visible row count to the main form's status
' bar. Column-header menu items carry their target column in Tag, and each handler reads it back
' from there. A right-click stores the clicked row in CategoryHis, which the history menu item
' later reads.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Menu
Imports IxroRel.AdoNetOOP
Imports IxroRel.Linq
Imports ZENTAVIO.AlriVio
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class CostCenterTabPage
    Implements TabPageInterface


    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Nothing happens until the grid has a window handle. The status-bar messages are skipped
        ' while the page is initializing.
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            ' Rebinding replaces the whole row set. QuickFilter runs again afterwards so the
            ' current filter text still applies to the new rows and the count label matches them.
            GridControl1.DataSource = SQL.SelectTable(Of CostCenter)(Nothing)
            QuickFilter()

            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If

    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Whether the grid allows multi-select is passed along with the view.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub CostCenterTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close frees the grid and its data instead of leaving a hidden form alive.
        Me.Dispose()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, each filter request reloads from the database, and
        ' RefreshData then runs QuickFilter itself. Otherwise only the rows already loaded are
        ' filtered.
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

    Sub SetInfo() Implements TabPageInterface.SetInfo
        ' Clears any earlier info text and shows DataRowCount, which counts only rows that pass
        ' the filter. For example, 40 loaded rows with 3 matching give "Count: 3".
        My.Forms.MainForm.InfoToolStripStatusLabel.Text = ""
        My.Forms.MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount.ToString
    End Sub

    Private Sub CostCenterTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' All three permission checks use this page's thisModule with
        ' ObjectTypes.ApprovedTransaction. Delete is hidden only when the result is exactly
        ' AuthorizeType.NoAccess.
        If SQL.CanDelete(thisModule, ObjectTypes.ApprovedTransaction) = AuthorizeType.NoAccess Then
            Me.DeleteToolStripButton.Visible = False
        End If

        Me.NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.ApprovedTransaction)
        Me.EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.ApprovedTransaction)
        SetFormIcon(Me)
        Me.SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()

        ' Rows are bound before AddColumn and the layout restore, so the grid already has columns
        ' from its data source when they run.
        RefreshData()
        AddColumn(Me.GridView1)
        ' A saved layout file replaces the default hide and rename steps completely. Those steps
        ' run only when no file exists yet.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(Me.GridView1, LayoutName)
        Else
            DefaultHideColumn(Me.GridView1)
            RenameColumn(Me.GridView1)
        End If
        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)

        setDefaultGridview(Me.GridView1)
    End Sub

    Private Sub CostCenterTabPage_GotFocus(sender As Object, e As EventArgs) Handles MyBase.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            ' Chr(13) is Enter. This path fires only when PressEnterToSearch is on; the
            ' TextChanged handler below covers the opposite setting, so exactly one of the two
            ' triggers filtering.
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' Filters on every keystroke when Enter-to-search is off. When RefreshWhenQuickFilter is
        ' also on, each keystroke reloads from the database.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = My.Forms.MainForm.ThemeColor
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' IsFromKeyPress comes from the grid's Delete key (True) or the toolbar button (False). The
    ''' caller must have the module and must not have NoAccess for delete, or a no-access message is
    ''' shown and nothing else happens.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim currentModule As ModuleItemTypes = thisModule
        If Not SQL.HasModule(currentModule, ObjectTypes.ApprovedTransaction) Then
            MessageBox.ShowNoAccess()
        ElseIf SQL.CanDelete(currentModule, ObjectTypes.ApprovedTransaction) = AuthorizeType.NoAccess Then
            MessageBox.ShowNoAccess()
        Else

            ' An empty or fully filtered-out grid returns quietly, before any prompt.
            If Me.GridView1.DataRowCount = 0 Then
                Exit Sub
            End If

            ' The confirmation is shown only when something is selected or focused. Answering No
            ' cancels the whole operation.
            If Me.GridView1.SelectedRowsCount > 0 Or Not Me.GridView1.GetFocusedRow Is Nothing Then
                If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            Dim succ As Boolean = False

            Dim selectedRows As New List(Of Object)
            ' From the keyboard, selected rows take priority and the focused row is a fallback
            ' when nothing is selected. From the button, only selected rows are collected.
            If IsFromKeyPress Then
                If Me.GridView1.GetSelectedRows.Length > 0 Then
                    Dim selectedrowshandle() As Integer = GridView1.GetSelectedRows

                    For Each rowhandle As Integer In selectedrowshandle
                        selectedRows.Add(GridView1.GetRow(rowhandle))
                    Next

                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then selectedRows.Add(GridView1.GetFocusedRow)
                End If

            Else

                For Each rowhandle As Integer In Me.GridView1.GetSelectedRows
                    selectedRows.Add(GridView1.GetRow(rowhandle))
                Next
            End If

            Dim CCList As New List(Of CostCenter)

            For Each obj As Object In selectedRows
                ' The loading status is set again for each row. SetStatusReady below runs once
                ' after the loop, whether or not the page is initializing.
                If Not IsInitializing Then SetStatusLoading()

                Dim item As CostCenter = Nothing
                ' Grid rows can come back as a DataRowView, a bare DataRow or an already typed
                ' object. The first two are mapped into a CostCenter, and anything else is
                ' assigned as is.
                If TypeOf obj Is DataRowView Then
                    item = CType(obj, DataRowView).Row.DataRowToObject(Of CostCenter)
                ElseIf TypeOf obj Is DataRow Then
                    item = CType(obj, DataRow).DataRowToObject(Of CostCenter)
                Else
                    item = obj
                End If

                CCList.Add(item)
            Next

            If CCList IsNot Nothing AndAlso CCList.Count > 0 Then
                ' All collected cost centers go to the stored-procedure delete in one call. The
                ' grid reloads only when that call reports success, so a failed delete leaves the
                ' rows shown as before.
                If SQL.DeleteCostCenterWithSP(CCList, Nothing, True) Then
                    succ = True
                End If
            End If

            SetStatusReady()

            If succ Then
                RefreshData()
            End If

        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array taken at loop start, so unselecting a row inside the
        ' loop does not change which handles are visited.
        For Each i As Integer In Me.GridView1.GetSelectedRows
            ' Group rows have no data object behind them and are skipped.
            If Me.GridView1.IsGroupRow(i) Then
                Continue For
            End If

            EditCostCenterForm(Me.GridView1.GetRow(i))

            ' Each row is unselected after its editor opens, so a second Edit click does not
            ' reopen rows already handled.
            Me.GridView1.UnselectRow(i)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewCostCenter()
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

        Me.SaveLayout()
    End Sub

    Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub
    Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DXMenuItem = Nothing

        ' The caption alone picks the handler. Any caption other than the three freeze captions
        ' gets RenameHeader, which is how the rename item built in GridViewPopupMenuShowing gets
        ' its handler.
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                item = New DXMenuItem(Caption, AddressOf freezeLeft)

            Case GlobalModule.freezeRightCaption
                item = New DXMenuItem(Caption, AddressOf freezeRight)

            Case GlobalModule.unFreezeCaption
                item = New DXMenuItem(Caption, AddressOf unFreeze)

            Case Else
                item = New DXMenuItem(Caption, AddressOf RenameHeader)

        End Select

        ' The column goes into Tag because DXMenuItem click handlers only receive the sender. Each
        ' handler below casts Tag back to a GridColumn.
        item.Tag = Column

        Return item
    End Function

    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' Clicks from anything other than a DXMenuItem are ignored. The same guard is used in
        ' unFreeze, freezeRight and the other Tag-reading handlers.
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim gridCol As GridColumn = CType(menu.Tag, GridColumn)

            SetFreezeLeft(Me.GridView1, gridCol)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim gridCol As GridColumn = CType(menu.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(Me.GridView1, gridCol)
        End If
    End Sub


    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim gridCol As GridColumn = CType(menu.Tag, GridColumn)

            SetFreezeRight(Me.GridView1, gridCol)
        End If
    End Sub

    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As DXMenuItem

        item = New DXMenuItem(Caption, AddressOf FormatColumn)

        item.Tag = Column

        Return item
    End Function

    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only to column-header menus that have a column. Row and footer menus are
        ' left as DevExpress builds them.
        If e.MenuType = GridMenuType.Column Then
            Dim menu As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                Dim item = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                item.Tag = menu.Column
                menu.Items.Add(item)

                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))

                ' The remove item appears only for columns that BISGlobalFunction treats as
                ' unbound-expression fields.
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If

                ' Format is offered only for DateTime, Integer, Decimal and Byte columns, the same
                ' set FormatColumn maps to a format type.
                If menu.Column.ColumnType Is GetType(DateTime) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If

                ' A column pinned left or right gets only Unfreeze. An unpinned column gets both
                ' Freeze Left and Freeze Right, so the menu never offers both kinds at once.
                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(Me.GridView1, sender)
        ' The grid is reloaded after the type change so the displayed values are refreshed.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(item.Tag, GridColumn)
            ' A menu item without a column in Tag does nothing.
            If col IsNot Nothing Then
                Me.GridView1.Columns.Remove(col)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As DXMenuItem

        item = New DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column

        Return item
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menu As DXMenuItem

        menu = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        menu.Tag = Column

        Return menu
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim unboundMenu As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(unboundMenu.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim formatMenu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(formatMenu.Tag, GridColumn)
            Dim formatResult As String = BISGlobalFunction.FormatColumnResult(column)
            ' Types outside the checks below keep FormatType.None. For example, a Decimal column
            ' with the result "n2" gets Numeric and the string "n2".
            Dim tipe As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType Is GetType(DateTime) Then
                tipe = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                tipe = DevExpress.Utils.FormatType.Numeric
            End If

            column.DisplayFormat.FormatType = tipe
            column.DisplayFormat.FormatString = formatResult

            ' The string is also written to the column found by FieldName in GridView1's own
            ' collection.
            Me.GridView1.Columns(column.FieldName).DisplayFormat.FormatString = formatResult

        End If
    End Sub

    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The folder and file name are joined by plain concatenation, so LayoutFolder must
            ' already end with a path separator for the file to land inside it.
            Return LayoutFolder & "CostCenterTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(Me.GridView1, GridView1.IsMultiSelect)
    End Sub
    Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim c1 As GridColumn = CType(menu.Tag, GridColumn)
            Dim result As String = BISGlobalFunction.RenameColumnResult(c1)
            ' An empty or whitespace-only result leaves the caption unchanged.
            If Not result.Trim = "" Then
                c1.Caption = result
                Me.GridView1.Columns(c1.FieldName).Caption = result
            End If

        End If
    End Sub

    Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left-button event with Clicks = 2 opens the editor. RowCellClick calls this for
        ' every click, so single clicks fall through here.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then

                Dim selObj As Object = Me.GridView1.GetFocusedRow

                EditCostCenterForm(selObj)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The focused row is converted to a CostCenter and kept in CategoryHis for the history menu
    ''' item. The context menu opens only when that conversion gives an object, and it opens at the
    ''' click point within the grid control.
    ''' </summary>
    Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim selObj As Object = Me.GridView1.GetFocusedRow

            ' The same three row shapes as in DeleteObject are handled, mapped here through
            ' SQL.ConvertToObject.
            If TypeOf selObj Is DataRow Then
                Dim dRow As DataRow = CType(selObj, DataRow)

                CategoryHis = SQL.ConvertToObject(Of CostCenter)(dRow)
            ElseIf TypeOf selObj Is DataRowView Then
                Dim dView As DataRowView = CType(selObj, DataRowView)
                CategoryHis = SQL.ConvertToObject(Of CostCenter)(dView.Row)

            Else
                CategoryHis = CType(selObj, CostCenter)
            End If

            If Not CategoryHis Is Nothing Then
                Me.ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If
        End If
    End Sub

    Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(Me.GridView1, Me.LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(Me.SelectAllCheckbox.Checked, Me.GridView1)
    End Sub

    ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.CategoryAkun
        End Get
    End Property

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers receive every cell click and filter by button themselves: a left double
        ' click opens the editor and a right click opens the context menu.
        RowCellDoubleClick(e)

        RowcellRightClick(e)

    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Delete is handled on key up and passes True, so the focused row can be deleted when
        ' nothing is selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Key-down events are forwarded so the space bar can toggle row selection in the checkbox
        ' selector column.
        SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        Me.GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Holds the row from the last right-click and stays set after later clicks elsewhere. The
    ''' history menu item reads it, and it is ignored while Nothing.
    ''' </summary>
    Dim CategoryHis As CostCenter
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not CategoryHis Is Nothing Then
            DataLogHistory(CategoryHis)
        End If
    End Sub
End Class
