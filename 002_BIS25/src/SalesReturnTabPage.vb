' Lists sales returns in a grid page that the main window drives through TabPageInterface, and
' lets the user reload, filter, edit, delete, print, copy and rearrange them. RefreshData builds a
' SQL criteria string from the login role's customer filter and the optional date range, binds the
' result to GridControl1, then reapplies the text quick filter and updates the shared status bar.
' Grid clicks and key presses route to the edit, delete and context-menu paths, and column header
' menus get rename, type, format, unbound-column and freeze items. A right-click stores the
' clicked record in AccHis, which the history menu items read afterwards. On load, the data is
' bound before the saved layout is restored and the default formats are applied, so those steps
' find the bound columns.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Xml.Linq
Imports BIS25.GlobalModule

Public Class SalesReturnTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Record behind the last right-click that opened the context menu; both history menu items
    ''' read it. It stays Nothing until the first right-click, so those items do nothing before
    ''' then.
    ''' </summary>
    Private AccHis As SalesReturn = Nothing
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' Group rows are skipped because they carry no record. Each opened row is unselected, so
        ' calling this again does not reopen the same records.
        For Each selectedRow As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(selectedRow) Then

            Else
                BISGlobalFunction.EditSalesReturnForm(GridView1.GetRow(selectedRow))
                GridView1.UnselectRow(selectedRow)
            End If
        Next
    End Sub
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Nothing is loaded until the grid has a window handle. The loading status is skipped
        ' while IsInitializing is set, but the ready status is still set at the end.
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            Dim criteria As String = ""
            ' The role's customer filter method picks the base condition. With neither method the
            ' criteria starts empty, so the string passed on below is either empty or begins with
            ' " where ".
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                'Filter Customer Gudang Peserta
                criteria = " where " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                'Filter Customer type
                criteria = " where " & SQL.CustomerTypeIn
            End If
            If DateCheckBox.Checked Then
                ' Both bounds are formatted as yyyy-MM-dd, and both comparisons are inclusive.
                ' PutAndOrWhere receives the criteria in whichever shape the role filter left it.
                criteria = PutAndOrWhere(criteria, "" & DbTable.SalesReturn & "." & DbColumns.SalesReturnDate & " >='" & _
                            FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & _
                            "" & DbTable.SalesReturn & "." & DbColumns.SalesReturnDate & " <= '" & _
                            UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            End If
            ' The ORDER BY is always appended last, so for a role with no customer filter and the
            ' date box unchecked the criteria is only " ORDER BY <date column> desc", and the
            ' newest returns come first.
            criteria = criteria & " ORDER BY " & DbColumns.SalesReturnDate & " desc"
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SalesReturnInherit, criteria, False)
            ' The text box filter is reapplied to the freshly bound rows, which also refreshes the
            ' row count in the status bar.
            QuickFilter()
            SetStatusReady()
        End If
    End Sub
    Public Sub Filter() Implements TabPageInterface.Filter
        ' The user setting decides whether filtering reloads from the database first or only
        ' filters the rows already loaded in the grid.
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
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts data rows that pass the current filter, not group rows, so after a
        ' quick filter it shows the visible number of returns.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub PurchaseReturnTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ColumnVisibilityToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.ColumnVisibility)
        ' Delete is hidden only when the delete right is None. New and Edit follow the boolean
        ' results of CanInsert and CanUpdate directly.
        If GlobalModule.SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(thisModule, ObjectTypes.Form)
        SetButtonBackColor()
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.CopyTo)
        ' The data is bound here so that the columns exist before the layout is restored and the
        ' formats are applied below.
        RefreshData()
        AddColumn(GridView1)
        ' These DevExpress layout options keep data source columns that are missing from the saved
        ' layout file, and keep columns that the file lacks, when the layout is restored.
        GridView1.OptionsLayout.Columns.AddNewColumns = True
        GridView1.OptionsLayout.Columns.RemoveOldColumns = False
        ' With no saved layout file the default hidden-column rule applies instead, and here
        ' DefaultHideColumn is empty.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        ' This runs after the layout restore. RenameColumn only sets a format where the type is
        ' still None, so formats saved in the layout win.
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Private Sub purchaseReturnTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub purchaseReturnTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' Focus and activation both refresh the shared status bar, so it shows this page's count
        ' again after another page has changed it.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewSalesReturn()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub
    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress

        ' Exactly one path filters, depending on PressEnterToSearch: this Enter handler when the
        ' setting is on, or the TextChanged handler below on every edit when it is off.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                ' Handle the Enter keypress here.
                Filter()
            End If
        End If
    End Sub
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' A user without the module gets the same no-access message as one whose delete right is
        ' None.
        If Not SQL.HasModule(thisModule, ObjectTypes.Form) Then
            MessageBox.ShowNoAccess()
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
        Else
            ' An empty grid returns before any prompt is shown.
            If GridView1.DataRowCount = 0 Then
                Return
            End If
            ' The prompt is shown when any row is selected or a row has focus, and answering No
            ' ends the delete.
            If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
                If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            Dim IsSuccesfullyDeleted As Boolean = False
            Dim listSelectedData As New List(Of Object)
            ' From the Delete key, the focused row is used when nothing is selected, so pressing
            ' Delete on one highlighted row deletes that row. From the button, only selected
            ' non-group rows are collected, so a focused but unselected row gives an empty list
            ' and no delete call follows.
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each selectedRow As Integer In GridView1.GetSelectedRows
                        If GridView1.IsGroupRow(selectedRow) Then

                        Else
                            listSelectedData.Add(GridView1.GetRow(selectedRow))
                        End If
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then listSelectedData.Add(GridView1.GetFocusedRow)
                End If
            Else
                For Each selectedRow As Integer In GridView1.GetSelectedRows
                    If Not GridView1.IsGroupRow(selectedRow) Then
                        listSelectedData.Add(GridView1.GetRow(selectedRow))
                    End If
                Next
            End If
            Dim listSalesReturn As New List(Of SalesReturn)
            ' Grid rows may arrive as DataRowView, DataRow or an already typed object, and each
            ' shape is turned into a SalesReturn before the delete call.
            For Each data As Object In listSelectedData
                SetStatusLoading()
                Dim obj As SalesReturn = Nothing
                If TypeOf data Is DataRowView Then
                    obj = IxroRel.Linq.LinQDataset.DataRowToObject(Of SalesReturn)(CType(data, DataRowView).Row)
                ElseIf TypeOf data Is DataRow Then
                    obj = IxroRel.Linq.LinQDataset.DataRowToObject(Of SalesReturn)(CType(data, DataRow))
                Else
                    obj = data
                End If
                listSalesReturn.Add(obj)
            Next
            If listSalesReturn IsNot Nothing Then
                If listSalesReturn.Count > 0 Then
                    Dim refProcessList As New List(Of RefProcess)
                    Dim logElement As XElement = Nothing
                    ' All collected returns go to the stored-procedure delete in one call, with a
                    ' fresh RefProcess list and no log element. The grid is reloaded only when
                    ' this call returns True.
                    If SQL.DeleteSalesReturnWithSP(listSalesReturn, Nothing, refProcessList, logElement, True) Then
                        IsSuccesfullyDeleted = True
                    End If
                End If
            End If
            SetStatusReady()
            If IsSuccesfullyDeleted Then
                RefreshData()
            End If
        End If
    End Sub
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' AccHis was set by the last right-click, and without one the menu item does nothing.
        If AccHis IsNot Nothing Then
            BISGlobalFunction.DataSalesReturnHistory(AccHis)
        End If
    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        ' The grid's multi-select flag is passed along, so saving can act on the selection when
        ' multi-select is on.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub ColumnVisibilityToolStripButton_Click(sender As Object, e As EventArgs) Handles ColumnVisibilityToolStripButton.Click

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

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers run on every cell click, and each checks the mouse button itself: left
        ' double-clicks edit, right clicks open the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' KeyUp is used for Delete. The true argument lets the focused row stand in for an empty
        ' selection.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dxItm As DXMenuItem = Nothing
        ' The caption chooses the click handler, and any caption other than the three freeze
        ' captions gets the rename handler. The column is kept in Tag so the shared handlers know
        ' which column was clicked.
        Select Case Caption
            Case freezeLeftCaption
                dxItm = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                dxItm = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                dxItm = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                dxItm = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        dxItm.Tag = Column
        Return dxItm
    End Function
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' Freeze, unfreeze and the other menu handlers below read the target column back from the
        ' menu item's Tag, which CreateDXMenuItem and the other builders set.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, col)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, col)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, col)
        End If
    End Sub
    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim dxItm As New DXMenuItem(Caption, AddressOf FormatColumn)
        dxItm.Tag = Column
        Return dxItm
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only to column header menus, and only when a column was hit.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim hi As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If hi.Column IsNot Nothing Then
                hi.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, hi.Column))
                Dim dxItmc As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                dxItmc.Tag = hi.Column
                hi.Items.Add(dxItmc)
                hi.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, hi.Column))
                ' The remove item appears only for columns built from an unbound expression.
                If BISGlobalFunction.IsFieldUnboundExpression(hi.Column) Then
                    hi.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, hi.Column))
                End If
                ' Formatting is offered only for Date, Integer, Decimal and Byte columns, the same
                ' types FormatColumn maps to a format type.
                If hi.Column.ColumnType Is GetType(Date) Or hi.Column.ColumnType Is GetType(Integer) Or hi.Column.ColumnType Is GetType(Decimal) Or hi.Column.ColumnType Is GetType(Byte) Then
                    hi.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, hi.Column))
                End If
                ' A column fixed on either side gets only unfreeze, and an unfixed column gets
                ' both freeze items.
                If hi.Column.Fixed = FixedStyle.Left Or hi.Column.Fixed = FixedStyle.Right Then
                    hi.Items.Add(CreateDXMenuItem(unFreezeCaption, hi.Column))
                Else
                    hi.Items.Add(CreateDXMenuItem(freezeLeftCaption, hi.Column))
                    hi.Items.Add(CreateDXMenuItem(freezeRightCaption, hi.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        ' The data is reloaded after the type change, so the grid is bound again.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, GridColumn)
            If col IsNot Nothing Then
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim dxItm As New DXMenuItem(Caption, AddressOf RemoveField)
        dxItm.Tag = Column
        Return dxItm
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dxItm As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        dxItm.Tag = Column
        Return dxItm
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub

    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, GridColumn)
            Dim result As String = BISGlobalFunction.FormatColumnResult(col)
            Dim frmttype As DevExpress.Utils.FormatType = FormatType.None
            ' Date columns get the DateTime format type, and Integer, Decimal or Byte columns get
            ' Numeric. Any other type keeps None, and the returned format string is still set.
            If col.ColumnType Is GetType(Date) Then
                frmttype = FormatType.DateTime
            ElseIf col.ColumnType Is GetType(Integer) Or col.ColumnType Is GetType(Decimal) Or col.ColumnType Is GetType(Byte) Then
                frmttype = FormatType.Numeric
            End If
            col.DisplayFormat.FormatType = frmttype
            col.DisplayFormat.FormatString = result
            ' The same string is also set on the view's column looked up by field name.
            GridView1.Columns(col.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The file name is appended with no separator, so LayoutFolder must already end with
            ' one. Saving and restoring both use this path, so they share one file.
            Return LayoutFolder & "SalesReturnTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        ' Each column gets a default format only if it exists in the grid and has no format type
        ' yet. The return date uses the short date setting, the validation time the long date
        ' setting, and the total the currency setting.
        If grid.Columns(DbColumns.SalesReturnDate) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesReturnDate).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.SalesReturnDate).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(DbColumns.SalesReturnDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns(DbColumns.ValidateOn) IsNot Nothing Then
            If grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If
        If grid.Columns(DbColumns.TotalReturn) IsNot Nothing Then
            If grid.Columns(DbColumns.TotalReturn).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.TotalReturn).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.TotalReturn).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, GridColumn)
            Dim result As String = BISGlobalFunction.RenameColumnResult(col)
            ' An empty or blank answer leaves the caption unchanged.
            If Not result.Trim = "" Then
                col.Caption = result
                GridView1.Columns(col.FieldName).Caption = result
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            ' Clicks is 2 only on the second click of a double-click, and the focused row is the
            ' one just clicked.
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditSalesReturnForm(obj)
            End If
        End If
    End Sub
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim temp As Object
            temp = GridView1.GetFocusedRow
            ' The focused row is turned into a SalesReturn whether it is a DataRow, a DataRowView
            ' or already typed. The result is kept in AccHis for the history menu items.
            If TypeOf temp Is DataRow Then
                Dim row As DataRow
                row = CType(temp, DataRow)
                AccHis = SQL.ConvertToObject(Of SalesReturn)(row)
            ElseIf TypeOf temp Is DataRowView Then
                Dim rowView As DataRowView
                rowView = CType(temp, DataRowView)
                AccHis = SQL.ConvertToObject(Of SalesReturn)(rowView.Row)
            Else
                AccHis = CType(temp, SalesReturn)
            End If
            ' The menu opens at the click point only when a record was found.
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

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.SalesReturn
        End Get
    End Property
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' KeyDown is passed on so the space key can change the selection of the current cell.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        ' Each change of either bound reloads at once. The pickers are disabled while the date box
        ' is unchecked, so this only happens with the filter on.
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the date filter is on, and toggling it reloads the
        ' data with or without the date condition.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(AccHis)
        End If
    End Sub

    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' With nothing selected, no dialog opens, so a focused row alone is not copied.
        If GridView1.SelectedRowsCount = 0 Then
            Exit Sub
        End If
        Dim invs As New List(Of Object)
        ' Selected non-group rows are converted to SalesReturn the same way as on right-click and
        ' passed to the import dialog as the records to copy.
        For Each selectedRow As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(selectedRow) Then

            Else
                Dim temp As Object = GridView1.GetRow(selectedRow)
                If TypeOf temp Is DataRow Then
                    Dim row As DataRow = CType(temp, DataRow)
                    invs.Add(SQL.ConvertToObject(Of SalesReturn)(row))
                ElseIf TypeOf temp Is DataRowView Then
                    Dim rowv As DataRowView = CType(temp, DataRowView)
                    invs.Add(SQL.ConvertToObject(Of SalesReturn)(rowv.Row))
                Else
                    invs.Add(CType(temp, SalesReturn))
                End If

            End If
        Next
        Dim lunasForm As New ImportForm2
        lunasForm.SelectedObject = invs
        lunasForm.ImportType = ImportForm2.Type.CopySalesReturn
        ' The selection is cleared only when the dialog returns OK. The dialog is disposed
        ' whatever the result.
        If lunasForm.ShowDialog = DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        lunasForm.Dispose()
    End Sub
End Class
