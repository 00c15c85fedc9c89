' Lists Group records in a DevExpress grid and lets the user filter, select, create, edit, delete,
' print and save the grid layout. On load, the toolbar buttons are shown or hidden from the Group
' module permissions, then data is bound through RefreshData, then a saved layout file is restored
' or defaults are applied. Filtering runs on Enter or on every text change, depending on a
' setting, and a second setting decides whether it reloads from the database or only filters rows
' already loaded. Column header menu items carry their target column in Tag, and each handler
' reads the column back from there. A right-click stores the focused row as a Group in Acchis,
' which the history menu item later reads.
Partial Public Class GroupTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Holds the row from the last right-click, set by RowcellRightClick and read by
    ''' HistoryUbahToolStripMenuItem_Click. It stays Nothing until the first right-click, and each
    ''' right-click replaces it.
    ''' </summary>
    Dim Acchis As ZENTAVIO.Group

    Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Calls that arrive before the grid's window exists do nothing, such as a TextChanged
        ' filter fired while the form is still being built.
        If Not GridControl1.IsHandleCreated Then
            Exit Sub
        End If
        If Not IsInitializing Then SetStatusLoading()
        GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.Group)(Nothing)
        ' The filter text is applied again after rebinding, so the filter survives a reload and
        ' SetInfo refreshes the count label.
        QuickFilter()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub GroupTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the page disposes it, so the page cannot be shown again after FormClosed.
        Dispose()
    End Sub

    Private Sub GroupTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' The status labels live on MainForm, so this page writes them again whenever it gains
        ' focus or is activated.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' When RefreshWhenQuickFilter is set, the data is reloaded, and RefreshData ends with
        ' QuickFilter anyway. Otherwise only the rows already loaded are filtered.
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' MainForm applies the text box contents as a filter on GridView1. SetInfo then shows the
        ' new row count.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts data rows left after filtering. For example, 40 rows loaded and 3
        ' that match the filter give "Count: 3".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, filtering waits for the Enter key, which arrives here as
        ' carriage return ChrW(13).
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' Counterpart of the KeyPress handler: with PressEnterToSearch off, every edit filters at
        ' once. If RefreshWhenQuickFilter is also on, every keystroke reloads from the database.
        If Not ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub AreaTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Delete is hidden only when the permission is NoAccess. New and Edit follow the boolean
        ' results of CanInsert and CanUpdate.
        If SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Object) = ZENTAVIO.AlriVio.Query.AuthorizeType.NoAccess Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Object)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Object)
        BIS25.GlobalModule.SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        ' Data is bound before the layout step, so the columns created from the bound data exist
        ' when a layout is restored or defaults are applied.
        RefreshData()

        AddColumn(GridView1)

        ' A layout file at LayoutName wins. Without one, DefaultHideColumn and RenameColumn run,
        ' and both are empty here, so the generated columns stay as they are.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)

            RenameColumn(GridView1)
        End If

        ' These settings run after either layout branch, so they apply whether the layout was
        ' restored or left as default.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub


    ''' <summary>
    ''' The access check runs first, then the empty-grid check, then the confirmation.
    ''' IsFromKeyPress decides whether the focused row may stand in for an empty selection.
    ''' </summary>
    Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Object) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If

        ' The prompt appears only when something is selected or focused. If neither is, the method
        ' goes on with nothing to delete.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim IsProcCallNeeded As Boolean = False

        Dim RowHandles As New List(Of Object)

        ' The Delete key path falls back to the focused row: with no selection and focus on row 5,
        ' only row 5 is deleted. The toolbar path uses only selected rows.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    ' Group rows are headers of grid grouping and hold no record, so they are
                    ' skipped.
                    If GridView1.IsGroupRow(i) Then
                    Else
                        RowHandles.Add(GridView1.GetRow(i))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then RowHandles.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then
                Else
                    RowHandles.Add(GridView1.GetRow(i))
                End If
            Next
        End If


        Dim lst As New List(Of ZENTAVIO.Group)

        For Each x As Object In RowHandles
            If Not IsInitializing Then SetStatusLoading()
            Dim obj As ZENTAVIO.Group = Nothing
            ' A row may come back as a DataRowView, a DataRow or an object. The first two are
            ' mapped to Group, and anything else is assigned directly, so it must already be a
            ' Group or the implicit cast fails at run time.
            If TypeOf (x) Is DataRowView Then
                obj = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Group)(DirectCast(TryCast(x, DataRowView).Row, DataRow))
            ElseIf TypeOf (x) Is DataRow Then
                obj = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Group)(TryCast(x, DataRow))
            Else
                obj = x
            End If

            lst.Add(obj)
        Next

        If lst IsNot Nothing AndAlso lst.Count > 0 Then
            ' All chosen groups go to one DeleteGroupWithSP call. The grid is reloaded only when
            ' that call returns True, so a failed delete leaves the list as it was.
            If SQL.DeleteGroupWithSP(lst, Nothing, True) Then
                IsProcCallNeeded = True
            End If
        End If

        SetStatusReady()
        If IsProcCallNeeded Then

            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array once, so unselecting each row while looping does not
        ' change which rows the loop visits.
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then
            Else
                BISGlobalFunction.EditGroupForm(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewGroup()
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

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers. Each one checks the mouse button itself, so a
        ' left double-click edits and a right-click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' Delete from the keyboard passes True, which allows the focused-row fallback in
            ' DeleteObject.
            DeleteObject(True)
        End If
    End Sub

    Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption picks the handler by matching GlobalModule's freeze and unfreeze captions. Any
    ''' other caption, including DxItemMenuRenameName, gets RenameHeader. Tag carries the column
    ''' that the handler later reads back.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim mnu As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                mnu = New DevExpress.Utils.Menu.DXMenuItem(Caption,
                                                       New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                mnu = New DevExpress.Utils.Menu.DXMenuItem(Caption,
                                                       New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                mnu = New DevExpress.Utils.Menu.DXMenuItem(Caption,
                                                       New EventHandler(AddressOf unFreeze))
            Case Else
                mnu = New DevExpress.Utils.Menu.DXMenuItem(Caption,
                                                       New EventHandler(AddressOf RenameHeader))
        End Select

        mnu.Tag = Column
        Return mnu
    End Function

    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' The sender type check guards the Tag cast. Each freeze handler works only on the column
        ' stored in the menu item's Tag.
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(mnu.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(mnu.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(mnu.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    ''' <summary>
    ''' CustomDrawCell and CustomSummaryCalculate are empty, so this page adds no custom cell
    ''' drawing or summaries.
    ''' </summary>
    Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub
    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim mnu As DevExpress.Utils.Menu.DXMenuItem
        mnu = New DevExpress.Utils.Menu.DXMenuItem(Caption,
                                                   New EventHandler(AddressOf FormatColumn))
        mnu.Tag = Column
        Return mnu
    End Function

    ''' <summary>
    ''' Extra items are added only to column header menus that have a column. Their order is rename,
    ''' change type, add column, then remove (for unbound expression columns only), then format,
    ''' then the freeze items.
    ''' </summary>
    Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim GridViewMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If GridViewMenu.Column IsNot Nothing Then

                GridViewMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, GridViewMenu.Column))
                Dim mnu = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf TabPageInterface_ChangeColumnTypeHeader))

                mnu.Tag = GridViewMenu.Column
                GridViewMenu.Items.Add(mnu)
                GridViewMenu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, GridViewMenu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(GridViewMenu.Column) Then
                    GridViewMenu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, GridViewMenu.Column))
                End If
                ' Format is offered only for Date, Integer, Decimal and Byte, the same types
                ' FormatColumn maps to a FormatType. A Decimal column gets the item and a String
                ' column does not.
                If GridViewMenu.Column.ColumnType = GetType(Date) Or GridViewMenu.Column.ColumnType = GetType(Integer) Or GridViewMenu.Column.ColumnType = GetType(Decimal) Or GridViewMenu.Column.ColumnType = GetType(Byte) Then
                    GridViewMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, GridViewMenu.Column))
                End If


                ' A column fixed left or right gets only Unfreeze. An unfixed column gets both
                ' Freeze Left and Freeze Right.
                If GridViewMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or GridViewMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    GridViewMenu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, GridViewMenu.Column))
                Else
                    GridViewMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, GridViewMenu.Column))
                    GridViewMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, GridViewMenu.Column))

                End If

            End If
        End If
    End Sub

    Private Sub TabPageInterface_ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' The grid is reloaded after the type change so the rows are bound again under the changed
        ' column.
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub TabPageInterface_RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(mnu.Tag, DevExpress.XtraGrid.Columns.GridColumn)


            ' A Nothing Tag is skipped, so removing a column never runs with a missing column.
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim mnu As DevExpress.Utils.Menu.DXMenuItem

        ' Items from this factory run RemoveField when clicked, and the column is in Tag.
        mnu = New DevExpress.Utils.Menu.DXMenuItem(Caption,
                                                   New EventHandler(AddressOf RemoveField))

        mnu.Tag = Column

        Return mnu
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim mnu As DevExpress.Utils.Menu.DXMenuItem

        mnu = New DevExpress.Utils.Menu.DXMenuItem(Caption,
                                                   New EventHandler(AddressOf AddUnboundColumn))

        mnu.Tag = Column

        Return mnu
    End Function

    Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(mnu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' The clicked header's column is passed on, and the column is added by
            ' BISGlobalFunction.AddUnboundColumn.
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub


    Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(mnu.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            Dim res As String = BISGlobalFunction.FormatColumnResult(Column)

            ' The format type is chosen from the column's data type: Date gives DateTime, and
            ' Integer, Decimal or Byte gives Numeric. Other types keep None, although the menu
            ' never offers Format for them.
            Dim fr As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType = GetType(Date) Then
                fr = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                fr = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = fr
            Column.DisplayFormat.FormatString = res

            ' The format string is also set on the column found by field name in
            ' GridView1.Columns.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = res
        End If
    End Sub

    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined with no separator added, so it must end with one. The same
            ' path is read on Load and written by SaveLayout.
            Return LayoutFolder & "GroupTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
    End Sub

    Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(mnu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim res As String = BISGlobalFunction.RenameColumnResult(Column)

            ' A blank or whitespace-only answer, such as "  ", leaves the caption unchanged.
            If res.Trim <> "" Then
                Column.Caption = res
                GridView1.Columns(Column.FieldName).Caption = res
            End If
        End If
    End Sub

    Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' This handler is reached from RowCellClick, so a double-click is found through Clicks =
        ' 2. It edits the focused row rather than e.RowHandle.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj = GridView1.GetFocusedRow
                BISGlobalFunction.EditGroupForm(obj)
            End If
        End If
    End Sub

    Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj = GridView1.GetFocusedRow
            ' The focused row is converted into a Group in the same way as in DeleteObject,
            ' through SQL.ConvertToObject. The context menu opens only when the result is not
            ' Nothing.
            If TypeOf (obj) Is DataRow Then
                Dim datahold As DataRow = CType(obj, DataRow)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Group)(datahold)
            ElseIf TypeOf (obj) Is DataRowView Then
                Dim datahold As DataRowView = CType(obj, DataRowView)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Group)(datahold.Row)
            Else
                Acchis = obj
            End If
            If Acchis IsNot Nothing Then
                ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If


        End If
    End Sub

    ''' <summary>
    ''' RowStyle is empty, so rows keep the grid's default style.
    ''' </summary>
    Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Saves to LayoutName, so the next Load restores this layout instead of applying defaults.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll
        ' The checkbox state decides whether MainForm selects or clears every row of GridView1.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Group is the module passed to the permission checks in Load and DeleteObject.
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.Group
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Every key press on the grid goes to SelectCellBySpace, which receives the full
        ' KeyEventArgs.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Acchis comes from the last right-click, so the history shown is for that row, even if
        ' focus has moved since then.
        If Acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub
End Class
