' Lists purchase price schedule records in a DevExpress grid, optionally limited to a date range,
' and lets the user filter, delete, import, print, save and lay out that list. RefreshData is the
' hub: loading the page, the date controls, the refresh button, a successful delete and a column
' type change all run it. It ends by reapplying the quick filter text and updating the record
' count on the main form. Column header menus are built from DXMenuItem objects whose Tag holds
' the target GridColumn, and each handler reads the column back from that Tag. The grid layout is
' kept in an XML file under the layout folder; it is saved on demand and restored on load.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.GlobalFunction
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars

Public Class PurchasePriceScheduleTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Record passed to the change-history display by the history menu item; while it is Nothing
    ''' that menu item does nothing.
    ''' </summary>
    Dim AccHis As PurchasePriceSchedule = Nothing

    ''' <summary>
    ''' Requeries the schedules and rebinds the grid, skipping the status calls while IsInitializing
    ''' is set. After rebinding, QuickFilter reapplies the toolbar text, so a refresh never shows
    ''' rows the user has filtered out, and it also updates the count.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Guard so value-change events raised before the grid has a window handle do not run a
        ' query.
        If Not GridControl1.IsHandleCreated Then Return
        If Not IsInitializing Then SetStatusLoading()
        Dim Sqlstr As String = ""

        ' With the date filter on, a row matches when its FromDate or its ToDate lies within the
        ' picked range, both ends inclusive. Dates are written as yyyy-MM-dd literals, so the time
        ' part of each picker is dropped. For example, a range from the 5th to the 10th of a month
        ' keeps a row ending on the 10th and a row starting on the 5th.
        If DateCheckBox.Checked Then
            Sqlstr = " Where ( " & DbColumns.FromDate & ">='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.FromDate & "<='" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "' ) OR (" & DbColumns.ToDate & ">='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.ToDate & "<='" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "')"
        End If

        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.PurchasePriceScheduleInherit, Sqlstr, False)

        GridControl1.RefreshDataSource()
        QuickFilter()
        If Not IsInitializing Then SetStatusReady()

    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected

        For Each RowHandle In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) Then
                Continue For
            Else
                GridView1.UnselectRow(RowHandle)

            End If
        Next

    End Sub

    ''' <summary>
    ''' Settings decide how filtering works. With RefreshWhenQuickFilter the database is queried
    ''' again, and RefreshData then applies the text itself; otherwise only the rows already loaded
    ''' are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then RefreshData() Else QuickFilter()
    End Sub

    ''' <summary>
    ''' Applies the toolbar text as a filter on GridView1 through the main form, then updates the
    ''' count so it reflects the filtered rows.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, ToolStripTextBox1.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo

        ' The count label lives on MainForm rather than on this page, so it is rewritten here.
        ' DataRowCount counts the data rows left in the view, not group rows.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount

    End Sub

    Public Sub Save() Implements TabPageInterface.Save

        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)

    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

        ' Keeps the page toolbar the same colour as the main window.
        VToolStrip1.BackColor = MainForm.BackColor

    End Sub

    ''' <summary>
    ''' Load order matters: RefreshData binds the data first, so the grid's columns exist before a
    ''' saved layout is restored or RenameColumn looks columns up by field name. Default hiding and
    ''' formatting are applied only when no layout file exists, so a saved layout is not overridden
    ''' by them.
    ''' </summary>
    Private Sub AdjustmentTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        SetFormIcon(Me)
        RefreshData()
        AddColumn(GridView1)

      
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If

        MainForm.ApplyListViewSetting(GridView1)

        MainForm.ApplyToolStripSetting(ToolStripTextBox1)

        BISGlobalFunction.setDefaultGridview(GridView1)

    End Sub

    ''' <summary>
    ''' Disposing on close releases the page and its controls.
    ''' </summary>
    Private Sub AdjustmentTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dispose()

    End Sub

    ''' <summary>
    ''' Both focus and activation rewrite the shared count label, so returning to this page shows
    ''' this grid's count again.
    ''' </summary>
    Private Sub AdjustmentTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        SetInfo()


    End Sub

    Private Sub AccountHistoryTabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
    End Sub


    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    ''' <summary>
    ''' The toolbar delete passes False, so only explicitly selected rows are deleted, with no
    ''' fallback to the focused row.
    ''' </summary>
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Checking or clearing the toolbar box selects or clears all rows through the main form.
    ''' </summary>
    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch, filtering waits for Enter. Otherwise the TextChanged handler below
    ''' filters on every change, which with RefreshWhenQuickFilter means one query per keystroke.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then Filter()
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        If Not MySettings.PressEnterToSearch Then Filter()
    End Sub

    ''' <summary>
    ''' Deletes the chosen schedules in one call and reloads the grid only if that call reports
    ''' success. IsFromKeyPress is True for the Delete key and lets the focused row stand in when
    ''' nothing is selected; the toolbar path takes selected rows only.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

        ' Nothing to delete when the view has no data rows, including when every row is filtered
        ' out.
        If GridView1.DataRowCount = 0 Then Return

        ' The confirmation appears when anything is selected or focused, and answering No ends the
        ' method before any row is read. Or does not short-circuit, so both checks always run.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If ShowDeletePrompt() = vbNo Then Return
        End If
        Dim IsSuccessfullyDeleted As Boolean = False

        Dim NewList As New List(Of Object)
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    ' Group rows are headers with no record behind them, so they are skipped.
                    If GridView1.IsGroupRow(i) Then Continue For
                    NewList.Add(GridView1.GetRow(i))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then NewList.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then Continue For
                NewList.Add(GridView1.GetRow(i))
            Next
        End If


        ' Rows may arrive as DataRowView, DataRow or already typed objects, depending on the data
        ' source. Each is converted into a PurchasePriceSchedule before the list goes to the
        ' delete procedure.
        Dim L As New List(Of PurchasePriceSchedule)
        For Each o As Object In NewList

            ' The loading status is set once per row, while SetStatusReady below runs once
            ' whatever the outcome.
            If Not IsInitializing Then SetStatusLoading()

            Dim theObject As PurchasePriceSchedule = Nothing
            If TypeOf o Is DataRowView Then
                theObject = IxroRel.Linq.LinQDataset.DataRowToObject(Of PurchasePriceSchedule)(CType(o, DataRowView).Row)
            ElseIf TypeOf o Is DataRow Then
                theObject = IxroRel.Linq.LinQDataset.DataRowToObject(Of PurchasePriceSchedule)(CType(o, DataRow))
            Else
                ' Any other row type is assigned directly, so it has to convert to
                ' PurchasePriceSchedule.
                theObject = o

            End If
            L.Add(theObject)
        Next

        ' An empty list skips the database call and leaves IsSuccessfullyDeleted False, so no
        ' refresh happens. This occurs, for example, when the toolbar path found no selected rows.
        If Not L Is Nothing AndAlso L.Count > 0 Then

            If SQL.DeletePurchasePriceScheduleWithSP(L, Nothing, True) Then IsSuccessfullyDeleted = True
        End If

        SetStatusReady()

        If IsSuccessfullyDeleted Then RefreshData() '----refresh after success delete

    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub
    ''' <summary>
    ''' Opens the import form in purchase price schedule mode and, after an OK result, calls the
    ''' shared sales price schedule refresh. The form is disposed explicitly because a form shown
    ''' with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        Dim Import As New ImportForm
        Import.Status = ImportForm.StatusForm.PurchasePriceSchedule
        If Import.ShowDialog() = DialogResult.OK Then
            BISGlobalFunction.RefreshSalesPriceSchedule()
        End If
        Import.Dispose()
    End Sub

    ''' <summary>
    ''' The pickers are enabled only while the date filter is on, and toggling the filter requeries
    ''' at once.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    ''' <summary>
    ''' Every picker change requeries, even when the date filter is off; in that case the picker
    ''' values are not used in the query.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' Maps a caption to its handler: the three freeze captions get their freeze actions, and any
    ''' other caption opens RenameHeader. This includes the rename caption used by the popup menu.
    ''' The column rides in the item's Tag for the handler to read back.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem

        Dim dxi As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                dxi = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                dxi = New DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                dxi = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                dxi = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        dxi.Tag = Column
        Return dxi
    End Function
    ''' <summary>
    ''' The freeze and unfreeze handlers ignore senders that are not menu items and pass the tagged
    ''' column to the shared helper for GridView1.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then

            Dim i As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(i.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, column)
        End If
    End Sub
    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then

            Dim i As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(i.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then

            Dim i As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(i.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, column)
        End If
    End Sub
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

        
    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

        
    End Sub
    ''' <summary>
    ''' Format items always route to FormatColumn, with the column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat

        Dim dxi As New DXMenuItem(Caption, AddressOf FormatColumn)
        dxi.Tag = Column
        Return dxi
    End Function
    ''' <summary>
    ''' Asks the shared helper for a format string, then picks the format type from the column's
    ''' data type. DateTime columns get a date format, and Int32, Decimal and Byte columns get a
    ''' numeric one. Other types leave ChangeType as Nothing, the enum's default, but the popup only
    ''' offers this item for those four types. The string is set on the menu's column and on
    ''' GridView1's column with the same field name.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DXMenuItem Then

            Dim i As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(i.Tag, GridColumn)

            Dim SumResult As String = BISGlobalFunction.FormatColumnResult(column)
            Dim ChangeType As FormatType = Nothing

            If column.ColumnType Is GetType(DateTime) Then
                ChangeType = FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Int32) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                ChangeType = FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = ChangeType
            column.DisplayFormat.FormatString = SumResult
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = SumResult
        End If
    End Sub

    ''' <summary>
    ''' Extends only the column header menu, and only when a column was hit. Every such column gets
    ''' rename, change type and add column items. A remove item appears only for unbound expression
    ''' columns, and a format item only for DateTime, Int32, Decimal or Byte columns. A column fixed
    ''' left or right gets unfreeze; any other column gets freeze left and freeze right.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = Views.Grid.GridMenuType.Column Then

            Dim hitInfo As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)

            If Not hitInfo.Column Is Nothing Then
                hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, hitInfo.Column))
                Dim dx As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                dx.Tag = hitInfo.Column
                hitInfo.Items.Add(dx)
                hitInfo.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, hitInfo.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If
                If hitInfo.Column.ColumnType Is GetType(DateTime) Or hitInfo.Column.ColumnType Is GetType(Int32) Or hitInfo.Column.ColumnType Is GetType(Decimal) Or hitInfo.Column.ColumnType Is GetType(Byte) Then

                    hitInfo.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, hitInfo.Column))

                End If


                If hitInfo.Column.Fixed = FixedStyle.Left Or hitInfo.Column.Fixed = FixedStyle.Right Then
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, hitInfo.Column))
                Else
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, hitInfo.Column))
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, hitInfo.Column))
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' The grid is reloaded after the shared helper changes the column type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from GridView1; a menu item with no column in its Tag does
    ''' nothing.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim i As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(i.Tag, GridColumn)
            If Not column Is Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField


        Dim dxi As New DXMenuItem(Caption, AddressOf RemoveField)
        dxi.Tag = Column
        Return dxi
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dxi As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        dxi.Tag = Column
        Return dxi
    End Function

    ''' <summary>
    ''' Hands the tagged column to the shared helper that adds the unbound column.
    ''' </summary>
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim i As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(i.Tag, GridColumn)

            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub
    ''' <summary>
    ''' Layout file path, written by SaveLayout and read on load. LayoutFolder is joined without a
    ''' separator, so it must end with one.
    ''' </summary>
    ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "PurchasePriceScheduleTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print

        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)

    End Sub

    ''' <summary>
    ''' Only sets display formats. FromDate and ToDate get the date format from settings, and
    ''' SalesPrice gets the currency format. Each column is skipped if the grid lacks it, and a
    ''' format already set, meaning a type other than None, is left alone.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn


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

        If grid.Columns(DbColumns.SalesPrice) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

    End Sub

    ''' <summary>
    ''' Gets a new caption from the shared prompt, and a blank or whitespace-only answer leaves the
    ''' caption unchanged. The caption is written to the menu's column and to GridView1's column
    ''' with the same field name.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DXMenuItem Then
            Dim i As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(i.Tag, GridColumn)
            Dim result As String = BISGlobalFunction.RenameColumnResult(column)
            If Not result.Trim = "" Then
                column.Caption = result
                GridView1.Columns(column.FieldName).Caption = result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called from the RowCellClick handler on every click. A left-button click count of 2 is what
    ''' turns it into a double-click action, which opens the focused row in the shared edit form.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then

                Dim theObject As Object = GridView1.GetFocusedRow()
                BISGlobalFunction.EditAdjustmentForm(theObject)

            End If
        End If
    End Sub

    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        

        If e.Button = MouseButtons.Right Then
           
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout

        BISGlobalFunction.SaveLayout(GridView1, LayoutName)

    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)

    End Sub

    ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Nothing
        End Get

    End Property

    ''' <summary>
    ''' Each cell click goes to both handlers, and each checks the button and click count itself.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick

        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' The Delete key takes the key path, so after confirmation the focused row is deleted when
    ''' nothing is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click

        Print()


    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()


    End Sub
    Private Sub GridView1_PopupMenuShowing(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName


        BISGlobalFunction.SelectCellBySpace(GridView1, e)


    End Sub
    ''' <summary>
    ''' Key presses go to the shared space-bar selection helper for GridView1.
    ''' </summary>
    Private Sub GridView1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
    ''' <summary>
    ''' Shows the change history for AccHis only when a record has been set.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click

        If Not AccHis Is Nothing Then

            BISGlobalFunction.DataLogHistory(AccHis)


        End If

    End Sub


End Class
