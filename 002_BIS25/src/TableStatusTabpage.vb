' Lists TableStatus records in a DevExpress grid and passes toolbar, keyboard and mouse actions to
' BISGlobalFunction, SQL and MainForm helpers. RefreshData reloads the whole table and then calls
' QuickFilter, which reapplies the filter text and calls SetInfo to write the visible row count to
' MainForm's shared status labels. On load the page loads the data and appends an unbound "Colour"
' column, which CustomDrawCell paints from each record's Red, Green and Blue values. It then
' restores a saved layout file if one exists, or otherwise runs the default column setup. Column
' header menus are built in GridViewPopupMenuShowing, and each item carries its target column in
' Tag for its handler to read. A right-click stores the focused record in AccHis so that the
' context menu's history item can act on it later.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports IxroRel.Linq

Public Class TableStatusTabpage : Implements TabPageInterface

    ''' <summary>
    ''' Record taken from the last right-clicked row and read by the history menu item; it stays
    ''' Nothing until a right-click yields a record, and each later right-click replaces it.
    ''' </summary>
    Dim AccHis As TableStatus

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' If the grid control has no window handle yet, the whole reload is skipped and the grid
        ' keeps whatever data source it already had.
        If GridControl1.IsHandleCreated Then
            ' The data source is replaced with a fresh query result, and QuickFilter then
            ' reapplies the current filter text, so the filter survives the reload and the count
            ' label matches the new rows.
            GridControl1.DataSource = SQL.SelectTable(Of TableStatus)()
            QuickFilter()
        End If

    End Sub

    ''' <summary>
    ''' Disposes the page when its form closes, releasing the page and its controls.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Focus and activation both call SetInfo because the status labels belong to MainForm and are
    ''' shared, so returning to this page must rewrite its own count.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, the data is reloaded from the database (RefreshData ends by
    ''' quick filtering); with it off, only the rows already loaded are filtered.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If

    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' Filters the loaded rows by the textbox text, and SetInfo afterwards counts only the rows
        ' that remain.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Sub SetInfo() Implements TabPageInterface.SetInfo
        ' The info label is cleared and the count shows DataRowCount, which counts visible data
        ' rows after filtering and not group rows: 40 loaded rows with 3 matching the filter shows
        ' "Count: 3".
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' With PressEnterToSearch on, typing does nothing until Enter; ChrW(Keys.Enter) is the
        ' carriage-return character that the key press reports.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If

    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs)
        ' This is the counterpart of the key-press handler: with PressEnterToSearch off, every
        ' text change filters at once.
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs)
        SelectAll()
    End Sub

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The Edit button is shown only when SQL.CanUpdate allows updates for this page's module.
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule)
        GlobalModule.SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)

        ' RefreshData runs before AddColumn, so the Colour column's VisibleIndex, taken from the
        ' current column count, places it after any columns the data binding has already created.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes priority; without one, DefaultHideColumn and RenameColumn run,
        ' and both are empty here, so the columns stay as the binding made them.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        ' These settings are applied after the layout step whichever branch ran.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

#Region "Main Command (Insert, Edit, Delete, Save, Print, Layout)"
    ''' <summary>
    ''' IsFromKeyPress decides which rows are taken: from the keyboard the focused row is used when
    ''' nothing is selected, while from the toolbar (False) only selected rows are taken. Both
    ''' access checks run first, and either failure shows the no-access message and stops.
    ''' </summary>
    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If SQL.HasModule(thisModule) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanDelete(thisModule) = AuthorizeType.Not Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        ' An empty grid exits before any prompt is shown.
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation appears when there is a selection or a focused row, and answering No
        ' cancels the delete.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = vbNo Then
                Exit Sub
            End If
        End If

        Dim success As Boolean = False
        Dim ListRowHandle As New List(Of Object)
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each index In GridView1.GetSelectedRows
                    ' Group rows carry no record of their own, so they are skipped rather than
                    ' added as list entries.
                    If GridView1.IsGroupRow(index) Then
                        Continue For
                    End If
                    ListRowHandle.Add(GridView1.GetRow(index))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then ListRowHandle.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each index In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(index) Then
                    Continue For
                End If
                ListRowHandle.Add(GridView1.GetRow(index))
            Next
        End If

        Dim AccList As New List(Of TableStatus)

        ' Grid rows may be DataRowView, DataRow or the record object itself; the first two are
        ' converted with LinQDataset.DataRowToObject, and the third is assigned as is.
        For Each Row In ListRowHandle
            Dim obj As TableStatus = Nothing
            If TypeOf Row Is DataRowView Then
                obj = LinQDataset.DataRowToObject(Of TableStatus)(CType(Row, DataRowView).Row)
            ElseIf TypeOf Row Is DataRow Then
                obj = LinQDataset.DataRowToObject(Of TableStatus)(CType(Row, DataRow))
            Else
                obj = Row
            End If
            AccList.Add(obj)
        Next

        If AccList IsNot Nothing AndAlso AccList.Count > 0 Then
            ' The whole list is deleted in one call, and only a True result marks success.
            If SQL.DeleteTableStatusWithSP(AccList, Nothing, True) Then
                success = True
            End If

        End If
        ' The status is reset whatever the outcome, but the grid reloads only after a successful
        ' delete, so a failed delete leaves the displayed rows unchanged.
        SetStatusReady()
        If success Then
            RefreshData()
        End If

    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array taken before the loop, so unselecting rows inside the
        ' loop does not change which rows are visited; one edit form is opened for each selected
        ' non-group row.
        For Each row In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(row) Then
                Continue For
            End If
            BISGlobalFunction.EditTableStatusForm(GridView1.GetRow(row))
            GridView1.UnselectRow(row)
        Next

    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewTableStatus()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        ' The toolbar delete passes False, so only selected rows are deleted and there is no
        ' focused-row fallback.
        DeleteObject(False)
    End Sub


    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
#End Region

#Region " Grid Event "
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers, and each one checks the button and click count
        ' itself: a left double click edits the row and a right click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        CustomDrawCell(sender, e)
    End Sub

    Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
        ' The new column has no FieldName and is unbound; its Name "Colour" is the key that
        ' CustomDrawCell matches, so changing the Name stops the painting.
        With grid.Columns
            Dim colColour As New DevExpress.XtraGrid.Columns.GridColumn
            colColour.VisibleIndex = grid.Columns.Count
            colColour.Caption = "Warna"
            colColour.Name = "Colour"
            .Add(colColour)
        End With
    End Sub

    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim ItemMenu As DevExpress.Utils.Menu.DXMenuItem = Nothing
        ' Only the three freeze captions map to freeze handlers; any other caption, including the
        ' rename caption, falls through to RenameHeader. Tag keeps the column for whichever
        ' handler runs.
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        ItemMenu.Tag = Column
        Return ItemMenu
    End Function

    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' The column comes from the menu item's Tag, and a sender that is not a DXMenuItem does
        ' nothing.
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            BISGlobalFunction.SetFreezeLeft(GridView1, column)

        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            BISGlobalFunction.SetFreezeRight(GridView1, column)
        End If
    End Sub

    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
        ' Negative row handles mark group rows and other non-data rows and are skipped. Only rows
        ' bound as TableStatus objects are painted, and DataRow-bound rows are not.
        If e.RowHandle >= 0 Then
            Dim view = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
            Dim row = view.GetRow(e.RowHandle)
            If TypeOf row Is TableStatus Then
                If e.Column.Name = "Colour" Then
                    Dim obj = CType(row, TableStatus)
                    ' Color.FromArgb needs each component in 0–255 and throws ArgumentException
                    ' otherwise; for example Red 255, Green 0, Blue 0 paints the cell pure red.
                    e.Appearance.BackColor = Color.FromArgb(obj.Red, obj.Green, obj.Blue)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Required by TabPageInterface; this page computes no custom summaries.
    ''' </summary>
    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim ItemMenu As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        ItemMenu.Tag = Column
        Return ItemMenu
    End Function

    Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only to column header menus that have a column: rename, change type, add
        ' column, remove (for unbound expression columns only), format (Date, Integer, Decimal and
        ' Byte columns only), then either unfreeze for a fixed column or both freeze options.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If menu.Column IsNot Nothing Then
                CType(menu, DevExpress.Utils.Menu.DXSubMenuItem).Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
                ' This item is built inline rather than through CreateDXMenuItem, which would wire
                ' any unknown caption to RenameHeader.
                Dim ItemMenuChangeColName As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                ItemMenuChangeColName.Tag = menu.Column
                CType(menu, DevExpress.Utils.Menu.DXSubMenuItem).Items.Add(ItemMenuChangeColName)
                CType(menu, DevExpress.Utils.Menu.DXSubMenuItem).Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    CType(menu, DevExpress.Utils.Menu.DXSubMenuItem).Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If
                If menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    CType(menu, DevExpress.Utils.Menu.DXSubMenuItem).Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    CType(menu, DevExpress.Utils.Menu.DXSubMenuItem).Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    CType(menu, DevExpress.Utils.Menu.DXSubMenuItem).Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    CType(menu, DevExpress.Utils.Menu.DXSubMenuItem).Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If

            End If

        End If

    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' The grid is reloaded after the type change so that the rows are shown again under the
        ' new column type.
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            ' The column is removed only when the menu item's Tag holds one.
            If column IsNot Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' The item built here is handled by RemoveField, and the column to remove travels in Tag.
        Dim itm As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        itm.Tag = Column
        Return itm
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim itm As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        itm.Tag = Column
        Return itm
    End Function

    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag

            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            Dim result As String = BISGlobalFunction.FormatColumnResult(column)
            ' The format type follows the column type: Date gives DateTime, Integer, Decimal and
            ' Byte give Numeric, and anything else gives None. A Decimal column therefore gets
            ' Numeric together with the string from FormatColumnResult.
            Dim formatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType Is GetType(Date) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = formatType
            column.DisplayFormat.FormatString = result
            ' The same format string is set again through the view's lookup by FieldName.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The path is built by plain concatenation, so LayoutFolder has to end with a path
            ' separator for the file to land inside that folder.
            Return LayoutFolder & "TableStatusTabpage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

    End Sub

    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = itm.Tag
            Dim result As String = BISGlobalFunction.RenameColumnResult(column)
            ' A blank or whitespace-only result keeps the old caption.
            If result.Trim <> "" Then
                column.Caption = result
                GridView1.Columns(column.FieldName).Caption = result
            End If
        End If
    End Sub

    Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The focused row is passed as is, whether it is a DataRow, a DataRowView or a record,
            ' and e.RowHandle is not used.
            If e.Clicks = 2 Then
                Dim obj = GridView1.GetFocusedRow
                BISGlobalFunction.EditTableStatusForm(obj)
            End If
        End If
    End Sub

    Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim Obj = GridView1.GetFocusedRow
            ' The row is converted in the same three ways as in DeleteObject, but here through
            ' SQL.ConvertToObject.
            If TypeOf Obj Is DataRow Then
                Dim row As DataRow = Obj
                AccHis = SQL.ConvertToObject(Of TableStatus)(row)
            ElseIf TypeOf Obj Is DataRowView Then
                Dim row As DataRowView = Obj
                AccHis = SQL.ConvertToObject(Of TableStatus)(row.Row)
            Else
                ' With no focused row the cast yields Nothing, so AccHis becomes Nothing and no
                ' menu appears.
                AccHis = CType(Obj, TableStatus)
            End If
            If Not AccHis Is Nothing Then
                ' The context menu opens at the click point over GridControl1 only when a record
                ' was obtained.
                Me.ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If

        End If

    End Sub

    Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' This value identifies the page for the permission checks in Load and DeleteObject.
    ''' </summary>
    ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.TableStatus
        End Get
    End Property
#End Region

    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Every KeyDown on the grid is passed to SelectCellBySpace.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' The history is shown for the record captured by the last right-click, not for the row
        ' that is focused now.
        If Not AccHis Is Nothing Then
            BISGlobalFunction.DataLogHistory(AccHis)
        End If

    End Sub
End Class
