' Shows every Country record in a DevExpress grid on a dockable page and lets the user create,
' edit, delete, filter, print and save them, with permissions checked against the Country module.
' Load sets toolbar visibility from those permissions, binds the data, then restores a saved
' layout or applies defaults. Edits, new records, deletes and column tweaks are sent to
' BISGlobalFunction and SQL, and some actions reload the grid afterwards. The shared status bar
' labels on MainForm are rewritten on each filter, focus and activation. Column-header menu items
' carry their target column in Tag, and each handler reads it back from there.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Utility.ComponentManager
Imports ZENTAVIO.AlriVio.Utility.GeneralFunctions
Imports System.Windows.Forms
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.MySettings
Imports IxroRel
Imports IxroRel.Utility
Imports IxroRel.Linq.LinQDataset
Imports IxroRel.Query
Imports IxroRel.Utility.GeneralFunctions
Imports IxroRel.Utility.Dialog
Imports ZENTAVIO.AlriVio.Utility.Dialog
Imports IxroRel.AdoNetOOP
Imports IxroRel.Components
Imports System.Xml.Linq

Public Class CountryTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Holds the Country taken from the focused row on the last right-click. The history menu item
    ''' reads it later, so it must be set by RowcellRightClick before that menu can act.
    ''' </summary>
    Dim CategoryHis As Country

    'Inheriting TabPageInterface
    'Not TabPage anymore, means can be docked by other form
#Region "Inheriting TabPageInterface"
    ''' <summary>
    ''' Nothing is loaded until the grid's window handle exists. After the data source is replaced,
    ''' the quick filter is applied again so the current filter text still holds. The status bar
    ''' changes are skipped while IsInitializing is set.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            GridControl1.DataSource = SQL.SelectTable(Of Country)(Nothing)
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' The page is disposed as soon as its form closes.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes whether the grid allows multi-select, so BISGlobalFunction can choose between
        ' selected and focused rows.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' GotFocus and Activated both rewrite the shared status labels, so the count matches this page
    ''' whenever it comes to the front.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The RefreshWhenQuickFilter setting picks the route. When true, data is reloaded from the
    ''' database, and RefreshData applies the filter itself. Otherwise only the rows already loaded
    ''' are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' Load reads this path to restore the layout and SaveLayout writes to it. The result is
    ''' LayoutFolder with "CountryTabPage.xml" appended.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "CountryTabPage.xml"
        End Get
    End Property

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' DataRowCount counts the rows the grid currently shows, so after filtering it is the number
    ''' of visible rows, not the number loaded.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch set, only Enter triggers a search. Otherwise the handler below
        ' searches on every text change.
        If PressEnterToSearch Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works with the KeyPress handler: exactly one of the two runs Filter, depending on
    ''' PressEnterToSearch.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If PressEnterToSearch = False Then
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
    ''' The Delete button is hidden only on an explicit No, while New and Edit follow the boolean
    ''' results of CanInsert and CanUpdate.
    ''' </summary>
    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.No Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Form)

        SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        ' Binding data first gives the grid its columns before a saved layout or the default hide
        ' and rename steps act on them. A saved layout file, if present, replaces the defaults
        ' entirely.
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
#End Region

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

#Region "Delete"
    ''' <summary>
    ''' Module access is checked first, then delete permission, and an empty grid returns quietly.
    ''' The confirmation prompt appears when any row is selected or focused, and answering No stops
    ''' everything.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Form) Then ShowNoAccess() : Exit Sub
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.No Then ShowNoAccess() : Exit Sub
        If GridView1.DataRowCount = 0 Then Exit Sub

        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
        End If

        Dim isRefresh As Boolean = False
        Dim selectedList As New List(Of Object)
        ' Only the Delete key path falls back to the focused row when nothing is selected. The
        ' toolbar path uses selected rows only, so with no selection its list stays empty and no
        ' delete call is made.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i In GridView1.GetSelectedRows
                    ' Group rows are skipped because they are not records. For example, selected
                    ' handles {0, a group row, 2} yield two records.
                    If GridView1.IsGroupRow(i) Then Continue For
                    selectedList.Add(GridView1.GetRow(i))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then selectedList.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then Continue For
                selectedList.Add(GridView1.GetRow(i))
            Next
        End If

        Dim listCountry As New List(Of Country)
        For Each r In selectedList
            If Not IsInitializing Then SetStatusLoading()
            Dim Temp As Country = Nothing

            ' Grid rows may arrive as DataRowView, DataRow or Country objects, and each is turned
            ' into a Country before deleting.
            If TypeOf r Is DataRowView Then
                Temp = DataRowToObject(Of Country)(DirectCast(r, DataRowView).Row)
            ElseIf TypeOf r Is DataRow Then
                Temp = DataRowToObject(Of Country)(DirectCast(r, DataRow))
            Else
                Temp = r
            End If

            listCountry.Add(Temp)
        Next

        If listCountry IsNot Nothing AndAlso listCountry.Count > 0 Then
            ' The grid is reloaded only when the stored-procedure delete reports success, so a
            ' failed delete leaves the shown rows unchanged.
            If SQL.DeleteCountryWithSP(listCountry, Nothing, True) Then isRefresh = True
        End If

        SetStatusReady()
        If isRefresh Then RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
#End Region

#Region "Edit"
    ''' <summary>
    ''' Opens one edit form per selected non-group row. Each row is unselected after its form opens,
    ''' so the selection empties as the loop runs.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then Continue For
            BISGlobalFunction.EditCountryForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
#End Region

#Region "New"
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewCountry()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
#End Region

#Region "Save Print Button"
    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
#End Region

#Region "Procedure"
    ''' <summary>
    ''' Empty, yet Load calls it after binding, so any columns added here appear on every load.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Picks the handler by caption: the three freeze captions map to their handlers, and any other
    ''' caption, such as the rename caption, goes to RenameHeader. Tag stores the column so the
    ''' handler knows which header was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menu As DevExpress.Utils.Menu.DXMenuItem = Nothing

        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.freezeLeft))
            Case GlobalModule.freezeRightCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.freezeRight))
            Case GlobalModule.unFreezeCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.unFreeze))
            Case Else
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.RenameHeader))
        End Select

        menu.Tag = Column
        Return menu
    End Function

    ''' <summary>
    ''' Menu handlers receive the DXMenuItem as sender and recover the target column from its Tag.
    ''' Any other sender is ignored.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag

            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag

            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag

            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    ''' <summary>
    ''' Empty, and used only when no saved layout file exists, so no columns are hidden by default.
    ''' </summary>
    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menu As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        menu.Tag = Column
        Return menu
    End Function

    ''' <summary>
    ''' Adds entries only to column-header menus that have a column. Rename, Change Column Type and
    ''' Add Column are always added. Remove appears only for unbound-expression columns.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim hitInfo As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If hitInfo.Column IsNot Nothing Then

                'Rename 
                hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, hitInfo.Column))

                'Change Column Type
                Dim ChangeColumnTypeMenu As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader)) With {.Tag = hitInfo.Column}
                hitInfo.Items.Add(ChangeColumnTypeMenu)

                'Add Column
                hitInfo.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, hitInfo.Column))

                'Remove Column
                If BISGlobalFunction.IsFieldUnboundExpression(hitInfo.Column) = True Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If

                'Format Column
                If hitInfo.Column.ColumnType = GetType(DateTime) Or hitInfo.Column.ColumnType = GetType(Integer) Or hitInfo.Column.ColumnType = GetType(Decimal) Or hitInfo.Column.ColumnType = GetType(Byte) Then
                    hitInfo.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, hitInfo.Column))
                End If

                'Freeze Column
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
    ''' Reloads the data after the type change so the grid shows values under the new column type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()

    End Sub

    ''' <summary>
    ''' Removes the column from GridView1 only, and a Tag of Nothing is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim gridColumn As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            If gridColumn IsNot Nothing Then
                GridView1.Columns.Remove(gridColumn)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menu As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        menu.Tag = Column
        Return menu
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menu As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        menu.Tag = Column
        Return menu
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' DateTime maps to DateTime formatting, and the three numeric types map to Numeric. Any other
    ''' type keeps the enum's default value. The format string comes from
    ''' BISGlobalFunction.FormatColumnResult.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            Dim valueResult As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim formatType As DevExpress.Utils.FormatType = Nothing
            If Column.ColumnType = GetType(DateTime) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = formatType
            Column.DisplayFormat.FormatString = valueResult

            ' Applies the same format string to GridView1's column looked up by field name.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = valueResult
        End If
    End Sub

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
    End Sub

    ''' <summary>
    ''' A result that is blank after trimming leaves the caption unchanged. Otherwise both the
    ''' tagged column and GridView1's column with that field name get the new caption.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            Dim resultStr As String = BISGlobalFunction.RenameColumnResult(Column)

            If resultStr.Trim <> "" Then
                Column.Caption = resultStr
                GridView1.Columns(Column.FieldName).Caption = resultStr
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called on every RowCellClick, so it acts only on a left-button click whose Clicks count is
    ''' 2, and then opens the focused row's edit form.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            If (e.Clicks = 2) Then
                Dim Temp As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditCountryForm(Temp)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also called on every RowCellClick and acts only on the right button. The focused row is
    ''' converted to a Country, and the context menu opens at the click point only when that result
    ''' is not Nothing.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim Obj = GridView1.GetFocusedRow
            If TypeOf Obj Is DataRow Then
                CategoryHis = SQL.ConvertToObject(Of Country)(DirectCast(Obj, DataRow))
            ElseIf TypeOf Obj Is DataRowView Then
                CategoryHis = SQL.ConvertToObject(Of Country)(DirectCast(Obj, DataRowView).Row)
            Else
                CategoryHis = Obj
            End If

            If Not CategoryHis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Load and DeleteObject check permissions against this value.
    ''' </summary>
    Public ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Country
        End Get
    End Property

#End Region

#Region "GridView"
    ''' <summary>
    ''' Passes True, so a Delete key press also removes the focused row when nothing is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Both handlers run on every click, and each checks the mouse button itself, so one event
    ''' serves left double-clicks and right-clicks.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Passes every key-down to BISGlobalFunction.SelectCellBySpace, which decides which keys to
    ''' act on.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

#End Region


    ''' <summary>
    ''' Uses the Country captured by the last right-click. Nothing happens if none has been
    ''' captured.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not CategoryHis Is Nothing Then
            BISGlobalFunction.DataLogHistory(CategoryHis)
        End If
    End Sub
End Class
