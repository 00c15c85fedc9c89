' Lists purchase records in a DevExpress grid and runs the toolbar, filter controls, context menu
' and column-header menus around it. RefreshData builds a criteria string from the login role's
' supplier filter, the optional date range and the paid/not-paid radio buttons, then loads rows
' through SQL.SelectInherit into GridControl1 and reapplies the text quick filter and the
' status-bar count. Before row actions (edit, delete, copy, history) pass grid rows on, the rows,
' which may be DataRow, DataRowView or Purchase, are turned into Purchase objects. The AccHis
' field is shared state between handlers: a right-click on a row sets it, and the history menu
' items read it afterwards. On load the data is fetched first, so the columns exist before the
' saved layout is restored and the display formats are applied.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports IxroRel.Linq
Imports IxroRel.Printing
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO.AlriVio.Query

Public Class PurchaseTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Purchase taken from the row under the most recent right-click. The history context-menu
    ''' handlers act only while it is not Nothing, so they work on the row that opened the menu.
    ''' </summary>
    Private AccHis As Purchase = Nothing

    ''' <summary>
    ''' Passes each selected row to EditPurchaseForm in turn. Group rows are skipped because they
    ''' are not data rows. Each row is unselected once its form has been opened.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each selection As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(selection) Then
                Continue For
            End If
            Dim acc = GridView1.GetRow(selection)
            EditPurchaseForm(acc)
            GridView1.UnselectRow(selection)
        Next
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' The grid's multi-select flag is passed along with the view, so the shared save routine
        ' knows whether a row selection is in use.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Without a window handle on the grid there is nothing to bind to yet. Any call made
        ' before then returns without querying.
        If GridControl1.IsHandleCreated = False Then
            Exit Sub
        End If
        ' The loading status is shown only outside initialization; SetStatusReady at the end
        ' follows the same test.
        If Not IsInitializing Then

            GlobalModule.SetStatusLoading()

        End If
        ' Starts empty, so with no supplier restriction the date and payment clauses become the
        ' first conditions. FilterByDetails restricts by the supplier list and FilterByCategory by
        ' the supplier-type list; any other method adds no supplier clause.
        Dim Criteria As String = ""
        If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
            Criteria = " where " + SQL.SupplierIn
        ElseIf sql.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
            Criteria = " where " + sql.SupplierTypeIn
        End If

        ' Both bounds are written as yyyy-MM-dd strings and compared with >= and <=. The time part
        ' of each picker's value is dropped.
        If DateCheckBox.Checked Then
            Criteria = GlobalModule.PutAndOrWhere(Criteria, DbColumns.PurchaseDate + ">='" + FromDateTimePicker.Value.ToString("yyyy-MM-dd") + "' AND " +
                                      DbColumns.PurchaseDate + "<='" + UntilDateTimePicker.Value.ToString("yyyy-MM-dd") + "'")

        End If
        ' Not paid means MustPay is nonzero and paid means it equals zero. With AllRadioButton
        ' checked neither branch runs, so no payment condition is added.
        If NotPaidRadioButton.Checked Then
            Criteria = GlobalModule.PutAndOrWhere(Criteria, DbColumns.MustPay & "<>0")
        ElseIf PaidRadioButton.Checked Then
            Criteria = GlobalModule.PutAndOrWhere(Criteria, DbColumns.MustPay & "=0")
        End If

        ' The ORDER BY is appended only after every condition, so it must stay the last part of
        ' the string. Rows come back newest purchase date first.
        Criteria &= " ORDER BY " & Dbcolumns.PurchaseDate & " desc"

        ' Replacing the DataSource swaps out the grid's rows, so QuickFilter runs next to reapply
        ' the text filter and the row count to the new rows.
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.PurchaseInherit, Criteria, False)

        QuickFilter()


        If Not IsInitializing Then SetStatusReady()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' RefreshWhenQuickFilter chooses between querying the database again, which itself ends in
        ' QuickFilter, and filtering only the rows already loaded.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' SetInfo runs after the filter so the count reflects the rows the filter leaves visible.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts data rows only, not group rows.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
   
   
    Private Sub PurchaseTabPage_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
      
    End Sub

    Private Sub PurchaseTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ColumnVisibilityToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.ColumnVisibility)
        ' Delete is hidden only when CanDelete returns AuthorizeType.No. New and Edit take the
        ' CanInsert and CanUpdate results straight as their Visible values.
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.No Then DeleteToolStripButton.Visible = False

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Form)
        SetButtonBackColor()

        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.CopyTo)

        GlobalModule.SetFormIcon(Me)

        ' The grid is filled before anything else so its columns exist. Then either the saved
        ' layout file is restored or, without one, DefaultHideColumn runs. RenameColumn comes
        ' after both, and it sets most formats only where the format is still None, so formats
        ' from a restored layout are kept.
        RefreshData()
        AddColumn(GridView1)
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

    Private Sub PurchaseTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Focus and activation both refresh the status bar, so it shows this page's count rather than
    ''' another page's.
    ''' </summary>
    Private Sub PurchaseTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewPurchase(Nothing)
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub
    ''' <summary>
    ''' The checkbox state decides whether MainForm selects or clears every row of GridView1.
    ''' </summary>
    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, only Enter (character 13) filters. With it off, the
        ' TextChanged handler below filters on every keystroke, so only one of the two handlers
        ' ever acts.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then Filter()
        End If
    End Sub
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then Filter()
    End Sub
    ''' <summary>
    ''' Checks module access and delete rights first, showing the no-access message on either
    ''' failure, and exits when the grid has no data rows.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Form) Then MessageBox.ShowNoAccess() : Exit Sub
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.No Then MessageBox.ShowNoAccess() : Exit Sub
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation appears only when some row is selected or focused. If neither holds, no
        ' prompt is shown, the lists below stay empty and no delete call is made.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If
        Dim IsSuccess As Boolean = False

        Dim ObjOfResultList As New List(Of Object)
        ' From the Delete key, selected rows take precedence and the focused row is the fallback.
        ' From the toolbar button, only selected rows are taken, so a focused row that is not
        ' selected is left alone.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each selection As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(selection) Then
                        Continue For
                    End If
                    ObjOfResultList.Add(GridView1.GetRow(selection))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then ObjOfResultList.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each selection As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(selection) Then ObjOfResultList.Add(GridView1.GetRow(selection))
            Next
        End If

        Dim ResultList As New List(Of Purchase)
        For Each COR In ObjOfResultList
            If Not IsInitializing Then
                GlobalModule.SetStatusLoading()
            End If

            Dim ResultObject As Purchase = Nothing
            ' A DataRowView is unwrapped to its Row and mapped to Purchase through
            ' LinQDataset.DataRowToObject, as is a plain DataRow. Any other row is cast, and that
            ' cast throws InvalidCastException if the row is not a Purchase.
            If TypeOf COR Is DataRowView Then
                ResultObject = LinQDataset.DataRowToObject(Of Purchase)(CType(COR, DataRowView).Row)
            ElseIf TypeOf COR Is DataRow Then
                ResultObject = LinQDataset.DataRowToObject(Of Purchase)(CType(COR, DataRow))
            Else
                ResultObject = CType(COR, Purchase)
            End If
            ResultList.Add(ResultObject)
           
        Next

        ' Every chosen purchase goes to DeletePurchaseWithSP in a single call. Only a True result
        ' triggers a reload, so after a failed delete the grid keeps its current rows.
        If ResultList IsNot Nothing AndAlso ResultList.Count > 0 Then
            If SQL.DeletePurchaseWithSP(ResultList, Nothing, New List(Of RefProcess), Nothing, True) Then IsSuccess = True
        End If


        SetStatusReady()
        If IsSuccess Then RefreshData()
    End Sub


    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' The three history items and the change-log item all read AccHis, which RowcellRightClick
        ' set just before showing the menu.
        If AccHis IsNot Nothing Then DataPurchaseHistory(AccHis)
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub HistoryPembayaranToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HistoryPembayaranToolStripMenuItem.Click
        If AccHis IsNot Nothing Then DataSupplierPaymentHistory(AccHis)
    End Sub

    Private Sub ReturToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReturToolStripMenuItem.Click
        If AccHis IsNot Nothing Then DataPurchaseReturnHistory(AccHis)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton1.Click
        ' Loads each purchase whose PaidAmount is above zero. For each one it opens a non-modal
        ' PurchaseForm in edit mode and then runs SaveAndPay with all three flags False. Show is
        ' called before SaveAndPay, so each form has loaded when its save runs.
        Dim lst = SQL.SelectTable(Of Purchase)(DbColumns.PaidAmount & ">0", -1, "")
        For Each Pur In lst
            Dim frmP As New PurchaseForm
            frmP.EditedObject = Pur
            frmP.Status = PurchaseForm.StatusForm.Edit
            frmP.Show()
            frmP.SaveAndPay(False, False, False)
        Next

    End Sub

    Private Sub ColumnVisibilityToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ColumnVisibilityToolStripButton.Click

    End Sub

    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FromDateTimePicker.ValueChanged
        ' Each change to either picker queries again, even while the date filter is off and the
        ' picker values are not part of the criteria.
        RefreshData()
    End Sub
    Private Sub UntilDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub
    Private Sub DateCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the date filter is on. Toggling the box reloads so
        ' the date clause is added or removed.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub
    ''' <summary>
    ''' All three radio buttons share this handler. A switch raises CheckedChanged on both the
    ''' button losing the check and the one gaining it. The rb.Checked test lets only the newly
    ''' checked button refresh, so one switch costs one query.
    ''' </summary>
    Private Sub NotPaidRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PaidRadioButton.CheckedChanged, NotPaidRadioButton.CheckedChanged, AllRadioButton.CheckedChanged
        Dim rb As RadioButton = CType(sender, RadioButton)

        If rb.Checked Then RefreshData()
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

    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers, and each one tests the mouse button itself, so
        ' at most one of them acts.
        RowCellDoubleClick(e)

        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' KeyUp with Delete uses the Delete-key rule in DeleteObject: selected rows first,
        ' otherwise the focused row.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Maps the caption to a handler: the three freeze captions get their freeze handlers, and any
    ''' other caption falls through to RenameHeader. The column is stored in Tag so the shared
    ''' handlers know which column the menu was opened on.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        MenuItem.Tag = Column
        Return MenuItem
    End Function
    ''' <summary>
    ''' Any sender that is not a DXMenuItem is ignored. The column is read back from the Tag that
    ''' CreateDXMenuItem set, and the same pattern is used in unFreeze and freezeRight.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub


    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat

        ' FormatColumn reads the column back from this Tag.
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only to a column-header menu that has a column. Remove appears only for
        ' unbound-expression columns, and Format only for Date, Integer, Decimal and Byte columns.
        ' Unfreeze is offered for a column fixed left or right; otherwise both freeze options are
        ' offered.
        If e.MenuType = GridMenuType.Column Then
            Dim MyMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If MyMenu.Column IsNot Nothing Then
                MyMenu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, MyMenu.Column))
                ' This item is built inline rather than through CreateDXMenuItem, because that
                ' method would route an unknown caption to RenameHeader.
                Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                MenuItem.Tag = MyMenu.Column
                MyMenu.Items.Add(MenuItem)
                MyMenu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, MyMenu.Column))
                If IsFieldUnboundExpression(MyMenu.Column) Then
                    MyMenu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, MyMenu.Column))
                End If
                If MyMenu.Column.ColumnType = GetType(Date) Or
                    MyMenu.Column.ColumnType = GetType(Integer) Or
                    MyMenu.Column.ColumnType = GetType(Decimal) Or
                    MyMenu.Column.ColumnType = GetType(Byte) Then
                    MyMenu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, MyMenu.Column))
                End If

                If MyMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or MyMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    MyMenu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, MyMenu.Column))
                Else
                    MyMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, MyMenu.Column))
                    MyMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, MyMenu.Column))
                End If

            End If
        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' The data is fetched again with RefreshData after the column type changes.
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from GridView1. A Nothing tag, or a sender that is not a
    ''' DXMenuItem, does nothing.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        MenuItem.Tag = Column
        Return MenuItem
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        MenuItem.Tag = Column
        Return MenuItem
    End Function
    Public Sub AddUnboundColumn(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.AddUnboundColumn(Column)

        End If
    End Sub
    Public Sub FormatColumn(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            ' The format string comes from FormatColumnResult. Date columns get DateTime and
            ' Integer, Decimal or Byte columns get Numeric. For any other type, type keeps the
            ' enum's zero value from Nothing.
            Dim result As String = FormatColumnResult(Column)
            Dim type As DevExpress.Utils.FormatType = Nothing
            If Column.ColumnType = GetType(Date) Then
                type = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                type = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = type
            Column.DisplayFormat.FormatString = result

            ' The same string is also written to the column found by FieldName in GridView1.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The folder and the file name are joined with no separator, so LayoutFolder has to
            ' supply the trailing separator itself.
            Return GlobalModule.LayoutFolder & "PurchaseTabPage.xml"
        End Get

    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Applies display formats to known columns when they are present. Dates use
    ''' MySettings.DateFormat, ValidateOn uses LongDateFormat, and amounts use CurrencyFormat. Each
    ''' column is skipped if it already has a format type other than None, except DbColumns.DP,
    ''' which is overwritten every time.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

        If grid.Columns(DbColumns.PurchaseDate) IsNot Nothing Then
            If grid.Columns(DbColumns.PurchaseDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.PurchaseDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.PurchaseDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns(DbColumns.DP) IsNot Nothing Then
            grid.Columns(DbColumns.DP).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.DP).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns(DbColumns.GrandTotal) IsNot Nothing Then
            If grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.DueDate) IsNot Nothing Then
            If grid.Columns(DbColumns.DueDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.DueDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.DueDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns(DbColumns.MustPay) IsNot Nothing Then
            If grid.Columns(DbColumns.MustPay).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.MustPay).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.MustPay).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.ValidateOn) IsNot Nothing Then
            If grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If
    End Sub
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            Dim result As String = RenameColumnResult(Column)
            ' A blank or whitespace-only result leaves the caption unchanged.
            If result.Trim <> "" Then
                Column.Caption = result
                GridView1.Columns(Column.FieldName).Caption = result
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left-button click with Clicks equal to 2 counts. The row edited is the focused
        ' row rather than the clicked handle.
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim selectedRow As Object
                selectedRow = GridView1.GetFocusedRow
                EditPurchaseForm(selectedRow)
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            ' DataRow and DataRowView rows are mapped with SQL.ConvertToObject, and anything else
            ' is assigned as it is. With no focused row, AccHis becomes Nothing and no menu is
            ' shown. Otherwise the menu opens at the click point inside GridControl1.
            Dim row = GridView1.GetFocusedRow
            If TypeOf row Is DataRow Then
                Dim rowData As DataRow = CType(row, DataRow)
                AccHis = SQL.ConvertToObject(Of Purchase)(rowData)
            ElseIf TypeOf row Is DataRowView Then
                Dim rowData As DataRowView = CType(row, DataRowView)
                AccHis = SQL.ConvertToObject(Of Purchase)(rowData.Row)
            Else
                AccHis = row
            End If
            If AccHis IsNot Nothing Then ContextMenuStrip1.Show(GridControl1, e.Location)
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes to the same LayoutName file that the Load handler restores from.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Every permission check on this page (HasModule, CanInsert, CanUpdate, CanDelete) is
            ' made against this module.
            Return ModuleItemTypes.PurchaseForm
        End Get
    End Property

    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Needs at least one selected row. Each selected row is converted to Purchase in the same
        ' way as in RowcellRightClick.
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        Dim LstPurchase As New List(Of Purchase)
        For Each selection As Integer In GridView1.GetSelectedRows
            Dim row = GridView1.GetRow(selection)
            If TypeOf row Is DataRow Then
                Dim rowData As DataRow = CType(row, DataRow)
                LstPurchase.Add(SQL.ConvertToObject(Of Purchase)(rowData))
            ElseIf TypeOf row Is DataRowView Then
                Dim rowData As DataRowView = CType(row, DataRowView)
                LstPurchase.Add(SQL.ConvertToObject(Of Purchase)(rowData.Row))
            Else
                LstPurchase.Add(CType(row, Purchase))
            End If
        Next
        Dim frm As New ImportForm2
        frm.SelectedPurchase = LstPurchase
        frm.ImportType = ImportForm2.Type.CopyPurchases
        ' The selection is cleared only when the dialog returns OK. The form is disposed in either
        ' case because ShowDialog does not dispose it.
        If frm.ShowDialog = DialogResult.OK Then GridView1.ClearSelection()
        frm.Dispose()

    End Sub
    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Every KeyDown on the grid is passed to SelectCellBySpace together with the grid.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the change-log history for the purchase held in AccHis.
        If AccHis IsNot Nothing Then DataLogHistory(AccHis)
    End Sub
End Class
