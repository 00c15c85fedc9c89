' Shows customer down-payment records in a DevExpress grid on a tab page that the main form drives
' through TabPageInterface, with create, edit, delete, copy, print and history actions.
' RefreshData builds a WHERE and ORDER BY tail from the login role's customer filter and an
' optional date range, and loads rows through SQL.SelectInherit. It then reapplies the search-box
' filter and updates the status-bar count. Grid rows may be DataRow, DataRowView or
' CustomerDownPayment objects, so each action converts them before use. A right-click stores the
' converted row in AccHis for the context-menu history items, and column-header menu items carry
' their target column in their Tag.
Imports ZENTAVIO.AlriVio.Security
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Base
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio
Imports DevExpress.Data
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO.AlriVio.Query.Extension
Imports IxroRel.ExtensionMethods
Imports ZENTAVIO.AlriVio.Controls
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Menu
Imports IxroRel.Linq.LinQDataset

''' <summary>
''' Implements TabPageInterface so the main form can call refresh, filter, save, print and grid-menu
''' hooks on this page the same way as on others; several interface members have empty bodies here.
''' </summary>
Public Class CustomerDownPaymentTabPage
    Implements TabPageInterface

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Does nothing until the grid's window handle exists, so date-picker or checkbox events
        ' that fire before the grid is shown run no query.
        If GridControl1.IsHandleCreated Then
            ' Status-bar loading and ready messages are skipped while IsInitializing is set.
            If Not IsInitializing Then SetStatusLoading()
            Dim WhereFilter As String = ""
            ' The role's customer filter method picks the opening clause: by details uses
            ' SQL.CustomerIn, by category uses SQL.CustomerTypeIn, and any other method leaves
            ' WhereFilter empty.
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                WhereFilter = " WHERE " + SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                WhereFilter = " WHERE " + SQL.CustomerTypeIn
            End If
            If DateCheckBox.Checked Then
                ' PutAndOrWhere receives the current filter and the date-range condition; both
                ' picker values are cut to yyyy-MM-dd text with no time part, and both bounds use
                ' inclusive comparisons.
                WhereFilter = PutAndOrWhere(WhereFilter, DbTable.CustomerDownPayment & "." & DbColumns.DownPaymentDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.CustomerDownPayment & "." & DbColumns.DownPaymentDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            End If
            ' The ORDER BY is appended after any WHERE text, so the newest down-payment dates come
            ' first; the whole string is passed as the tail of the select.
            WhereFilter &= " ORDER BY " + DbColumns.DownPaymentDate + " desc"
            ' The result becomes the grid's data source as is, which is why the row handling
            ' elsewhere on this page accepts DataRow, DataRowView and CustomerDownPayment rows
            ' alike.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.CustomerDownPaymentInherit, WhereFilter, False)

            ' Replacing the data source drops the view's filtered state, so the search text is
            ' applied again and the status-bar count is refreshed through SetInfo.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the tool strip in the main form's theme colour; Load calls it once.
    ''' </summary>
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub CustomerDownPaymentTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' Clears the info label and shows GridView1.DataRowCount, the number of data rows in the
        ' view, in the main form's status bar.
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the status bar, so it describes this page rather than
    ''' whichever page set it before.
    ''' </summary>
    Private Sub CustomerDownPaymenTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' When RefreshWhenQuickFilter is set, filtering reloads from the database, and RefreshData
    ''' applies QuickFilter at its end. Otherwise only the rows already in the grid are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Saving is done by BISGlobalFunction.Save; this page supplies only its grid and whether
        ' multi-select is on.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub CustomerDownPaymenTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Tool buttons follow the login role's rights for this module. Delete is hidden only when
        ' CanDelete returns AuthorizeType.None, while new and edit take the Boolean results of
        ' CanInsert and CanUpdate directly.
        If SQL.CanDelete(CInt(thisModule), ObjectTypes.Form) = AuthorizeType.None Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(CInt(thisModule), ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(CInt(thisModule), ObjectTypes.Form)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        ' Data is loaded before the layout step, so a restored layout or the default setup applies
        ' to columns that already exist. RenameColumn runs afterwards and formats only columns
        ' whose format type is still None, which keeps formats that came from a saved layout.
        RefreshData()

        AddColumn(GridView1)
        ' A saved layout file for this page takes priority; DefaultHideColumn, empty on this page,
        ' runs only when no file exists.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        RenameColumn(GridView1)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Enter runs the full Filter only when PressEnterToSearch is set; typing already filters
        ' through TextChanged.
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch AndAlso e.KeyChar = ChrW(Keys.Enter) Then Filter()
    End Sub

    Private Sub FilterMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' Filters the grid on every keystroke without a reload. Unlike QuickFilter, it does not
        ' update the status-bar count.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' Deletes down payments after access checks and a confirmation. IsFromKeyPress is True from
    ''' the Delete key, and then the focused row is used when no rows are selected; the toolbar path
    ''' uses only selected rows.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim Module1 As ModuleItemTypes = thisModule
        ' Both module access and delete rights are required; failing either shows the no-access
        ' message and deletes nothing.
        If Not SQL.HasModule(CInt(Module1), ObjectTypes.Form) Then
            MessageBox.ShowNoAccess()
        Else
            If SQL.CanDelete(CInt(Module1), ObjectTypes.Form) = AuthorizeType.None Then
                MessageBox.ShowNoAccess()
            Else
                ' An empty view ends the delete here without a prompt.
                If GridView1.DataRowCount = 0 Then Exit Sub
                ' The prompt appears only when a row is selected or focused, and No aborts the
                ' delete. When neither holds, no prompt is shown and the lists below stay empty,
                ' so nothing is deleted.
                If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
                    If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
                End If

                Dim isCommited As Boolean = False
                Dim AllIDsToBeDeleted As New List(Of Object)
                If IsFromKeyPress Then
                    ' Group rows are skipped in both branches, so only data rows are collected.
                    If GridView1.GetSelectedRows.Length > 0 Then
                        For Each x In GridView1.GetSelectedRows
                            If GridView1.IsGroupRow(x) Then

                            Else
                                AllIDsToBeDeleted.Add(GridView1.GetRow(x))
                            End If
                        Next
                    Else
                        If GridView1.GetFocusedRow IsNot Nothing Then AllIDsToBeDeleted.Add(GridView1.GetFocusedRow)
                    End If
                Else
                    For Each x In GridView1.GetSelectedRows
                        If Not GridView1.IsGroupRow(x) Then
                            AllIDsToBeDeleted.Add(GridView1.GetRow(x))
                        End If
                    Next
                End If

                ' Each collected row becomes a CustomerDownPayment: a DataRowView is unwrapped to
                ' its Row, a DataRow is mapped through DataRowToObject, and any other object is
                ' cast with CType, which throws if it is not a CustomerDownPayment.
                Dim NewListToBeDeleted As New List(Of ZENTAVIO.CustomerDownPayment)
                For Each obj In AllIDsToBeDeleted
                    If Not IsInitializing Then SetStatusLoading()
                    Dim objdevice As ZENTAVIO.CustomerDownPayment = Nothing
                    If TypeOf obj Is DataRowView Then
                        objdevice = DataRowToObject(Of ZENTAVIO.CustomerDownPayment)(CType(obj, DataRowView).Row)
                    ElseIf TypeOf obj Is DataRow Then
                        objdevice = DataRowToObject(Of ZENTAVIO.CustomerDownPayment)(CType(obj, DataRow))
                    Else
                        objdevice = CType(obj, ZENTAVIO.CustomerDownPayment)
                    End If
                    NewListToBeDeleted.Add(objdevice)
                Next
                If NewListToBeDeleted IsNot Nothing AndAlso NewListToBeDeleted.Count > 0 Then
                    ' All rows go to DeleteCustomerDPWithSP in one call. Only a True result
                    ' triggers the reload below; otherwise the grid keeps its current rows.
                    If SQL.DeleteCustomerDPWithSP(NewListToBeDeleted, Nothing, True) Then isCommited = True
                End If

                SetStatusReady()
                If isCommited Then RefreshData()
            End If
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Calls EditCustomerDownPaymentForm once for each selected data row and unselects that row
    ''' afterwards, so three selected rows lead to three calls. Group rows are passed over.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each x In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(x) Then

            Else
                EditCustomerDownPaymentForm(GridView1.GetRow(x))
                GridView1.UnselectRow(x)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewCustomerDownPayment()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    ''' <summary>
    ''' AccHis holds the row last converted by RowcellRightClick and stays set after the menu
    ''' closes. The three history menu items act on it and do nothing while it is Nothing.
    ''' </summary>
    Dim AccHis As ZENTAVIO.CustomerDownPayment = Nothing

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles HistoryToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            DataCustomerDPHistory(AccHis)
        End If
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub HistoryPenggunanDPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryPenggunanDPToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            DataCustomerPenggunaDP(AccHis)
        End If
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
    ''' One cell-click event feeds both handlers. RowCellDoubleClick acts only on a left button with
    ''' Clicks = 2, and RowcellRightClick acts only on the right button, so at most one of them does
    ''' anything for a given click.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' The Delete key passes True, so the focused row is used when no rows are selected.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Builds a column-menu item whose Tag carries the target column. The three freeze captions map
    ''' to their own handlers, and any other caption, such as the rename caption, gets RenameHeader.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menu As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                menu = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                menu = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                menu = New DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                menu = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        menu.Tag = Column
        Return menu
    End Function

    ''' <summary>
    ''' The freeze and unfreeze handlers ignore any sender that is not a DXMenuItem and read the
    ''' column back from the Tag set when the item was built.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(menu.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(menu.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(menu.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, column)
        End If
    End Sub


    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' GridViewPopupMenuShowing builds format items only for DateTime, Integer, Decimal and Byte
    ''' columns, the same types that FormatColumn maps to a format type.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menu As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        menu.Tag = Column
        Return menu
    End Function

    ''' <summary>
    ''' Extends only the column-header menu, and only when a column was hit. It always adds the
    ''' rename, change-type and add-column items, adds a remove item only for unbound-expression
    ''' columns and a format item only for DateTime, Integer, Decimal or Byte columns. It then adds
    ''' either unfreeze, when the column is fixed left or right, or both freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim hitInfo As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)
            If hitInfo.Column IsNot Nothing Then
                hitInfo.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, hitInfo.Column))

                Dim menu As DXMenuItem = New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                menu.Tag = hitInfo.Column
                hitInfo.Items.Add(menu)
                hitInfo.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, hitInfo.Column))

                If BISGlobalFunction.IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If

                If hitInfo.Column.ColumnType Is GetType(DateTime) Or hitInfo.Column.ColumnType Is GetType(Integer) Or hitInfo.Column.ColumnType Is GetType(Decimal) Or hitInfo.Column.ColumnType Is GetType(Byte) Then
                    hitInfo.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, hitInfo.Column))
                End If
                If hitInfo.Column.Fixed = FixedStyle.Left Or hitInfo.Column.Fixed = FixedStyle.Right Then
                    hitInfo.Items.Add(CreateDXMenuItem(unFreezeCaption, hitInfo.Column))
                Else
                    hitInfo.Items.Add(CreateDXMenuItem(freezeLeftCaption, hitInfo.Column))
                    hitInfo.Items.Add(CreateDXMenuItem(freezeRightCaption, hitInfo.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the shared routine changes the column type, the data is loaded again through
    ''' RefreshData.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column carried in the menu item's Tag from GridView1; a Tag of Nothing leaves
    ''' the grid unchanged.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim hiInfo As GridColumn = CType(menu.Tag, GridColumn)
            If hiInfo IsNot Nothing Then
                GridView1.Columns.Remove(hiInfo)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menu As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        menu.Tag = Column
        Return menu
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menu As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        menu.Tag = Column
        Return menu
    End Function

    ''' <summary>
    ''' Passes the column from the menu item's Tag to BISGlobalFunction.AddUnboundColumn.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(menu.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    ''' <summary>
    ''' Gets a format string from FormatColumnResult and picks the format type from the column's
    ''' data type. DateTime gives FormatType.DateTime, Integer, Decimal or Byte give Numeric, and
    ''' any other type stays None. Unlike RenameHeader, an empty result is applied as is.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(menu.Tag, GridColumn)
            Dim result As String = FormatColumnResult(column)
            Dim newFormatType As FormatType = FormatType.None
            If column.ColumnType Is GetType(DateTime) Then
                newFormatType = FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                newFormatType = FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = newFormatType
            column.DisplayFormat.FormatString = result
            ' The string is also written through GridView1's column of the same field name.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    ''' <summary>
    ''' The same file is read in Load and written by SaveLayout. The path is LayoutFolder joined to
    ''' the file name with plain concatenation, so LayoutFolder must end with a path separator.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder + "CustomerDownPaymentTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Sets display formats, not captions. TotalDP and DPLeft get a numeric currency format and
    ''' DownPaymentDate gets the date format, each only when the column exists and its format type
    ''' is still None.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.TotalDP) IsNot Nothing Then
            If grid.Columns(DbColumns.TotalDP).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.TotalDP).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.TotalDP).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.DPLeft) IsNot Nothing Then
            If grid.Columns(DbColumns.DPLeft).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.DPLeft).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.DPLeft).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.CurrencyFormat
            End If
        End If

        If grid.Columns(DbColumns.DownPaymentDate) IsNot Nothing Then
            If grid.Columns(DbColumns.DownPaymentDate).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.DownPaymentDate).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(DbColumns.DownPaymentDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
            End If
        End If
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only result keeps the old caption. Otherwise the caption is written to
    ''' the tagged column and to GridView1's column of the same field name.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(menu.Tag, GridColumn)
            Dim result As String = BISGlobalFunction.RenameColumnResult(column)
            If result.Trim() <> "" Then
                column.Caption = result
                GridView1.Columns(column.FieldName).Caption = result
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the focused row rather than the row given by e.RowHandle.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow
                EditCustomerDownPaymentForm(row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts the focused row the same three ways as DeleteObject, but through
    ''' SQL.ConvertToObject, and stores it in AccHis. The context menu opens at the click location
    ''' only when that gives an object.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim myobj As Object = GridView1.GetFocusedRow
            If TypeOf myobj Is DataRow Then
                Dim GetSelectedDataRow = CType(myobj, DataRow)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.CustomerDownPayment)(GetSelectedDataRow)
            ElseIf TypeOf myobj Is DataRowView Then
                Dim GetSelectedDataRow = CType(myobj, DataRowView)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.CustomerDownPayment)(GetSelectedDataRow.Row)
            Else
                AccHis = CType(myobj, ZENTAVIO.CustomerDownPayment)
            End If
            If AccHis IsNot Nothing Then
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
    ''' Passes the checkbox state with the grid to MainForm.SelectAll.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Module used for every permission check on this page, both in Load and in DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.CustomerDownPayment
        End Get
    End Property

    ''' <summary>
    ''' Runs on each KeyDown in the grid; the key is passed to BISGlobalFunction.SelectCellBySpace.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Each picker change reloads at once; RefreshData ignores the dates unless DateCheckBox is
    ''' checked.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' Checking the box enables both pickers and reloads with the date range; unchecking disables
    ''' them and reloads without it.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected down payments. An empty selection exits at once, group rows are skipped,
    ''' and each row is converted as in RowcellRightClick before the list goes to ImportForm2 in
    ''' CopyCustomerDP mode.
    ''' </summary>
    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        Dim SelectedList As New List(Of Object)
        For Each i In GridView1.GetSelectedRows
            Dim row As Object
            If GridView1.IsGroupRow(i) Then Continue For
            row = GridView1.GetRow(i)
            If TypeOf row Is DataRow Then
                Dim selectedcustomer = CType(row, DataRow)
                SelectedList.Add(SQL.ConvertToObject(Of ZENTAVIO.CustomerDownPayment)(selectedcustomer))
            ElseIf TypeOf row Is DataRowView Then
                Dim selectedcustomer = CType(row, DataRowView)
                SelectedList.Add(SQL.ConvertToObject(Of ZENTAVIO.CustomerDownPayment)(selectedcustomer.Row))
            Else
                SelectedList.Add(CType(row, ZENTAVIO.CustomerDownPayment))
            End If
        Next

        Dim frm As New ImportForm2
        frm.SelectedObject = SelectedList
        frm.ImportType = ImportForm2.Type.CopyCustomerDP
        ' The selection is cleared only when the dialog returns OK, and the form is disposed in
        ' either case.
        If frm.ShowDialog() = DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        frm.Dispose()
    End Sub

End Class
