' A list page that loads Tax records into a DevExpress grid and connects its toolbar, filter box,
' keys and column menus to shared helpers in MainForm, BISGlobalFunction and SQL. RefreshData
' replaces the grid's data and reapplies the filter text through QuickFilter, and SetInfo then
' writes the visible row count to the main form's status bar. Load shows or hides the New, Edit
' and Delete buttons by permission, loads the data, and then either restores a saved layout file
' or applies the default column formatting. A right-click stores the row in Acchis, which the
' history menu item reads later. Deletion gathers grid rows, turns each into a Tax and sends them
' all in one stored-procedure call.
Imports IxroRel.Control
Imports IxroRel
Imports IxroRel.Linq
Imports DevExpress.XtraGrid
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.DbColumns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports MT.SmallBusiness.CustomFunction
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.ReportProc
Public Class TaxTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Tax built from the last right-clicked row in RowcellRightClick and passed on by the history
    ''' menu item. It is Nothing until the first right-click, and RefreshData does not reset it.
    ''' </summary>
    Dim Acchis As ZENTAVIO.Tax

#Region "Setup Designer"

#End Region

#Region "Implement"
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Calls made before the grid has a window handle load nothing.
        If Not GridControl1.IsHandleCreated Then Exit Sub
        ' The loading and ready status messages are only shown when IsInitializing is false.
        If Not IsInitializing Then GlobalModule.SetStatusLoading()
        ' Each refresh replaces the whole data source, which is why QuickFilter runs right after
        ' it to reapply the filter text and update the row count.
        GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.Tax)(Nothing)
        QuickFilter()
        If Not IsInitializing Then GlobalModule.SetStatusReady()

    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub MembersTabPage_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposes the page when its form closes.
        Me.Dispose()
    End Sub

    Private Sub MembersTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        ' Refreshes the shared status bar with this page's row count whenever the page gains
        ' focus; the Activated handler below does the same.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, filtering reloads from the database, and RefreshData
        ' itself ends with QuickFilter. Otherwise only the rows already loaded are filtered.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' Filters GridView1 by the toolbar text. SetInfo then reads DataRowCount, which counts
        ' only the rows that pass the filter.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' Clears the info label and shows the row count. For example, if 12 rows pass the filter,
        ' the label reads "Count: 12".
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' In enter-to-search mode only the Return key runs Filter. The TextChanged handler below
        ' covers the other mode, so each setting has exactly one path that filters.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Return) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' Live search: every text change filters when PressEnterToSearch is off. If
        ' RefreshWhenQuickFilter is also on, each keystroke triggers a full reload.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        ' Selects or clears all rows to match the checkbox state.
        Call SelectAll()
    End Sub


    Private Sub MembersTabPage_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Delete is hidden only when CanDelete returns NotAuthorized, while New and Edit
        ' visibility is set directly from CanInsert and CanUpdate.
        If SQL.CanDelete(thisModule, ObjectTypes.Primary) = AuthorizeType.NotAuthorized Then
            DeleteToolStripButton.Visible = False
        End If

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Primary)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Primary)
        SetFormIcon(Me)

        SetButtonBackColor()

        ' Data is loaded before the layout work, because RenameColumn formats TaxValue only if
        ' that column already exists in the grid.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence. DefaultHideColumn and RenameColumn run only when
        ' no file exists at LayoutName.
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

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Checks module access first, then delete permission. Either failure shows the no-access
        ' message and stops.
        If Not SQL.HasModule(Me.thisModule, ObjectTypes.Primary) Then
            MessageBox.ShowNoAccess()
        Else
            If SQL.CanDelete(thisModule, ObjectTypes.Primary) = AuthorizeType.NotAuthorized Then
                MessageBox.ShowNoAccess()
                Exit Sub
            End If

            ' With an empty grid there is nothing to delete, and no prompt is shown.
            If GridView1.DataRowCount = 0 Then Exit Sub


            ' Confirmation is asked when rows are selected or a row is focused, and answering No
            ' stops the deletion.
            If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
                Dim confirm = MessageBox.ShowDeletePrompt
                If confirm = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            Dim success = False
            Dim arrAcchis As List(Of Object) = New List(Of Object)
            ' From the Delete key, selected non-group rows are used, falling back to the focused
            ' row when nothing is selected. From the toolbar button only selected rows are used,
            ' so with no selection the list stays empty and no delete call is made.
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each i As Integer In GridView1.GetSelectedRows
                        ' Group row handles carry no record, so they are skipped.
                        If Not GridView1.IsGroupRow(i) Then
                            arrAcchis.Add(GridView1.GetRow(i))
                        End If
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then arrAcchis.Add(GridView1.GetFocusedRow)
                End If
            Else
                For Each i As Integer In GridView1.GetSelectedRows
                    If Not GridView1.IsGroupRow(i) Then
                        arrAcchis.Add(GridView1.GetRow(i))
                    End If
                Next
            End If

            Dim arrAcc As New List(Of ZENTAVIO.Tax)

            ' Rows can be a DataRowView, a DataRow or already a Tax object, and each is converted
            ' into a Tax. SetStatusLoading is called once per row, and SetStatusReady below ends
            ' it.
            For Each r In arrAcchis
                SetStatusLoading()
                Dim acc As ZENTAVIO.Tax = Nothing

                If TypeOf r Is DataRowView Then
                    acc = LinQDataset.DataRowToObject(Of ZENTAVIO.Tax)(CType(r, DataRowView).Row)
                ElseIf TypeOf r Is DataRow Then
                    acc = LinQDataset.DataRowToObject(Of ZENTAVIO.Tax)(CType(r, DataRow))
                Else
                    acc = CType(r, ZENTAVIO.Tax)
                End If
                arrAcc.Add(acc)
            Next
            ' All collected Tax objects go to DeleteTaxWithSP in a single call. resultXml is
            ' passed in but not read afterwards, and only a True result triggers a reload.
            If arrAcc IsNot Nothing AndAlso arrAcc.Count > 0 Then
                Dim resultXml As XElement = Nothing
                If SQL.DeleteTaxWithSP(arrAcc, resultXml, True) Then
                    success = True
                End If
            End If

            ' Ready status is restored whether or not the delete succeeded. On failure the grid
            ' keeps its rows.
            SetStatusReady()
            If success Then
                RefreshData()
            End If
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' The selected handles are taken as an array first, so unselecting rows inside the loop
        ' does not change the set being iterated. With no selection, nothing opens.
        Dim rowHandles As Integer() = GridView1.GetSelectedRows()
        For Each rowHandle As Integer In rowHandles
            BISGlobalFunction.EditTaxForm(GridView1.GetRow(rowHandle))
            GridView1.UnselectRow(rowHandle)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewTax()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes the grid and its multi-select flag on to the shared save routine.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click

        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every click goes to both handlers, and each checks its own mouse button. A left
        ' double-click opens the editor, and a right click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Delete is handled on key-up with IsFromKeyPress True, so the focused row is used when
        ' nothing is selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If

    End Sub

    ''' <summary>
    ''' Adds no extra columns on this page, although Load still calls it.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn



    End Sub
#End Region

    ''' <summary>
    ''' Maps a caption to its handler: the three freeze captions get freezeLeft, freezeRight or
    ''' unFreeze, and any other caption falls through to RenameHeader. The column goes into Tag so
    ''' the handler knows which header was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim tmpDXMenuItem As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                tmpDXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                tmpDXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                tmpDXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                tmpDXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        tmpDXMenuItem.Tag = Column
        Return tmpDXMenuItem
    End Function

    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' Each freeze handler reads the column back from the menu item's Tag and ignores senders
        ' that are not a DXMenuItem.
        If TypeOf sender Is DXMenuItem Then
            Dim tmpDXMenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(tmpDXMenuItem.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim tmpDXMenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(tmpDXMenuItem.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim tmpDXMenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(tmpDXMenuItem.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub


    ''' <summary>
    ''' No custom cell drawing on this page.
    ''' </summary>
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell



    End Sub

    ''' <summary>
    ''' No custom summaries on this page.
    ''' </summary>
    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate


    End Sub

    ''' <summary>
    ''' Hides no columns on this page, so a first load without a layout file shows every column.
    ''' </summary>
    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn


    End Sub


    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim tmpDXMenuItem As DXMenuItem = Nothing
        ' The item's click runs FormatColumn on the column stored in Tag.
        tmpDXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        tmpDXMenuItem.Tag = Column
        Return tmpDXMenuItem
    End Function

    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only the column header menu is extended, and only when a column was clicked.
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
                Dim tmpItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                tmpItem.Tag = menu.Column
                menu.Items.Add(tmpItem)
                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                ' The remove item is offered only for columns that BISGlobalFunction reports as
                ' unbound expression fields.
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ' The format item is offered only for DateTime, Integer, Decimal and Byte columns,
                ' the same types FormatColumn maps to a format type.
                If menu.Column.ColumnType = GetType(DateTime) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If
                ' A fixed column gets only Unfreeze, and an unfixed column gets both the
                ' freeze-left and freeze-right options.
                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If

            End If

        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        ' Reloads the data after the column type has been changed.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim tmpDXMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(tmpDXMenuItem.Tag, GridColumn)
            ' Removes the column stored in the menu item's Tag from GridView1, if one is set.
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub


    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' Tag carries the column to the RemoveField handler.
        Dim tmpDXMenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        tmpDXMenuItem.Tag = Column
        Return tmpDXMenuItem
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        ' Tag carries the column to AddUnboundColumn, which passes it to
        ' BISGlobalFunction.AddUnboundColumn.
        Dim tmpDXMenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        tmpDXMenuItem.Tag = Column
        Return tmpDXMenuItem
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim tmpi As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As GridColumn = CType(tmpi.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim tmpi As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As GridColumn = CType(tmpi.Tag, GridColumn)
            ' Gets a format string from BISGlobalFunction, then chooses the format type from the
            ' column type: DateTime gives DateTime, Integer, Decimal or Byte give Numeric, and
            ' anything else gives None. For example, a Decimal column with the result "n2" shows
            ' Numeric values in n2 format.
            Dim Result As String = BISGlobalFunction.FormatColumnResult(column)
            Dim fT As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType = GetType(DateTime) Then
                fT = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType = GetType(Integer) Or column.ColumnType = GetType(Decimal) Or column.ColumnType = GetType(Byte) Then
                fT = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = fT
            column.DisplayFormat.FormatString = Result
            ' Also writes the format through GridView1.Columns by field name. For a column of
            ' GridView1, this is the same column object.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = Result

        End If
    End Sub


    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined to the file name with no separator, so it must end in one for
            ' the file to sit inside that folder.
            Return GlobalModule.LayoutFolder + "TaxTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        ' Passes the grid and its multi-select flag on to the shared print routine.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

 

    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        ' Changes no captions. If the TaxValue column exists, it gets Numeric display with the
        ' currency format from settings.
        If grid.Columns(TaxValue) IsNot Nothing Then
            grid.Columns(TaxValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(TaxValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
       

    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim tmpi As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As GridColumn = CType(tmpi.Tag, GridColumn)
            Dim Result As String = BISGlobalFunction.RenameColumnResult(column)
            ' An empty or whitespace-only answer leaves the caption unchanged.
            If Result.Trim <> "" Then
                column.Caption = Result

                GridView1.Columns(column.FieldName).Caption = Result
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left-button click with two clicks opens the focused row in the tax editor; single
        ' clicks do nothing here.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then

                Dim obj As Object = GridView1.GetFocusedRow

                BISGlobalFunction.EditTaxForm(obj)

            End If
        End If
    End Sub

    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        ' Converts the focused row into a Tax the same three ways DeleteObject does, but uses
        ' SQL.ConvertToObject for the data-row cases.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf (obj) Is DataRow Then
                Dim r As DataRow = CType(obj, DataRow)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Tax)(r)
            ElseIf TypeOf (obj) Is DataRowView Then
                Dim r As DataRowView = CType(obj, DataRowView)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Tax)(r.Row)
            Else
                ' A Nothing row reaches this cast and leaves Acchis as Nothing, so no menu is
                ' shown.
                Acchis = CType(obj, ZENTAVIO.Tax)
            End If
            If Acchis IsNot Nothing Then
                ' The context menu opens at the click point, relative to the grid control.
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If
    End Sub


    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle


    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes the current grid layout to LayoutName, the same file Load restores from.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' MainForm applies the checkbox state to every row of GridView1.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule

        Get
            ' The Tax module identifier, used by every permission check on this page.
            Return Query.ModuleItemTypes.Tax
        End Get
    End Property


    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Routes key-down to SelectCellBySpace, while the Delete key is handled separately on
        ' key-up.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the change history for the last right-clicked row. It does nothing before a
        ' right-click has set Acchis.
        If Acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub

  
End Class
