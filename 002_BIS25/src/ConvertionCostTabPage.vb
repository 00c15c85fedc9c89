' Lists conversion cost records from a database view in a DevExpress grid and lets the user
' filter, create, edit, delete, print, copy and save the grid layout. RefreshData reloads the grid
' and then calls QuickFilter. QuickFilter filters by the search box text and calls SetInfo, which
' keeps the main form's status bar count in step. On load, permissions set toolbar visibility
' before the first refresh, and then either the saved XML layout or the default column formatting
' is applied. Column-header menu items carry their target column in Tag, and every handler reads
' it back from there. A right-click caches the focused row as a ConvertionCost, which the history
' menu item uses.
Imports System.Windows.Forms
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Extention
Imports System.Data.SqlClient
Imports IxroRel
Imports IxroRel.Extention
Imports IxroRel.Linq
Imports System.Data
Imports DevExpress.XtraGrid.Columns

Public Class ConvertionCostTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Does nothing until the grid's window handle exists. Status bar loading/ready changes are
    ''' skipped while IsInitializing is set, but the data itself is still reloaded.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If (Me.GridControl1.IsHandleCreated = False) Then Exit Sub
        If Not IsInitializing Then GlobalModule.SetStatusLoading()
        ' The whole data source is replaced on each refresh, so any earlier filtering applied to
        ' the old rows has to be reapplied by QuickFilter just below.
        Me.GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.ConvertionCostView, "", False)
        Call QuickFilter()
        If Not IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Disposes the page when its form closes, so it cannot be shown again after being closed.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Passes the grid's multi-select mode so the shared save routine can decide which rows to
    ''' include.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Both focus and activation rewrite the shared status bar labels, so they show this page's
    ''' figures when the user switches back to it.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The user setting decides whether filtering re-queries the database first or only filters the
    ''' rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter = True Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' SetInfo runs after the filter so the count reflects only the rows left visible.
        MainForm.QuickFilter(Me.GridView1, Me.FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' The info label is cleared because this page has nothing extra to show. The count uses
        ' DataRowCount, which leaves out group rows; for example, 42 visible records gives "Count:
        ' 42".
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & Me.GridView1.DataRowCount
    End Sub
    ''' <summary>
    ''' With PressEnterToSearch on, only Enter filters. The TextChanged handler below covers the
    ''' other setting, so for either setting exactly one of the two handlers filters.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch = True Then
            If e.KeyChar = Chr(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Forwards the checkbox's new checked state to the main form's shared select-all logic for
    ''' this grid.
    ''' </summary>
    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Order matters here: RefreshData binds the data so the grid has its columns before the layout
    ''' is restored or RenameColumn looks up CostValue by name.
    ''' </summary>
    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Delete is hidden only on an explicit Reject result, while New and Edit follow the
        ' boolean permission results directly.
        If SQL.CanDelete(thisModule, ObjectTypes.Category) = AuthorizeType.Reject Then Me.DeleteToolStripButton.Visible = False
        Me.NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Category)
        Me.EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Category)

        GlobalModule.SetFormIcon(Me)
        Me.SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)
        Me.CopyToToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.CopyTo)
        Call SetButtonBackColor()

        Call RefreshData()
        Call AddColumn(GridView1)

        ' A saved layout file takes precedence. Only when none exists are the default hidden
        ' columns and the CostValue currency format applied.
        If My.Computer.FileSystem.FileExists(LayoutName) = True Then
            BISGlobalFunction.RestoreLayout(Me.GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(Me.GridView1)
        End If

        ' These settings are applied in both branches, after any restored layout.
        Call MainForm.ApplyListViewSetting(Me.GridView1)
        Call MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(Me.GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        Call RefreshData()
    End Sub

    ''' <summary>
    ''' Checks module access and delete permission, then exits on an empty grid and asks for
    ''' confirmation. It then collects the rows, converts them to ConvertionCost objects, deletes
    ''' them all in one stored-procedure call, and reloads the grid only on success.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim ci = thisModule
        If SQL.HasModule(ci, ObjectTypes.Category) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(thisModule, ObjectTypes.Category) = AuthorizeType.Reject Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Me.GridView1.DataRowCount = 0 Then
            Exit Sub
        End If

        ' The prompt appears only when something is selected or focused. If it is declined,
        ' nothing is collected or deleted.
        If Me.GridView1.SelectedRowsCount > 0 Or Me.GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim DeletedObjects As New List(Of Object)
        Dim IsDeleted As Boolean = False

        ' From the Delete key, the focused row is used when there is no selection. From the
        ' toolbar, only selected rows are gathered, so a focused but unselected row is not
        ' included.
        If IsFromKeyPress = True Then
            If Me.GridView1.GetSelectedRows.Length > 0 Then
                For Each RowsHandle As Integer In Me.GridView1.GetSelectedRows
                    ' Group rows are grouping headers, not records, so they are skipped.
                    If Me.GridView1.IsGroupRow(RowsHandle) = True Then
                        Continue For
                    End If

                    DeletedObjects.Add(Me.GridView1.GetRow(RowsHandle))
                Next
            Else
                If Me.GridView1.GetFocusedRow IsNot Nothing Then DeletedObjects.Add(Me.GridView1.GetFocusedRow)
            End If
        Else
            For Each RowsHandle As Integer In Me.GridView1.GetSelectedRows
                If Me.GridView1.IsGroupRow(RowsHandle) = True Then
                    Continue For
                End If

                DeletedObjects.Add(Me.GridView1.GetRow(RowsHandle))
            Next
        End If

        Dim objects As New List(Of ConvertionCost)

        ' Grid rows may arrive as DataRowView, DataRow or the object itself. Each is converted to
        ' a ConvertionCost so the delete call gets one uniform list.
        For Each o In DeletedObjects
            If IsInitializing = False Then GlobalModule.SetStatusLoading()
            Dim c As ConvertionCost = Nothing
            If TypeOf o Is DataRowView Then
                Dim drw As DataRowView = o
                c = DataRowToObject(Of ConvertionCost)(drw.Row)
            ElseIf TypeOf o Is DataRow Then
                Dim dr As DataRow = o
                c = DataRowToObject(Of ConvertionCost)(dr)
            Else
                c = CType(o, ConvertionCost)
            End If

            objects.Add(c)
        Next

        ' The count check keeps the stored-procedure delete from running with an empty list. An
        ' empty list occurs, for example, when only group rows were selected.
        If Not objects Is Nothing AndAlso objects.Count > 0 Then
            If SQL.DeleteConvertionCostWithSP(objects, Nothing, True) Then
                IsDeleted = True
            End If
        End If

        ' The status is reset whether or not anything was deleted. The grid is reloaded only after
        ' a successful delete, so it matches the database.
        GlobalModule.SetStatusReady()
        If IsDeleted = True Then
            Call RefreshData()
            Exit Sub
        End If

    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens the edit form once for each selected non-group row, one after another. Each row is
    ''' unselected after its form call returns.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i In Me.GridView1.GetSelectedRows
            If Me.GridView1.IsGroupRow(i) = True Then
                Continue For
            End If

            Call BISGlobalFunction.EditConvertionCostForm(Me.GridView1.GetRow(i))
            Me.GridView1.UnselectRow(i)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        Call EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewConvertionCost()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        Call CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Call Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    ''' <summary>
    ''' Passes True so that, without a selection, the focused row is deleted.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
        'Not Used
    End Sub

    ''' <summary>
    ''' Known freeze captions map to the freeze handlers. Any other caption, including the rename
    ''' caption, falls to RenameHeader. Tag stores the column so the handler knows which column was
    ''' clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim DXMenu As DevExpress.Utils.Menu.DXMenuItem = Nothing

        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                DXMenu = New DevExpress.Utils.Menu.DXMenuItem _
                    (Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                DXMenu = New DevExpress.Utils.Menu.DXMenuItem _
                    (Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                DXMenu = New DevExpress.Utils.Menu.DXMenuItem _
                    (Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                DXMenu = New DevExpress.Utils.Menu.DXMenuItem _
                    (Caption, New EventHandler(AddressOf RenameHeader))
        End Select

        DXMenu.Tag = Column
        Return DXMenu
    End Function

    ''' <summary>
    ''' The sender type check lets calls from anything other than a menu item pass through without
    ''' effect. The target column comes from the menu item's Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MI As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(MI.Tag, GridColumn)

            Call BISGlobalFunction.SetFreezeLeft(Me.GridView1, Col)
        End If
    End Sub

    ''' <summary>
    ''' Uses the column stored in the menu item's Tag by CreateDXMenuItem.
    ''' </summary>
    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MI As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(MI.Tag, GridColumn)

            Call BISGlobalFunction.UnFreeze(Me.GridView1, Col)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors freezeLeft, but pins the tagged column to the right side.
    ''' </summary>
    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MI As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(MI.Tag, GridColumn)

            Call BISGlobalFunction.SetFreezeRight(Me.GridView1, Col)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
        'not used
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
        'not used
    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
        'not used
    End Sub

    ''' <summary>
    ''' Builds the menu item that opens the format dialog for the tagged column through
    ''' FormatColumn.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim DXMenu As DevExpress.Utils.Menu.DXMenuItem

        DXMenu = New DevExpress.Utils.Menu.DXMenuItem _
            (Caption, New EventHandler(AddressOf FormatColumn))

        DXMenu.Tag = Column
        Return DXMenu
    End Function

    ''' <summary>
    ''' Extends only column-header menus. For example, an unfixed Decimal column gets rename, change
    ''' type, add column, format, freeze left and freeze right. A fixed unbound text column gets
    ''' rename, change type, add column, remove and unfreeze.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim columnMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If columnMenu.Column IsNot Nothing Then
                columnMenu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, columnMenu.Column))
                ' Built inline instead of through CreateDXMenuItem, because that method would send
                ' this caption to the RenameHeader handler.
                Dim MI As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem _
                   ("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                MI.Tag = columnMenu.Column
                columnMenu.Items.Add(MI)

                columnMenu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, columnMenu.Column))

                ' The remove item is offered only for unbound expression columns.
                If BISGlobalFunction.IsFieldUnboundExpression(columnMenu.Column) Then
                    columnMenu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, columnMenu.Column))
                End If

                ' Formatting is offered only for the four types that FormatColumn maps to a date
                ' or numeric format.
                If columnMenu.Column.ColumnType Is GetType(DateTime) _
                  Or columnMenu.Column.ColumnType Is GetType(Integer) _
                  Or columnMenu.Column.ColumnType Is GetType(Decimal) _
                  Or columnMenu.Column.ColumnType Is GetType(Byte) Then

                    columnMenu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, columnMenu.Column))
                End If

                ' A column pinned to either side gets only an unfreeze option. A column that is
                ' not pinned gets both freeze options.
                If columnMenu.Column.Fixed = FixedStyle.Left Or columnMenu.Column.Fixed = FixedStyle.Right Then
                    columnMenu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, columnMenu.Column))
                Else
                    columnMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, columnMenu.Column))
                    columnMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, columnMenu.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delegates the type change to the shared function, then reloads the data.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        Call RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from this view only. A menu item with no column in its Tag is
    ''' ignored.
    ''' </summary>
    Private Sub RemoveField(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MI As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(MI.Tag, GridColumn)
            If Not Col Is Nothing Then
                Me.GridView1.Columns.Remove(Col)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim DXMenu As DevExpress.Utils.Menu.DXMenuItem

        DXMenu = New DevExpress.Utils.Menu.DXMenuItem _
            (Caption, New EventHandler(AddressOf RemoveField))

        DXMenu.Tag = Column
        Return DXMenu
    End Function

    ''' <summary>
    ''' Tags the item with the clicked column, which AddUnboundColumn passes to the shared add
    ''' routine.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim DXMenu As DevExpress.Utils.Menu.DXMenuItem

        DXMenu = New DevExpress.Utils.Menu.DXMenuItem _
            (Caption, New EventHandler(AddressOf AddUnboundColumn))

        DXMenu.Tag = Column
        Return DXMenu
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MI As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(MI.Tag, GridColumn)

            BISGlobalFunction.AddUnboundColumn(Col)
        End If
    End Sub

    ''' <summary>
    ''' The format string comes from a dialog. The format type follows the column type: DateTime
    ''' gives a date-time format, Integer, Decimal or Byte gives a numeric format, and any other
    ''' type gives None. Unlike RenameHeader, the result is applied without a blank check.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MI As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(MI.Tag, GridColumn)

            Dim Result As String = BISGlobalFunction.FormatColumnResult(Col)
            Dim TypeFormat As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If Col.ColumnType Is GetType(DateTime) Then
                TypeFormat = DevExpress.Utils.FormatType.DateTime
            ElseIf Col.ColumnType Is GetType(Integer) _
                  Or Col.ColumnType Is GetType(Decimal) _
                  Or Col.ColumnType Is GetType(Byte) Then
                TypeFormat = DevExpress.Utils.FormatType.Numeric
            End If

            Col.DisplayFormat.FormatType = TypeFormat
            Col.DisplayFormat.FormatString = Result
            ' Also sets the format on the column found in GridView1 by field name, in addition to
            ' the tagged column object.
            Me.GridView1.Columns(Col.FieldName).DisplayFormat.FormatString = Result

        End If
    End Sub

    ''' <summary>
    ''' The folder is joined to the fixed file name with no separator added, so the path is valid
    ''' only if LayoutFolder already ends with one. Load and SaveLayout both use this path.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder + "ConvertionCostTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Sets no captions. It only gives CostValue a numeric display with the currency format from
    ''' settings, and only if that column exists.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(DbColumns.CostValue) Is Nothing Then
            grid.Columns(DbColumns.CostValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.CostValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only result leaves the caption unchanged. Otherwise it is set on both
    ''' the tagged column and the column found by field name.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MI As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(MI.Tag, GridColumn)

            Dim Result As String = BISGlobalFunction.RenameColumnResult(Col)

            If Not Result.Trim = "" Then
                Col.Caption = Result
                Me.GridView1.Columns(Col.FieldName).Caption = Result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called for every cell click. The left-button and two-click checks make it react only to a
    ''' left double-click, and it edits the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim CurrentRow As Object = Me.GridView1.GetFocusedRow
                BISGlobalFunction.EditConvertionCostForm(CurrentRow)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The last right-clicked record, as a ConvertionCost. RowcellRightClick sets it and the
    ''' history menu item reads it. It keeps its value until the next right-click.
    ''' </summary>
    Private CategoryHis As ConvertionCost = Nothing

    ''' <summary>
    ''' Converts the focused row the same way as the copy code. The context menu is shown at the
    ''' click location only when the conversion gives an object.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim objx As Object = Me.GridView1.GetFocusedRow
            If TypeOf objx Is DataRow Then
                Dim dr As DataRow = DirectCast(objx, DataRow)
                CategoryHis = SQL.ConvertToObject(Of ConvertionCost)(dr)
            ElseIf TypeOf objx Is DataRowView Then
                Dim drv As DataRowView = DirectCast(objx, DataRowView)
                CategoryHis = SQL.ConvertToObject(Of ConvertionCost)(drv.Row)
            Else
                CategoryHis = objx
            End If

            If CategoryHis IsNot Nothing Then
                ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If

        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
        'Not Used
    End Sub

    ''' <summary>
    ''' Writes the grid layout to the same file that Load restores from.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(Me.GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(Me.SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' This module is passed to every permission check on this page.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes _
        Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Employee
        End Get
    End Property

    ''' <summary>
    ''' Every click goes to both handlers, and each one filters by mouse button and click count
    ''' itself.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Passes key presses to the shared handler that selects the current cell's row with the space
    ''' key.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        Call GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the change history of the record cached by the last right-click. It does nothing if no
    ''' right-click has cached one.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not CategoryHis Is Nothing Then
            BISGlobalFunction.DataLogHistory(CategoryHis)
        End If
    End Sub

    ''' <summary>
    ''' Converts each selected non-group row to a ConvertionCost and hands the list to the import
    ''' dialog in conversion-cost mode. The selection is cleared only when the dialog returns OK,
    ''' and the dialog is disposed either way.
    ''' </summary>
    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        If Me.GridView1.SelectedRowsCount = 0 Then
            Exit Sub
        End If

        Dim DupDepartments As New List(Of Object)
        For Each RowsHandle As Integer In Me.GridView1.GetSelectedRows
            If Me.GridView1.IsGroupRow(RowsHandle) = True Then
                Continue For
            End If

            Dim obj As Object = Me.GridView1.GetRow(RowsHandle)

            If TypeOf obj Is DataRow Then
                Dim dw As DataRow = DirectCast(obj, DataRow)
                DupDepartments.Add(SQL.ConvertToObject(Of ConvertionCost)(dw))

            ElseIf TypeOf obj Is DataRowView Then
                Dim dwv As DataRowView = DirectCast(obj, DataRowView)
                DupDepartments.Add(SQL.ConvertToObject(Of ConvertionCost)(dwv.Row))
            Else
                DupDepartments.Add(DirectCast(obj, ConvertionCost))
            End If
        Next

        Dim ImportForm As New ImportForm2
        ImportForm.SelectedObject = DupDepartments
        ImportForm.ImportType = ImportForm2.Type.ConvertionCost
        If ImportForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.GridView1.ClearSelection()
        End If
        ImportForm.Dispose()
    End Sub
End Class
