' Shows Budget records in a DevExpress grid and hosts the create, edit, delete, print, export-save
' and layout actions for them, plus extra entries in the column header menu. RefreshData rebinds
' the grid from SQL and then reapplies the filter box text. The filter box events go through
' Filter, which either reloads or only filters, depending on a user setting. On load, button
' visibility comes from permission checks on thisModule; the data is then bound, and a saved
' layout file is restored if one exists. A right-click stores the clicked row as a Budget in
' CategoryHis, which the history menu item reads later.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid
Imports DevExpress.XtraBars
Imports System.Linq

Public Class BudgetTabPage
    Implements TabPageInterface

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Does nothing until the grid's handle exists, so calls made before the control is shown are
    ''' ignored. Status bar changes are skipped while IsInitializing is set.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If


            GridControl1.DataSource = SQL.SelectTable(Of Budget)(Nothing)

            ' Must follow the rebind so that the filter text applies to the newly loaded rows;
            ' QuickFilter also refreshes the row count in the status bar.
            QuickFilter()

            If Not IsInitializing Then
                SetStatusReady()
            End If

        End If

    End Sub

    ''' <summary>
    ''' The page disposes itself once its form closes.
    ''' </summary>
    Private Sub BrandTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Me.Dispose()

    End Sub

    Private Sub BrandTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' When RefreshWhenQuickFilter is on, each filter request reloads the table, and RefreshData
    ''' reapplies the filter itself. Otherwise only the rows already loaded are filtered.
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
    ''' DataRowCount reflects the rows left after filtering, so the count shown drops as the filter
    ''' narrows.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub


    ''' <summary>
    ''' In Enter mode, filtering runs only on a carriage return. The TextChanged handler below
    ''' covers the other mode, so each setting has exactly one of these two handlers calling Filter.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With Enter mode off, every text change filters. If RefreshWhenQuickFilter is also on, each
    ''' typed character reloads the table.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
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
    ''' Data is bound before the layout is restored or the defaults are applied, and the list and
    ''' toolbar settings from MainForm are applied last, over whichever layout was used.
    ''' </summary>
    Private Sub AreaTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Delete is hidden only when CanDelete returns Reject, while New and Edit take the
        ' CanInsert and CanUpdate results directly as their visibility.
        If SQL.CanDelete(thisModule, ObjectTypes.TabPage) = AuthorizeType.Reject Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.TabPage)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.TabPage)

        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()

        RefreshData()
        AddColumn(GridView1)

        ' A saved layout file takes precedence. DefaultHideColumn and RenameColumn have empty
        ' bodies here, so the fallback changes no columns.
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
    ''' Access is checked twice, for module access and then for delete rights; either failure shows
    ''' the no-access message and returns. An empty grid returns silently.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.TabPage) Then
            ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(thisModule, ObjectTypes.TabPage) = AuthorizeType.Reject Then
            ShowNoAccess()
            Exit Sub
        End If

        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The prompt appears only if some row is selected or focused, and answering No aborts.
        ' With neither, no prompt appears, the list stays empty and nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow Is Nothing Then
            If ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
        End If

        Dim Success As Boolean = False

        Dim Lists As New List(Of Object)

        ' From the Delete key, the focused row is used when nothing is selected. From the toolbar,
        ' only selected rows count, so a focused but unselected row is not deleted. Group rows are
        ' skipped in both cases.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each Row In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(Row) Then
                        Continue For

                    End If
                    Lists.Add(GridView1.GetRow(Row))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then Lists.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each Row In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(Row) Then Continue For

                Lists.Add(GridView1.GetRow(Row))

            Next
        End If

        Dim objectList As New List(Of Budget)


        ' Each grid row is turned into a Budget: a DataRowView is unwrapped to its DataRow, a
        ' DataRow is converted, and any other object is taken as a Budget already.
        ' SetStatusLoading repeats once per row.
        For Each obj In Lists
            If Not IsInitializing Then
                SetStatusLoading()
            End If


            Dim Anggara As Budget = Nothing

            If TypeOf obj Is DataRowView Then
                Anggara = IxroRel.Linq.LinQDataset.DataRowToObject(Of Budget)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                Anggara = IxroRel.Linq.LinQDataset.DataRowToObject(Of Budget)(CType(obj, DataRow))
            Else
                Anggara = obj
            End If

            objectList.Add(Anggara)

        Next
        ' All chosen budgets go to the stored-procedure delete in one call, and the grid reloads
        ' only when it reports success.
        If Not objectList Is Nothing AndAlso objectList.Count > 0 Then
            Dim LogElement As XElement = Nothing
            Success = SQL.DeleteBudgetWithSP(objectList, LogElement, True)
            If Success Then
                SetStatusReady()
                RefreshData()

            End If
        End If

        ' Runs on every path past the prompt, so the status returns to ready after a failure or an
        ' empty list too.
        SetStatusReady()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)


    End Sub

    ''' <summary>
    ''' Passes the grid's multi-select state along with the view to the shared save routine.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)

    End Sub

    ''' <summary>
    ''' Opens one edit form for each selected non-group row and unselects that row afterwards. The
    ''' focused row is not used, so nothing opens when no row is selected.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each Row In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(Row) Then Continue For

            EditBudgetForm(GridView1.GetRow(Row))
            GridView1.UnselectRow(Row)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewBudget()

    End Sub


    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()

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

    ''' <summary>
    ''' The Delete key uses the key-press form of DeleteObject, so the focused row is deleted when
    ''' no rows are selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' Both handlers get every cell click, and each checks the mouse button: a left click opens the
    ''' edit form, a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Empty body, so the call in Load adds no columns.
    ''' </summary>
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption picks the handler: the three freeze captions map to their freeze actions, and
    ''' any other caption, such as the rename caption, gets RenameHeader. The column goes in Tag so
    ''' the handler can read it back from the sender.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim Item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                Item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                Item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                Item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreezeColumn)
            Case Else
                Item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        Item.Tag = Column
        Return Item

    End Function

    ''' <summary>
    ''' Each menu handler here reads the column from the item's Tag and ignores senders that are not
    ''' DXMenuItem.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(Item.Tag, GridColumn)
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreezeColumn(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(Item.Tag, GridColumn)
            UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(Item.Tag, GridColumn)
            SetFreezeRight(GridView1, Column)
        End If
    End Sub


    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    ''' <summary>
    ''' Always wired to FormatColumn; the column travels in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim Item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        Item.Tag = Column
        Return Item
    End Function

    ''' <summary>
    ''' Only column header menus get extra items. Rename, change type and add column are always
    ''' added. Remove is added only for unbound expression columns, and format only for Date, Int32,
    ''' Decimal and Byte columns. For example, a Decimal column fixed on the left gets rename,
    ''' change type, add, format and unfreeze.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim ViewColumn As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Not ViewColumn.Column Is Nothing Then
                ViewColumn.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, ViewColumn.Column))
                Dim Item As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                Item.Tag = ViewColumn.Column
                ViewColumn.Items.Add(Item)

                ViewColumn.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, ViewColumn.Column))
                If IsFieldUnboundExpression(ViewColumn.Column) Then
                    ViewColumn.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, ViewColumn.Column))

                End If

                If ViewColumn.Column.ColumnType Is GetType(Date) Or _
                    ViewColumn.Column.ColumnType Is GetType(Int32) Or _
                    ViewColumn.Column.ColumnType Is GetType(Decimal) Or _
                    ViewColumn.Column.ColumnType Is GetType(Byte) Then
                    ViewColumn.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, ViewColumn.Column))
                End If

                ' A fixed column offers only unfreeze, and an unfixed one offers both freeze
                ' sides.
                If ViewColumn.Column.Fixed = FixedStyle.Left Or ViewColumn.Column.Fixed = FixedStyle.Right Then
                    ViewColumn.Items.Add(CreateDXMenuItem(unFreezeCaption, ViewColumn.Column))
                Else
                    ViewColumn.Items.Add(CreateDXMenuItem(freezeLeftCaption, ViewColumn.Column))
                    ViewColumn.Items.Add(CreateDXMenuItem(freezeRightCaption, ViewColumn.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The grid is rebound after the type change so the rows reload.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from GridView1; a missing Tag is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(Item.Tag, GridColumn)
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The item is wired to RemoveField, which is the handler the remove entry added by
    ''' GridViewPopupMenuShowing calls.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim Item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        Item.Tag = Column
        Return Item

    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim Item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        Item.Tag = Column
        Return Item

    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(Item.Tag, GridColumn)

            BISGlobalFunction.AddUnboundColumn(Column)

        End If
    End Sub
    ''' <summary>
    ''' The format type comes from the column's type: Date gives DateTime; Int32, Decimal and Byte
    ''' give Numeric; any other type gives None. The dialog result is applied even when empty, which
    ''' clears the format string.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(Item.Tag, GridColumn)
            Dim Result As String = FormatColumnResult(Column)
            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(Date) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Int32) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = FormatType
            Column.DisplayFormat.FormatString = Result
            ' Also writes the format to the column found by field name in GridView1.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Result
        End If
    End Sub

    ''' <summary>
    ''' LayoutFolder is joined with no separator, so it must end with one for the file to land
    ''' inside that folder.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "BudgetTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        ' The multi-select state is passed with the view, as in Save.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only result leaves the caption as it was. Otherwise both the tagged
    ''' column and the GridView1 column with the same field name are renamed.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(Item.Tag, GridColumn)
            Dim Result As String = RenameColumnResult(Column)
            If Not Result.Trim = "" Then
                Column.Caption = Result
                GridView1.Columns(Column.FieldName).Caption = Result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts on every left-button cell click and opens the edit form for the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim obj As Object = GridView1.GetFocusedRow
            EditBudgetForm(obj)

        End If
    End Sub

    ''' <summary>
    ''' CategoryHis is overwritten on every right-click, using the same DataRow or DataRowView
    ''' conversion as delete. The context menu opens at the click point only if a Budget was
    ''' obtained.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim Row As DataRow = obj

                CategoryHis = SQL.ConvertToObject(Of Budget)(Row)

            ElseIf TypeOf obj Is DataRowView Then
                Dim rowView As DataRowView = obj
                CategoryHis = SQL.ConvertToObject(Of Budget)(rowView.Row)
            Else
                CategoryHis = obj
            End If


            If Not CategoryHis Is Nothing Then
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
    ''' Forwards the checkbox state so that checking selects all rows and unchecking clears them,
    ''' through MainForm.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)

    End Sub

    ''' <summary>
    ''' Every permission check in Load and DeleteObject uses this value.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.BankAccount
        End Get
    End Property


    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)

    End Sub

    ''' <summary>
    ''' Space-key selection of cells is handled by the shared routine; GridView1_KeyDown feeds every
    ''' key press here.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)

    End Sub

    ''' <summary>
    ''' Shows the change history for the Budget from the last right-click; nothing happens if that
    ''' click produced none.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not CategoryHis Is Nothing Then
            DataLogHistory(CategoryHis)
        End If

    End Sub
    ''' <summary>
    ''' Written only by RowcellRightClick and read by the history menu item, so it keeps the last
    ''' right-clicked row until the next right-click.
    ''' </summary>
    Private CategoryHis As ZENTAVIO.Budget = Nothing

End Class
