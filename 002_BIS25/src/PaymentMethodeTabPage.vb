' Shows the payment-method table in a DevExpress grid and lets the user filter, create, edit,
' delete, print and save the grid layout, with each action checked against this page's module
' permissions. RefreshData loads the whole table into GridControl1 and then runs QuickFilter,
' which applies the filter text and calls SetInfo to write the visible row count to the main
' form's status bar. On Load, buttons are hidden by permission and the data is loaded before a
' saved layout file is restored or default Fee formatting is applied. Column header menu items
' carry their GridColumn in Tag, and each click handler reads it back. A right-click stores the
' focused row in AccHis, which the history menu item later uses.
Imports System.Data.SqlClient
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.ClassDefinitions
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control
Imports vMessageBox = BIS25.MessageBox
Imports IxroRel.Linq
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Public Class PaymentMethodeTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Assigned only in RowcellRightClick and read only by the history menu handler, so it keeps
    ''' the last right-clicked row until the next right-click, even across refreshes.
    ''' </summary>
    Dim AccHis As PaymentMethod
    ''' <summary>
    ''' Does nothing until the grid's handle exists, so calls made before the control is shown are
    ''' dropped. The status bar shows loading and then ready only outside initialization.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Not GridControl1.IsHandleCreated Then Return
        If Not IsInitializing Then SetStatusLoading()
        ' Replacing DataSource discards the previous rows and any row selection, so the filter
        ' text is applied again on the next line.
        GridControl1.DataSource = SQL.SelectTable(Of PaymentMethod)()
        QuickFilter()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes the multi-select flag along with the view so the shared helper can tell how the
        ' rows are being selected.
        BISGlobalFunction.Save(GridView1,GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Skips group rows because they carry no data object, opens one edit form per selected data
    ''' row, and unselects each row after its form so a later call does not edit it again.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim selected() As Integer = GridView1.GetSelectedRows
        For Each rowHandle In selected
            If GridView1.IsGroupRow(rowHandle) Then Continue For
            BISGlobalFunction.EditPaymentMethodeForm(GridView1.GetRow(rowHandle))
            GridView1.UnselectRow(rowHandle)
        Next
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub CollectorTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the page once its form closes, so the instance must not be reused after
        ' closing.
        Me.Dispose()
    End Sub

    Private Sub MembersTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' GotFocus and Activated both refresh the status bar, so the shared labels show this
        ' page's count whenever it becomes current.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub MembersTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Delete is shown only when CanDelete returns exactly AuthorizeType.Y. New and Edit take
        ' the CanInsert and CanUpdate results straight into Visible.
        If Not SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.Y Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Form)

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        Call SetFormIcon(Me)
        SetButtonBackColor()
        ' Data is loaded before the layout step because RenameColumn looks up the Fee column by
        ' name in the grid.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence, so the default hiding and the Fee currency format
        ' are applied only when no layout has been saved yet.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        ' These shared settings run after the layout branch, so they apply whether or not a layout
        ' was restored.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' Either reloads from the database, and RefreshData then re-filters as well, or only
        ' re-filters the rows already loaded.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If

    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        ' SetInfo runs after the filter so the count reflects only rows that pass it.
        SetInfo()
    End Sub


    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""

        ' DataRowCount counts data rows after filtering and leaves out group rows. For example, 12
        ' matching rows show "Count: 12".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, only Enter (character 13) filters. With it off, the
        ' TextChanged handler below filters on every edit, so exactly one of the two paths is
        ' active.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If

    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub
    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Two checks run before any row is read: the user must have the module at all and must
        ' hold a delete right of exactly Y. Either failure shows the no-access message.
        If Not SQL.HasModule(thisModule, ObjectTypes.Form) Then
            vMessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Form) <> AuthorizeType.Y Then
            vMessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid exits silently, with no prompt.
        If GridView1.DataRowCount = 0 Then Exit Sub

        ' Or evaluates both operands. The prompt appears when anything is selected or focused, and
        ' answering No ends the call before any row is gathered.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If vMessageBox.ShowDeletePrompt = vbNo Then Exit Sub
        End If

        Dim HasChanged As Boolean = False
        Dim ObjList As New List(Of Object)
        ' The Delete key falls back to the focused row when nothing is selected, while the toolbar
        ' path gathers selected rows only. Group rows are skipped in both cases.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                Dim selected() As Integer = GridView1.GetSelectedRows
                For Each rowHandle In selected
                    If GridView1.IsGroupRow(rowHandle) Then Continue For
                    ObjList.Add(GridView1.GetRow(rowHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then ObjList.Add(GridView1.GetFocusedRow)
            End If


        Else
            Dim selected() As Integer = GridView1.GetSelectedRows
            For Each rowHandle In selected
                If GridView1.IsGroupRow(rowHandle) Then Continue For
                ObjList.Add(GridView1.GetRow(rowHandle))
            Next
        End If

        Dim list As New List(Of PaymentMethod)


        ' Rows may come back as DataRowView, DataRow or PaymentMethod depending on the data
        ' source, and each is converted to a PaymentMethod. The loading status is set once per
        ' row.
        For Each obj In ObjList
            If Not IsInitializing Then SetStatusLoading()
            Dim DevObj As PaymentMethod = Nothing
            If TypeOf obj Is DataRowView Then
                DevObj = LinQDataset.DataRowToObject(Of PaymentMethod)(DirectCast(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                DevObj = LinQDataset.DataRowToObject(Of PaymentMethod)(DirectCast(obj, DataRow))
            Else
                DevObj = DirectCast(obj, PaymentMethod)
            End If
            list.Add(DevObj)
        Next

        If list IsNot Nothing AndAlso list.Count > 0 Then
            ' Every gathered row goes to a single stored-procedure call, and a reload happens only
            ' if that call returns True.
            If SQL.DeletePaymentMethodeWithSP(list, Nothing, True) Then
                HasChanged = True
            End If
        End If


        ' Unlike RefreshData, this sets the status to ready even during initialization. The grid
        ' reloads only when something was deleted.
        SetStatusReady()
        If HasChanged Then
            RefreshData()
        End If
    End Sub


    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        Me.DeleteObject(False)
    End Sub


    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewPaymentMethode()
    End Sub
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Me.Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Me.Print()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        Me.SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers, and each one checks the mouse button and click
        ' count itself, so at most one of them acts.
        RowCellDoubleClick(e)
        RowcellRightClick(e)

    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp

        ' Handled on KeyUp with IsFromKeyPress True, so a focused row is deleted even when nothing
        ' is selected.
        If e.KeyCode = Keys.Delete Then
            Me.DeleteObject(True)
        End If
    End Sub
    Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' Maps the caption to a handler: the three freeze captions get the freeze handlers, and any
    ''' other caption falls through to RenameHeader. The column is put in Tag so the handler knows
    ''' which header the menu came from.
    ''' </summary>
    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        item.Tag = Column

        Return item
    End Function
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' Senders that are not DXMenuItem are ignored. The target column comes from the Tag set
        ' when the menu item was created.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, column)
        End If
    End Sub
    Sub CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As DevExpress.Utils.Menu.DXMenuItem
        item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        item.Tag = Column
        Return item
    End Function
    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus are extended, and a menu with no column (such as one opened on
        ' an empty header area) is left as it is.
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If menu.Column Is Nothing Then Return
            menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
            Dim item As DevExpress.Utils.Menu.DXMenuItem
            item = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
            item.Tag = menu.Column
            menu.Items.Add(item)
            menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
            ' The remove item appears only for columns the shared helper reports as
            ' unbound-expression fields.
            If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
            End If

            ' Format is offered only for Date, Integer, Decimal and Byte columns, the same types
            ' FormatColumn maps to a FormatType.
            If menu.Column.ColumnType = GetType(Date) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
            End If

            ' A column fixed to either side gets only Unfreeze, and any other column gets both
            ' freeze options.
            If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
            Else
                menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
            End If

        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        ' Reloads the data after the helper changes the column, so the rows are bound again under
        ' the new column setup.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then

            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)

            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' A menu item whose Tag holds no column removes nothing.
            If column IsNot Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As DevExpress.Utils.Menu.DXMenuItem
        item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        item.Tag = column
        Return item
    End Function
    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As DevExpress.Utils.Menu.DXMenuItem
        item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        item.Tag = column
        Return item
    End Function
    Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then

            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)

            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub
    Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then


            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)

            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' Date selects DateTime, Integer, Decimal and Byte select Numeric, and any other type
            ' keeps None. For example, a Decimal column ends up Numeric with the string the helper
            ' returned. FormatType is set only on the tagged column, while the string is also
            ' written to the GridView1 column found by FieldName.
            Dim str As String = BISGlobalFunction.FormatColumnResult(column)
            Dim type As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType = GetType(Date) Then
                type = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType = GetType(Integer) Or column.ColumnType = GetType(Decimal) Or column.ColumnType = GetType(Byte) Then
                type = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = type
            column.DisplayFormat.FormatString = str

            GridView1.Columns.Item(column.FieldName).DisplayFormat.FormatString = str
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The folder and file name are joined without a separator, so LayoutFolder must
            ' already end with one.
            Return GlobalModule.LayoutFolder & "PaymentMethodeTabPage.xml"
        End Get
    End Property
    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1,GridView1.IsMultiSelect)
    End Sub


    Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        ' Despite the name, this only formats the Fee column as a number using the configured
        ' currency format. It runs only when no saved layout exists.
        grid.Columns.Item(DbColumns.Fee).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        grid.Columns.Item(DbColumns.Fee).DisplayFormat.FormatString = MySettings.CurrencyFormat

    End Sub
    Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then


            Dim m As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)

            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(m.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim str As String = BISGlobalFunction.RenameColumnResult(column)
            ' A blank or whitespace-only result leaves the caption unchanged. Otherwise both the
            ' tagged column and the GridView1 column with the same FieldName get the new caption.
            If str.Trim <> "" Then
                column.Caption = str
                GridView1.Columns.Item(column.FieldName).Caption = str
            End If
        End If
    End Sub

    Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left-button double click opens the editor, and it opens for the focused row
        ' rather than the clicked cell's row.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Return
        If e.Clicks <> 2 Then Exit Sub
        Dim row As Object = GridView1.GetFocusedRow
        BISGlobalFunction.EditPaymentMethodeForm(row)
    End Sub

    Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        ' Converts the focused row to a PaymentMethod the same three ways DeleteObject does.
        ' AccHis is overwritten even when the result is Nothing, and the context menu opens at the
        ' click point only when a row was found.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim row As Object = GridView1.GetFocusedRow
            If TypeOf row Is DataRow Then
                Dim dr As DataRow = CType(row, DataRow)
                AccHis = SQL.ConvertToObject(Of PaymentMethod)(dr)
            ElseIf TypeOf row Is DataRowView Then
                Dim dr As DataRowView = CType(row, DataRowView)
                AccHis = SQL.ConvertToObject(Of PaymentMethod)(dr.Row)
            Else
                AccHis = CType(row, PaymentMethod)
            End If
            If AccHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If
    End Sub

    Sub RowStyle(ByVal sender As Object, ByVal e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' Hands the checkbox state to the main form, which selects or clears every row in this
        ' view.
        MainForm.SelectAll(SelectAllCheckbox.Checked, Me.GridView1)
    End Sub
    ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' This value keys every permission check in Load and DeleteObject.
            Return ModuleItemTypes.PaymentMethodeTabPage
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Each key press in the grid goes to the shared helper that toggles cell selection with
        ' the space bar.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub


    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Nothing happens until a row has been right-clicked. After that, the history shown is for
        ' the last right-clicked row, not necessarily the focused one.
        If AccHis Is Nothing Then Return
        DataLogHistory(AccHis)
    End Sub
End Class
