' Shows customer payments in a grid tab page, with filtering, editing, deleting, copying, printing
' and column customization. RefreshData builds a WHERE/ORDER BY tail from the login role's
' customer filter and the optional date range, loads rows through SQL.SelectInherit, and then
' reapplies the text quick filter and the row count. Most toolbar buttons, grid keys and column
' menu items lead back to RefreshData or to shared helpers that work on GridView1. A right-click
' on a row stores the focused payment in AccHis, and the context menu items read it later. On
' load, the page binds data before it restores the saved layout, and it applies default formats
' last.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq
Public Class CustomerPaymentTabPage
    Implements TabPageInterface
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Holds the payment from the most recent right-click that produced one, read by both context
    ''' menu handlers. It keeps that value until a later right-click replaces it.
    ''' </summary>
    Dim AccHis As CustomerPayment = Nothing

    ''' <summary>
    ''' Opens the edit form once per selected row, one after another, passing the raw grid row
    ''' object. Group rows are skipped because they carry no payment.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim GridSelectedRows() As Integer = GridView1.GetSelectedRows
        For Each row As Integer In GridSelectedRows
            If GridView1.IsGroupRow(row) Then
                Continue For
            End If
            EditCustomerPaymentForm(GridView1.GetRow(row))
        Next row
    End Sub

    ''' <summary>
    ''' Exits before the grid handle exists, so checkbox and picker events raised before the control
    ''' is shown load nothing. With no role filter and the date box unchecked, the tail is only "
    ''' ORDER BY &lt;payment date column&gt; desc", newest first.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Not GridControl1.IsHandleCreated Then Exit Sub

        If Not IsInitializing Then GlobalModule.SetStatusLoading()
        Dim sqlQuery As String = ""

        ' The role's customer filter method picks which restriction starts the WHERE clause. Any
        ' other method adds no restriction.
        If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
            sqlQuery &= " WHERE " & SQL.CustomerIn
        ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
            sqlQuery &= " WHERE " & SQL.CustomerTypeIn
        End If

        ' PutAndOrWhere is passed the current tail and the inclusive date range, with both picker
        ' values cut to yyyy-MM-dd, and its result replaces the tail.
        If DateCheckBox.Checked Then
            sqlQuery = PutAndOrWhere(sqlQuery, DbTable.CustomerPayment & "." & DbColumns.CustomerPaymentDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.CustomerPayment & "." & DbColumns.CustomerPaymentDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
        End If

        sqlQuery &= " ORDER BY " & DbColumns.CustomerPaymentDate & " desc"
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.CustomerPaymentInherit, sqlQuery, False)
        ' Reapplies the text filter to the freshly bound rows so a reload does not drop the user's
        ' typed filter.
        QuickFilter()
        If Not IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Writes the grid's row count to the main form's status bar. It is called after each quick
    ''' filter, so the count follows the current filter.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' The setting decides whether a filter text change queries the database again or only filters
    ''' rows already loaded. Both paths end in QuickFilter, because RefreshData calls it too.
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

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Order matters here: data is bound before the saved layout is restored, so the columns exist
    ''' to match against. The two layout options set how columns in the file and columns in the
    ''' bound grid are merged. RenameColumn runs after the restore, so it only fills formats the
    ''' layout left as None.
    ''' </summary>
    Private Sub PurchaseReturnTabPage_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ColumnVisibilityToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.ColumnVisibility)
        ' Delete is hidden only when the right is None, while New and Edit take the visibility
        ' straight from their permission checks.
        If SQL.CanDelete(thisModule, ObjectTypes.CustomerPayment) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.CustomerPayment)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.CustomerPayment)
        SetButtonBackColor()

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetFormIcon(Me)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        RefreshData()
        AddColumn(GridView1)
        GridView1.OptionsLayout.Columns.AddNewColumns = True
        GridView1.OptionsLayout.Columns.RemoveOldColumns = False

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

    ''' <summary>
    ''' Disposes the page while it is closing.
    ''' </summary>
    Private Sub purchaseReturnTabPage_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation refresh the status bar count, because the main form shows one
    ''' count label for whichever page is current.
    ''' </summary>
    Private Sub purchaseReturnTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles MyBase.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated
        SetInfo()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewCustomerPayment()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As System.EventArgs) Handles ToolStripCheckBox1.CheckChanged
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Intentionally empty handler. Filtering is driven by TextChanged below.
    ''' </summary>
    Private Sub ToolStripTextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
    End Sub

    Private Sub ToolStripTextBox1_TextChanged(sender As Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        Filter()
    End Sub

    ''' <summary>
    ''' Access is checked twice, first for the module and then for the delete right. Either failure
    ''' shows the no-access message and stops. An empty grid exits without a prompt.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.CustomerPayment) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.CustomerPayment) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If

        ' The prompt appears when there is a selection or a focused row. Answering No stops before
        ' any row is collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim DeleteSuccess As Boolean = False

        'delete transaction
        Dim ListObject As New List(Of Object)

        Dim row As Integer

        ' From the Delete key, the selected rows are used, or the focused row when nothing is
        ' selected. From the toolbar button, only selected rows count. So with the button and no
        ' selection the list stays empty, and no delete call is made.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                Dim GridSelectedRows() As Integer = GridView1.GetSelectedRows
                For Each row In GridSelectedRows
                    If GridView1.IsGroupRow(row) Then
                        Continue For
                    End If
                    ListObject.Add(GridView1.GetRow(row))
                Next
            Else 'no selected
                If GridView1.GetFocusedRow IsNot Nothing Then ListObject.Add(GridView1.GetFocusedRow)
            End If

        Else 'this is from Edit Deleted button
            Dim GridSelectedRows() As Integer = GridView1.GetSelectedRows
            For Each row In GridSelectedRows
                If Not GridView1.IsGroupRow(row) Then
                    ListObject.Add(GridView1.GetRow(row))
                End If
            Next
        End If

        Dim ListOfSQ As New List(Of CustomerPayment)
        ' Each grid row is turned into a CustomerPayment. DataRowView and DataRow are mapped
        ' through DataRowToObject, and anything else is cast directly. Example: three selected
        ' rows where one is a group row give two payments here.
        For Each obj As Object In ListObject

            If Not IsInitializing Then GlobalModule.SetStatusLoading()

            Dim _myObject As CustomerPayment = Nothing

            If TypeOf (obj) Is DataRowView Then
                _myObject = DataRowToObject(Of CustomerPayment)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                _myObject = DataRowToObject(Of CustomerPayment)(obj)
            Else
                _myObject = DirectCast(obj, CustomerPayment)
            End If
            ListOfSQ.Add(_myObject)

        Next

        ' All payments go to the stored-procedure delete in a single call. Only a True result
        ' triggers a reload, so on failure the grid keeps showing the rows.
        If ListOfSQ IsNot Nothing AndAlso ListOfSQ.Count > 0 Then
            If SQL.DeleteCustomerPaymentWithSP(ListOfSQ, Nothing, True) Then DeleteSuccess = True

        End If

        ' The status is reset after both the success and the failure path.
        GlobalModule.SetStatusReady()

        If DeleteSuccess Then
            RefreshData()
        End If

    End Sub


    ''' <summary>
    ''' Does nothing until a right-click has stored a payment in AccHis.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As System.EventArgs) Handles ToolStripMenuItem1.Click
        If AccHis IsNot Nothing Then
            DataCustomerPaymentHistory(AccHis)
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' The pickers are usable only while the date filter is on. Toggling it reloads so the date
    ''' clause is added or removed at once.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked

        RefreshData()
    End Sub

    ''' <summary>
    ''' One handler serves both pickers. It reloads even while the date box is unchecked, and in
    ''' that case the query ignores the dates.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As System.Object, e As System.EventArgs) Handles FromDateTimePicker.ValueChanged, UntilDateTimePicker.ValueChanged
        RefreshData()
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
    ''' Both handlers receive every click and each exits unless its button matches. A left
    ''' double-click edits the focused row, and a right-click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub


    ''' <summary>
    ''' Key-driven deletes pass True, so the focused row is used when nothing is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(IsFromKeyPress:=True)
        End If
    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' Any caption other than the three freeze captions becomes a rename item, which is how the
    ''' rename caption reaches RenameHeader. The column goes in Tag so the shared handlers know
    ''' which column was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim _Menu As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                _Menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                _Menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                _Menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                _Menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        _Menu.Tag = Column
        Return _Menu
    End Function

    ''' <summary>
    ''' The freeze, unfreeze and format handlers read the target column back from the menu item's
    ''' Tag set when the menu was built.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)

        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            SetFreezeRight(GridView1, Column)

        End If
    End Sub
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim _Menu As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        _Menu.Tag = Column
        Return _Menu
    End Function

    ''' <summary>
    ''' Acts only on column header menus with a real column. It adds rename, change type and add
    ''' column items, a remove item for unbound-expression columns, and a format item for date and
    ''' numeric types. It then adds either unfreeze, or both freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
                Dim item As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                item.Tag = menu.Column
                menu.Items.Add(item)
                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If

                If menu.Column.ColumnType = GetType(DateTime) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If


                ' A column already fixed to either side offers only Unfreeze. An unfixed column
                ' offers Freeze Left and Freeze Right instead.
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
    ''' Reloads after the type change so the grid binds the data again under the new column type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column from GridView1 itself. A menu item without a column in Tag does nothing.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            If Column IsNot Nothing Then
                Me.GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The column travels in Tag, and the RemoveField handler named here acts on it.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim _Menu As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        _Menu.Tag = Column
        Return _Menu
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim _Menu As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        _Menu.Tag = Column
        Return _Menu
    End Function
    Public Sub AddUnboundColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' Date columns get a DateTime format type, and Integer, Decimal and Byte columns get Numeric.
    ''' Any other type leaves frmType at its default. The string from the format dialog goes on the
    ''' tagged column and on GridView1's column with the same field name.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            Dim FormatResult As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim frmType As DevExpress.Utils.FormatType = Nothing
            If Column.ColumnType = GetType(DateTime) Then
                frmType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                frmType = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = frmType
            Column.DisplayFormat.FormatString = FormatResult
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = FormatResult
        End If
    End Sub

    ''' <summary>
    ''' No separator is inserted, so LayoutFolder must already end with one for the file to land
    ''' inside that folder.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "CustomerPaymentTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Defaults are set only where the format type is still None, so formats from a restored layout
    ''' or from the Format menu are kept. The payment date column gets the date setting, and the
    ''' total paid column gets the currency setting.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns.Item(DbColumns.CustomerPaymentDate) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.CustomerPaymentDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.CustomerPaymentDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.CustomerPaymentDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns.Item(DbColumns.TotalPaid) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.TotalPaid).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.TotalPaid).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.TotalPaid).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer leaves the caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            Dim Value As String = RenameColumnResult(column)
            If Not Value.Trim = "" Then
                column.Caption = Value
                GridView1.Columns(column.FieldName).Caption = Value
            End If

        End If
    End Sub

    ''' <summary>
    ''' Only a left-button click with a click count of 2 opens the editor for the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        If e.Clicks = 2 Then
            Dim obj As Object = GridView1.GetFocusedRow
            EditCustomerPaymentForm(obj)
        End If
    End Sub

    ''' <summary>
    ''' The focused row is converted to a CustomerPayment the same way as in delete and copy. When
    ''' no row is focused, the object is Nothing and DirectCast yields Nothing, so no menu is shown
    ''' and AccHis becomes Nothing.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub

        Dim obj As Object = GridView1.GetFocusedRow
        If TypeOf obj Is DataRow Then
            AccHis = SQL.ConvertToObject(Of CustomerPayment)(DirectCast(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            AccHis = SQL.ConvertToObject(Of CustomerPayment)(DirectCast(obj, DataRowView).Row)
        Else
            AccHis = DirectCast(obj, CustomerPayment)

        End If

        If AccHis Is Nothing Then
            Exit Sub
        End If
        ContextMenuStrip1.Show(GridControl1, e.Location)
    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Identifies this page's module for every permission check above.
    ''' </summary>
    Public ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.CustomerPayment
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub


    ''' <summary>
    ''' Passes key presses to the shared helper that selects the current cell on Space.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub

    ''' <summary>
    ''' Nothing happens without a selection. Selected non-group rows are converted to
    ''' CustomerPayment and handed to the import form in copy mode. The selection is cleared only
    ''' when that dialog returns OK, and the form is disposed on every path.
    ''' </summary>
    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then
            Exit Sub
        End If
        Dim ListObj As New List(Of Object)
        Dim row As Integer
        Dim GridSelectedRows() As Integer = GridView1.GetSelectedRows
        For Each row In GridSelectedRows
            If GridView1.IsGroupRow(row) Then
                Continue For
            End If
            Dim obj As Object = GridView1.GetRow(row)
            Dim _myObj As CustomerPayment = Nothing
            If TypeOf (obj) Is DataRow Then
                _myObj = SQL.ConvertToObject(Of CustomerPayment)(CType(obj, DataRow))
            ElseIf TypeOf (obj) Is DataRowView Then
                _myObj = SQL.ConvertToObject(Of CustomerPayment)(CType(obj, DataRowView).Row)
            Else
                _myObj = obj
            End If
            ListObj.Add(_myObj)
        Next

        Dim frm As New ImportForm2
        frm.SelectedObject = ListObj
        frm.ImportType = ImportForm2.Type.CopyCustomerPayment
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        frm.Dispose()
    End Sub
End Class
