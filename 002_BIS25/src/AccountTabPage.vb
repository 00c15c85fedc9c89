''' <summary>
''' Shows the chart of accounts in a DevExpress grid and implements the tab-page commands that
''' TabPageInterface requires: refresh, filter, create, edit, delete, print and layout saving.
''' RefreshData loads every account, applies a row filter, binds a copy of the filtered rows and
''' sets the main form's warning label when leaf balances do not sum to zero, then reapplies the
''' quick filter. Load calls RefreshData before it restores a saved layout or applies the default
''' hidden columns and formats. Grid events are routed to the interface methods. A cell click either
''' opens the editor or stores the right-clicked account in AccHis, which the history menu items
''' then read. Column popup menus build DXMenuItems whose Tag carries the column that the handler
''' acts on.
''' </summary>
Public Class AccountTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Account taken from the focused row on the last right-click. Both history menu items read it
    ''' and do nothing while it is Nothing. It keeps its value until the next right-click.
    ''' </summary>
    Dim AccHis As ZENTAVIO.Account = Nothing
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Does nothing until the grid's window handle exists, so a call made before then leaves
        ' the grid unbound.
        If GridControl1.IsHandleCreated Then
            ' The loading status is skipped during initialization; the matching SetStatusReady
            ' below is skipped in the same case.
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            Dim Dtacc As DataTable = New DataTable
            Dim DtaView As DataView
            ' Loads accounts of every type, unfiltered, so the balance check below sees the whole
            ' chart and not just the rows that are shown.
            Dtacc = SQL.SelectAccount(ZENTAVIO.AlriVio.Query.EnumAccountType.All, True)
            Dim FilterString As String = ""
            ' SQL.ReplaceAccountIn builds the filter expression from an empty start. If it returns
            ' an empty string, the DataView shows every row.
            FilterString = SQL.ReplaceAccountIn(FilterString)

            DtaView = Dtacc.DefaultView

            ' DataView.RowFilter uses bare column names, so the table-name qualifier is removed:
            ' "<Account table>.X" becomes "X".
            DtaView.RowFilter = FilterString.Replace(ZENTAVIO.AlriVio.DbTable.Account & ".", "")

            ' ToTable copies only the rows that pass the filter, so the grid is bound to a
            ' separate table and not to Dtacc.
            Dim dtaAccb As DataTable = DtaView.ToTable

            GridControl1.DataSource = If(dtaAccb IsNot Nothing, dtaAccb, Nothing)
            ' Sums Balance over leaf accounts only (TotalChild = 0), so a parent's rolled-up total
            ' is not counted twice. For example, leaves of 100 and -100 sum to 0 and count as
            ' balanced, while leaves of 100 and -60 sum to 40 and set the warning. A DBNull in
            ' either column makes the conversion throw.
            Dim jmlBalance As Decimal = If(Dtacc Is Nothing, 0, (From p In Dtacc Where CInt(p(ZENTAVIO.AlriVio.DbColumns.TotalChild)) = 0 Select p).Sum(Function(x) CDec(x(ZENTAVIO.AlriVio.DbColumns.Balance))))

            ' Any nonzero leaf total sets the warning text in the main form's status strip. A zero
            ' total clears it.
            If jmlBalance <> 0 Then
                MainForm.WarningToolStripStatusLabel.Text = "Akun Tidak Balance"
            Else
                MainForm.WarningToolStripStatusLabel.Text = ""
            End If
            ' Reapplies the current filter text to the new data source. This also updates the row
            ' count through SetInfo.
            QuickFilter()

            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes the multi-select flag so the shared helper can decide whether to work on the
        ' selected rows.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub


    Public Sub Filter() Implements TabPageInterface.Filter
        ' Depending on the setting, filtering either reloads from the database (RefreshData ends
        ' in QuickFilter anyway) or only filters the rows already in the grid.
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' Filters the grid by the text box contents through MainForm, then refreshes the count so
        ' it matches the filtered rows.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view currently shows, so the figure drops as the
        ' filter narrows the list.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & CStr(GridView1.DataRowCount)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub AccountTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Disposes the page when it closes, so no instance is reused after closing.
        Me.Dispose()
    End Sub

    Private Sub AccountTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        SetInfo()
    End Sub

    ''' <summary>
    ''' Despite its name, this handles this form's own Activated event and keeps the status bar in
    ''' step when the page comes to the front.
    ''' </summary>
    Private Sub AccountHistoryTabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub AccountTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Toolbar buttons follow the user's rights for the chart-of-accounts module given by
        ' thisModule.
        NewToolStripButton.Visible = SQL.CanInsert(thisModule)
        ' Delete stays visible for every authorization level except None. DeleteObject still
        ' refuses anything below Write.
        If SQL.CanDelete(thisModule) = ZENTAVIO.AlriVio.Query.AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule)

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetFormIcon(Me)
        SetButtonBackColor()
        ' Data is bound before the layout is restored or defaults are applied, because those steps
        ' look columns up by field name.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file replaces the default column hiding and formats. Without one, the
        ' defaults are applied.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        ' Grid defaults are applied last, after layout and list-view settings.
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Requires module access and then Write-level delete rights; either failure shows the
        ' no-access message and stops.
        If SQL.HasModule(thisModule) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not SQL.CanDelete(thisModule) = ZENTAVIO.AlriVio.Query.AuthorizeType.Write Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim mrex As Integer
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If
        ' The confirmation appears only when something is selected or focused. Answering No
        ' cancels before any row is collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            mrex = MessageBox.ShowDeletePrompt
            If mrex = MsgBoxResult.No Then Exit Sub
        End If
        Dim blnDelete As Boolean = False
        'https://www.devexpress.com/Support/Center/Question/Details/B4953
        Dim dRow = New List(Of Object)
        ' A key press deletes the selected rows, or the focused row if none are selected. The
        ' toolbar button uses only the selected rows, so it deletes nothing when nothing is
        ' selected. Group rows are skipped because they carry no account.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each RowIndex As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(RowIndex) Then
                        Continue For
                    End If
                    dRow.Add(GridView1.GetRow(RowIndex))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then dRow.Add(GridView1.GetFocusedRow)
            End If

        Else
            For Each RowIndex As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(RowIndex) Then
                    dRow.Add(GridView1.GetRow(RowIndex))
                End If
            Next
        End If
        Dim dtOrderDetail = New List(Of ZENTAVIO.Account)
        ' Each row object becomes an Account whether the grid holds a DataRowView (table binding),
        ' a bare DataRow or an Account already.
        For Each dr In dRow
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            Dim accDb As ZENTAVIO.Account = Nothing
            If TypeOf dr Is DataRowView Then
                accDb = DataRowToObject(Of ZENTAVIO.Account)(CType(dr, DataRowView).Row)
            ElseIf TypeOf dr Is DataRow Then
                accDb = DataRowToObject(Of ZENTAVIO.Account)(CType(dr, DataRow))
            Else
                accDb = dr
            End If
            dtOrderDetail.Add(accDb)

        Next
        ' The stored procedure runs only when at least one account was collected. The grid reloads
        ' only if it reports success.
        If Not dtOrderDetail Is Nothing AndAlso dtOrderDetail.Count > 0 Then
            If SQL.DeleteAccountWithSP(dtOrderDetail, Nothing, True) Then blnDelete = True
        End If
        ' The ready status is restored whether or not the delete succeeded.
        SetStatusReady()
        If blnDelete Then RefreshData()

    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, filtering waits for Enter. The TextChanged handler below
        ' covers the other case, so only one of the two ever filters.
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(Keys.Enter) Then
                Filter()
            End If
        End If

    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub


    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub AccountTabPage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewAccount()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' Opens an editor for each selected data row and unselects it afterwards. Group rows are
        ' skipped.
        For Each RowIndex As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowIndex) Then
                Continue For
            End If
            EditAccountForm(GridView1.GetRow(RowIndex))
            GridView1.UnselectRow(RowIndex)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub HistoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryToolStripMenuItem.Click
        ' Works on the account stored by the last right-click, not on the current selection.
        If Not AccHis Is Nothing Then
            DataAccountHistory(AccHis)
        End If
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub


    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Private Sub BalanceToolStripButton_Click(sender As Object, e As EventArgs) Handles BalanceToolStripButton.Click
        ShowUnbalanceJournal()
    End Sub

    Private Sub BalanceToolStripButton_DoubleClick(sender As Object, e As EventArgs) Handles BalanceToolStripButton.DoubleClick

    End Sub

    Private Sub BalanceToolStripButton_MouseUp(sender As Object, e As MouseEventArgs) Handles BalanceToolStripButton.MouseUp
        ' A left click shows the unbalanced journal, while a right click asks for confirmation and
        ' then updates all accounts with the loading status shown.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If MsgBox("Are You Sure?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.Yes Then

                SetStatusLoading()
                SQL.UpdateAllAccount()
                SetStatusReady()
            End If
        End If

    End Sub

    Public Sub New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call. 

    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption chooses the handler. Any caption other than the three freeze captions gets
    ''' RenameHeader. The column is stored in Tag so the shared handlers know which column to act
    ''' on.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim itm As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                itm = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                itm = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                itm = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                itm = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        itm.Tag = Column
        Return itm
    End Function

    ''' <summary>
    ''' The freeze handlers recover the target column from the menu item's Tag and pass it to the
    ''' shared freeze helpers.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            BISGlobalFunction.SetFreezeLeft(GridView1, col)
        End If

    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            BISGlobalFunction.UnFreeze(GridView1, col)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            BISGlobalFunction.SetFreezeRight(GridView1, col)
        End If
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim itm As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        itm.Tag = Column
        Return itm
    End Function

    ''' <summary>
    ''' Asks for a format string, then sets the format type from the column's data type: DateTime
    ''' becomes DateTime, while Integer, Decimal and Byte become Numeric. Every other type gets
    ''' None.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            Dim strFormat As String = FormatColumnResult(col)
            Dim ftype As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If col.ColumnType = GetType(DateTime) Then
                ftype = DevExpress.Utils.FormatType.DateTime

            ElseIf (col.ColumnType = GetType(Integer) Or col.ColumnType = GetType(Decimal) Or col.ColumnType = GetType(Byte)) Then
                ftype = DevExpress.Utils.FormatType.Numeric
            End If
            col.DisplayFormat.FormatType = ftype
            col.DisplayFormat.FormatString = strFormat

            ' Also writes the format to the GridView1 column found by field name, keeping both
            ' references in step.
            GridView1.Columns(col.FieldName).DisplayFormat.FormatString = strFormat
        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
        Dim grid As DevExpress.XtraGrid.Views.Grid.GridView = sender
        ' Negative row handles are group and other non-data rows, which are drawn unchanged.
        If e.RowHandle >= 0 Then

            Dim obj As Object = grid.GetRow(e.RowHandle)
            Dim Acc As ZENTAVIO.Account = Nothing
            If TypeOf obj Is DataRowView Then
                ' The row is converted to an Account on every cell draw, so drawing cost grows
                ' with the number of visible cells.
                Acc = SQL.ConvertToObject(Of ZENTAVIO.Account)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                Acc = SQL.ConvertToObject(Of ZENTAVIO.Account)(CType(obj, DataRow))
            ElseIf TypeOf obj Is ZENTAVIO.Account Then
                Acc = obj
            End If
            If Not Acc Is Nothing Then
                If (e.Column.FieldName = ZENTAVIO.AlriVio.DbColumns.AccountID) Then
                    ' Indents ID and name by three spaces per level. For example, LevelNo 2 gives
                    ' six leading spaces, which shows the account tree in a flat grid.
                    e.DisplayText = Space(Acc.LevelNo * 3) & Acc.AccountID
                End If
                If (e.Column.FieldName = ZENTAVIO.AlriVio.DbColumns.AccountName) Then
                    e.DisplayText = Space(Acc.LevelNo * 3) & Acc.AccountName
                End If
                ' Parent accounts (TotalChild > 0) are drawn bold; both other branches draw
                ' regular text.
                If Acc.TotalChild > 0 Then
                    e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Bold)
                ElseIf Acc.TotalChild = 0 AndAlso Acc.ParentAccountNo Is Nothing Then
                    e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Regular)
                Else
                    e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Regular)
                End If

            End If
        End If

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

        ' These columns must exist in the bound data, or the lookup returns Nothing and setting
        ' Visible throws.
        grid.Columns(ZENTAVIO.AlriVio.DbColumns.Node).Visible = False
        grid.Columns(ZENTAVIO.AlriVio.DbColumns.AccountNo).Visible = False
        grid.Columns(ZENTAVIO.AlriVio.DbColumns.AccountTypeNo).Visible = False

    End Sub

    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column-header menus get the extra items. Remove is offered only for
        ' unbound-expression columns, and Format only for date and numeric types. A pinned column
        ' shows Unfreeze, while an unpinned one shows both freeze directions.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim navMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not navMenu.Column Is Nothing Then
                navMenu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, navMenu.Column))
                Dim itmChange As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                itmChange.Tag = navMenu.Column
                navMenu.Items.Add(itmChange)
                navMenu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, navMenu.Column))
                If IsFieldUnboundExpression(navMenu.Column) Then
                    navMenu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, navMenu.Column))
                End If
                If navMenu.Column.ColumnType = GetType(DateTime) _
                    Or navMenu.Column.ColumnType = GetType(Integer) _
                    Or navMenu.Column.ColumnType = GetType(Decimal) _
                    Or navMenu.Column.ColumnType = GetType(Byte) Then
                    navMenu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, navMenu.Column))
                End If
                If navMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or navMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    navMenu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, navMenu.Column))
                Else
                    navMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, navMenu.Column))
                    navMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, navMenu.Column))
                End If

            End If
        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' The data is reloaded after the type change so the grid shows values under the new column
        ' type.
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(ByVal sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        ' Removes the column stored in the menu item's Tag; a Nothing tag leaves the grid
        ' unchanged.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            If Not Col Is Nothing Then
                GridView1.Columns.Remove(Col)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a menu item that calls RemoveField with the target column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim itm As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        itm.Tag = Column
        Return itm
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        ' Builds a menu item that calls AddUnboundColumn with the source column in Tag.
        Dim Itm As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        Itm.Tag = Column
        Return Itm
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Itm As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(Itm.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            ' The clicked column is handed to the shared helper that adds the unbound column.
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub


    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined with no separator, so it must already end in one.
            Return LayoutFolder & "AccountTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        ' Sets display formats rather than captions: the balance columns use the accounting number
        ' format and the timestamp columns use the long date format. Each step is skipped when its
        ' column is absent.
        If Not grid.Columns(ZENTAVIO.AlriVio.DbColumns.Balance) Is Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Balance).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Balance).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.AccountingFormat
        End If
        If Not grid.Columns(ZENTAVIO.AlriVio.DbColumns.OpeningBalance) Is Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.OpeningBalance).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.OpeningBalance).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.AccountingFormat
        End If
        If Not grid.Columns(ZENTAVIO.AlriVio.DbColumns.UpdateOn) Is Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.UpdateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.UpdateOn).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.LongDateFormat
        End If
        If Not grid.Columns(ZENTAVIO.AlriVio.DbColumns.CreatedOn) Is Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.CreatedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.CreatedOn).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.LongDateFormat
        End If
    End Sub

    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            ' A blank or whitespace-only answer leaves the caption as it was.
            Dim strheader As String = RenameColumnResult(col)
            If Not strheader.Trim = "" Then
                col.Caption = strheader
                GridView1.Columns(col.FieldName).Caption = strheader
            End If

        End If
    End Sub
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Called on every cell click, so it acts only on a left-button double click and edits the
        ' focused row.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then

                Dim dr As Object = GridView1.GetFocusedRow
                EditAccountForm(dr)
            End If
        End If

    End Sub

    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        ' Converts the focused row to an Account, keeps it in AccHis for the history menu items
        ' and opens the context menu at the click point only when an account was found.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim dr As Object = GridView1.GetFocusedRow
            If TypeOf dr Is DataRow Then
                Dim drow As DataRow = dr
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.Account)(drow)
            ElseIf TypeOf dr Is DataRowView Then
                Dim drowView As DataRowView = dr
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.Account)(drowView.Row)
            Else
                AccHis = dr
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
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub


    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' The module identity that Load and DeleteObject use for their permission checks.
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.ChartOfAccount
        End Get
    End Property

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' One click event feeds both handlers; each one checks the button and click count itself.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub


    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Handled on KeyUp so a single press deletes once; the True flag lets the delete fall back
        ' to the focused row.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub


    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell

        CustomDrawCell(sender, e)
    End Sub


    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub


    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Passes key presses to the helper that toggles selection with the space bar.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub AccountTabPage_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not AccHis Is Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub

    Private Sub CheckAccountBalancingToolStripButton_Click(sender As Object, e As EventArgs) Handles CheckAccountBalancingToolStripButton.Click
        ' Checks account balances, which is separate from the unbalanced-journal view that the
        ' Balance button opens.
        BISGlobalFunction.ShowUnbalanceAccount()
    End Sub
End Class
