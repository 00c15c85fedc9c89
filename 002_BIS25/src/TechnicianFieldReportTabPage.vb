' Shows technician field reports in a DevExpress grid, optionally limited to a date range, and
' offers toolbar, keyboard and context-menu actions to create, edit, delete, print, save and
' filter them. RefreshData builds an optional WHERE clause from the two date pickers, loads rows
' through GlobalModule.SQL.SelectInherit and then re-applies the text filter, so every reload ends
' with the filter and status count up to date. The Load handler sets toolbar visibility from
' module permissions, loads data, and only then restores or defaults the grid layout and date
' format, since those steps look columns up by field name. Column-header menu items carry their
' target GridColumn in Tag, and each menu handler reads it back from there. A right-click stores
' the clicked record in Acchis, which the history menu item later reads.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.DbColumns
Imports IxroRel.Linq
Imports IxroRel.UI
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports IxroRel.AdoNetOOP
Imports DevExpress.Utils.Menu
Imports IxroRel.Control
Public Class TechnicianFieldReportTabPage
    Inherits XtraForm
    Implements TabPageInterface
#Region "Variable"
    ''' <summary>
    ''' Record from the last right-click, converted to a TechnicianFieldReport by RowcellRightClick;
    ''' it becomes Nothing when the focused row was Nothing, and HistoryUbahToolStripMenuItem_Click
    ''' acts only when it is set.
    ''' </summary>
    Dim Acchis As TechnicianFieldReport
#End Region
#Region "Method"
    ''' <summary>
    ''' Central reload, called on load, on date changes, by Filter when RefreshWhenQuickFilter is
    ''' on, after a successful delete and after a column type change.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Returns without loading until the grid's window handle exists, so date or checkbox
        ' events raised before the grid is created do nothing.
        If GridControl1.IsHandleCreated = False Then Exit Sub
        ' The loading/ready status calls are skipped while IsInitializing is true; the data is
        ' still loaded.
        If Not IsInitializing Then GlobalModule.SetStatusLoading()
        Dim kriteria As String = ""
        If DateCheckBox.Checked = True Then
            ' Both bounds use only the date part of the pickers and are inclusive; an until date
            ' earlier than the from date leaves no row meeting both conditions, so the grid comes
            ' back empty.
            kriteria = " Where " & ZENTAVIO.AlriVio.DbColumns.FieldReportDate & " >= '" & FromDateTimePicker.Value.Date.ToString(MySettings.DateFormat) & "' AND " & ZENTAVIO.AlriVio.DbColumns.FieldReportDate & " <= '" & UntilDateTimePicker.Value.Date.ToString(MySettings.DateFormat) & "'"
        End If
        ' An empty kriteria (checkbox off) loads every field report with no date restriction.
        GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.TechnicianFieldReportInherit, kriteria, False)
        ' Re-applies the current filter text to the freshly loaded rows and refreshes the status
        ' count.
        QuickFilter()
        If Not IsInitializing Then GlobalModule.SetStatusReady()
    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        ' Saving is delegated together with the grid's multi-select state.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
#End Region
#Region "Control"

#Region "Tab Page"
    ''' <summary>
    ''' Closing the form disposes it.
    ''' </summary>
    Private Sub SalesmanTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub
    ''' <summary>
    ''' Focus and activation both refresh the main form's status labels so they describe this page's
    ''' grid.
    ''' </summary>
    Private Sub SalesmanTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
#End Region

#Region "Filter Textbox"
    ''' <summary>
    ''' Depending on the setting, either reloads from the database (RefreshData ends in QuickFilter
    ''' anyway) or only filters the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If BISFramework.MySettings.RefreshWhenQuickFilter Then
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
        ' The info label is cleared; DataRowCount counts the data rows left after filtering, so
        ' the count follows the filter text.
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
#End Region


#Region "TabPage"
    ''' <summary>
    ''' Order matters: data is loaded before the layout is restored and columns are formatted, so
    ''' the grid's columns exist when those steps look them up.
    ''' </summary>
    Private Sub SalesmanTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The delete button is hidden only when CanDelete returns AuthorizeType.None; New and Edit
        ' take the boolean results directly.
        If GlobalModule.SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(thisModule, ObjectTypes.Module)
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(thisModule, ObjectTypes.Module)
        GlobalModule.SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence; default column hiding applies only when no file
        ' exists, and here DefaultHideColumn does nothing.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        ' Runs after the layout restore; because RenameColumn only sets a date format when the
        ' column has none, a format restored from the layout is kept.
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub
    ''' <summary>
    ''' With PressEnterToSearch on, filtering waits for Enter (Chr(13)); with it off, the
    ''' TextChanged handler below filters on every edit instead.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch = True Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub
    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub
    ''' <summary>
    ''' Flow: module and delete permission checks, confirmation, collecting rows, converting them to
    ''' TechnicianFieldReport objects, one stored-procedure delete for all of them, then a reload on
    ''' success.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If GlobalModule.SQL.HasModule(thisModule, ObjectTypes.Module) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GlobalModule.SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        ' An empty grid exits before any prompt.
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If
        ' The prompt appears only when there is a selection or a focused row; when neither exists
        ' no prompt is shown and the collection below finds nothing to delete.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If
        Dim cancelDeleting As Boolean = False
        Dim DeletedRowHandles As New List(Of Object)
        ' From the Delete key, selected rows are used and the focused row is the fallback; from
        ' the toolbar button only selected rows count, so a merely focused row is not deleted.
        ' Group rows are skipped in both paths because they hold no record.
        If IsFromKeyPress = True Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each RowHandles As Integer In GridView1.GetSelectedRows
                    If Not GridView1.IsGroupRow(RowHandles) Then
                        ' The row objects themselves are stored, not the integer handles, despite
                        ' the list's name.
                        DeletedRowHandles.Add(GridView1.GetRow(RowHandles))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then DeletedRowHandles.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each RowHandles As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(RowHandles) Then
                    DeletedRowHandles.Add(GridView1.GetRow(RowHandles))
                End If
            Next
        End If
        Dim Technicianreport As New List(Of TechnicianFieldReport)
        For Each t In DeletedRowHandles
            GlobalModule.SetStatusLoading()
            Dim obj As TechnicianFieldReport = Nothing
            ' Rows may arrive as DataRowView, DataRow or an already typed object; the first two
            ' are converted with LinQDataset.DataRowToObject and anything else is assigned as it
            ' is.
            If TypeOf t Is DataRowView Then
                obj = LinQDataset.DataRowToObject(Of TechnicianFieldReport)(DirectCast(t, DataRowView).Row)
            ElseIf TypeOf t Is DataRow Then
                obj = LinQDataset.DataRowToObject(Of TechnicianFieldReport)(DirectCast(t, DataRow))
            Else
                obj = t
            End If
            Technicianreport.Add(obj)
        Next
        ' The Count check stops an empty selection from reaching the stored procedure.
        If Not Technicianreport Is Nothing AndAlso Technicianreport.Count > 0 Then

            ' A True result sets cancelDeleting, which below triggers the reload; a False result
            ' leaves the grid as it was.
            If GlobalModule.SQL.DeleteTechnicianFieldReportWithSP(Technicianreport, Nothing, True) Then
                cancelDeleting = True
            End If
        End If
        GlobalModule.SetStatusReady()
        If cancelDeleting = True Then
            RefreshData()
        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub
    ''' <summary>
    ''' Opens the edit form for each selected data row and unselects it afterwards; GetSelectedRows
    ''' returns an array, so unselecting inside the loop does not disturb the iteration.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each RowHandles As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandles) Then
            Else
                EditTechnicianFieldReportForm(GridView1.GetRow(RowHandles))
                GridView1.UnselectRow(RowHandles)
            End If
        Next
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewTechnicianFieldReport()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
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
    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    ''' <summary>
    ''' Every cell click goes to both handlers; the first acts only on a left double click and the
    ''' second only on a right click, so at most one of them does anything.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' The Delete key deletes with the focused-row fallback described in DeleteObject.
    ''' </summary>
    Private Sub GridView1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub
#End Region

#Region "Grid"
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' The caption decides the handler: the three freeze captions map to their freeze handlers, and
    ''' any other caption, including the rename caption, maps to RenameHeader. The column goes into
    ''' Tag for the handler to read.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        item.Tag = Column
        Return item
    End Function
    ''' <summary>
    ''' Each freeze handler ignores senders that are not menu items and takes the target column from
    ''' the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            SetFreezeRight(GridView1, Column)
        End If
    End Sub
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    ''' <summary>
    ''' Format items always run FormatColumn on the tagged column.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Only column-header menus with a column get items: rename, change type, add column, remove
    ''' for unbound-expression columns, format for Date, Integer, Decimal and Byte columns, and
    ''' either unfreeze when the column is fixed left or right or both freeze options otherwise.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
                Dim item As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                item.Tag = menu.Column
                menu.Items.Add(item)
                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ''Format
                If menu.Column.ColumnType = GetType(Date) _
                    Or menu.Column.ColumnType = GetType(Integer) _
                    Or menu.Column.ColumnType = GetType(Decimal) _
                    Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left _
                Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' After the column type change, the data is reloaded from the database.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            If Not column Is Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column
        Return item
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column
        Return item
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    ''' <summary>
    ''' Asks for a format string, then picks the format type from the column type: Date gives
    ''' DateTime; Integer, Decimal or Byte give Numeric; any other type stays None. For example, a
    ''' Decimal column gets Numeric plus the entered string. The string is set both on the tagged
    ''' column and on the grid column with the same field name.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            Dim result As String = FormatColumnResult(column)
            Dim formatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType = GetType(Date) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType = GetType(Integer) _
                Or column.ColumnType = GetType(Decimal) _
                Or column.ColumnType = GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = formatType
            column.DisplayFormat.FormatString = result
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

#End Region

#Region "Layout"

    ''' <summary>
    ''' One fixed file per page inside LayoutFolder; Load checks for it and SaveLayout writes it.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "TechnicianFieldReportTabPage.xml"
        End Get
    End Property
#End Region

#Region "Print"
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
#End Region

#Region "Rename"
    ''' <summary>
    ''' Gives the report date column the DateFormat display format only when the column exists and
    ''' has no format type yet, so user or layout formats are never overwritten.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.FieldReportDate) Is Nothing = False Then
            If grid.Columns(DbColumns.FieldReportDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.FieldReportDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.FieldReportDate).DisplayFormat.FormatString = BISFramework.MySettings.DateFormat
            End If
        End If
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only result leaves the caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            Dim renameTo As String = RenameColumnResult(column)
            If Not renameTo.Trim = "" Then
                column.Caption = renameTo
                GridView1.Columns(column.FieldName).Caption = renameTo
            End If
        End If
    End Sub
#End Region

#Region "Row Cell Click"
    Public Sub RowCellDoubleClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' The cast works because RowCellClickEventArgs is a MouseEventArgs; the focused row is
        ' edited rather than a row looked up from the event.
        If CType(e, System.Windows.Forms.MouseEventArgs).Button = Windows.Forms.MouseButtons.Left Then
            If CType(e, System.Windows.Forms.MouseEventArgs).Clicks >= 2 Then
                Dim focused As Object = Me.GridView1.GetFocusedRow()
                EditTechnicianFieldReportForm(focused)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts the focused row as DeleteObject does, but through GlobalModule.SQL.ConvertToObject,
    ''' and shows the context menu at the click point relative to the grid only when a record
    ''' resulted.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If CType(e, System.Windows.Forms.MouseEventArgs).Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = Me.GridView1.GetFocusedRow()
            If TypeOf obj Is DataRow Then
                Dim row As DataRow = DirectCast(obj, DataRow)
                Acchis = GlobalModule.SQL.ConvertToObject(Of TechnicianFieldReport)(row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim rowView As DataRowView = DirectCast(obj, DataRowView)
                Acchis = GlobalModule.SQL.ConvertToObject(Of TechnicianFieldReport)(rowView.Row)
            Else
                Acchis = obj
            End If
            If Acchis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, CType(e, System.Windows.Forms.MouseEventArgs).Location)
            End If
        End If
    End Sub
    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
#End Region

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' This module value feeds every permission check on the page: HasModule, CanInsert, CanUpdate
    ''' and CanDelete.
    ''' </summary>
    Public ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return 106
        End Get
    End Property
    ''' <summary>
    ''' Routed from GridView1_KeyDown so the space key selects through SelectCellBySpace.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub
#End Region

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryToolStripMenuItem.Click
    End Sub

    ''' <summary>
    ''' Each date change reloads at once; while DateCheckBox is unchecked the reload carries no date
    ''' criteria.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    ''' <summary>
    ''' The pickers are enabled only while the date range applies, and toggling reloads with or
    ''' without the WHERE clause.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' Shows the change history of the last right-clicked record; nothing happens before any
    ''' right-click has set Acchis.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub
End Class
