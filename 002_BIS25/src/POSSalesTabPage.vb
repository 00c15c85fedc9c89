' Shows point-of-sale sales in a DevExpress grid and lets the user create, edit, delete, export,
' copy, print, void and view the change history of selected sales. RefreshData is the only place
' rows are loaded: it builds a where clause from the login role's customer filter and an optional
' date range, rebinds the grid, then reapplies the text quick filter and updates the status bar
' count. On load the saved XML layout is restored if the file exists; otherwise the default date
' and money display formats are applied. A right-click stores the clicked sale in _PosSales, and
' the void and history menu items act on that stored sale. Column header menus gain rename,
' retype, unbound-column, format and freeze items, and each item carries its target column in its
' Tag.
Imports IxroRel
Imports IxroRel.Control.MultiType
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils.Menu
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq
Imports IxroRel.Validations
Imports IxroRel.Control

Public Class POSSalesTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Does nothing until the grid control has a window handle, so calls that arrive before the
    ''' grid exists leave the data source untouched and do not touch the status bar.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' The loading and ready status calls are skipped while IsInitializing is true; the
            ' data is still reloaded.
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' The where text starts empty and the role adds at most one customer restriction.
            ' FilterByDetails gives " where " followed by SQL.CustomerIn, FilterByCategory gives "
            ' where " followed by SQL.CustomerTypeIn, and any other method leaves it empty, so all
            ' customers are loaded.
            Dim where As String = ""
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                where = " where " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                where = " where " & SQL.CustomerTypeIn
            End If
            ' When the date box is checked, only the date part of each picker is used, formatted
            ' as yyyy-MM-dd and quoted. The range is inclusive at both ends (>= from and <=
            ' until), and it is handed to PutAndOrWhere together with any customer restriction
            ' already in where.
            If DateCheckBox.Checked = True Then
                where = GlobalModule.PutAndOrWhere(where, DbColumns.SalesDate & ">='" + FromDateTimePicker.Value.ToString("yyyy-MM-dd") + "' AND " & DbColumns.SalesDate & "<='" + UntilDateTimePicker.Value.ToString("yyyy-MM-dd") + "'")
            End If
            ' The whole data source is replaced on every refresh. QuickFilter runs right after so
            ' the text typed in the filter box still applies to the new rows and the count label
            ' matches them.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.POSSalesInherit, where, False)
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands the grid and its multi-select state to the shared save helper; this tab adds no logic
    ''' of its own.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Opens one edit form per selected data row and skips group rows. Each row is unselected once
    ''' its form is opened, so rows already handled drop out of the selection.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each RowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) Then
            Else
                BISGlobalFunction.EditPOSSalesForm(GridView1.GetRow(RowHandle))
                GridView1.UnselectRow(RowHandle)
            End If
        Next
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' The tab page disposes itself when its form closes.
    ''' </summary>
    Private Sub POSSalesTabPage_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both rewrite the main form's status labels, so the shared count label
    ''' shows this tab's rows whenever the user returns to it.
    ''' </summary>
    Private Sub POSSalesTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Sale from the most recent right-click on a row. RowcellRightClick sets it, and the void and
    ''' history menu items read it. It is Nothing if the right-clicked row could not be turned into
    ''' a POSSales.
    ''' </summary>
    Dim _PosSales As POSSales = Nothing

    ''' <summary>
    ''' The order matters here. Data is bound before the layout step so the data source's columns
    ''' exist when the saved layout is restored or when RenameColumn looks columns up by field name.
    ''' </summary>
    Private Sub POSSalesTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetButtonBackColor()
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        ExportToolStripButton.Image = GetSysImage(SysFileName.EksportPOS)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file replaces the defaults entirely: DefaultHideColumn and RenameColumn
        ' run only when no layout file exists. The view and toolbar settings and
        ' setDefaultGridview are applied in both cases.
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

    ''' <summary>
    ''' The RefreshWhenQuickFilter setting chooses between reloading from the database (RefreshData
    ''' itself ends with QuickFilter) and filtering only the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' SetInfo runs after the filter so the count shown is the number of rows left after filtering.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' DataRowCount counts data rows only, not group rows; the info label is cleared because this
    ''' tab puts nothing there.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, only the Enter key starts a filter. With it off, the TextChanged
    ''' handler below filters on every edit. The two handlers check the same setting in opposite
    ''' senses, so exactly one of them acts.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is attached to FilterMultiTypeTextBox.TextChanged.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewPOSSales()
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
    ''' The checks run in order and each can end the call: module access, then a delete right other
    ''' than None, then an empty grid, then the confirmation prompt. thisModule supplies the module
    ''' for both rights checks.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes._Module) Then MessageBox.ShowNoAccess() : Exit Sub
        If SQL.CanDelete(thisModule, ObjectTypes._Module) = AuthorizeType.None Then MessageBox.ShowNoAccess() : Exit Sub
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The prompt appears if any row is selected or a row has focus; answering No ends the call
        ' before anything is collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If
        ' Success becomes true as soon as one delete succeeds, so with three rows where one fails,
        ' that one failure is reported by its sale number and the success message and refresh
        ' still follow for the others.
        Dim Success As Boolean = False
        Dim Produks As New List(Of Object)
        ' From the Delete key, the selected rows are used, or the focused row when nothing is
        ' selected. From the toolbar button, only selected rows are used. Group rows are skipped
        ' on both paths.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each RowHandle As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(RowHandle) Then
                    Else
                        Produks.Add(GridView1.GetRow(RowHandle))
                    End If
                Next
            ElseIf GridView1.GetFocusedRow IsNot Nothing Then
                Produks.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each RowHandle As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(RowHandle) Then
                    Produks.Add(GridView1.GetRow(RowHandle))
                End If
            Next
        End If
        ' Each row becomes a POSSales: a DataRowView through its underlying Row, a DataRow
        ' directly, and anything else is taken to be a POSSales already.
        For Each o As Object In Produks
            If Not IsInitializing Then SetStatusLoading()
            Dim Sales As POSSales = Nothing
            If TypeOf o Is DataRowView Then
                Sales = DataRowToObject(Of POSSales)(CType(o, DataRowView).Row)
            ElseIf TypeOf o Is DataRow Then
                Sales = DataRowToObject(Of POSSales)(CType(o, DataRow))
            Else
                Sales = o
            End If
            ' A failed delete resets the status and shows the sale number, then the loop carries
            ' on with the next row instead of stopping.
            If SQL.DeletePOSSales(Sales, Nothing, New List(Of RefProcess), Nothing, True, Nothing) Then
                Success = True
            Else
                SetStatusReady()
                MessageBox.ShowDeleteFailed(Sales.SalesNo)
            End If
        Next
        ' The grid is reloaded only when at least one delete succeeded; if every delete failed,
        ' the rows stay as they were.
        SetStatusReady()
        If Success Then
            MessageBox.ShowDeleteSuccess()
            RefreshData()
        End If
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Private Sub SetVoidToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetVoidToolStripMenuItem.Click
        ' Voiding needs a right-clicked sale and the Set Void POS Sales right, not the delete or
        ' edit rights. Cancelling the remark dialog or answering No leaves the sale untouched. The
        ' remark is trimmed before it is saved.
        If _PosSales IsNot Nothing Then
            ' The right is checked after the right-click target is known. Without it the user gets
            ' the no-access message and no dialog is shown.
            If SQL.HasOtherModule(OtherModuleItemTypes.SetVoidPOSSales, ObjectTypes._Module) Then
                Dim f As New RemarksForm
                ' The remarks form is disposed after this block whatever the dialog or
                ' confirmation result.
                If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If MsgBox("Apakah anda yakin?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle) = MsgBoxResult.Yes Then
                        ' The success message appears only when SetPOSSalesToVoid returns True; a
                        ' False result shows nothing.
                        If SQL.SetPOSSalesToVoid(_PosSales, f.RemarksMultiTypeTextBox.Text.Trim, True) Then
                            MsgBox("POS Sales No " & _PosSales.SalesNo & " void.", MsgBoxStyle.Information, MessageboxTitle)
                        End If
                    End If
                End If
                f.Dispose()
            Else
                MessageBox.ShowNoAccess()
            End If
        End If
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
    ''' Every cell click is passed to both handlers. Each handler checks its own mouse button and
    ''' click count, so at most one of them acts.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Delete is handled on KeyUp and passes True, so the focused row can be deleted even when no
    ''' row is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' No extra columns are defined for this list, so the Load call to this member changes nothing.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption picks the click handler. The three freeze captions map to their handlers, and
    ''' any other caption, including the rename caption used in the column menu, gets RenameHeader.
    ''' The column goes into Tag so the handler knows which column to act on.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim DXMenuItem1 As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                DXMenuItem1 = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                DXMenuItem1 = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                DXMenuItem1 = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                DXMenuItem1 = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        DXMenuItem1.Tag = Column
        Return DXMenuItem1
    End Function

    ''' <summary>
    ''' The freeze and unfreeze handlers ignore senders that are not DXMenuItem and read the target
    ''' column from the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim dxMenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(dxMenuItem.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim dxMenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(dxMenuItem.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim dxMenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(dxMenuItem.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    ''' <summary>
    ''' Neither cell drawing nor custom summaries are changed for this list.
    ''' </summary>
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    ''' <summary>
    ''' No columns are hidden by default, so a first run without a layout file shows every bound
    ''' column.
    ''' </summary>
    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    ''' <summary>
    ''' Every format item runs FormatColumn, with the column carried in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim DXMenuItem1 As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        DXMenuItem1.Tag = Column
        Return DXMenuItem1
    End Function

    ''' <summary>
    ''' Items are added only to column header menus that belong to a column, not to row or footer
    ''' menus.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If menu.Column IsNot Nothing Then
                menu.Items.Add(Me.CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                Dim column As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                column.Tag = menu.Column
                menu.Items.Add(column)
                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                ' The remove item appears only for columns that IsFieldUnboundExpression reports
                ' as unbound expressions.
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ' The format item is offered only for Date, Integer, Decimal and Byte columns, the
                ' same types for which FormatColumn sets a DateTime or Numeric format type.
                If menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(Me.CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If
                ' A column fixed left or right gets only Unfreeze; an unfixed column gets both
                ' freeze choices.
                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(Me.CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(Me.CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(Me.CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the column type is changed, the data is reloaded so the grid rebinds with the new
    ''' type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        Call RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from GridView1 only when the Tag holds a column; otherwise nothing
    ''' happens.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim dxMenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(dxMenuItem.Tag, GridColumn)
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Its click handler is RemoveField, with the column carried in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim DXMenuItem1 As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        DXMenuItem1.Tag = Column
        Return DXMenuItem1
    End Function


    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim DXMenuItem1 As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        DXMenuItem1.Tag = Column
        Return DXMenuItem1
    End Function

    ''' <summary>
    ''' Reads the column from the menu item's Tag and passes only that column to the shared helper.
    ''' </summary>
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim dxMenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(dxMenuItem.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' The format string comes from FormatColumnResult. The type is DateTime for Date, Numeric for
    ''' Integer, Decimal and Byte, and otherwise stays at the enum's default, which is
    ''' FormatType.None.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim dxMenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(dxMenuItem.Tag, GridColumn)
            Dim FormatResult As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim FormatType1 As DevExpress.Utils.FormatType = Nothing

            If Column.ColumnType Is GetType(Date) Then
                FormatType1 = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                FormatType1 = DevExpress.Utils.FormatType.Numeric
            Else
            End If
            Column.DisplayFormat.FormatType = FormatType1
            Column.DisplayFormat.FormatString = FormatResult
            ' The format string is also set through the view's column lookup by field name, which
            ' reaches the same column when the menu was opened on GridView1.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = FormatResult
        End If
    End Sub


    ''' <summary>
    ''' A fixed file name under LayoutFolder. Load checks whether it exists, and SaveLayout writes
    ''' to it.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "POSSalesTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Despite its name, this method only sets display formats. Columns missing from the grid are
    ''' skipped by their Nothing checks. Money columns get CurrencyFormat, SalesDate gets
    ''' DateFormat, VoidOn gets LongDateFormat, and the time-stamp columns get LongDateTimeFormat.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

        ' SalesDate, VoidOn, GrandTotal, TotalPaid and SubTotal are formatted only while their
        ' format type is still None, so a format already set on them is kept.
        If grid.Columns.Item(DbColumns.SalesDate) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.SalesDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.SalesDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.SalesDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns.Item(DbColumns.VoidOn) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.VoidOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.VoidOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.VoidOn).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If
        If grid.Columns.Item(DbColumns.GrandTotal) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.GrandTotal).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns.Item(DbColumns.TotalPaid) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.TotalPaid).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.TotalPaid).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.TotalPaid).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns.Item(DbColumns.SubTotal) IsNot Nothing Then
            If grid.Columns.Item(DbColumns.SubTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.SubTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.SubTotal).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        ' From MustPay onward the format is written unconditionally and replaces any existing
        ' format on these columns.
        If grid.Columns.Item(DbColumns.MustPay) IsNot Nothing Then
            grid.Columns.Item(DbColumns.MustPay).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.MustPay).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.PaidAmount) IsNot Nothing Then
            grid.Columns.Item(DbColumns.PaidAmount).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.PaidAmount).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.DiscountValue) IsNot Nothing Then
            grid.Columns.Item(DbColumns.DiscountValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.DiscountValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.AdditionalDeliveryFee) IsNot Nothing Then
            grid.Columns.Item(DbColumns.AdditionalDeliveryFee).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.AdditionalDeliveryFee).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.Fee) IsNot Nothing Then
            grid.Columns.Item(DbColumns.Fee).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.Fee).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.MinimumCharge) IsNot Nothing Then
            grid.Columns.Item(DbColumns.MinimumCharge).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.MinimumCharge).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.Discount2) IsNot Nothing Then
            grid.Columns.Item(DbColumns.Discount2).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.Discount2).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.DeliveryCost) IsNot Nothing Then
            grid.Columns.Item(DbColumns.DeliveryCost).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.DeliveryCost).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.DeliveryCostTaxValue) IsNot Nothing Then
            grid.Columns.Item(DbColumns.DeliveryCostTaxValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.DeliveryCostTaxValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.ServiceTaxValue) IsNot Nothing Then
            grid.Columns.Item(DbColumns.ServiceTaxValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.ServiceTaxValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.FeePerKM) IsNot Nothing Then
            grid.Columns.Item(DbColumns.FeePerKM).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.FeePerKM).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.MultiPaymentIsDiscountTotal) IsNot Nothing Then
            grid.Columns.Item(DbColumns.MultiPaymentIsDiscountTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.MultiPaymentIsDiscountTotal).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.MultiPaymentPaymentDiscount) IsNot Nothing Then
            grid.Columns.Item(DbColumns.MultiPaymentPaymentDiscount).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.MultiPaymentPaymentDiscount).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.MultiPaymentTotalDiscount) IsNot Nothing Then
            grid.Columns.Item(DbColumns.MultiPaymentTotalDiscount).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.MultiPaymentTotalDiscount).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.ActualFee) IsNot Nothing Then
            grid.Columns.Item(DbColumns.ActualFee).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.ActualFee).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.TotalOtherPaid) IsNot Nothing Then
            grid.Columns.Item(DbColumns.TotalOtherPaid).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.TotalOtherPaid).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        ' Date-in, date-out, cashier, created and updated times use the long date-time format, so
        ' their time of day is shown along with the date.
        If grid.Columns.Item(DbColumns.DateIn) IsNot Nothing Then
            grid.Columns.Item(DbColumns.DateIn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns.Item(DbColumns.DateIn).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
        End If
        If grid.Columns.Item(DbColumns.DateOut) IsNot Nothing Then
            grid.Columns.Item(DbColumns.DateOut).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns.Item(DbColumns.DateOut).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
        End If
        If grid.Columns.Item(DbColumns.EstimatedDateOut) IsNot Nothing Then
            grid.Columns.Item(DbColumns.EstimatedDateOut).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns.Item(DbColumns.EstimatedDateOut).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
        End If
        If grid.Columns.Item(DbColumns.FeeValue) IsNot Nothing Then
            grid.Columns.Item(DbColumns.FeeValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.FeeValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.ActualFeeValue) IsNot Nothing Then
            grid.Columns.Item(DbColumns.ActualFeeValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.ActualFeeValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.TaxValue) IsNot Nothing Then
            grid.Columns.Item(DbColumns.TaxValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.TaxValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.ChangeAmount) IsNot Nothing Then
            grid.Columns.Item(DbColumns.ChangeAmount).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.ChangeAmount).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.TotalOtherFeeValue) IsNot Nothing Then
            grid.Columns.Item(DbColumns.TotalOtherFeeValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns.Item(DbColumns.TotalOtherFeeValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If grid.Columns.Item(DbColumns.CashierOn) IsNot Nothing Then
            grid.Columns.Item(DbColumns.CashierOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns.Item(DbColumns.CashierOn).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
        End If
        If grid.Columns.Item(DbColumns.CreatedOn) IsNot Nothing Then
            grid.Columns.Item(DbColumns.CreatedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns.Item(DbColumns.CreatedOn).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
        End If
        If grid.Columns.Item(DbColumns.UpdateOn) IsNot Nothing Then
            grid.Columns.Item(DbColumns.UpdateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns.Item(DbColumns.UpdateOn).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
        End If

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer from RenameColumnResult leaves the caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim dxMenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(dxMenuItem.Tag, GridColumn)
            Dim RenameResult As String = BISGlobalFunction.RenameColumnResult(Column)
            If RenameResult.Trim <> "" Then
                Column.Caption = RenameResult
                GridView1.Columns(Column.FieldName).Caption = RenameResult
            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs on every cell click but acts only on a left-button double click, opening the edit form
    ''' for the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim o As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditPOSSalesForm(o)
            End If
        End If
    End Sub


    ''' <summary>
    ''' _PosSales is cleared first, so a row that cannot be converted never leaves an earlier sale
    ''' behind for the void or history items.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim o As Object = GridView1.GetFocusedRow
            _PosSales = Nothing
            ' A POSSales row is used as is; DataRowView and DataRow rows are converted with
            ' SQL.ConvertToObject.
            If TypeOf o Is POSSales Then
                _PosSales = o
            ElseIf TypeOf o Is DataRowView Then
                _PosSales = SQL.ConvertToObject(Of POSSales)(CType(o, DataRowView).Row)
            ElseIf TypeOf o Is DataRow Then
                _PosSales = SQL.ConvertToObject(Of POSSales)(CType(o, DataRow))
            End If
            ' The context menu opens at the click location, relative to GridControl1, only when a
            ' sale was obtained.
            If _PosSales IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub


    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' DeleteObject uses this module for its access and delete-right checks.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Query.ModuleItemTypes.POSSales
        End Get
    End Property

    ''' <summary>
    ''' Toggling the box enables or disables both pickers and reloads. Picker changes also reload
    ''' even while the box is unchecked; in that case the date range is not part of the query.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' Runs only when rows are selected. Group rows and rows that convert to Nothing are left out,
    ''' and the whole list goes to EksportPOSWithSP in a single call.
    ''' </summary>
    Private Sub ExportToolStripButton_Click(sender As Object, e As EventArgs) Handles ExportToolStripButton.Click
        If GridView1.SelectedRowsCount > 0 Then
            Dim l As New List(Of POSSales)
            For Each RowHandle As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(RowHandle) Then
                Else
                    Dim o As Object = GridView1.GetRow(RowHandle)
                    Dim Brg As POSSales = Nothing
                    If TypeOf o Is DataRowView Then
                        Brg = IxroRel.Linq.LinQDataset.DataRowToObject(Of POSSales)(CType(o, DataRowView).Row)
                    ElseIf TypeOf o Is DataRow Then
                        Brg = IxroRel.Linq.LinQDataset.DataRowToObject(Of POSSales)(CType(o, DataRow))
                    Else
                        Brg = CType(o, POSSales)
                    End If
                    If Brg IsNot Nothing Then
                        l.Add(Brg)
                    End If
                End If
            Next
            If SQL.EksportPOSWithSP(Nothing, Nothing, l) Then
                MessageBox.ShowEksportPOSSuccess()
            Else
                MessageBox.ShowEksportPOSFailed()
            End If
        End If
        ' The selection is cleared after every click, whether or not anything was exported.
        GridView1.ClearSelection()
    End Sub


    ''' <summary>
    ''' The grid's KeyDown is routed here, and SelectCellBySpace handles selection with the space
    ''' key.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the change history of the sale stored by the last right-click; if no sale was stored,
    ''' nothing happens.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If _PosSales IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(_PosSales)
        End If
    End Sub

    ''' <summary>
    ''' Each selected non-group row is converted to a POSSales the same way as in the right-click
    ''' handler and passed to ImportForm2 as POSSales. The selection is cleared only when that form
    ''' returns OK.
    ''' </summary>
    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        Dim l As New List(Of Object)
        For Each RowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) Then
            Else
                Dim r As Object = GridView1.GetRow(RowHandle)
                If TypeOf r Is DataRow Then
                    Dim drv As DataRow = r
                    l.Add(SQL.ConvertToObject(Of POSSales)(drv))
                ElseIf TypeOf r Is DataRowView Then
                    Dim drv As DataRowView = r
                    l.Add(SQL.ConvertToObject(Of POSSales)(drv.Row))
                Else
                    l.Add(CType(r, POSSales))
                End If
            End If
        Next
        Dim f As New ImportForm2
        f.SelectedObject = l
        f.ImportType = ImportForm2.Type.POSSales
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            GridView1.ClearSelection()
        End If
    End Sub
End Class
