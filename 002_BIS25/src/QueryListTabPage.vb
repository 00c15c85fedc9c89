' Shows the query list as a fixed-size picker dialog. RefreshData copies the rows of the first
' table in SQL.QueryListDataset, minus any whose ID is in ExcludeQueryList, into a new table bound
' to GridControl1, then reapplies the filter text from TextBox1. A left double click on a row
' stores that row's ID in QueryID and closes the form with DialogResult.OK, while CloseButton
' closes it with Cancel, so a caller should read QueryID only after an OK result. Load sizes the
' form, loads the data, and then either restores a saved grid layout or applies the default column
' visibility. Column header menus built in GridViewPopupMenuShowing carry their target column in
' each DXMenuItem's Tag, and the rename, format, freeze and column handlers read it back from
' there.
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO.AlriVio
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid

Public Class QueryListTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Stays Nothing until RowCellDoubleClick sets it, so a Cancel close leaves it empty.
    ''' </summary>
    Dim _QueryID As Integer?
    ''' <summary>
    ''' Returns a plain field, so it can still be read after the closed form has disposed itself in
    ''' FormClosed.
    ''' </summary>
    Public ReadOnly Property QueryID As Integer?
        Get
            Return _QueryID
        End Get
    End Property
    ''' <summary>
    ''' Does nothing at all until the grid control has a window handle.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' The loading and ready status updates are skipped while IsInitializing is set.
            If Not IsInitializing Then SetStatusLoading()
            Dim d As DataTable = SQL.QueryListDataset.Tables(0)
            ' Rows are kept only when their ID, read as Query.EnumSelectInheritType, is not in
            ' ExcludeQueryList.
            Dim rows As EnumerableRowCollection(Of DataRow) = d.AsEnumerable().Where(Function(p) Not ExcludeQueryList.Contains(p.Field(Of Query.EnumSelectInheritType)("ID"))).Select(Function(p) p)
            Dim newDT As DataTable
            ' CopyToDataTable throws on an empty sequence, so when every row is excluded an empty
            ' Clone with the same columns is bound instead.
            If rows.Any() Then newDT = rows.CopyToDataTable Else newDT = d.Clone()
            GridControl1.DataSource = newDT
            GridControl1.RefreshDataSource()
            ' BestFitColumns is only called when the view already has columns, for example after
            ' the first binding.
            If Not GridView1.Columns Is Nothing AndAlso GridView1.Columns.Count > 0 Then
                GridView1.BestFitColumns()
            End If
            ' The current filter text is applied again to the new rows, and QuickFilter also
            ' refreshes the status bar count.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub
    Private Sub PositionTabPage_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself on close, so each use of this dialog needs a new instance.
        Dispose()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Activation and focus both refresh the status bar, so it shows this page's row count
        ' rather than another page's.
        SetInfo()
    End Sub
    Private Sub PositionTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter set, the data is reloaded from the dataset first;
        ' RefreshData ends with QuickFilter either way.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(Me.GridView1, Me.TextBox1.Text)
        SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts only the data rows left after filtering, not group rows.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & Me.GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Filters only when PressEnterToSearch is on and the key is Chr(13), the carriage return sent
    ''' by Enter; TextBox1_TextChanged covers the other setting.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As System.EventArgs)
    End Sub
    Private Sub FastDataListView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs)
    End Sub
    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As System.EventArgs)
        SelectAll()
    End Sub
    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        CloseButton.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub PositionTabPage_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        SetFormIcon(Me)
        SetButtonBackColor()
        ' Setting MaximumSize and MinimumSize to the current size stops the user from resizing the
        ' form.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        ' Data is bound before the layout step, because RestoreLayout, DefaultHideColumn and
        ' RenameColumn all work on the columns that binding creates.
        RefreshData()
        AddColumn(GridView1)
        ' LayoutName is a bare file name, so FileExists resolves it against the current working
        ' directory.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            ' Without a saved layout, the default setup hides the QueryColumnString column.
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        GridView1.OptionsBehavior.Editable = False
        MainForm.ApplyListViewSetting(GridView1)
        GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        ' StoreAllOptions makes SaveLayout write every column option, not just positions and
        ' widths, so RestoreLayout brings them all back.
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
    End Sub
    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs)
        RefreshData()
    End Sub
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs)
        DeleteObject(False)
    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, True)
    End Sub
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
    End Sub
    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs)
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
    End Sub
    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs)
        CreateNew()
    End Sub
    Private Sub FastDataListView1_SelectedIndexChanged(sender As Object, e As System.EventArgs)

    End Sub
    Private Sub SaveToolStripButton_Click(sender As Object, e As System.EventArgs)
        Save()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(sender As System.Object, e As System.EventArgs)
        SaveLayout()
    End Sub
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click is forwarded; RowCellDoubleClick itself ignores anything but a left
        ' double click.
        RowCellDoubleClick(e)
    End Sub
    Private Sub GridView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' The Delete key calls DeleteObject with True to mark that the request came from the
            ' keyboard, not the toolbar.
            DeleteObject(True)
        End If
    End Sub
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
        ' The null check keeps a dataset without this column from raising an error.
        If grid.Columns(QueryColumnString) IsNot Nothing Then grid.Columns(QueryColumnString).Visible = False
    End Sub
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' Used both as the layout file name checked at Load and as the target of SaveLayout.
            Return "Querylist"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        ' The view's multi-select setting is passed on so printing can take it into account.
        Call BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' e.Clicks is 2 only for the second click of a double click, so single clicks fall
            ' through and the dialog stays open.
            If e.Clicks = 2 Then
                Dim o As Object = GridView1.GetFocusedRow
                ' A grid bound to a DataTable usually returns a DataRowView as the focused row; a
                ' plain DataRow is handled too, and anything else, such as no focused row, yields
                ' Nothing.
                If TypeOf o Is DataRowView Then
                    _QueryID = CInt(CType(o, DataRowView).Row(DbColumns.ID))
                ElseIf TypeOf o Is DataRow Then
                    _QueryID = CInt(CType(o, DataRow)(DbColumns.ID))
                Else
                    _QueryID = Nothing
                End If
                ' DialogResult is set before Close so the caller sees OK together with the new
                ' QueryID.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub
    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Public ReadOnly Property thisModule() As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Nothing
        End Get
    End Property
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        Call BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    Private Sub PrintToolStripButton_Click(sender As System.Object, e As System.EventArgs)
        Print()
    End Sub
    Private Sub RenameHeader(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.RenameHeader

        ' The DXMenuItem's Tag holds the column that CreateDXMenuItem attached to it.
        If TypeOf sender Is DXMenuItem Then
            Dim miRename As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(miRename.Tag, GridColumn)
            If Column IsNot Nothing Then
                ' Columns with a blank field name are skipped, because the caption is also set
                ' through a lookup by FieldName.
                If Not Column.FieldName Is Nothing AndAlso Column.FieldName.Trim <> "" Then
                    Dim s As String = RenameColumnResult(Column)
                    ' A blank or whitespace result leaves the old caption unchanged.
                    If s.Trim <> "" Then
                        Column.Caption = s
                        ' Both the tagged column and the GridView1 column with the same field name
                        ' get the new caption.
                        GridView1.Columns(Column.FieldName).Caption = s
                    End If
                End If
            End If
        End If
    End Sub
    Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim Result As DXMenuItem = Nothing
        ' The caption picks the click handler: the three freeze captions map to their own
        ' handlers, and any other caption becomes a rename item.
        Select Case Caption
            Case freezeLeftCaption
                Result = New DXMenuItem(Caption, AddressOf freezeLeft)
                GoTo EndProcess
            Case freezeRightCaption
                Result = New DXMenuItem(Caption, AddressOf freezeRight)
                GoTo EndProcess
            Case unFreezeCaption
                Result = New DXMenuItem(Caption, AddressOf unFreeze)
                GoTo EndProcess
            Case Else
                Result = New DXMenuItem(Caption, AddressOf RenameHeader)
                GoTo EndProcess
        End Select
EndProcess:
        ' Every branch jumps here so that each item carries its column in Tag for the handler to
        ' read back.
        Result.Tag = Column
        Return Result
    End Function
    Private Sub freezeLeft(sender As System.Object, e As System.EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim miRename As DXMenuItem = CType(sender, DXMenuItem)

            Dim Column As GridColumn = CType(miRename.Tag, GridColumn)
            ' The tagged column is passed on without a null check, unlike RenameHeader.
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(sender As System.Object, e As System.EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim miRename As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(miRename.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(sender As System.Object, e As System.EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim miRename As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(miRename.Tag, GridColumn)
            SetFreezeRight(GridView1, Column)
        End If
    End Sub
    Private Sub GridView1_PopupMenuShowing(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        ' Forwards to the interface method, which fills in the column header menu.
        Call GridViewPopupMenuShowing(sender, e)
    End Sub

    Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim Result As DXMenuItem = Nothing
        Result = New DXMenuItem(Caption, AddressOf FormatColumn)
        Result.Tag = Column
        Return Result
    End Function
    Sub FormatColumn(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim miFormat As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(miFormat.Tag, GridColumn)
            Dim Format As String = FormatColumnResult(Column)
            Dim ft As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            ' The format type follows the column's data type: Date gives DateTime, Integer,
            ' Decimal or Byte give Numeric, and any other type gives None.
            If Column.ColumnType = GetType(Date) Then
                ft = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                ft = DevExpress.Utils.FormatType.Numeric
            End If
            ' Format type and string are set on the tagged column and again on the GridView1
            ' column found by its FieldName.
            Column.DisplayFormat.FormatType = ft
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatType = ft
            Column.DisplayFormat.FormatString = Format
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Format
        End If
    End Sub
    Sub GridViewPopupMenuShowing(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus get extra items; row and footer menus are left as they are.
        If e.MenuType = GridMenuType.Column Then
            Dim View As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If View.Column IsNot Nothing Then
                View.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, View.Column))
                Dim m As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                m.Tag = View.Column
                View.Items.Add(m)
                View.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, View.Column))
                ' The remove item is added only for columns that IsFieldUnboundExpression reports
                ' as unbound expression columns.
                If IsFieldUnboundExpression(View.Column) Then
                    View.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, View.Column))
                End If

                ' These are the same four types that FormatColumn maps to a format type. For
                ' example, a non-fixed Integer column gets six items: rename, change type, add
                ' column, format, freeze left and freeze right.
                If View.Column.ColumnType = GetType(Date) Or View.Column.ColumnType = GetType(Integer) Or View.Column.ColumnType = GetType(Decimal) Or View.Column.ColumnType = GetType(Byte) Then
                    View.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, View.Column))
                End If
                ' A column fixed on either side is offered only Unfreeze; otherwise both freeze
                ' sides are offered.
                If View.Column.Fixed = FixedStyle.Left Or View.Column.Fixed = FixedStyle.Right Then
                    View.Items.Add(CreateDXMenuItem(unFreezeCaption, View.Column))
                Else
                    View.Items.Add(CreateDXMenuItem(freezeLeftCaption, View.Column))
                    View.Items.Add(CreateDXMenuItem(freezeRightCaption, View.Column))
                End If
            End If
        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        ' The data is reloaded after the type change so the grid is rebuilt from the dataset.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim miRename As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(miRename.Tag, GridColumn)
            If Column IsNot Nothing Then
                ' Removes the tagged column only from GridView1; the bound DataTable keeps its
                ' columns.
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim Result As DXMenuItem = Nothing
        Result = New DXMenuItem(Caption, AddressOf RemoveField)
        Result.Tag = Column
        Return Result
    End Function
    Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim Result As DXMenuItem = Nothing
        Result = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        Result.Tag = Column
        Return Result
    End Function
    Sub AddUnboundColumn(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim miRename As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(miRename.Tag, GridColumn)
            ' The column from the menu item's Tag is passed on as the reference column for the new
            ' unbound column.
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Hands the key event to SelectCellBySpace, which works on GridView1's selection.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown

    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        ' Cancel tells the caller that no row was chosen, and QueryID keeps whatever value it
        ' already had.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged
        ' With PressEnterToSearch off, the list is filtered again on every change to the filter
        ' text.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    Private Sub GridControl1_Click(sender As Object, e As EventArgs) Handles GridControl1.Click

    End Sub
End Class
