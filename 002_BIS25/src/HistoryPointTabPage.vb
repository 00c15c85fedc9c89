' Shows history point records in a DevExpress grid and lets the user filter, delete, edit, create,
' print and save them. RefreshData loads rows through GlobalModule.SQL.SelectInherit, limited by
' the login role's customer filter, and then reapplies the quick-filter text. The Load handler
' sets button visibility from permissions, loads data, and then restores a saved layout before
' applying list, toolbar and date-format settings. The column-header popup adds menu items whose
' Tag carries the target column, and their handlers read it back. A right click stores the focused
' row in Acchis so the context-menu history item can use it later.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel
Imports System.Drawing
Imports DevExpress.Utils.Menu
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio
Imports DevExpress.Data
Imports IxroRel.Linq
Imports Constants.Messages

Public Class HistoryPointTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Holds the HistoryPoint converted from the focused row on the latest right click. It is
    ''' overwritten on each right click, including with Nothing, and read only by
    ''' HistoryUbahToolStripMenuItem_Click.
    ''' </summary>
    Private Acchis As HistoryPoint

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Nothing happens until the grid's window handle exists, so a call made before the control
        ' is created is silently skipped. Status-bar updates are also suppressed while
        ' IsInitializing is set.
        If (GridControl1.IsHandleCreated) Then
            If Not IsInitializing Then SetStatusLoading()
            ' For filter methods other than the two below, WhereCustomer stays empty and no WHERE
            ' clause is passed, so rows are not limited by customer. With FilterByCategory, for
            ' example, the clause becomes " WHERE " followed by CustomerTypeIn.
            Dim WhereCustomer As String = ""
            If (GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails) Then
                WhereCustomer = " WHERE " & GlobalModule.SQL.CustomerIn
            ElseIf (GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory) Then
                WhereCustomer = " WHERE " & GlobalModule.SQL.CustomerTypeIn
            End If
            ' Binding a new data source clears any filtering that was applied to the old rows.
            ' QuickFilter runs again so the text in the filter box still applies, and it also
            ' updates the row count through SetInfo.
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.HistoryPointInherit, WhereCustomer, False)
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Private Sub HistoryTabPage_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' The status labels belong to MainForm and are shared by all tab pages, so they are rewritten
    ''' whenever this page gets focus or is activated.
    ''' </summary>
    Private Sub HistoryTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' When RefreshWhenQuickFilter is set, the data is reloaded from the database, and
        ' RefreshData calls QuickFilter itself. Otherwise only the rows already loaded are
        ' filtered.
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
        ' DataRowCount counts the data rows that pass the current grid filter, so the count
        ' changes as the quick filter changes.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' This handler and the TextChanged handler below are exclusive through PressEnterToSearch.
        ' Either only Enter starts a search, or every text change does.
        If BISFramework.MySettings.PressEnterToSearch = True Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If BISFramework.MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub HistoryTabPage_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The delete button is hidden only when delete rights are AuthorizeType.None. The new and
        ' edit buttons take their visibility directly from the Boolean results of CanInsert and
        ' CanUpdate.
        If GlobalModule.SQL.CanDelete(CInt(thisModule), ObjectTypes.TabPage) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(CInt(thisModule), ObjectTypes.TabPage)
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(CInt(thisModule), ObjectTypes.TabPage)
        GlobalModule.SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()
        ' Data is bound before AddColumn and the layout restore, so the bound columns are present
        ' when they run.
        RefreshData()
        AddColumn(GridView1)
        ' When no saved layout file exists, DefaultHideColumn is called. It is empty in this
        ' class, so every bound column stays visible.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        ' This runs after the layout restore, so a date format saved in the layout is kept.
        ' RenameColumn changes the format only while it is still None.
        RenameColumn(GridView1)
        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Stops with a no-access message when the login role lacks this module, before any prompt
        ' is shown.
        If SQL.HasModule(CInt(thisModule), ObjectTypes.TabPage) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If
        ' The confirmation prompt appears only when there is a selection or a focused row.
        ' Declining it ends the method without deleting anything.
        If (GridView1.SelectedRowsCount > 0) Or (Not GridView1.GetFocusedRow() Is Nothing) Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim IsDeleted As Boolean = False
        Dim SelectedListRows As New List(Of Object)

        ' A Delete key press falls back to the focused row when nothing is selected. The toolbar
        ' button uses selected rows only, so with no selection it collects nothing.
        If IsFromKeyPress = True Then
            If GridView1.GetSelectedRows().Length > 0 Then
                Dim rows() As Integer = GridView1.GetSelectedRows()
                For Each row As Integer In rows
                    ' Group rows carry no data object, so they are skipped.
                    If GridView1.IsGroupRow(row) Then Continue For
                    SelectedListRows.Add(GridView1.GetRow(row))
                Next
            Else
                If GridView1.GetFocusedRow() IsNot Nothing Then SelectedListRows.Add(GridView1.GetFocusedRow())
            End If
        Else
            For Each row As Integer In GridView1.GetSelectedRows()
                If GridView1.IsGroupRow(row) = False Then
                    SelectedListRows.Add(GridView1.GetRow(row))
                End If
            Next
        End If


        Dim ObjectList As New List(Of HistoryPoint)
        For Each ObjectRow In SelectedListRows
            If Not IsInitializing Then SetStatusLoading()
            Dim Obj As HistoryPoint = Nothing
            ' Grid rows may come back as DataRowView, DataRow or an already typed object. Each
            ' form is turned into a HistoryPoint before deletion.
            If TypeOf (ObjectRow) Is DataRowView Then
                Obj = LinQDataset.DataRowToObject(Of HistoryPoint)(CType(ObjectRow, DataRowView).Row)
            ElseIf TypeOf (ObjectRow) Is DataRow Then
                Obj = LinQDataset.DataRowToObject(Of HistoryPoint)(CType(ObjectRow, DataRow))
            Else
                Obj = ObjectRow
            End If
            ObjectList.Add(Obj)
        Next
        ' ObjectList is created above and is never Nothing, so the count check is what prevents a
        ' stored-procedure call with an empty list.
        If ObjectList IsNot Nothing AndAlso ObjectList.Count > 0 Then
            If GlobalModule.SQL.DeleteHistoryPointWithSP(ObjectList, Nothing, True) Then
                IsDeleted = True
            End If
        End If

        SetStatusReady()
        ' The grid is reloaded only when the stored-procedure delete reports success, so a failed
        ' delete leaves the displayed rows unchanged.
        If IsDeleted Then
            RefreshData()
        End If

    End Sub

    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array taken before the loop, so unselecting rows inside the
        ' loop does not change the iteration. Each non-group selected row opens its own edit form
        ' and is then unselected.
        For Each row As Integer In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(row) Then Continue For
            EditHistoryPointForm(GridView1.GetRow(row), Nothing)
            GridView1.UnselectRow(row)
        Next
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()

    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewHistoryPoint()

    End Sub

    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click

        CreateNew()

    End Sub

    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers are called on every click. Each checks the mouse button itself, so at most
        ' one of them acts.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' The Delete key is honoured only when delete rights are not None. It passes True so that
        ' the focused row is used when nothing is selected.
        If GlobalModule.SQL.CanDelete(CInt(thisModule), ObjectTypes.TabPage) = AuthorizeType.None Then
            'Keluar jika sebagai operator
        Else
            If e.KeyCode = System.Windows.Forms.Keys.Delete Then
                DeleteObject(True)
            End If
        End If

    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption selects the click handler. Any caption that is not one of the three freeze
    ''' captions, such as DxItemMenuRenameName, is wired to RenameHeader. The column goes into Tag
    ''' so the handler knows which column to act on.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem

        Dim itm As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                itm = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                itm = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                itm = New DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                itm = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        itm.Tag = Column
        Return itm
    End Function
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' Senders that are not DXMenuItem are ignored. The column is read back from the Tag set
        ' when the menu item was created.
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(itm.Tag, GridColumn)
            SetFreezeLeft(GridView1, column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(itm.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(itm.Tag, GridColumn)
            SetFreezeRight(GridView1, column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub
    Public Sub CustomSummaryCalculate(ByVal e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub
    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub
    Public Function CreateDXMenuItemFormat(Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim itm As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        itm.Tag = Column
        Return itm
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only for a column-header menu that has a column. Rename, change-type and
        ' add-column always appear. Remove appears only for unbound expression columns, and format
        ' only for DateTime, Integer, Decimal or Byte columns.
        If e.MenuType = GridMenuType.Column Then
            Dim Menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)

            If Menu.Column IsNot Nothing Then '	Point : PopUp group nya ada kalo klik kanan di nama kolom
                Menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, Menu.Column))
                Dim itmColumnType As New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                itmColumnType.Tag = Menu.Column
                Menu.Items.Add(itmColumnType)
                Menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, Menu.Column))

                If BISGlobalFunction.IsFieldUnboundExpression(Menu.Column) Then
                    Menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, Menu.Column))
                End If

                If Menu.Column.ColumnType Is GetType(DateTime) Or
                   Menu.Column.ColumnType Is GetType(Integer) Or
                   Menu.Column.ColumnType Is GetType(Decimal) Or
                   Menu.Column.ColumnType Is GetType(Byte) Then
                    Menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, Menu.Column))
                End If

                ' A column fixed left or right gets only the unfreeze item. An unfixed column gets
                ' both freeze-left and freeze-right.
                If Menu.Column.Fixed = FixedStyle.Left Or Menu.Column.Fixed = FixedStyle.Right Then
                    Menu.Items.Add(CreateDXMenuItem(unFreezeCaption, Menu.Column))
                Else
                    Menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, Menu.Column))
                    Menu.Items.Add(CreateDXMenuItem(freezeRightCaption, Menu.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        ' The grid is reloaded after a column type change so the rows are shown again under the
        ' new column settings.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(itm.Tag, GridColumn)
            ' Removes the column from GridView1 only; a Nothing tag leaves the grid unchanged.
            If Not column Is Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim itm As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        itm.Tag = Column
        Return itm
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim itm As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        itm.Tag = Column
        Return itm
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(itm.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(itm.Tag, GridColumn)
            ' FormatColumnResult supplies the format string. The format type comes from the column
            ' type: DateTime gives DateTime, Integer, Decimal or Byte give Numeric, and anything
            ' else gives None.
            Dim FormatString As String = BISGlobalFunction.FormatColumnResult(column)
            Dim formatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType Is GetType(DateTime) Then

                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or
                    column.ColumnType Is GetType(Decimal) Or
                    column.ColumnType Is GetType(Byte) Then

                formatType = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = formatType
            column.DisplayFormat.FormatString = FormatString
            ' The format string is also written to the column found by FieldName in GridView1.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = FormatString
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined with the file name without a separator. The path is correct
            ' only if LayoutFolder already ends with one.
            Return LayoutFolder & "HistoryPointTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        ' Only the HistoryPointDate column is affected, and only when it exists and its format
        ' type is still None. It then gets DateTime formatting with the DateFormat setting, so a
        ' format chosen through FormatColumn or loaded from a layout is kept.
        If grid.Columns(DbColumns.HistoryPointDate) IsNot Nothing Then
            If grid.Columns(DbColumns.HistoryPointDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.HistoryPointDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.HistoryPointDate).DisplayFormat.FormatString = BISFramework.MySettings.DateFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(itm.Tag, GridColumn)
            Dim input As String = BISGlobalFunction.RenameColumnResult(column)
            ' Input that is empty or whitespace only leaves the caption unchanged. Otherwise the
            ' caption is set on both the tagged column and the column found by FieldName.
            If input.Trim() <> "" Then
                column.Caption = input
                GridView1.Columns(column.FieldName).Caption = input
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left-button double click (Clicks = 2) opens the editor. It opens the focused row
        ' rather than the clicked cell's row object.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow()
                EditHistoryPointForm(row, Nothing)
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim oMaster As Object = GridView1.GetFocusedRow()
            ' The focused row is converted the same way DeleteObject converts rows, but through
            ' SQL.ConvertToObject. The context menu opens at the click point, relative to
            ' GridControl1, only when the conversion produced an object.
            If TypeOf (oMaster) Is DataRow Then
                Dim apDR As DataRow = oMaster
                Acchis = SQL.ConvertToObject(Of HistoryPoint)(apDR)
            ElseIf TypeOf (oMaster) Is DataRowView Then
                Dim apDRV As DataRowView = oMaster
                Acchis = SQL.ConvertToObject(Of HistoryPoint)(apDRV.Row)
            Else
                Acchis = oMaster
            End If
            If Not Acchis Is Nothing Then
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
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' This module id is what every CanDelete, CanInsert, CanUpdate and HasModule check in
            ' this page is made against.
            Return ModuleItemTypes.frmDataLog
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Every grid KeyDown goes to SelectCellBySpace, which receives the key arguments together
        ' with GridView1.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Uses the row captured by the last right click. If that click produced no object, nothing
        ' happens.
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub
End Class
