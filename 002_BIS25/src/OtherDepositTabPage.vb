' Shows other-deposit records in a DevExpress grid on a tab page, loaded by SQL.SelectOtherDeposit
' with an optional date range and narrowed by a text quick filter. Toolbar buttons, the Delete key
' and double-clicks drive create, edit, delete, print, save and layout actions, and the column
' header menu offers rename, type change, format, freeze and unbound-column items, each carrying
' its column in the menu item's Tag. A right-click converts the focused row into an OtherDeposit
' and keeps it in AccHis, which the two history menu items then read. Loading binds the data
' before restoring the saved layout, so the grid's columns exist before the layout and default
' formats are applied to them.
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel
Imports IxroRel.Linq
Imports System.Linq
Imports DevExpress.Data
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports System.Xml.Linq

Public Class OtherDepositTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Record taken from the focused row on the last right-click. Only RowcellRightClick sets it,
    ''' and only the two history menu handlers read it, so it keeps its value until the next
    ''' right-click.
    ''' </summary>
    Dim AccHis As OtherDeposit = Nothing
    ''' <summary>
    ''' Does nothing until the grid's handle exists, so date-picker and checkbox events raised while
    ''' the form is still being built do not start a query.
    ''' </summary>
    Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' Paired with SetStatusReady at the end under the same IsInitializing condition, so
            ' both calls are made or both are skipped.
            If Not (IsInitializing) Then SetStatusLoading()

            ' Both bounds stay Nothing unless the date checkbox is ticked, so an unticked box
            ' passes no range to the query even though the pickers still hold values.
            Dim FromDate As Date? = Nothing
            Dim UntilDate As Date? = Nothing

            If DateCheckBox.Checked Then
                FromDate = FromDateTimePicker.Value
                UntilDate = UntilDateTimePicker.Value
            End If


            ' Assigning a new data source replaces all rows, so the text filter has to be applied
            ' again afterwards.
            GridControl1.DataSource = SQL.SelectOtherDeposit(FromDate, UntilDate)

            ' Reapplies the text typed in the filter box to the new rows and updates the row count
            ' in the status bar.
            QuickFilter()
            QuickFilter()

            If Not (IsInitializing) Then SetStatusReady()
        End If
    End Sub
    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Disposes the page as soon as it closes, so nothing on it should be used after FormClosed.
    ''' </summary>
    Private Sub OtherDepositTabPage_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the status bar, so the count shown belongs to this page
    ''' whenever the user switches back to it.
    ''' </summary>
    Private Sub OtherDepositTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Hides toolbar buttons by permission. Delete is hidden only when CanDelete returns
    ''' AuthorizeType.None, while New and Edit use the Boolean results of CanInsert and CanUpdate
    ''' directly.
    ''' </summary>
    Private Sub OtherDepositTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.None Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Module)

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        SetFormIcon(Me)

        ' Data is bound first so the grid has its columns before RestoreLayout, DefaultHideColumn
        ' and RenameColumn look them up.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes priority; DefaultHideColumn runs only when there is none.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        ' Runs after the layout restore and only fills formats that are still None, so formats
        ' restored from the saved layout are kept.
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        setDefaultGridview(GridView1)
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter set, the data is queried again, and RefreshData applies the text
    ''' filter itself; otherwise only the rows already loaded are filtered.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Enter (character 13) filters only when PressEnterToSearch is on. The TextChanged handler
    ''' below filters on every edit only when it is off, so the same setting decides which of the
    ''' two handlers acts.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not (MySettings.PressEnterToSearch) Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Passes the checkbox state to MainForm.SelectAll, so ticking selects every row and unticking
    ''' clears the selection.
    ''' </summary>
    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Checks module access and then delete rights, and exits on an empty grid. It asks for
    ''' confirmation when any row is selected or focused, collects the rows to delete and sends them
    ''' to the delete procedure in one call.
    ''' </summary>
    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

        If SQL.HasModule(thisModule, ObjectTypes.Module) Then

            If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.None Then
                ShowNoAccess()
                Exit Sub
            End If

            If GridView1.DataRowCount = 0 Then Exit Sub

            ' When nothing is selected and no row has focus, no prompt appears and the collected
            ' list stays empty, so no delete call is made.
            If GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow Is Nothing Then
                If ShowDeletePrompt() = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            Dim isFail As Boolean = False
            Dim ObjectSelecteds As New List(Of Object)
            ' From the Delete key, the focused row is used when there is no selection. From the
            ' toolbar, only selected rows are collected, so a focused row that is not selected is
            ' not deleted.
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each i As Integer In GridView1.GetSelectedRows()
                        If GridView1.IsGroupRow(i) Then
                            'Cannot decide if group row is selected
                            'Assume expanded groups cannot be selected
                            'So don't do anything here

                        Else
                            ObjectSelecteds.Add(GridView1.GetRow(i))
                        End If

                    Next

                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then ObjectSelecteds.Add(GridView1.GetFocusedRow)

                End If
            Else
                For Each i As Integer In GridView1.GetSelectedRows()
                    If GridView1.IsGroupRow(i) Then
                        'Cannot decide if group row is selected
                        'Assume expanded groups cannot be selected
                        'So don't do anything here

                    Else
                        ObjectSelecteds.Add(GridView1.GetRow(i))

                    End If

                Next
            End If

            Dim ReferenceObject As New List(Of OtherDeposit)

            ' The loading status is set once before the loop and again for each row unless
            ' IsInitializing is set.
            SetStatusLoading()
            For Each ObjectSelected In ObjectSelecteds
                If Not IsInitializing Then SetStatusLoading()

                Dim obj As OtherDeposit = Nothing
                ' Grid rows can come back as a DataRowView, a bare DataRow or an OtherDeposit,
                ' depending on what the data source holds, so each shape is converted to
                ' OtherDeposit separately.
                If TypeOf ObjectSelected Is DataRowView Then
                    obj = LinQDataset.DataRowToObject(Of OtherDeposit)(DirectCast(ObjectSelected, DataRowView).Row)
                ElseIf TypeOf ObjectSelected Is DataRow Then
                    obj = LinQDataset.DataRowToObject(Of OtherDeposit)(DirectCast(ObjectSelected, DataRow))
                Else
                    obj = CType(ObjectSelected, OtherDeposit)
                End If


                ReferenceObject.Add(obj)
            Next

            ' The delete procedure is called only when at least one record was collected.
            If Not ReferenceObject Is Nothing AndAlso ReferenceObject.Count > 0 Then
                Dim xe As XElement = Nothing
                ' The result goes into isFail. When it is True, the status is reset and the grid
                ' is queried again; when it is False, the grid keeps its current rows.
                isFail = SQL.DeleteOtherDepositWithSP(ReferenceObject, xe, True)

                If isFail Then
                    SetStatusReady()
                    RefreshData()
                End If
            End If



            ' Runs on every path that reaches this point, so the status returns to ready whether
            ' or not anything was deleted.
            SetStatusReady()

        Else
            ShowNoAccess()
        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' GetSelectedRows returns an array taken before the loop, so unselecting each row after
    ''' opening its edit form does not disturb the iteration. Group rows are skipped.
    ''' </summary>
    Sub EditSelected() Implements TabPageInterface.EditSelected

        For Each i As Integer In GridView1.GetSelectedRows()

            If GridView1.IsGroupRow(i) Then
                'Do nothing here
            Else
                EditOtherDepopsitForm(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewOtherDeposit()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    ''' <summary>
    ''' Does nothing until a right-click has stored a record in AccHis.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If AccHis IsNot Nothing Then
            DataOtherDepositHistory(AccHis)
        End If
    End Sub
    ''' <summary>
    ''' The grid's multi-select flag is passed along with the grid to the shared save routine.
    ''' </summary>
    Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' The pickers are enabled only while the range applies, and the data is queried again so the
    ''' range is added or removed at once.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked

        RefreshData()
    End Sub

    ''' <summary>
    ''' Every change to either picker queries again, even when the checkbox is unticked and the
    ''' range is not used.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

#Region "GridView"

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers. Each checks the mouse button (and the click count
    ''' for double-click), so at most one of them acts on a given click.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Calls DeleteObject with True, so the focused row is used when no rows are selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

#End Region

    ''' <summary>
    ''' Adds no columns; the grid's columns come only from the data source.
    ''' </summary>
    Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' Chooses the click handler from the caption: the three freeze captions map to their freeze
    ''' handlers, and any other caption, such as DxItemMenuRenameName, gets RenameHeader. The column
    ''' goes into Tag so the handler knows which header was clicked.
    ''' </summary>
    Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim _DXItemMenu As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                _DXItemMenu = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                _DXItemMenu = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                _DXItemMenu = New DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))

            Case Else
                _DXItemMenu = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        _DXItemMenu.Tag = Column
        Return _DXItemMenu
    End Function
    ''' <summary>
    ''' Each of the freeze handlers reads its target column back from the menu item's Tag, which
    ''' CreateDXMenuItem set.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim _menu As DXMenuItem

            Dim _Column As GridColumn
            _menu = CType(sender, DXMenuItem)
            _Column = CType(_menu.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, _Column)

        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim _menu As DXMenuItem

            Dim _Column As GridColumn
            _menu = CType(sender, DXMenuItem)
            _Column = CType(_menu.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, _Column)

        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim _menu As DXMenuItem

            Dim _Column As GridColumn
            _menu = CType(sender, DXMenuItem)
            _Column = CType(_menu.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, _Column)

        End If
    End Sub


    Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub


    ''' <summary>
    ''' The data is queried again after the type change so the grid is rebound with the column's new
    ''' type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    ''' <summary>
    ''' Removes the column stored in the menu item's Tag from the grid, and does nothing when the
    ''' Tag holds no column.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim _menu As DXMenuItem
            Dim _Column As GridColumn
            _menu = CType(sender, DXMenuItem)
            _Column = CType(_menu.Tag, GridColumn)
            If Not _Column Is Nothing Then GridView1.Columns.Remove(_Column)

        End If
    End Sub
    ''' <summary>
    ''' The item created here is wired to RemoveField, with the column in its Tag.
    ''' </summary>
    Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim _DXMenuItem As New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        _DXMenuItem.Tag = Column
        Return _DXMenuItem
    End Function

    Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim _DXMenuItem As New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        _DXMenuItem.Tag = Column
        Return _DXMenuItem
    End Function
    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim _menu As DXMenuItem
            Dim _Column As GridColumn
            _menu = CType(sender, DXMenuItem)
            _Column = CType(_menu.Tag, GridColumn)

            BISGlobalFunction.AddUnboundColumn(_Column)
        End If
    End Sub
    ''' <summary>
    ''' Asks the user for a format string through FormatColumnResult, then sets the format type from
    ''' the column's data type and applies the string.
    ''' </summary>
    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim _menu As DXMenuItem
            Dim _Column As GridColumn
            _menu = CType(sender, DXMenuItem)
            _Column = CType(_menu.Tag, GridColumn)
            Dim s As String = FormatColumnResult(_Column)

            Dim _formattype As FormatType = FormatType.None
            ' A Date column gets DateTime, an Int32, Decimal or Byte column gets Numeric, and any
            ' other type gets None. For example, a Decimal column ends up with FormatType.Numeric
            ' plus the string the user entered.
            If _Column.ColumnType = GetType(Date) Then _formattype = FormatType.DateTime Else If _Column.ColumnType = GetType(Int32) Or _Column.ColumnType = GetType(Decimal) Or _Column.ColumnType = GetType(Byte) Then _formattype = FormatType.Numeric
            _Column.DisplayFormat.FormatType = _formattype
            _Column.DisplayFormat.FormatString = s
            ' Also sets the format on the grid's column looked up by FieldName, the same field
            ' that the Tag column refers to.
            GridView1.Columns.Item(_Column.FieldName).DisplayFormat.FormatString = s
        End If
    End Sub

    Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim _DXMenuItem As New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        _DXMenuItem.Tag = Column
        Return _DXMenuItem
    End Function

    ''' <summary>
    ''' Builds the column header menu. Rename, change type and add column always appear. Remove
    ''' appears only for unbound-expression columns, and Format only for Date, Int32, Decimal or
    ''' Byte columns. A column fixed left or right gets Unfreeze; any other column gets both freeze
    ''' options.
    ''' </summary>
    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then

            Dim _ColumnView As GridViewColumnMenu
            _ColumnView = CType(e.Menu, GridViewColumnMenu)
            ' Clicking an empty header area gives a column menu with no column, and in that case
            ' no items are added.
            If Not _ColumnView.Column Is Nothing Then


                _ColumnView.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, _ColumnView.Column))
                Dim _DXItemMenuChangeColumnType As New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                _DXItemMenuChangeColumnType.Tag = _ColumnView.Column
                _ColumnView.Items.Add(_DXItemMenuChangeColumnType)
                _ColumnView.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, _ColumnView.Column))


                If IsFieldUnboundExpression(_ColumnView.Column) Then _ColumnView.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, _ColumnView.Column))

                If _ColumnView.Column.ColumnType = GetType(Date) Or _ColumnView.Column.ColumnType = GetType(Int32) Or _ColumnView.Column.ColumnType = GetType(Decimal) Or _ColumnView.Column.ColumnType = GetType(Byte) Then _ColumnView.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, _ColumnView.Column))

                If _ColumnView.Column.Fixed = FixedStyle.Left Or _ColumnView.Column.Fixed = FixedStyle.Right Then
                    _ColumnView.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, _ColumnView.Column))
                Else
                    _ColumnView.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, _ColumnView.Column))
                    _ColumnView.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, _ColumnView.Column))
                End If

            End If

        End If
    End Sub
    ''' <summary>
    ''' Joins LayoutFolder and the file name with no separator, so LayoutFolder has to end with a
    ''' path separator.
    ''' </summary>
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "OtherDepositTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Sets display formats rather than captions: a date format for DepositDate and a currency
    ''' format for TotalPaid. A column is changed only if it exists and its format type is still
    ''' None.
    ''' </summary>
    Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(DbColumns.DepositDate) Is Nothing Then
            If grid.Columns(DbColumns.DepositDate).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.DepositDate).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(DbColumns.DepositDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If Not grid.Columns(DbColumns.TotalPaid) Is Nothing Then
            If grid.Columns(DbColumns.TotalPaid).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.TotalPaid).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.TotalPaid).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the user for a new caption. A blank or whitespace-only answer leaves the caption
    ''' unchanged.
    ''' </summary>
    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DXMenuItem Then
            Dim _menu As DXMenuItem
            Dim _Column As GridColumn

            _menu = CType(sender, DXMenuItem)
            _Column = CType(_menu.Tag, GridColumn)
            Dim s As String = RenameColumnResult(_Column)
            If s.Trim <> "" Then
                _Column.Caption = s
                GridView1.Columns.Item(_Column.FieldName).Caption = s
            End If
        End If
    End Sub
    ''' <summary>
    ''' A left double-click opens the edit form for the focused row.
    ''' </summary>
    Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim RowSelected As Object = GridView1.GetFocusedRow
                Call EditOtherDepopsitForm(RowSelected)
            End If
        End If
    End Sub

    ''' <summary>
    ''' On a right-click, converts the focused row to an OtherDeposit, stores it in AccHis, and
    ''' shows the context menu at the click location relative to GridControl1.
    ''' </summary>
    Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim RowSelected As Object = GridView1.GetFocusedRow
            If TypeOf RowSelected Is DataRow Then
                Dim row As DataRow = CType(RowSelected, DataRow)
                AccHis = SQL.ConvertToObject(Of OtherDeposit)(row)
            ElseIf TypeOf RowSelected Is DataRowView Then
                Dim _rowView As DataRowView = CType(RowSelected, DataRowView)
                AccHis = SQL.ConvertToObject(Of OtherDeposit)(_rowView.Row)
            Else
                AccHis = CType(RowSelected, OtherDeposit)
            End If

            ' The menu is shown only when a record was obtained, so the history items always have
            ' a record to work with when they are clicked.
            If AccHis IsNot Nothing Then ContextMenuStrip1.Show(GridControl1, e.Location)
        End If
    End Sub

    Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub


    Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Used by the permission checks in Load and DeleteObject.
    ''' </summary>
    ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.OtherDeposit
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Every key press in the grid goes to SelectCellBySpace, together with the key event.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Opens the change log for the record stored by the last right-click, while ToolStripMenuItem1
    ''' opens its deposit history.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then DataLogHistory(AccHis)
    End Sub
End Class
