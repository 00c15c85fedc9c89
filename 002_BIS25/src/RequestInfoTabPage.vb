' Shows all POSRequestInfo records in a DevExpress grid and lets the user filter, create, edit,
' delete, print and view the change history of those records, and reshape the grid's columns. Load
' sets the toolbar by the user's rights for the RequestInfo module, fills the grid through
' RefreshData, and then applies either the saved layout file or the default column setup.
' RefreshData rebinds the grid and calls QuickFilter, which in turn calls SetInfo, so the record
' count in the status bar follows every reload and every filter change. Each column-menu item
' carries its target GridColumn in Tag, and each handler reads the column back from the sender. A
' right-click stores the focused record in CategoryHis, and the history menu item later reads it
' from there.
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel
Imports IxroRel.Linq
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Custom

Public Class RequestInfoTabPage
    Implements TabPageInterface
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Holds the record from the most recent right-click on a row. It keeps that value until the
    ''' next right-click replaces it, and the history menu item reads it.
    ''' </summary>
    Private CategoryHis As POSRequestInfo = Nothing
    ''' <summary>
    ''' Selects the whole POSRequestInfo table (the filter argument is Nothing), binds it to the
    ''' grid, and reapplies the text filter so the status count matches what is shown. The loading
    ''' and ready status is not shown while IsInitializing is set.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Not IsInitializing Then SetStatusLoading()

        ' The grid is not rebound until its window handle exists. A call made before the control
        ' is created keeps the old data source and does not run QuickFilter.
        If GridControl1.IsHandleCreated Then
            GridControl1.DataSource = SQL.SelectTable(Of POSRequestInfo)(Nothing)
            QuickFilter()
        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub


    Private Sub BrandTabPage_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub BrandTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' With RefreshWhenQuickFilter on, the data is reloaded from the database, and that reload ends
    ''' in QuickFilter anyway. Otherwise only the rows already loaded are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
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
    ''' <summary>
    ''' DataRowCount counts the data rows the view currently shows after filtering, so a filter that
    ''' leaves 12 rows gives "Count: 12". The info label is cleared each time.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    ''' <summary>
    ''' Character 13 is Enter. Filter runs from here only when PressEnterToSearch is on, and the
    ''' TextChanged handler below runs it only when the setting is off, so each setting triggers
    ''' Filter from exactly one of the two events.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Rights are checked first. The Delete button is hidden only when CanDelete returns None,
    ''' while New and Edit take the CanInsert and CanUpdate results directly as their visibility.
    ''' Data is loaded next, then the saved layout is applied if its file exists, or the default
    ''' hide and rename steps run if it does not. The application-wide list and toolbar settings and
    ''' setDefaultGridview are applied last.
    ''' </summary>
    Private Sub AreaTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SQL.CanDelete(thisModule, ObjectTypes.MasterData) = AuthorizeType.None Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.MasterData)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.MasterData)
        SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        RefreshData()
        AddColumn(GridView1)

        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub
''' <summary>
''' Checks access to the module and the right to delete, then asks for confirmation and gathers the
''' target rows. Each row is converted to a POSRequestInfo, and all of them are passed together in
''' one call to DeleteRequestInfoWithSP. The grid is reloaded only when that call returns True.
''' </summary>
Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim ModuleItem As ZENTAVIO.AlriVio.Query.ModuleItemTypes = thisModule

        If Not SQL.HasModule(ModuleItem, ObjectTypes.MasterData) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(ModuleItem, ObjectTypes.MasterData) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        ' An empty grid ends the method before any prompt is shown.
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The prompt appears when rows are selected or a row is focused, and answering No stops
        ' the delete. When neither is true there is no prompt, and the steps below collect
        ' nothing.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            Dim ip As Integer = MessageBox.ShowDeletePrompt
            If ip = vbNo Then Exit Sub
        End If
        Dim Result As Boolean = False
        Dim ListData As New List(Of Object)
        ' From the Delete key, the focused row is used when nothing is selected. From the toolbar
        ' button, only selected rows are gathered.
        If IsFromKeyPress Then

            If GridView1.GetSelectedRows.Length > 0 Then

                'Cara multi row
                Dim ip As Integer
                For Each i In GridView1.GetSelectedRows
                    ip = i
                    ' Group rows have no record behind them, so they are skipped.
                    If GridView1.IsGroupRow(ip) Then Continue For
                    ListData.Add(GridView1.GetRow(ip))
                Next
            Else
                'Cara single row
                If GridView1.GetFocusedRow IsNot Nothing Then ListData.Add(GridView1.GetFocusedRow)

            End If
        Else

            'Cara multi row
            Dim ip As Integer
            For Each i In GridView1.GetSelectedRows
                ip = i
                If GridView1.IsGroupRow(ip) Then Continue For
                ListData.Add(GridView1.GetRow(ip))
            Next
        End If
        ' A grid row can be a DataRowView, a DataRow or an already typed POSRequestInfo. The first
        ' two are mapped through LinQDataset.DataRowToObject, and anything else is cast directly.
        Dim RepoMember As New List(Of POSRequestInfo)
        For Each obj In ListData
            If Not IsInitializing Then SetStatusLoading()
            Dim repo As POSRequestInfo = Nothing
            If TypeOf obj Is DataRowView Then
                repo = LinQDataset.DataRowToObject(Of POSRequestInfo)(DirectCast(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                repo = LinQDataset.DataRowToObject(Of POSRequestInfo)(DirectCast(obj, DataRow))
            Else
                repo = DirectCast(obj, POSRequestInfo)
            End If
            RepoMember.Add(repo)
        Next

        ' The list is never Nothing at this point. The Count check keeps the stored procedure from
        ' being called with an empty list, for example when only group rows were selected.
        If RepoMember IsNot Nothing AndAlso RepoMember.Count > 0 Then
            If SQL.DeleteRequestInfoWithSP(RepoMember, Nothing, True) Then Result = True
        End If

        ' Ready status is set whether or not IsInitializing is set, unlike the loading status set
        ' inside the loop.
        SetStatusReady()
        If Result Then
            RefreshData()
        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' For Each reads the GetSelectedRows array once at the start. Unselecting a row inside the
    ''' loop therefore does not change which rows are visited. One edit form opens per selected
    ''' non-group row, and each row is unselected after its form call.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then Continue For
            EditRequestInfoForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewPOSRequestInfo()
    End Sub
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub FastDataListView1_SelectedIndexChanged(sender As Object, e As EventArgs)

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

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' A single click event is routed to both handlers. Each one checks the mouse button itself, so
    ''' at most one of them acts on a given click.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Passes True so that the focused row is deleted when no rows are selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The three freeze captions map to their freeze handlers. Every other caption, including the
    ''' rename caption, maps to RenameHeader. Tag holds the column so the handler knows which column
    ''' to act on.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim m As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                'sort ascending dan descending di handle sama devexpress nya, jadi ga perlu dibuat popupnya
                'untuk filter juga devexpress sudah punya defaultnya, jadi ga perlu bikin popupnya
                m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select

        m.Tag = Column
        Return m
    End Function
    Private Sub freezeLeft(sender As System.Object, e As System.EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(sender As System.Object, e As System.EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As System.Object, e As System.EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim m As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        m.Tag = Column
        Return m
    End Function
    ''' <summary>
    ''' Only column-header menus that carry a column are extended; clicks on an empty header area
    ''' give a Nothing column. The menu gets rename, change type and add column, plus remove for
    ''' unbound expression columns only, and format for Date, Integer, Decimal or Byte columns only.
    ''' It then gets unfreeze for a column fixed left or right, or freeze-left and freeze-right
    ''' otherwise. For example, a Decimal column fixed on the left gets rename, change type, add
    ''' column, format and unfreeze.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)

            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                Dim itemchange As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                itemchange.Tag = menu.Column
                menu.Items.Add(itemchange)
                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If

                If menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Integer) _
                    Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The grid data is reloaded from the database after the column type is changed.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    Private Sub RemoveUnboundColumn(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim m As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        m.Tag = Column
        Return m
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim m As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        m.Tag = Column
        Return m
    End Function

    Public Sub AddUnboundColumn(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' The format string comes from FormatColumnResult. The format type follows the column's type:
    ''' Date gives DateTime, Integer, Decimal or Byte gives Numeric, and any other type gives None.
    ''' A Decimal column therefore shows Numeric formatting with the returned string.
    ''' </summary>
    Public Sub FormatColumn(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim formatresult As String = FormatColumnResult(Column)
            Dim formatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(Date) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = formatType
            Column.DisplayFormat.FormatString = formatresult

            ' The same string is also set on the GridView1 column found by the tagged column's
            ' FieldName.
            GridView1.Columns.Item(Column.FieldName).DisplayFormat.FormatString = formatresult
        End If

    End Sub
    ''' <summary>
    ''' No path separator is inserted between LayoutFolder and the file name, so LayoutFolder has to
    ''' end with one. This same path is read at Load and written by SaveLayout.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "RequestInfoTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer leaves the caption as it was. Otherwise the new caption is
    ''' set on both the tagged column and the GridView1 column with the same FieldName.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim caption As String = RenameColumnResult(Column)
            If Not caption.Trim = "" Then
                Column.Caption = caption
                GridView1.Columns.Item(Column.FieldName).Caption = caption

            End If
        End If
    End Sub
    'Interface berisi property fungsi yg harus dicreate disemua tabpage, 
    'sehingga meminimalisir kesalahan ketika lupa menuliskan fungsi2 tertentu
    Public ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Fixes the permission module for this page, which Load and DeleteObject pass to the
            ' SQL rights checks.
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.RequestInfo
        End Get
    End Property

    ''' <summary>
    ''' Acts only on a left-button click with a click count of exactly 2. It opens the edit form for
    ''' the focused row, not for the cell's row as given in the event arguments.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button <> MouseButtons.Left Then
            Exit Sub
        End If
        If e.Clicks <> 2 Then Exit Sub
        Dim obj As Object = GridView1.GetFocusedRow
        EditRequestInfoForm(obj)
    End Sub

    ''' <summary>
    ''' The focused row is mapped to a POSRequestInfo through SQL.ConvertToObject when it is a
    ''' DataRow or DataRowView, and is used as-is otherwise. The result is stored in CategoryHis,
    ''' and the context menu opens at the click point only when a record was found.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button <> MouseButtons.Right Then Exit Sub
        Dim obj As Object = GridView1.GetFocusedRow

        Dim requestInfo As POSRequestInfo = Nothing
        If TypeOf (obj) Is DataRow Then
            Dim dr As DataRow = obj
            requestInfo = SQL.ConvertToObject(Of POSRequestInfo)(dr)
        ElseIf TypeOf (obj) Is DataRowView Then
            Dim drv As DataRowView = obj
            requestInfo = SQL.ConvertToObject(Of POSRequestInfo)(drv.Row)
        Else
            requestInfo = obj
        End If

        CategoryHis = requestInfo

        If CategoryHis IsNot Nothing Then

            ContextMenuStrip1.Show(GridControl1, e.Location)
        End If

    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' Passes the check box state to MainForm.SelectAll, so unchecking the box goes through the
    ''' same call as checking it.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Every key-down in the grid is routed here, so SelectCellBySpace sees every key the grid
    ''' receives.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the history of the record stored by the last right-click. If no row has been
    ''' right-clicked yet, nothing happens.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If CategoryHis IsNot Nothing Then
            DataLogHistory(CategoryHis)
        End If
    End Sub
End Class
