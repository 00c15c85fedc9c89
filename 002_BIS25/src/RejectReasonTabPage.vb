''' <summary>
''' Lists reject reasons in a DevExpress grid and routes the shared tab-page commands (refresh,
''' filter, create, edit, delete, print, save, layout) to helper modules. Data comes from
''' SQL.SelectTable into GridControl1 and then passes through MainForm.QuickFilter with the filter
''' box text. After that, SetInfo writes the visible row count to the main form's status bar. On
''' Load, permission checks set toolbar button visibility before the first RefreshData; the saved
''' layout file is then restored if it exists, and default column hiding is used if it does not.
''' Column header menus are built in GridViewPopupMenuShowing, and each item carries its GridColumn
''' in Tag so the click handlers know which column to act on. A right click stores the focused row
''' in Acchis, and the history menu item later reads that value.
''' </summary>
Public Class RejectReasonTabPage
    Implements TabPageInterface


    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private CategoryHis As ZENTAVIO.RejectReason = Nothing
    ''' <summary>
    ''' Set by RowcellRightClick from the focused row and read by
    ''' HistoryUbahToolStripMenuItem_Click. It keeps the value from the most recent right click
    ''' until another one replaces it, and it stays Nothing until the first right click.
    ''' </summary>
    Private Acchis As ZENTAVIO.RejectReason

    ''' <summary>
    ''' Does nothing until GridControl1's window handle exists, so a call made earlier leaves the
    ''' grid unbound. Loading and ready status messages are suppressed while IsInitializing is set.
    ''' Calling QuickFilter after the rebind reapplies the current filter text and updates the
    ''' count, so a refresh does not show unfiltered rows.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then

            If Not IsInitializing Then GlobalModule.SetStatusLoading()

            ' Rebinds the grid to a freshly selected table of RejectReason rows, replacing the
            ' previous data source and any edits held in it.
            GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.RejectReason)(Nothing)
            QuickFilter()

            If Not IsInitializing Then GlobalModule.SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Disposing on FormClosed releases the page and its grid as soon as the form closes.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' IsMultiSelect is passed so the helper knows whether the view allows more than one selected
    ''' row.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Focus and activation both rewrite the status bar, so the count shown matches this page when
    ''' the user switches back to it.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' When RefreshWhenQuickFilter is on, every filter request reloads from the database, and
        ' RefreshData then calls QuickFilter itself. When it is off, only the rows already loaded
        ' are filtered.
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        Call MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        ' SetInfo must run after filtering because DataRowCount counts only the rows the filter
        ' leaves in the view, so the status count reflects the filtered set.
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' For example, if 12 rows pass the filter, the label reads "Count: 12" and the info label
        ' is cleared.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, filtering waits for Enter (character 13) and ordinary typing
        ' does nothing. The TextChanged handler below covers the opposite setting, so each key
        ' press is handled by exactly one of the two paths.
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' With PressEnterToSearch off, every text change calls Filter. If RefreshWhenQuickFilter
        ' is also on, each keystroke reloads the table from the database.
        If Not ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        ' Selects or clears rows through MainForm.SelectAll, using the checkbox's new Checked
        ' state.
        SelectAll()
    End Sub


    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Order matters here. Permissions set button visibility first, and RefreshData binds data so
    ''' the grid has columns. After that, AddColumn, the layout restore or default hiding, renaming
    ''' and the shared list settings are applied to those columns.
    ''' </summary>
    Private Sub CategoryTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Delete is hidden only when CanDelete returns AuthorizeType.No. New and Edit take the
        ' Boolean results of CanInsert and CanUpdate directly.
        If SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) = ZENTAVIO.AlriVio.Query.AuthorizeType.No Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form)
        GlobalModule.SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()

        Call RefreshData()

        Call AddColumn(GridView1)

        ' A saved layout file takes precedence. DefaultHideColumn runs only when no file exists at
        ' LayoutName, for example before SaveLayout has ever been used.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        Call RenameColumn(GridView1)
        Call MainForm.ApplyListViewSetting(GridView1)
        Call MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)
        Call BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        Call RefreshData()
    End Sub


    ''' <summary>
    ''' Checks module access and then delete permission, and either failure shows the no-access
    ''' message and stops. An empty grid returns silently. The selected rows are converted to
    ''' RejectReason objects and sent as one batch to DeleteRejectReasonWithSP, and the grid reloads
    ''' only if that call returns True.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        'If You Don't Have Access
        If Not SQL.HasModule(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            Call MessageBox.ShowNoAccess()
            Exit Sub
        End If

        'If You Don't Have Access
        If SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) = ZENTAVIO.AlriVio.Query.AuthorizeType.No Then
            Call MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If

        ' The confirmation appears only when something is selected or focused, and answering No
        ' cancels everything. If neither is true, no prompt is shown and the collection below
        ' finds no rows, so nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = vbNo Then
                Exit Sub
            End If
        End If

        Dim IsRefresh As Boolean = False

        ' Insert Row Handle into selectedRows for finding process below.
        Dim selectedRows() As Integer
        Dim selectedRowsHandle As New List(Of Object)
        ' A Delete key press falls back to the focused row when nothing is selected. The toolbar
        ' button uses only selected rows, so with no selection it collects nothing. Both paths
        ' skip group rows, because GetRow gives no data object for them.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                selectedRows = GridView1.GetSelectedRows
                For Each row As Integer In selectedRows
                    If GridView1.IsGroupRow(row) Then
                        Continue For
                    End If
                    selectedRowsHandle.Add(GridView1.GetRow(row))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then selectedRowsHandle.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each row As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(row) Then
                    selectedRowsHandle.Add(GridView1.GetRow(row))
                End If
            Next
        End If

        Dim listrejectreason As New List(Of ZENTAVIO.RejectReason)

        ' Each grid row object may be a DataRowView, a DataRow or already a RejectReason,
        ' depending on how the data source is bound. The first two are converted through
        ' DataRowToObject, and the last is cast directly.
        For Each hNo As Object In selectedRowsHandle
            If Not IsInitializing Then GlobalModule.SetStatusLoading()

            Dim rejectReason As ZENTAVIO.RejectReason = Nothing
            If TypeOf hNo Is DataRowView Then
                rejectReason = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.RejectReason)(DirectCast(hNo, DataRowView).Row)
            ElseIf TypeOf hNo Is DataRow Then
                rejectReason = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.RejectReason)(DirectCast(hNo, DataRow))
            Else
                rejectReason = DirectCast(hNo, ZENTAVIO.RejectReason)
            End If
            listrejectreason.Add(rejectReason)

        Next

        If listrejectreason IsNot Nothing AndAlso listrejectreason.Count > 0 Then
            ' Only a True result sets IsRefresh, so a failed delete leaves the current rows on
            ' screen without a reload.
            If SQL.DeleteRejectReasonWithSP(listrejectreason, Nothing, True) = True Then
                IsRefresh = True
            End If
        End If

        ' The ready status is set even when nothing was deleted, which clears the loading status
        ' set inside the loop. Unlike RefreshData, this call does not check IsInitializing.
        Call GlobalModule.SetStatusReady()

        If IsRefresh Then
            Call RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens the edit form for each selected non-group row in turn and unselects that row
    ''' afterwards. GetSelectedRows returns an array, so unselecting during the loop does not change
    ''' which rows are visited.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each row As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(row) Then
                Continue For
            End If

            BISGlobalFunction.EditRejectReasonForm(GridView1.GetRow(row))

            GridView1.UnselectRow(row)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewRejectReason()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub


    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Both handlers receive every cell click and each checks the mouse button itself. A left
    ''' double click opens the edit form, and a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' Passing True lets the focused row be deleted when no row is selected.
            DeleteObject(True)
        End If
    End Sub


    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' Chooses the click handler by comparing Caption with the freeze and unfreeze captions in
    ''' GlobalModule. Any other caption, such as DxItemMenuRenameName, gets RenameHeader. The column
    ''' goes into Tag so the handler can read it back from the clicked item.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menu As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        menu.Tag = Column
        Return menu
    End Function

    ''' <summary>
    ''' This handler, like the other menu handlers below, reads the column from the sender's Tag as
    ''' set by the menu builders. A sender that is not a DXMenuItem is ignored.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemClicked As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itemClicked.Tag
            BISGlobalFunction.SetFreezeLeft(GridView1, column)

        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemClicked As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itemClicked.Tag
            BISGlobalFunction.UnFreeze(GridView1, column)

        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemClicked As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itemClicked.Tag
            BISGlobalFunction.SetFreezeRight(GridView1, column)

        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub


    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim rMenu As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        rMenu.Tag = Column
        Return rMenu
    End Function

    ''' <summary>
    ''' Acts only on column header menus that have a column under the pointer. Rename, change type
    ''' and add column are added every time. The other items depend on the column, as shown in the
    ''' conditions below.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim hitInfo As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu

            If Not hitInfo.Column Is Nothing Then
                hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, hitInfo.Column))

                Dim ItemMenuChageColumn As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                ItemMenuChageColumn.Tag = hitInfo.Column
                hitInfo.Items.Add(ItemMenuChageColumn)

                hitInfo.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, hitInfo.Column))

                ' The remove item is offered only for columns that IsFieldUnboundExpression
                ' reports as unbound expression columns.
                If BISGlobalFunction.IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If

                ' The format item is offered only for these four types. For example, a Decimal
                ' column gets it and a String column does not.
                If hitInfo.Column.ColumnType = GetType(DateTime) Or hitInfo.Column.ColumnType = GetType(Integer) Or hitInfo.Column.ColumnType = GetType(Decimal) Or hitInfo.Column.ColumnType = GetType(Byte) Then
                    hitInfo.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, hitInfo.Column))
                End If

                ' A column fixed to the Left or Right offers only unfreeze. An unfixed column
                ' offers both freeze left and freeze right.
                If hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, hitInfo.Column))

                Else
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, hitInfo.Column))
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, hitInfo.Column))
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Rows are reloaded after the column type changes, so the grid shows its data again under the
    ''' new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        Call BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        Call RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column held in the clicked item's Tag from GridView1. A Nothing tag leaves the
    ''' grid unchanged.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemClicked As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itemClicked.Tag
            If column IsNot Nothing Then
                GridView1.Columns.Remove(column)
                Exit Sub
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim rMenu As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        rMenu.Tag = Column
        Return rMenu
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim rMenu As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        rMenu.Tag = Column
        Return rMenu
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemClicked As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itemClicked.Tag
            BISGlobalFunction.AddUnboundColumn(column)

        End If
    End Sub

    ''' <summary>
    ''' Gets a format string from FormatColumnResult and then picks the format type from the column
    ''' type. DateTime columns get DateTime, Integer, Decimal and Byte columns get Numeric, and any
    ''' other type stays None. The string is applied to the tagged column and again to the view's
    ''' column with the same FieldName.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemClicked As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itemClicked.Tag
            Dim FormatString As String = BISGlobalFunction.FormatColumnResult(column)

            Dim type As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType = GetType(DateTime) Then
                type = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType = GetType(Integer) Or column.ColumnType = GetType(Decimal) Or column.ColumnType = GetType(Byte) Then
                type = DevExpress.Utils.FormatType.Numeric
            End If

            column.DisplayFormat.FormatType = type
            column.DisplayFormat.FormatString = FormatString

            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = FormatString
        End If
    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' The folder string is concatenated directly with the file name, so LayoutFolder must
            ' end with a path separator for the file to land inside that folder.
            Return GlobalModule.LayoutFolder & "RejectReasonTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
    End Sub

    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemClicked As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itemClicked.Tag
            Dim result As String = BISGlobalFunction.RenameColumnResult(column)
            ' A blank or whitespace-only answer leaves the caption unchanged. Otherwise, both the
            ' tagged column and the view's column with the same FieldName get the new caption.
            If result.Trim <> "" Then
                column.Caption = result
                GridView1.Columns(column.FieldName).Caption = result
            End If
        End If
    End Sub

    ''' <summary>
    ''' RowCellClick calls this on every click, but only a left click with Clicks equal to 2 opens
    ''' the edit form for the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditRejectReasonForm(obj)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts the focused row to a RejectReason in the same three ways DeleteObject does and
    ''' keeps it in Acchis. If no row is focused, the cast gives Nothing and no context menu is
    ''' shown.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        Dim obj As Object
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            obj = GridView1.GetFocusedRow

            If TypeOf obj Is DataRow Then
                Dim row As DataRow = obj
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.RejectReason)(row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim rowView As DataRowView = obj
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.RejectReason)(rowView.Row)
            Else
                Acchis = DirectCast(obj, ZENTAVIO.RejectReason)
            End If


            If Acchis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub


    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    ''' <summary>
    ''' Writes to LayoutName, which is the file Load restores the next time the page opens.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' This module identifier is passed to every permission check on this page: HasModule,
    ''' CanDelete, CanInsert and CanUpdate.
    ''' </summary>
    Public ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return 99
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Every KeyDown on GridView1 is passed to SelectCellBySpace through
        ' GridviewCheckBoxSelectorColumnName.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Uses the row captured by the last right click. If no row has been right-clicked yet,
        ' Acchis is Nothing and no history is shown.
        Dim _objectLog As ZENTAVIO.RejectReason

        _objectLog = Acchis

        If _objectLog IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(_objectLog)
        End If

    End Sub
End Class
