' Shows production records in a DevExpress grid and implements TabPageInterface for the main form.
' On load it sets toolbar buttons from permissions, loads data, then restores the saved layout and
' applies default display formats. RefreshData builds a criteria string from the optional date
' range plus a newest-first ordering, passes it to SQL.SelectTable, and reapplies the quick-filter
' text. Delete, edit, copy-to and the right-click history menus read the focused or selected grid
' rows, turning DataRow or DataRowView items into Production objects. Column header menu items
' carry their GridColumn in Tag, and the freeze, rename, format and remove handlers read it back.
Imports DevExpress.XtraGrid

Public Class ProductionTabPage : Implements TabPageInterface
    ''' <summary>
    ''' Holds the row last right-clicked, converted to a Production; only RowcellRightClick sets it.
    ''' It stays Nothing until the first right-click and is not cleared by a refresh. The two
    ''' context-menu history handlers act on it only when it is not Nothing.
    ''' </summary>
    Private AccHis As ZENTAVIO.Production = Nothing
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Calls made before the grid's window handle exists do nothing at all, so no query runs
        ' and the status bar is not touched.
        If GridControl1.IsHandleCreated Then
            If Me.IsInitializing = False Then SetStatusLoading()
            ' With the date filter off, the criteria is only the ORDER BY clause, so every
            ' production row is loaded.
            Dim Criteria As String = ""
            If DateCheckBox.Checked Then
                ' Both dates are cut to yyyy-MM-dd and quoted into the SQL text as an inclusive
                ' range. If the From date is later than the Until date, no value can satisfy both
                ' bounds and the grid comes back empty.
                Criteria = ZENTAVIO.AlriVio.DbColumns.ProductionDate + ">='" + FromDateTimePicker.Value.ToString("yyyy-MM-dd") + "' AND " + ZENTAVIO.AlriVio.DbColumns.ProductionDate + "<='" + UntilDateTimePicker.Value.ToString("yyyy-MM-dd") + "'"
            End If
            ' The ordering is always added, and its leading space keeps it apart from the date
            ' condition, so the newest production date comes first.
            Criteria = Criteria + " ORDER BY " + ZENTAVIO.AlriVio.DbColumns.ProductionDate + " desc"
            ' The query result replaces the grid's data source, so any current selection and focus
            ' belong to the old data.
            GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.Production)(Criteria, -1, "")
            ' Reapplies the filter text box to the new rows and updates the row count in the
            ' status bar.
            QuickFilter()
            If Me.IsInitializing = False Then SetStatusReady()
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes whether the view allows multi-select so the shared save routine knows how to
        ' treat the selection.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub ProductionTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Call Dispose()
    End Sub

    Private Sub ProductionTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub ProductionTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The delete button is hidden only when CanDelete reports None. The insert and update
        ' checks are used directly as Boolean visibility flags.
        If SQL.CanDelete(thisModule) = Query.AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule)
        SetButtonBackColor()

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)


        SetFormIcon(Me)
        ' Data is loaded before the layout is restored and before RenameColumn runs, because
        ' RenameColumn formats only the columns it finds in the grid.
        Call RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence. DefaultHideColumn has an empty body, so without a
        ' saved layout the columns stay as they were loaded.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            Call DefaultHideColumn(GridView1)
        End If
        ' Runs after the layout restore and only sets formats on columns whose FormatType is still
        ' None, so formats restored from the layout are kept.
        Call RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)

    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' The setting chooses between reloading from the database and filtering only the rows
        ' already loaded. RefreshData also calls QuickFilter, so the text filter applies in both
        ' cases.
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
        ' DataRowCount counts the data rows left in the view after filtering, with group rows not
        ' counted.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Enter (character 13) starts a search only when PressEnterToSearch is set. Otherwise the
        ' TextChanged handler below filters on every edit, so each path triggers the search at
        ' most once.
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Call Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = False Then
            Call Filter()
        End If
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        Call SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        Call RefreshData()
    End Sub

    ''' <summary>
    ''' IsFromKeyPress is True for the Delete key and False for the toolbar button. It decides
    ''' whether the focused row may stand in when nothing is selected.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim MI = thisModule
        ' Two permission gates apply: access to the Production module, and a delete right other
        ' than None. Failing either shows the no-access message and deletes nothing.
        If Not SQL.HasModule(MI) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(MI) = ZENTAVIO.AlriVio.Query.AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GridView1.DataRowCount = 0 Then Exit Sub
        ' VB evaluates these comparisons left to right, so the prompt shows when any row is
        ' selected or a row is focused. Answering No cancels. With neither a selection nor a
        ' focused row, no prompt appears and the list below stays empty.
        If GridView1.SelectedRowsCount > 0 = True Or GridView1.GetFocusedRow Is Nothing = False Then
            If MessageBox.ShowDeletePrompt = vbNo Then Exit Sub
        End If

        Dim DeleteSuccess As Boolean = False


        Dim ListModule As New List(Of Object)


        ' From the keyboard, selected rows are used, falling back to the focused row when none are
        ' selected. From the button, only selected rows count. Group rows are skipped on both
        ' paths.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each RowHandle In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(RowHandle) Then

                    Else
                        ListModule.Add(GridView1.GetRow(RowHandle))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then ListModule.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each RowHandle In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(RowHandle) = False Then
                    ListModule.Add(GridView1.GetRow(RowHandle))
                End If
            Next
        End If

        Dim ListModule_ As New List(Of ZENTAVIO.Production)
        ' Grid rows can be DataRowView, DataRow or Production objects. The first two are mapped to
        ' Production, and anything else is assigned to a Production variable directly.
        For Each aModule In ListModule
            If Me.IsInitializing = False Then SetStatusLoading()
            Dim aBuy As ZENTAVIO.Production = Nothing
            If TypeOf aModule Is DataRowView Then
                aBuy = LinQDataset.DataRowToObject(Of ZENTAVIO.Production)(CType(aModule, DataRowView).Row)
            ElseIf TypeOf aModule Is DataRow Then
                aBuy = LinQDataset.DataRowToObject(Of ZENTAVIO.Production)(CType(aModule, DataRow))
            Else
                aBuy = aModule
            End If
            ListModule_.Add(aBuy)
        Next
        ' The delete runs only when at least one Production was collected. Otherwise DeleteSuccess
        ' stays False and no reload follows.
        If Not ListModule_ Is Nothing AndAlso ListModule_.Count > 0 Then
            DeleteSuccess = SQL.DeleteProductionWithSP(ListModule_, Nothing, Nothing, New List(Of ZENTAVIO.RefProcess), Nothing, True)
        End If
        SetStatusReady()
        ' The grid is reloaded only after a successful delete, so the removed rows disappear from
        ' view.
        If DeleteSuccess Then RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        Call DeleteObject(False)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array taken before the loop, so unselecting rows inside it
        ' does not change which rows are visited. One edit form opens per selected non-group row,
        ' and nothing opens when no row is selected.
        For Each RowHandle In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) Then Continue For
            EditProductionForm(GridView1.GetRow(RowHandle))
            GridView1.UnselectRow(RowHandle)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        Call EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewProduction()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        Call CreateNew()
    End Sub

    ''' <summary>
    ''' Acts on the row saved by the last right-click, not on the current selection.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If AccHis IsNot Nothing Then
            DataProductionHistory(AccHis)
        End If
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Call Save()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Call EditSelected()
    End Sub

    ''' <summary>
    ''' One handler serves both date pickers and the checkbox. The pickers are enabled only while
    ''' the checkbox is checked, and every change reloads from the database.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged, UntilDateTimePicker.ValueChanged, DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        Call RefreshData()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Call Print()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        Call SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Each cell click goes to both routines. RowCellDoubleClick acts only on a left double-click,
    ''' and RowcellRightClick acts only on a right click.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Passes True so the Delete key can delete the focused row even when no row is selected.
        If e.KeyCode = Keys.Delete Then Call DeleteObject(True)
    End Sub

    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption chooses the click handler, and any caption other than the three freeze captions
    ''' gets RenameHeader. Tag carries the target column to whichever handler runs.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim MI As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption : MI = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption : MI = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption : MI = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else : MI = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        MI.Tag = Column
        Return MI
    End Function

    ''' <summary>
    ''' Each menu handler checks that the sender is a DXMenuItem before reading the column from its
    ''' Tag. Any other sender is ignored.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXM As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim GC As DevExpress.XtraGrid.Columns.GridColumn = DXM.Tag
            BISGlobalFunction.SetFreezeLeft(GridView1, GC)

        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXM As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim GC As DevExpress.XtraGrid.Columns.GridColumn = DXM.Tag
            BISGlobalFunction.UnFreeze(GridView1, GC)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXM As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim GC As DevExpress.XtraGrid.Columns.GridColumn = DXM.Tag
            BISGlobalFunction.SetFreezeRight(GridView1, GC)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim MI As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        MI.Tag = Column
        Return MI
    End Function
    ''' <summary>
    ''' Items are added only to column header menus that belong to an actual column. Every such menu
    ''' gets rename, change-type and add-column items, and other items depend on the column.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column = True Then
            Dim colmenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu

            If Not colmenu.Column Is Nothing Then

                colmenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, colmenu.Column))
                Dim aMI As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                aMI.Tag = colmenu.Column
                colmenu.Items.Add(aMI)
                colmenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, colmenu.Column))

                ' The remove item is offered only for columns that BISGlobalFunction reports as
                ' unbound expressions.
                If BISGlobalFunction.IsFieldUnboundExpression(colmenu.Column) Then
                    colmenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, colmenu.Column))
                End If

                ' The format item appears only for Date, Integer, Decimal and Byte columns. Other
                ' numeric types such as Double or Long do not get it.
                If colmenu.Column.ColumnType = GetType(Date) Or colmenu.Column.ColumnType = GetType(Integer) Or colmenu.Column.ColumnType = GetType(Decimal) Or colmenu.Column.ColumnType = GetType(Byte) Then
                    colmenu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, colmenu.Column))
                End If

                ' A column fixed to the left or right edge is offered only Unfreeze. An unfixed
                ' column is offered both freeze sides.
                If colmenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or colmenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    colmenu.Items.Add(CreateDXMenuItem(unFreezeCaption, colmenu.Column))
                Else
                    colmenu.Items.Add(CreateDXMenuItem(freezeLeftCaption, colmenu.Column))
                    colmenu.Items.Add(CreateDXMenuItem(freezeRightCaption, colmenu.Column))
                End If

            End If
        End If

    End Sub


    ''' <summary>
    ''' After the column type is changed, the data is reloaded from the database.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column from this view only. A menu item with no column in its Tag does nothing.
    ''' </summary>
    Private Sub TabPageInterface_RemoveUnboundColumn(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXM As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim GC As DevExpress.XtraGrid.Columns.GridColumn = DXM.Tag
            If Not GC Is Nothing Then
                GridView1.Columns.Remove(GC)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim MI As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        MI.Tag = Column
        Return MI
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim MI As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        MI.Tag = Column
        Return MI
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXM As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim GC As DevExpress.XtraGrid.Columns.GridColumn = DXM.Tag
            BISGlobalFunction.AddUnboundColumn(GC)
        End If
    End Sub

    ''' <summary>
    ''' The format string comes from the shared dialog. The FormatType is chosen from the column's
    ''' data type using the same type list as the popup menu, and any other type gets None.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXM As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim GC As DevExpress.XtraGrid.Columns.GridColumn = DXM.Tag
            Dim result As String = BISGlobalFunction.FormatColumnResult(GC)

            Dim aFormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If GC.ColumnType = GetType(Date) Then
                aFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf GC.ColumnType = GetType(Integer) Or GC.ColumnType = GetType(Decimal) Or GC.ColumnType = GetType(Byte) Then
                aFormatType = DevExpress.Utils.FormatType.Numeric
            End If

            GC.DisplayFormat.FormatType = aFormatType
            GC.DisplayFormat.FormatString = result

            ' Also writes the format string to the column found by field name in GridView1.
            GridView1.Columns(GC.FieldName).DisplayFormat.FormatString = result

        End If
    End Sub

    ''' <summary>
    ''' The folder value is joined directly to the file name, so it must end with a path separator
    ''' for the layout file to land inside that folder.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder + "ProductionTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' For each of the production date, total expense and total production columns that exist and
    ''' have no format yet, applies the DateTime format with the date setting or the Numeric format
    ''' with the currency setting. Missing columns are skipped.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ProductionDate) IsNot Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ProductionDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ProductionDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ProductionDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
            End If
        End If

        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.TotalExpense) IsNot Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.TotalExpense).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.TotalExpense).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.TotalExpense).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.CurrencyFormat
            End If
        End If

        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.TotalProduction) IsNot Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.TotalProduction).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.TotalProduction).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.TotalProduction).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.CurrencyFormat
            End If
        End If
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer leaves the caption unchanged. Otherwise the caption is set
    ''' both on the tagged column and on the column found by field name.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DXM As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim C As DevExpress.XtraGrid.Columns.GridColumn = DXM.Tag
            Dim result As String = BISGlobalFunction.RenameColumnResult(C)
            If result.Trim <> "" Then
                C.Caption = result
                GridView1.Columns(C.FieldName).Caption = result
            End If

        End If
    End Sub

    ''' <summary>
    ''' The click handler sends every cell click here, and only a left click with a click count of 2
    ''' opens the edit form. The form opens for the focused row rather than the clicked row handle.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim aData As Object = GridView1.GetFocusedRow
                Call BISGlobalFunction.EditProductionForm(aData)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Converts the focused row to a Production and stores it in AccHis, then shows the context
    ''' menu at the click point in grid coordinates. If the result is Nothing, no menu appears.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim aData As Object = GridView1.GetFocusedRow
            If TypeOf aData Is DataRow Then
                Dim aRow As DataRow = CType(aData, DataRow)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.Production)(aRow)
            ElseIf TypeOf aData Is DataRowView Then
                Dim aRow As DataRowView = CType(aData, DataRowView)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.Production)(aRow.Row)
            Else
                AccHis = CType(aData, ZENTAVIO.Production)
            End If
            If Not AccHis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Identifies the module used for every permission check on this page.
    ''' </summary>
    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.Production
        End Get
    End Property
    
    ''' <summary>
    ''' Called from the grid's KeyDown handler so the shared routine can handle space-key cell
    ''' selection.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)

    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        Call GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(AccHis)
        End If
    End Sub

    ''' <summary>
    ''' Needs at least one selected row. Non-group rows are converted to Production objects the same
    ''' way as in RowcellRightClick and handed to ImportForm2 as Production imports.
    ''' </summary>
    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        Dim ListModule As New List(Of Object)
        For Each RowHandle In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) Then Continue For
            Dim aData As Object = GridView1.GetRow(RowHandle)
            If TypeOf aData Is DataRow Then
                Dim aRow As DataRow = CType(aData, DataRow)
                ListModule.Add(SQL.ConvertToObject(Of ZENTAVIO.Production)(aRow))
            ElseIf TypeOf aData Is DataRowView Then
                Dim aRow As DataRowView = CType(aData, DataRowView)
                ListModule.Add(SQL.ConvertToObject(Of ZENTAVIO.Production)(aRow.Row))
            Else
                ListModule.Add(CType(aData, ZENTAVIO.Production))
            End If
        Next
        Dim frm As New ImportForm2
        frm.SelectedObject = ListModule
        frm.ImportType = ImportForm2.Type.Production
        ' The selection is cleared only when the dialog returns OK, and the form is disposed in
        ' every case.
        If frm.ShowDialog() = DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        frm.Dispose()
    End Sub
End Class
