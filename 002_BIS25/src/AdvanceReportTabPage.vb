' Shows a two-level browser for advanced reports: GridView1 lists queries, and GridView2 lists the
' AdvanceReport records that belong to the query focused in GridView1. On load, RefreshData2 fills
' the query grid first; each later focus change there calls RefreshData, which reloads the report
' grid, hides its internal columns, reapplies the text quick filter and updates the status-bar
' count. Right-clicking a report row stores it in Acchis so the context menu's history item can
' use it. Delete acts on GridView2 rows, while the column-header menus for format, rename, freeze
' and type change all act on GridView1.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars
Imports DevExpress.XtraPivotGrid
Imports DevExpress.Utils.Menu
Imports IxroRel.Linq
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports DevExpress.Data
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraRichEdit
Imports DevExpress.DashboardWin
Imports DevExpress.XtraEditors.Repository
Imports System.Linq

Public Class AdvanceReportTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Read only by EditReportToolStripMenuItem_Click, which does nothing while this field stays
    ''' Nothing.
    ''' </summary>
    Private objects As Object = Nothing

    ''' <summary>
    ''' Fills the query grid. It returns early until the grid's window handle exists, and it only
    ''' touches the status bar when the page is not initializing.
    ''' </summary>
    Public Sub RefreshData2()
        If Not GridControl1.IsHandleCreated Then Return
        If Not IsInitializing Then SetStatusLoading()

        Dim dtQueryList = SQL.QueryListDataset.Tables(0)
        ' Drops every query row whose ID, read as Query.EnumSelectInheritType, is in
        ' ExcludeQueryList. CopyToDataTable throws InvalidOperationException when no rows remain,
        ' so an exclusion list that covers every query fails here.
        Dim dtLinqQueryList = (From p In dtQueryList Where Not ExcludeQueryList.Contains(p.Field(Of Query.EnumSelectInheritType)("ID")) Select p).CopyToDataTable
        GridControl1.DataSource = dtLinqQueryList
        GridControl1.RefreshDataSource()

        If Not IsInitializing Then SetStatusReady()
    End Sub
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Reloads the report grid for the query focused in GridView1. The early returns keep it
        ' from running before the handle exists, on an empty query list, or with no focused query.
        If Not GridControl2.IsHandleCreated Then Return

        '16 Maret 2017
        If GridView1.DataRowCount = 0 Then Return
        If GridView1.GetFocusedRow Is Nothing Then Return

        If Not IsInitializing Then SetStatusLoading()
        'baca data datarow query selected
        Dim j = ""
        ' Adds the optional extra condition from SQL.AdvanceReportIn to the filter, but only when
        ' it is not blank after trimming.
        If SQL.AdvanceReportIn.Trim <> "" Then j = " AND " & SQL.AdvanceReportIn
        ' Builds the filter as "<QueryID column> = <focused ID>" plus any extra condition. For
        ' example, focused ID 7 with extra condition X gives "<QueryID column> = 7 AND X".
        Dim obj = SQL.SelectTable(Of AdvanceReport)(DbColumns.QueryID & " = " & CType(GridView1.GetFocusedRow, DataRowView).Item(DbColumns.ID).ToString & j, -1, "")
        GridControl2.DataSource = obj
        ' Runs after the data source is set so the columns to hide already exist in GridView2.
        DefaultHideColumn(GridView2)

        'bkz lookup harus setelah define datasource
        GridControl2.RefreshDataSource() 'IMPORTANT menyebabkan deteksi selected index berubah 
        ' Reapplies the current text filter to the new rows, and through SetInfo refreshes the
        ' count shown in the status bar.
        QuickFilter()

        If Not IsInitializing Then SetStatusReady()

    End Sub
    ''' <summary>
    ''' When MySettings.RefreshWhenQuickFilter is set, this does nothing. Otherwise it only filters
    ''' the rows already loaded, without a database reload.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
        Else
            QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView2, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' The count comes from GridView2, the report grid, and never from the query grid.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView2.DataRowCount
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub MembersTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Disposes the page when its form closes.
        Me.Dispose()
    End Sub
    Private Sub MembersTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    Private Sub ReportTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetButtonBackColor()
        SetFormIcon(Me)
        ' Setting both the maximum and minimum size to the current size locks the page at the size
        ' it has at load.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        ' The New button is shown only when the user may insert menu items for the ADVANCED_REPORT
        ' module.
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, Query.ObjectTypes.MENUITEM)

        GridView2.Images = ImageList1

        ' The query grid is filled before DefaultHideColumn(GridView1) runs, so the column it
        ' hides exists.
        RefreshData2()
        DefaultHideColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView2)
        MainForm.ApplyListViewSetting(GridView1)
        GridView2.OptionsView.GroupFooterShowMode = GroupFooterShowMode.VisibleAlways


        ' Makes GridView2 save every column option when its layout is stored.
        GridView2.OptionsLayout.Columns.StoreAllOptions = True

        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
        GridView2.Appearance.OddRow.BackColor = TabpageOddRowBackColor

    End Sub
    Private Sub FastDataListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub
    Private Sub FastDataListView1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' With PressEnterToSearch on, only Enter (character 13) triggers filtering. The
        ' TextChanged handler below filters on each edit only when that setting is off, so exactly
        ' one of the two paths is active.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then Filter()
        End If
    End Sub
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    Private Sub FastDataListView1_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub
    Private Sub FastDataListView2_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Reloads the report grid.
        RefreshData()
    End Sub
    Private Sub EditReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A selected row whose ReportNo is 34 is never opened for editing.
        If objects IsNot Nothing AndAlso CInt(CType(objects, DataRowView).Row.Item(DbColumns.ReportNo)) = 34 Then Return
        If objects IsNot Nothing Then
            ' Converts the row into a ReportView and passes it to a FilterReportForm to edit. The
            ' form is disposed right after EditReport returns.
            Dim objectItem = DataRowToObject(Of ReportView)(CType(objects, DataRowView).Row)
            Dim f As New FilterReportForm
            f.Report = objectItem
            f.EditReport()
            f.Dispose()
        End If
    End Sub
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        ' Delegates creation of a new advance report.
        CreateNewAdvanceReport()

    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    ''' <summary>
    ''' Picks which columns to hide by comparing the grid's name case-insensitively. Each column is
    ''' checked for Nothing first, so data that lacks a column is skipped instead of failing, and
    ''' any other grid only gets a best fit.
    ''' </summary>
    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
        If grid.Name.ToLower = "gridview1".ToLower Then
            If grid.Columns.Item(GlobalModule.QueryColumnString) IsNot Nothing Then
                grid.Columns(GlobalModule.QueryColumnString).Visible = False
            End If
        ElseIf grid.Name.ToLower = "gridview2".ToLower Then


            If grid.Columns.Item(DbColumns.QueryID) IsNot Nothing Then
                grid.Columns(DbColumns.QueryID).Visible = False
            End If
            If grid.Columns.Item(DbColumns.ReportFile) IsNot Nothing Then
                grid.Columns(DbColumns.ReportFile).Visible = False
            End If
            If grid.Columns.Item(DbColumns.AdvanceReportXML) IsNot Nothing Then
                grid.Columns(DbColumns.AdvanceReportXML).Visible = False
            End If
            If grid.Columns.Item(DbColumns.PivotFile) IsNot Nothing Then
                grid.Columns(DbColumns.PivotFile).Visible = False
            End If
            If grid.Columns.Item(DbColumns.ChartTypeNo) IsNot Nothing Then
                grid.Columns(DbColumns.ChartTypeNo).Visible = False
            End If
            If grid.Columns.Item(DbColumns.IsShowChartLabel) IsNot Nothing Then
                grid.Columns(DbColumns.IsShowChartLabel).Visible = False
            End If
        End If
        grid.BestFitColumns()
    End Sub
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Two access checks come first. Without module access, or when the delete right is R, the
        ' user sees the no-access message and nothing is deleted.
        If Not SQL.HasModule(thisModule, Query.ObjectTypes.MENUITEM) Then MessageBox.ShowNoAccess() : Return
        If SQL.CanDelete(thisModule, Query.ObjectTypes.MENUITEM) = Query.AuthorizeType.R Then MessageBox.ShowNoAccess() : Return
        If GridView2.DataRowCount = 0 Then Return
        ' The confirmation prompt appears only when there is a selection or a focused row.
        ' Answering No stops the delete before any row is collected.
        If GridView2.SelectedRowsCount > 0 Or GridView2.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Return
        End If

        Dim DeleteSucceed As Boolean = False

        Dim arr As New List(Of Object)
        ' Delete-key path: the selected rows, skipping group rows, or else the focused row when
        ' nothing is selected.
        If IsFromKeyPress Then
            If GridView2.GetSelectedRows.Length > 0 Then
                For Each ii In GridView2.GetSelectedRows
                    If GridView2.IsGroupRow(ii) Then
                        Continue For
                    End If
                    arr.Add(GridView2.GetRow(ii))
                Next
            Else
                arr.Add(GridView2.GetFocusedRow)
            End If
        Else
            '16 Maret 2017
            For Each ii In GridView2.GetSelectedRows
                If Not GridView2.IsGroupRow(ii) Then
                    arr.Add(GridView2.GetRow(ii))
                End If
            Next
        End If

        For Each i In arr
            SetStatusLoading()

            Dim c As AdvanceReport = Nothing
            ' Rows can be a DataRowView, a DataRow or an AdvanceReport already, so each shape is
            ' turned into an AdvanceReport before the delete call.
            If TypeOf i Is DataRowView Then
                c = DataRowToObject(Of AdvanceReport)(CType(i, DataRowView).Row)
            ElseIf TypeOf i Is DataRow Then
                c = DataRowToObject(Of AdvanceReport)(CType(i, DataRow))
            Else
                c = i
            End If
            If SQL.DeleteAdvanceReport(c, Nothing, True) Then
                DeleteSucceed = True
            Else
                ' A failed delete resets the status, reports the record's AdvanceReportNo, and the
                ' loop moves on to the remaining rows.
                SetStatusReady()
                Dim jj = c.AdvanceReportNo
                MessageBox.ShowDeleteFailed(jj.ToString)
            End If

        Next
        SetStatusReady()
        ' The success message and reload happen if at least one delete succeeded, even when others
        ' failed.
        If DeleteSucceed Then
            MessageBox.ShowDeleteSuccess()
            RefreshData()
        End If
    End Sub
    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' Layout path built from GlobalModule.LayoutFolder and a fixed file name.
            Return GlobalModule.LayoutFolder & "ReportTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print

    End Sub
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub
    Public Sub RowCellDoubleClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Opens the focused report for editing only on a left-button double click. The method is
        ' called from every GridView2 cell click, so the click count filters out single clicks.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj = GridView2.GetFocusedRow
                EditAdvanceReportForm(obj)
            End If
        End If
    End Sub
    Public Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        ' On a right click, the focused row is stored in Acchis in whatever shape it arrives. The
        ' context menu opens only if that conversion produced a record, and the history menu item
        ' then uses it.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj = GridView2.GetFocusedRow
            If obj IsNot Nothing Then
                If TypeOf (obj) Is DataRow Then
                    Dim r As DataRow = CType(obj, DataRow)
                    Acchis = SQL.ConvertToObject(Of AdvanceReport)(r)
                ElseIf TypeOf (obj) Is DataRowView Then
                    Dim r As DataRowView = CType(obj, DataRowView)
                    Acchis = SQL.ConvertToObject(Of AdvanceReport)(r.Row)

                Else
                    Acchis = CType(obj, AdvanceReport)
                End If

                If Not Acchis Is Nothing Then
                    ContextMenuStrip1.Show(GridControl2, e.Location)
                End If
            End If
        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Public Sub Save() Implements TabPageInterface.Save

    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout

    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub
    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Module identity used by the access checks on Load and in DeleteObject.
            Return Query.ModuleItemTypes.ADVANCED_REPORT
        End Get
    End Property

    Private Sub GridView1_FocusedRowObjectChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs) Handles GridView1.FocusedRowObjectChanged
        ' Any change of the focused query object reloads the report grid.
        RefreshData()
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick

    End Sub

    Private Sub GridView2_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView2.FocusedRowChanged

    End Sub

    Private Sub GridView2_FocusedRowObjectChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs) Handles GridView2.FocusedRowObjectChanged

    End Sub

    Private Sub GridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView2.KeyDown
        ' The Delete key deletes through the keyboard path, which falls back to the focused row.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Private Sub GridView2_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView2.RowCellClick
        ' One click handler feeds both methods. Each one checks the mouse button itself, so only
        ' one of them acts on a given click.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' The column comes from the menu item's Tag. The new caption is written to the GridView1
    ''' column with the same field name and also to the tagged column object, and the change is kept
    ''' only when the dialog returns OK.
    ''' </summary>
    Private Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim columnCaption = CType(menu.Tag, GridColumn)
            If columnCaption IsNot Nothing Then
                If columnCaption.FieldName IsNot Nothing Then
                    Dim f As New RenameForm
                    f.EditedObject = GridView1.Columns(columnCaption.FieldName).Caption.ToString
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim hasilrename = f.EditedObject
                        GridView1.Columns(columnCaption.FieldName).Caption = hasilrename
                        columnCaption.Caption = hasilrename
                    End If
                End If
            End If
            Exit Sub
        End If
    End Sub
    Public Function CreateDXMenuItem(ByVal Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing

        ' The caption picks the handler. Freeze-left, freeze-right and unfreeze captions get their
        ' own handlers, and any other caption becomes a rename item.
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreezeColumn)
            Case Else
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        ' The column travels in Tag, which is how freezeLeft, freezeRight, unFreezeColumn and
        ' RenameHeader know which column they act on.
        item.Tag = Column
        Return item
    End Function
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Freezes the tagged column on the left side of GridView1.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim columnCaption = CType(menu.Tag, GridColumn)
            SetFreezeLeft(GridView1, columnCaption)
        End If
    End Sub

    Private Sub unFreezeColumn(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Removes any freeze from the tagged column in GridView1.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim columnCaption = CType(menu.Tag, GridColumn)
            UnFreeze(GridView1, columnCaption)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Freezes the tagged column on the right side of GridView1.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim columnCaption = CType(menu.Tag, GridColumn)
            SetFreezeRight(GridView1, columnCaption)
        End If
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing

    End Sub
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' Wires the item to FormatColumn and stores the column in Tag.
        Dim item As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column
        Return item
    End Function
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim columnCaption = CType(menu.Tag, GridColumn)

            ' The format string comes from FormatColumnResult. The format type is derived from the
            ' column's data type: DateTime gives DateTime; Integer, Decimal and Byte give Numeric;
            ' any other type gives None. For example, a Decimal column gets Numeric with the
            ' chosen string.
            Dim hasilFormat As String = FormatColumnResult(columnCaption)
            Dim colFormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If columnCaption.ColumnType = GetType(System.DateTime) Then
                colFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf columnCaption.ColumnType = GetType(Integer) Or columnCaption.ColumnType = GetType(Decimal) Or columnCaption.ColumnType = GetType(Byte) Then
                colFormatType = DevExpress.Utils.FormatType.Numeric
            End If

            columnCaption.DisplayFormat.FormatType = colFormatType
            ' Both the tagged column and the GridView1 column with the same field name get the
            ' type and string, so the two stay in step.
            GridView1.Columns.Item(columnCaption.FieldName).DisplayFormat.FormatType = colFormatType

            columnCaption.DisplayFormat.FormatString = hasilFormat

            GridView1.Columns.Item(columnCaption.FieldName).DisplayFormat.FormatString = hasilFormat

        End If
    End Sub

    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' The extra items appear only on column-header menus. The format item is offered only for
        ' DateTime, Integer, Decimal and Byte columns, which are the same types FormatColumn maps.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = TryCast(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If menu IsNot Nothing Then
                If menu.Column IsNot Nothing Then

                    If menu.Column.ColumnType = GetType(System.DateTime) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                        menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                    End If
                    ' The rename and change-type items are added for every column type.
                    menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))


                    Dim changeType As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)


                    changeType.Tag = menu.Column
                    menu.Items.Add(changeType)

                    ' A column fixed on the left or right gets only an unfreeze item. An unfixed
                    ' column gets both freeze items.
                    If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                        menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                    Else
                        menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                        menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                    End If
                End If
            End If

        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' Changes the column type in GridView1, then reloads the report grid.
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Pressing Space in the query grid is handled by SelectCellBySpace.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub ColumnVisibilityToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        ' Refresh reloads only the report grid, not the query list.
        RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        ' The toolbar delete uses the selection-only path.
        DeleteObject(False)
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        ' Editing goes through EditSelected, which is empty on this page.
        EditSelected()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        ' Creates a new advance report through CreateNew.
        CreateNew()
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub GridControl2_Click(sender As Object, e As EventArgs) Handles GridControl2.Click

    End Sub

#Region "Audit Trail"
    ''' <summary>
    ''' The report last right-clicked in GridView2. It stays set after the menu closes, so the
    ''' history item always refers to the most recent right-click.
    ''' </summary>
    Dim Acchis As AdvanceReport = Nothing
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' History is shown only once a right-click has stored a report.
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub
#End Region
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn

    End Sub

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        ' Returns Nothing, so this page supplies no add-column menu item.
        Return Nothing
    End Function

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' Returns Nothing, so this page supplies no remove-field menu item.
        Return Nothing
    End Function

    Public Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn

    End Sub

End Class
