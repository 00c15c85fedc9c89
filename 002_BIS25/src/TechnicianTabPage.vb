' Shows technician records in a grid and lets the user create, edit, delete, print, save, filter,
' lay out columns and send SMS from a toolbar, a column header menu and a row context menu.
' RefreshData loads the rows into GridControl1. QuickFilter then narrows the view to the filter
' text, and SetInfo writes the resulting row count to the main form's status bar. The delete and
' bulk SMS actions collect the selected non-group rows and turn each one (a DataRowView, a DataRow
' or a Technician) into a Technician before passing them on. A right-click stores the focused
' row's Technician in AccHis, and the history and single SMS menu items read it from there, so
' those items act on the row that was right-clicked last.
Imports IxroRel.Control
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports IxroRel.Linq
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Helper
Imports DevExpress.Data
Imports DevExpress.Utils
Imports System.Web
Imports DevExpress.Utils.Menu
Imports System.Windows.Forms
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.CommonModule
Public Class TechnicianTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Technician taken from the most recently right-clicked row. Only RowcellRightClick assigns
    ''' it, so the history and single SMS menu items use whatever row was right-clicked last.
    ''' </summary>
    Private AccHis As Technician

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Calls made before the grid has a window handle do nothing, so no rows are bound until
        ' the handle exists.
        If Me.GridControl1.IsHandleCreated Then
            ' Status bar updates are skipped while IsInitializing is true; the Loading and Ready
            ' calls always come as a pair.
            If Not IsInitializing Then SetStatusLoading()
            ' Each call replaces the whole data source with a fresh result set, so any filter must
            ' be applied again afterwards.
            Me.GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.TechnicianInherit, "", False)
            ' Applies the current filter text to the newly bound rows and updates the count.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        ' Hands the grid to the shared save routine, together with whether it allows multi-select.
        BISGlobalFunction.Save(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub SalesmanTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the status bar, so it shows this page's count whenever the
    ''' user switches back to it.
    ''' </summary>
    Private Sub SalesmanTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, every filter reloads from the database, and RefreshData
        ' calls QuickFilter itself. Otherwise only the rows already loaded are filtered.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' SetInfo runs after the filter, so the count matches the rows left in the view.
        MainForm.QuickFilter(Me.GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' Clears info text that another page may have left, then writes the count; a view holding
        ' 12 data rows shows "Count: 12".
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & Me.GridView1.DataRowCount
    End Sub
    Private Sub SalesmanTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The Delete button is hidden only when CanDelete returns AuthorizeType.No. The New and
        ' Edit buttons take their visibility straight from CanInsert and CanUpdate.
        If SQL.CanDelete(thisModule, ObjectTypes.NA) = AuthorizeType.No Then
            Me.DeleteToolStripButton.Visible = False
        End If

        Me.NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.NA)
        Me.EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.NA)
        SetFormIcon(Me)
        Me.SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        Me.SendSMSToolStripButton.Image = GetSysImage(SysFileName.SendSMS)
        ' Data is bound before the layout steps, so the bound columns are there for RestoreLayout
        ' and RenameColumn to work on.
        RefreshData()
        AddColumn(Me.GridView1)
        ' A saved layout file takes the place of the defaults. The BirthDate date format from
        ' RenameColumn is applied only when no layout file exists.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(Me.GridView1, LayoutName)
        Else
            DefaultHideColumn(Me.GridView1)
            RenameColumn(Me.GridView1)
        End If
        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)
        setDefaultGridview(Me.GridView1)
    End Sub
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, filtering waits for Enter here. The TextChanged handler
        ' checks the same setting the other way round, so only one of the two handlers ever
        ' filters.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' Without PressEnterToSearch, every edit of the filter text filters at once.
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub
    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Checks module access first and delete rights second. Either failure shows the no-access
        ' message and stops before any prompt.
        If Not SQL.HasModule(thisModule, ObjectTypes.NA) Then
            MessageBox.ShowNoAccess() : Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.NA) = AuthorizeType.No Then
            MessageBox.ShowNoAccess() : Exit Sub
        End If
        ' An empty view has nothing to delete, so no prompt is shown.
        If Me.GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation appears only when a row is selected or focused, and No cancels
        ' everything. With neither, the method goes on with an empty list and deletes nothing.
        If Me.GridView1.SelectedRowsCount > 0 Or Not Me.GridView1.GetFocusedRow Is Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
        End If

        Dim IsSuccessfullyDeleteAtLeastOneData As Boolean = False
        Dim selectedRows() As Integer
        Dim j As Integer
        Dim SelectedObj As New List(Of Object)
        ' The Delete key uses the selected rows and falls back to the focused row when none are
        ' selected. The toolbar button uses selected rows only, so with no selection it deletes
        ' nothing.
        If IsFromKeyPress Then
            If Me.GridView1.GetSelectedRows.Length > 0 Then
                selectedRows = Me.GridView1.GetSelectedRows
                For i As Integer = 0 To selectedRows.Length - 1
                    j = selectedRows(i)
                    ' Group header rows are skipped because they do not stand for a single record.
                    If Me.GridView1.IsGroupRow(j) Then
                    Else
                        SelectedObj.Add(Me.GridView1.GetRow(selectedRows(i)))
                    End If
                Next
            Else
                If Me.GridView1.GetFocusedRow IsNot Nothing Then SelectedObj.Add(Me.GridView1.GetFocusedRow)
            End If
        Else
            Dim selectedIndex() As Integer = GridView1.GetSelectedRows
            For i As Integer = 0 To selectedIndex.Length - 1
                j = selectedIndex(i)
                If Me.GridView1.IsGroupRow(j) Then
                Else
                    SelectedObj.Add(Me.GridView1.GetRow(selectedIndex(i)))
                End If
            Next
        End If
        Dim list = New List(Of Technician)
        For Each temp In SelectedObj
            SetStatusLoading()

            Dim tempObj As Technician = Nothing
            ' The grid can hand back a DataRowView, a DataRow or a Technician. The first two are
            ' converted through their underlying DataRow, and anything else is cast directly.
            If TypeOf (temp) Is DataRowView Then
                tempObj = DataRowToObject(Of Technician)(CType(temp, DataRowView).Row)
            ElseIf TypeOf (temp) Is DataRow Then
                tempObj = DataRowToObject(Of Technician)(CType(temp, DataRow))
            Else
                tempObj = CType(temp, Technician)
            End If
            list.Add(tempObj)
        Next
        ' All collected technicians go to a single DeleteTechnicianWithSP call. The grid reloads
        ' only when that call returns True, so a failed delete leaves the list as it was.
        If list IsNot Nothing AndAlso list.Count > 0 Then
            If SQL.DeleteTechnicianWithSP(list, Nothing, True) Then IsSuccessfullyDeleteAtLeastOneData = True
        End If

        SetStatusReady()
        If IsSuccessfullyDeleteAtLeastOneData Then
            RefreshData()
        End If

    End Sub
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' The selected handles are copied into an array first, so the UnselectRow calls inside the
        ' loop do not disturb the loop. Each data row opens its own edit form in turn.
        Dim selectedrows() As Integer = Me.GridView1.GetSelectedRows
        For i As Integer = 0 To selectedrows.Length - 1
            Dim j As Integer = selectedrows(i)
            If Me.GridView1.IsGroupRow(j) Then
            Else
                EditTechnicianForm(Me.GridView1.GetRow(selectedrows(i)))
                Me.GridView1.UnselectRow(selectedrows(i))
            End If
        Next
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewTechnician()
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
    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every click goes to both handlers. Each one checks the mouse button (and the
        ' double-click checks the click count), so at most one of them acts.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' Passing True turns on the focused-row fallback that only the keyboard delete has.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption decides which handler the item gets. Any caption other than the three freeze
    ''' captions gets RenameHeader, which is how the rename item is wired. The column is kept in Tag
    ''' for the handler to read back.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim tempItem As DXMenuItem = Nothing

        Select Case Caption
            Case freezeLeftCaption
                tempItem = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                tempItem = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                tempItem = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                tempItem = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        tempItem.Tag = Column
        Return tempItem
    End Function
    ''' <summary>
    ''' Handlers ignore a sender that is not a DXMenuItem. The column to act on is the one
    ''' CreateDXMenuItem stored in Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)

            SetFreezeLeft(Me.GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)

            BISGlobalFunction.UnFreeze(Me.GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)

            SetFreezeRight(Me.GridView1, Column)
        End If
    End Sub
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub
    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As New DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column
        Return item
    End Function
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus are extended, and only when the menu belongs to an actual
        ' column.
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not menu.Column Is Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                Dim Item As DXMenuItem = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                Item.Tag = menu.Column
                menu.Items.Add(Item)

                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                ' The remove item is offered only for columns defined by an unbound expression.
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))

                End If
                ' Formatting is offered only for Date, Integer, Decimal and Byte, the same types
                ' FormatColumn maps to a DateTime or Numeric format.
                If (menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte)) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If

                ' A column fixed left or right gets only Unfreeze. Any other column gets both
                ' freeze options, so the menu never offers to freeze a column that is already
                ' fixed.
                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If

            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        ' The data is reloaded right after the shared function changes the column type.
        RefreshData()

    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            ' A menu item whose Tag holds no column is ignored.
            If Column IsNot Nothing Then
                Me.GridView1.Columns.Remove(Column)
            End If
        End If

    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As New DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column
        Return item
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column
        Return item
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)

            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)

            ' The format string comes from the shared prompt, and the format type from the
            ' column's data type. A Decimal column with the answer "n2" becomes FormatType.Numeric
            ' with format string "n2".
            Dim tempresult As String = BISGlobalFunction.FormatColumnResult(column)

            Dim ft As FormatType = Nothing
            If column.ColumnType Is GetType(Date) Then
                ft = FormatType.DateTime
            ElseIf (column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte)) Then
                ft = FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = ft
            column.DisplayFormat.FormatString = tempresult
            Me.GridView1.Columns(column.FieldName).DisplayFormat.FormatString = tempresult
        End If
    End Sub


    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined directly to the file name, so it must end with a path
            ' separator for the file to land inside that folder.
            Return LayoutFolder + "TechnicianTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(Me.GridView1, Me.LayoutName)
    End Sub


    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        ' Only the BirthDate column is touched; it is shown as a date in the user's DateFormat
        ' setting. A grid without that column is left as it is.
        If Not grid.Columns(DbColumns.BirthDate) Is Nothing Then
            grid.Columns(DbColumns.BirthDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns(DbColumns.BirthDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
    End Sub
    Public Sub RenameHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)

            Dim tempresult As String = RenameColumnResult(Column)
            ' A blank or whitespace-only answer leaves the caption unchanged.
            If tempresult.Trim <> "" Then
                Column.Caption = tempresult
                Me.GridView1.Columns(Column.FieldName).Caption = tempresult
            End If
        End If
    End Sub
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = System.Windows.Forms.MouseButtons.Left Then

            ' Acts on the second click of a left double-click and opens the focused row in the
            ' edit form.
            If e.Clicks = 2 Then
                Dim rowView As Object = Me.GridView1.GetFocusedRow

                EditTechnicianForm(rowView)
            End If
        End If
    End Sub
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        ' On a right-click, converts the focused row to a Technician and keeps it in AccHis. The
        ' context menu opens at the click position only when that gives an object.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = Me.GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim row As DataRow = CType(obj, DataRow)
                AccHis = CType(SQL, SQLFramework).ConvertToObject(Of Technician)(row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim rowv As DataRowView = CType(obj, DataRowView)
                AccHis = CType(SQL, SQLFramework).ConvertToObject(Of Technician)(rowv.Row)
            Else
                AccHis = CType(obj, Technician)
            End If
            If Not AccHis Is Nothing Then
                Me.ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If
        End If
    End Sub
    Public Sub RowStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' The checkbox state is passed to the main form's SelectAll together with this page's
        ' view.
        MainForm.SelectAll(Me.SelectAllCheckbox.Checked, Me.GridView1)
    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Module identity used by the permission checks in Load and DeleteObject.
            Return ModuleItemTypes.Technician
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Key presses on the grid go to SelectCellBySpace for checkbox-style row selection.
        SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub

    Private Sub SendSMSToolStripButton_Click(sender As Object, e As EventArgs) Handles SendSMSToolStripButton.Click

        ' Bulk SMS needs an explicit selection; unlike keyboard delete, it does not fall back to
        ' the focused row.
        If Me.GridView1.SelectedRowsCount = 0 Then
            Exit Sub
        End If
        SetStatusLoading()
        Dim listObjek As List(Of Object) = New List(Of Object)
        Dim selectedIndex() As Integer = GridView1.GetSelectedRows
        For i As Integer = 0 To selectedIndex.Length - 1
            Dim j As Integer = selectedIndex(i)
            If Me.GridView1.IsGroupRow(j) Then
            Else
                listObjek.Add(Me.GridView1.GetRow(selectedIndex(i)))
            End If
        Next

        Dim listOfObjectKontak As New List(Of Object)
        For Each OBJ In listObjek
            Dim tempObj As Technician = Nothing
            If TypeOf (OBJ) Is DataRowView Then
                tempObj = DataRowToObject(Of Technician)(CType(OBJ, DataRowView).Row)
            ElseIf TypeOf (OBJ) Is DataRow Then
                tempObj = DataRowToObject(Of Technician)(CType(OBJ, DataRow))
            Else
                tempObj = CType(OBJ, Technician)
            End If
            ' Only technicians with a non-blank HP are added. The others are dropped without any
            ' message, so the list can reach the SMS form empty.
            If tempObj.HP IsNot Nothing AndAlso tempObj.HP.Trim <> "" Then listOfObjectKontak.Add(tempObj)
        Next
        ' The selection is cleared before the SMS dialog opens.
        Me.GridView1.ClearSelection()
        Dim SMS As New SMSForm
        SetStatusReady()
        ' The form gets its contact list and technician type before ShowDialog. The dialog result
        ' is not used, and the form is disposed once it closes.
        SMS.ObjKontak = listOfObjectKontak
        SMS.IsParameter = True
        SMS.Tipe = SMSForm.EnumTipe.Technician
        SMS.TabSource = EnumSource.Technician
        If SMS.ShowDialog = DialogResult.OK Then
        End If
        SMS.Dispose()
    End Sub

    Private Sub SendSMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SendSMSToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            ' Sends to the last right-clicked technician only. A blank HP shows the no-HP message
            ' instead of opening the SMS form.
            If AccHis.HP IsNot Nothing AndAlso AccHis.HP.Trim <> "" Then
                Dim SMS As New SMSForm
                Dim listOfObjectKontak As New List(Of Object)
                listOfObjectKontak.Add(AccHis)
                SMS.ObjKontak = listOfObjectKontak
                SMS.IsParameter = True
                SMS.Tipe = SMSForm.EnumTipe.Technician
                SMS.TabSource = EnumSource.Technician
                If SMS.ShowDialog = DialogResult.OK Then
                End If
                SMS.Dispose()
            Else
                MessageBox.ShowHasNoHP()
            End If
        End If
    End Sub
End Class
