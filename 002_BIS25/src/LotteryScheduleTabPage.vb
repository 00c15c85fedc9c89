' Shows lottery schedule records in a DevExpress grid hosted as a tab page of the main form, and
' routes toolbar buttons, keys and grid menus to load, filter, edit, delete, print and lay out
' those records. Data enters through RefreshData, which queries LotterySchedule records into the
' grid and then reapplies the quick filter, which in turn updates the main form's count label.
' Load sets the order of start-up: button visibility from module permissions first, then the data,
' then a saved layout or the defaults, and date formats last. Column header menu items carry their
' target column in Tag, and every menu handler reads it back from there. A right-click stores the
' clicked row in Acchis, which the history menu item reads later.
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel

Public Class LotteryScheduleTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface

    ''' <summary>
    ''' Row from the last right-click, converted to a LotterySchedule. Only RowcellRightClick sets
    ''' it and only the history menu item reads it, and it keeps its value until the next
    ''' right-click.
    ''' </summary>
    Dim Acchis As ZENTAVIO.LotterySchedule

#Region "TabPageInterface"
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Calls made before the grid has a window handle return without querying or touching the
        ' status bar.
        If Not GridControl1.IsHandleCreated Then Exit Sub
        ' Status bar changes are skipped during initialization, and the same guard wraps both the
        ' loading and the ready call.
        If Not IsInitializing Then GlobalModule.SetStatusLoading()
        ' Nothing is passed as the selection argument, and the result replaces the whole data
        ' source, so each refresh rebinds the grid from scratch.
        GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of ZENTAVIO.LotterySchedule)(Nothing)
        ' The quick filter is reapplied after rebinding so the filter text stays in effect and the
        ' count label matches the new rows.
        QuickFilter()
        If Not IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Disposes the page as soon as it closes, so its child controls are disposed along with it.
    ''' </summary>
    Private Sub VoucherTabPage_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation refresh the status bar, so it shows this page's count whenever the
    ''' page becomes current.
    ''' </summary>
    Private Sub VoucherTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The RefreshWhenQuickFilter setting picks between requerying the database, which filters
    ''' afterwards through RefreshData, and filtering only the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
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

    ''' <summary>
    ''' Clears the info label and shows the number of data rows in the view. DataRowCount leaves out
    ''' group rows and rows hidden by the filter, so with 50 rows loaded and 12 matching the filter
    ''' the label reads Count: 12.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Enter starts the search only when PressEnterToSearch is on. The TextChanged handler below
    ''' covers the opposite setting, so for either value exactly one of the two paths filters.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch off, every change to the text filters at once. When
    ''' RefreshWhenQuickFilter is also on, that means a requery for each character typed.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' Copies the main form's theme color onto this page's toolbar.
    ''' </summary>
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Data is bound before any column work starts. A saved layout file takes precedence over the
    ''' default hidden columns. Date formats come last so they only fill in columns the layout left
    ''' unformatted.
    ''' </summary>
    Private Sub AreaTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Delete is hidden only when the delete authorization is None. New and Edit take their
        ' visibility straight from the insert and update checks.
        If GlobalModule.SQL.CanDelete(thisModule) = ZENTAVIO.AlriVio.Query.AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(thisModule)
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(thisModule)

        GlobalModule.SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        RefreshData()
        AddColumn(GridView1)
        ' LayoutName is a fixed file under the layout folder, so the layout written by SaveLayout
        ' is the one restored here.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' IsFromKeyPress is True for the Delete key and False for the toolbar button. The key path
    ''' falls back to the focused row when nothing is selected, while the button path collects
    ''' selected rows only.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Access is checked here as well as through the button's visibility in Load, because the
        ' Delete key reaches this method even when the button is hidden.
        If Not (GlobalModule.SQL.HasModule(thisModule)) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GlobalModule.SQL.CanDelete(thisModule) = ZENTAVIO.AlriVio.Query.AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The prompt appears when any row is selected or focused, and answering No stops before
        ' anything is collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim del As Boolean = False
        Dim rowHandle As Integer
        Dim selectedData As New List(Of Object)
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each rowHandle In GridView1.GetSelectedRows
                    ' Group rows hold no record and are skipped. A selection made only of group
                    ' rows leaves the list empty, and nothing is deleted.
                    If GridView1.IsGroupRow(rowHandle) Then
                        Continue For
                    End If
                    selectedData.Add(GridView1.GetRow(rowHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then selectedData.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each rowHandle In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(rowHandle) Then
                    Continue For
                End If
                selectedData.Add(GridView1.GetRow(rowHandle))
            Next

        End If
        ' Each grid row becomes a LotterySchedule in one of three ways. A DataRowView is unwrapped
        ' to its DataRow, a DataRow is mapped through LinQDataset, and any other row object is
        ' assigned as it is, so that object must already be a LotterySchedule.
        Dim codes As New List(Of ZENTAVIO.LotterySchedule)
        For Each obj As Object In selectedData
            ' The loading status is set once per item, but it is cleared only once, after the
            ' loop.
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            Dim code As ZENTAVIO.LotterySchedule = Nothing
            If TypeOf obj Is DataRowView Then
                code = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.LotterySchedule)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                code = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.LotterySchedule)(CType(obj, DataRow))
            Else
                code = obj
            End If
            codes.Add(code)
        Next
        If codes IsNot Nothing AndAlso codes.Count > 0 Then
            ' The whole batch goes to the stored-procedure delete in one call. The grid is
            ' reloaded only if that call returns True; otherwise the rows stay as shown.
            If GlobalModule.SQL.DeleteLotteryScheduleWithSP(codes, Nothing, True) Then del = True
        End If
        ' Ready is restored on every path that reaches this point, whether or not anything was
        ' deleted.
        GlobalModule.SetStatusReady()
        If del Then RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows is evaluated once before the loop, so unselecting each row after its
        ' edit form opens does not disturb the iteration. One edit form is opened per selected
        ' data row.
        For Each ruleHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(ruleHandle) Then
                Continue For
            End If
            EditLotteryScheduleForm(GridView1.GetRow(ruleHandle))
            GridView1.UnselectRow(ruleHandle)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewLotterySchedule()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs)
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

    ''' <summary>
    ''' Every cell click goes to both handlers, and each checks the button and click count itself. A
    ''' left double-click opens the editor, a right click opens the context menu, and any other
    ''' click does nothing.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub


    ''' <summary>
    ''' Delete on the grid takes the key-press path of DeleteObject, which also deletes the focused
    ''' row when no row is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

#End Region

#Region "Grid Right Click Menu"
    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' The caption chooses the handler: the three freeze captions map to their freeze handlers, and
    ''' any other caption, such as the rename caption, falls through to RenameHeader. The column is
    ''' stored in Tag, and each handler casts it back to a GridColumn.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                item = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                item = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                item = New DXMenuItem(Caption, New EventHandler(AddressOf unFreezeColumn))
            Case Else
                item = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        item.Tag = Column
        Return item
    End Function
    ''' <summary>
    ''' The menu handlers ignore senders that are not DXMenuItem, so they act only when raised by
    ''' menu items that carry a column in Tag.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim senderItem As DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim clmn As DevExpress.XtraGrid.Columns.GridColumn = CType(senderItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeLeft(GridView1, clmn)
        End If
    End Sub
    Private Sub unFreezeColumn(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim senderItem As DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim clmn As DevExpress.XtraGrid.Columns.GridColumn = CType(senderItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, clmn)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim senderItem As DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim clmn As DevExpress.XtraGrid.Columns.GridColumn = CType(senderItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeRight(GridView1, clmn)
        End If
    End Sub
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As DevExpress.Utils.Menu.DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        item.Tag = Column
        Return item
    End Function
    ''' <summary>
    ''' Items are added only to column header menus that have a column. An unpinned Decimal column
    ''' that is not an unbound expression gains six items: rename, change type, add column, format,
    ''' freeze left and freeze right. A pinned column gets one unfreeze item in place of the two
    ''' freeze items.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
                Dim itemChangeType As DevExpress.Utils.Menu.DXMenuItem = New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                itemChangeType.Tag = menu.Column
                menu.Items.Add(itemChangeType)
                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ' Format is offered only for DateTime, Integer, Decimal and Byte columns, which
                ' are the types FormatColumn maps to a format type.
                If menu.Column.ColumnType = GetType(DateTime) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The grid is requeried right after ChangeColumnTypeFunc runs, so the rows are rebound
    ''' following the type change.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If col IsNot Nothing Then
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As DevExpress.Utils.Menu.DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        item.Tag = Column
        Return item
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As DevExpress.Utils.Menu.DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        item.Tag = Column
        Return item
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub
    ''' <summary>
    ''' The format string comes from FormatColumnResult and the format type from the column's data
    ''' type. DateTime gives DateTime, Integer, Decimal or Byte give Numeric, and any other type
    ''' gives None, so an Integer column receives the string as a numeric format.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim clm As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim result As String = FormatColumnResult(clm)
            Dim frmtType As FormatType = FormatType.None
            If clm.ColumnType = GetType(DateTime) Then
                frmtType = FormatType.DateTime
            ElseIf clm.ColumnType = GetType(Integer) Or clm.ColumnType = GetType(Decimal) Or clm.ColumnType = GetType(Byte) Then
                frmtType = FormatType.Numeric
            End If
            clm.DisplayFormat.FormatType = frmtType
            clm.DisplayFormat.FormatString = result
            GridView1.Columns(clm.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The folder is joined without adding a separator, so LayoutFolder must already end
            ' with one for the file to land inside it.
            Return GlobalModule.LayoutFolder & "LotteryScheduleTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Only display formats change here. The FromDate, ToDate and EndOfLottery columns get the
    ''' DateTime format type and the user's DateFormat, but only when the column exists and is still
    ''' unformatted, so a format from a restored layout or the Format menu is kept.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.FromDate) IsNot Nothing AndAlso grid.Columns(ZENTAVIO.AlriVio.DbColumns.FromDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.FromDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.FromDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
        End If
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ToDate) IsNot Nothing AndAlso grid.Columns(ZENTAVIO.AlriVio.DbColumns.ToDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.ToDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.ToDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
        End If
        'Add Column End Of Lottery
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.EndOfLottery) IsNot Nothing AndAlso grid.Columns(ZENTAVIO.AlriVio.DbColumns.EndOfLottery).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.EndOfLottery).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.EndOfLottery).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
        End If
    End Sub

    ''' <summary>
    ''' A result that is empty or only whitespace leaves the caption unchanged. Any other result is
    ''' set on the menu's column and on the grid column with the same field name.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim result As String = RenameColumnResult(col)
            If result.Trim <> "" Then
                col.Caption = result
                GridView1.Columns(col.FieldName).Caption = result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a left-button event with a click count of 2 opens the editor, and it edits the row
    ''' focused at that moment.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim obj As Object = GridView1.GetFocusedRow
            EditLotteryScheduleForm(obj)
        End If
    End Sub
    ''' <summary>
    ''' Converts the focused row in the same three ways DeleteObject does, but through
    ''' SQL.ConvertToObject. The context menu is shown at the click point only if the result is not
    ''' Nothing, so with no focused row Acchis becomes Nothing and no menu appears.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Me.Acchis = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.LotterySchedule)(CType(obj, DataRow))
            ElseIf TypeOf (obj) Is DataRowView Then
                Me.Acchis = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.LotterySchedule)(CType(obj, DataRowView).Row)
            Else
                Me.Acchis = obj
            End If
            If Not Me.Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    ''' <summary>
    ''' Passes the checkbox's current state to MainForm.SelectAll on every change.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Module identity behind this page's permission checks, both in Load and in DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.LotterySchedule
        End Get
    End Property
#End Region

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Every key down on the grid goes to SelectCellBySpace along with its key event.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Works on the row from the last right-click, and does nothing if none was stored.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Acchis IsNot Nothing Then DataLogHistory(Acchis)
    End Sub
End Class
