' Lists SPT records in a DevExpress grid and lets the user filter, edit, delete, print, export and
' lay out the list, including an auto-create action that runs through SPTTahunanForm. Data comes
' in through RefreshData, which loads the whole SPT table into GridControl1 and then reapplies the
' text filter. Grid events (click, Delete key, column popup menu) and toolbar buttons are routed
' into the TabPageInterface members, so both paths share one code route. Column menu items carry
' their target GridColumn in Tag, and the handler reads it back when clicked. The only state kept
' between calls is AccHis, written on right-click and read by the history menu item.
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq
Imports ZENTAVIO.AlriVio

Public Class SPTTahunanTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' SPT built from the row that was focused at the last right-click. Only RowcellRightClick
    ''' writes it. It stays Nothing until the first right-click and keeps the previous value until
    ''' the next one.
    ''' </summary>
    Private AccHis As SPT = Nothing

    ''' <summary>
    ''' RowCellClick passes every click through here. Only a left-button click with Clicks = 2 opens
    ''' the editor, and the editor opens the focused row rather than reading a row from e.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then '-> Handling Double Click
            If e.Clicks = 2 Then
                Dim obj = GridView1.GetFocusedRow
                EditSptTahunan(obj)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Load calls this between RefreshData and layout restore. Its body is empty, so this page adds
    ''' no columns at that point.
    ''' </summary>
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The column comes from the Tag set by CreateDXMenuItemAddColumn. A sender that is not a
    ''' DXMenuItem is ignored.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    ''' <summary>
    ''' Picks the click handler by matching the caption against the three freeze captions. Any other
    ''' caption, such as the rename caption, gets RenameHeader. Tag stores the column so the shared
    ''' handler knows which column was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DXMenuItem = Nothing

        Select Case Caption
            Case freezeLeftCaption '-> Freeze Left
                item = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption '-> Freeze Right
                item = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption '-> UnFreeze
                item = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                item = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Freeze, unfreeze and freeze-right handlers all read the target column back from the menu
    ''' item's Tag and pass GridView1 plus that column to BISGlobalFunction.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, column)
        End If
    End Sub

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As DXMenuItem = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column
        Return item
    End Function

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As DXMenuItem = New DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column
        Return item
    End Function

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As DXMenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column
        Return item
    End Function


    ''' <summary>
    ''' Removes the column carried in Tag from GridView1. A Tag of Nothing is skipped, so no
    ''' exception is raised for an item built without a column.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)

            If column IsNot Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub
    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub
    ''' <summary>
    ''' Runs in this order: module access, delete right, empty-grid exit, one confirmation prompt,
    ''' collect rows, convert them to SPT, delete through the stored procedure, then refresh only on
    ''' success.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        '-> Check Access Is Granted
        If SQL.HasModule(thisModule, ObjectTypes.Transaction) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Transaction) = AuthorizeType.NoAccess Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        '-> Check Delete Promptly
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If
        ' The prompt appears once for the whole batch. If no row is selected or focused, no prompt
        ' is shown, ObjList stays empty and nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = vbNo Then
                Exit Sub
            End If
        End If
        Dim isChanged = False
        Dim ObjList As New List(Of Object)
        ' The Delete key falls back to the focused row when nothing is selected. The toolbar path
        ' uses selected rows only, so with no selection it collects nothing even after the prompt.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    ' Group rows are skipped, so only data rows reach ObjList. For example, three
                    ' selected handles where one is a group row give two objects.
                    If GridView1.IsGroupRow(i) Then
                    Else
                        '-> lewati group
                        ObjList.Add(GridView1.GetRow(i))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then ObjList.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then
                Else
                    '-> lewati group
                    ObjList.Add(GridView1.GetRow(i))
                End If
            Next
        End If

        '-> Buat Object SPTTahunan untuk Menu Delete
        Dim HistObjList As New List(Of SPT)
        For Each obj In ObjList
            ' The loading status is set on every pass, and SetStatusReady runs once after the
            ' delete attempt.
            SetStatusLoading()

            Dim HistObj As SPT = Nothing
            ' A row may be a DataRowView, a DataRow or an SPT. The first two are mapped through
            ' LinQDataset.DataRowToObject, and anything else is cast directly, which throws if the
            ' object is not an SPT.
            If TypeOf obj Is DataRowView Then
                HistObj = LinQDataset.DataRowToObject(Of SPT)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                HistObj = LinQDataset.DataRowToObject(Of SPT)(CType(obj, DataRow))
            Else
                HistObj = CType(obj, SPT)
            End If
            HistObjList.Add(HistObj)
        Next

        ' The list is never Nothing here. The Count check avoids a database call when every
        ' collected row was skipped.
        If HistObjList IsNot Nothing AndAlso HistObjList.Count > 0 Then
            If SQL.DeleteSPTTahunanWithSP(HistObjList, Nothing, True) Then '-> Delete With Data Log
                isChanged = True
            End If
        End If

        SetStatusReady()

        ' The grid reloads only when the delete reports success, so a failed delete leaves the
        ' shown rows unchanged.
        If isChanged Then
            RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' SelectedRows is captured before the loop, so unselecting each edited row does not change
    ''' what is iterated. Group rows are skipped, and with nothing selected no editor opens.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim SelectedRows = GridView1.GetSelectedRows
        For Each i As Integer In SelectedRows
            If GridView1.IsGroupRow(i) Then
            Else
                EditSptTahunan(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The setting decides between querying again (RefreshData, which applies QuickFilter itself)
    ''' and filtering only the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub


    ''' <summary>
    ''' The format string comes from BISGlobalFunction.FormatColumnResult for the Tag column. Date
    ''' columns get DateTime; Integer, Decimal and Byte columns get Numeric; any other type leaves
    ''' ColumnTypeFormat as Nothing.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)

            Dim formNew As String = BISGlobalFunction.FormatColumnResult(column)

            Dim ColumnTypeFormat As FormatType = Nothing
            If column.ColumnType Is GetType(Date) Then
                ColumnTypeFormat = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                ColumnTypeFormat = DevExpress.Utils.FormatType.Numeric
            End If

            column.DisplayFormat.FormatType = ColumnTypeFormat
            column.DisplayFormat.FormatString = formNew
            ' The same format string is also written through GridView1's column lookup by
            ' FieldName.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = formNew
        End If
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    ''' <summary>
    ''' Without press-Enter-to-search, every keystroke filters at once, and that filter may mean a
    ''' full reload when RefreshWhenQuickFilter is on.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Builds the column header menu only when the user opens it on an actual column. Rename,
    ''' change type and add column always appear. Remove appears only for unbound-expression
    ''' columns, and format only for Date, Integer, Decimal or Byte columns. For example, an unfixed
    ''' Decimal column gets format, freeze left and freeze right.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim hitinfo As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)
            If hitinfo.Column IsNot Nothing Then
                hitinfo.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, hitinfo.Column))

                ' Create a menu item to change the column type, and add it to the menu.
                Dim item = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                item.Tag = hitinfo.Column
                hitinfo.Items.Add(item)

                hitinfo.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, hitinfo.Column))

                If BISGlobalFunction.IsFieldUnboundExpression(hitinfo.Column) Then
                    hitinfo.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, hitinfo.Column))
                End If

                If hitinfo.Column.ColumnType Is GetType(Date) Or
                    hitinfo.Column.ColumnType Is GetType(Integer) Or
                    hitinfo.Column.ColumnType Is GetType(Decimal) Or
                    hitinfo.Column.ColumnType Is GetType(Byte) Then

                    hitinfo.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, hitinfo.Column))
                End If

                ' A column fixed on either side offers only unfreeze, and an unfixed column offers
                ' both freeze sides, so the menu never shows contradictory freeze choices.
                If hitinfo.Column.Fixed = FixedStyle.Left Or hitinfo.Column.Fixed = FixedStyle.Right Then
                    hitinfo.Items.Add(CreateDXMenuItem(unFreezeCaption, hitinfo.Column))
                Else
                    hitinfo.Items.Add(CreateDXMenuItem(freezeLeftCaption, hitinfo.Column))
                    hitinfo.Items.Add(CreateDXMenuItem(freezeRightCaption, hitinfo.Column))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Data is reloaded after the type change so the grid rebinds with the changed column.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' The file name is appended straight onto LayoutFolder, so the folder value has to end with a
    ''' path separator to give a file inside it.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "SPTTahunanTabPage.xml"
        End Get
    End Property
    ''' <summary>
    ''' Print and Save both pass IsMultiSelect so BISGlobalFunction can tell whether the view allows
    ''' multiple selection.
    ''' </summary>
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    ''' <summary>
    ''' SetInfo runs after filtering so the count label shows the rows left by the filter text.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' Does nothing until the grid's handle exists. During IsInitializing the status-bar changes
    ''' are suppressed. The whole SPT table is loaded (filter argument Nothing), then the current
    ''' filter text is reapplied so it survives the reload.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            Dim arrL = SQL.SelectTable(Of SPT)(Nothing)
            GridControl1.DataSource = If(arrL Is Nothing, Nothing, arrL)
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Gives the known date columns the date format and the money columns the currency format from
    ''' MySettings. A column is changed only while its FormatType is None, so a format already set
    ''' is kept. Columns absent from the grid are skipped. Load calls this only when no saved layout
    ''' file exists.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.TanggalFormulir) IsNot Nothing Then
            If grid.Columns(DbColumns.TanggalFormulir).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.TanggalFormulir).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(DbColumns.TanggalFormulir).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns(DbColumns.FromDate) IsNot Nothing Then
            If grid.Columns(DbColumns.FromDate).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.FromDate).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(DbColumns.FromDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns(DbColumns.ToDate) IsNot Nothing Then
            If grid.Columns(DbColumns.ToDate).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.ToDate).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(DbColumns.ToDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns(DbColumns.PendapatanSebelumPajak) IsNot Nothing Then
            If grid.Columns(DbColumns.PendapatanSebelumPajak).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.PendapatanSebelumPajak).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.PendapatanSebelumPajak).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.KompensasiKeuangan) IsNot Nothing Then
            If grid.Columns(DbColumns.KompensasiKeuangan).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.KompensasiKeuangan).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.KompensasiKeuangan).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.PenghasilanKenaPajak) IsNot Nothing Then
            If grid.Columns(DbColumns.PenghasilanKenaPajak).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.PenghasilanKenaPajak).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.PenghasilanKenaPajak).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.PPHTerhutang) IsNot Nothing Then
            If grid.Columns(DbColumns.PPHTerhutang).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.PPHTerhutang).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.PPHTerhutang).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.PengembalianPenguranganKreditPajak) IsNot Nothing Then
            If grid.Columns(DbColumns.PengembalianPenguranganKreditPajak).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.PengembalianPenguranganKreditPajak).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.PengembalianPenguranganKreditPajak).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.JumlahPPHTerhutang) IsNot Nothing Then
            If grid.Columns(DbColumns.JumlahPPHTerhutang).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.JumlahPPHTerhutang).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.JumlahPPHTerhutang).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.CreatedOn) IsNot Nothing Then
            If grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns(DbColumns.UpdateOn) IsNot Nothing Then
            If grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
    End Sub


    ''' <summary>
    ''' Needs a record chosen by an earlier right-click; if none has happened yet, the history is
    ''' not opened.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis Is Nothing Then Exit Sub
        DataLogHistory(AccHis)
    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
    End Sub

    ''' <summary>
    ''' Converts the focused row to an SPT, stores it in AccHis and shows ContextMenuStrip1 at the
    ''' click point over GridControl1. Only the right button acts, and no menu appears when the
    ''' conversion yields Nothing.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then '-> Handling Right Click
            Dim obj = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim row As DataRow = CType(obj, DataRow)
                AccHis = SQL.ConvertToObject(Of SPT)(row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim rowV As DataRowView = CType(obj, DataRowView)
                AccHis = SQL.ConvertToObject(Of SPT)(rowV.Row)
            Else
                ' Rows that are neither DataRow nor DataRowView are cast directly, which throws if
                ' the object is not an SPT.
                AccHis = CType(obj, SPT)
            End If
            If AccHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub
    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' The layout goes to the LayoutName file, which Load restores on later openings in place of
    ''' the default formats.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' The info label is cleared, and the count uses DataRowCount, the number of data rows after
    ''' filtering, without group rows.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub


    Public ReadOnly Property thisModule As BISFramework.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.SptTahunan
        End Get
    End Property

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' Runs permissions, images and theme first, then loads data before touching the layout so
    ''' columns exist when a saved layout is restored. A saved layout replaces the default hide and
    ''' format steps, and the list-view and default grid settings are applied after either branch.
    ''' </summary>
    Private Sub SPTTahunanTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Delete is hidden only for NoAccess; other levels keep it visible, and DeleteObject
        ' checks the rights again when run.
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Transaction)
        If SQL.CanDelete(thisModule, ObjectTypes.Transaction) = AuthorizeType.NoAccess Then
            DeleteToolStripButton.Visible = False
        End If
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Transaction)

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        AutoCreateToolStripButton.Image = GetSysImage(SysFileName.AutoCreate)

        SetFormIcon(Me)
        SetButtonBackColor()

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

    ''' <summary>
    ''' Every single click goes to both handlers, and each one filters by mouse button and click
    ''' count itself.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewSPTTahunan()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Show is needed so the form's load-time setup runs, and it is then hidden before
    ''' AutoCreateSPT. Finally disposes the form and resets the status even if auto-create throws.
    ''' In that case the exception skips the RefreshData that follows.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles AutoCreateToolStripButton.Click
        SetStatusLoading()
        With New SPTTahunanForm
            Try
                .Status = SPTTahunanForm.StatusForm.Add
                .Show()
                .Visible = False
                .AutoCreateSPT()
            Finally
                .Dispose()
                SetStatusReady()
            End Try
        End With
        RefreshData()
    End Sub

End Class
