' Lists Shipment records in a DevExpress grid on a page that the main form drives through
' TabPageInterface, and lets the user filter, create, edit, delete, print, save and re-lay-out
' them. Data goes from SQL.SelectTable into GridControl1, is narrowed by MainForm.QuickFilter
' using the toolbar text, and SetInfo then writes the remaining row count to MainForm's status
' labels. Permission checks keyed by thisModule decide which toolbar buttons appear on load, and
' they are checked again before any delete. Column-header menu items carry the clicked GridColumn
' in their Tag, and the handlers cast it back to act on that column. A right-click stores the
' focused row as a Shipment in Acchis, and the change-history menu item reads that field, so it
' does nothing until a right-click has set it.
Imports ZENTAVIO
Imports IxroRel
Imports IxroRel.Linq
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Views.Grid

Public Class ShipmentTabPage : Implements TabPageInterface
    ''' <summary>
    ''' The Shipment captured by the last right-click on a row. RowcellRightClick replaces it on
    ''' each right-click, and HistoryUbahToolStripMenuItem_Click reads it.
    ''' </summary>
    Dim Acchis As Shipment
    ''' <summary>
    ''' Reloads every shipment from the database and binds it to the grid. It then re-applies the
    ''' current quick filter, so the text box stays in force after a reload. Nothing happens until
    ''' the grid's window handle exists, so a call made before then is skipped. Status-bar loading
    ''' and ready messages are suppressed while IsInitializing is set.
    ''' </summary>
    Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            GridControl1.DataSource = SQL.SelectTable(Of Shipment)(Nothing)
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Disposes the page when it closes, which releases the grid and its bound data.
    ''' </summary>
    Private Sub ShipmentTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation rewrite the main form's status labels, so the count shown belongs
    ''' to the page the user is now looking at.
    ''' </summary>
    Private Sub ShipmentTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()

    End Sub

    ''' <summary>
    ''' Sets up the toolbar from the user's rights before any data is shown. Delete is hidden only
    ''' on an explicit NotAuthorized result, while New and Edit visibility take the insert and
    ''' update checks as they are.
    ''' </summary>
    Private Sub ShipmentTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SQL.CanDelete(thisModule) = AuthorizeType.NotAuthorized Then
            DeleteToolStripButton.Visible = False
        End If
        
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)


        NewToolStripButton.Visible = SQL.CanInsert(thisModule)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule)

        SetFormIcon(Me)
        SetButtonBackColor()

        ' Data is bound before the layout is restored or defaulted, so the saved layout is applied
        ' to columns that already exist. If the handle is not yet created, RefreshData skips the
        ' load.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence, and the default hide and rename steps run only
        ' when no file is found at LayoutName.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        setDefaultGridview(GridView1)
    End Sub

    ''' <summary>
    ''' Chooses between a full database reload and an in-memory filter of the rows already loaded,
    ''' based on the RefreshWhenQuickFilter setting. Both paths end in QuickFilter, because
    ''' RefreshData calls it after binding.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' DataRowCount counts the data rows the view currently holds after filtering. For example, 120
    ''' loaded rows narrowed by a filter to 7 shows "Count: 7".
    ''' </summary>
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub



    ''' <summary>
    ''' The PressEnterToSearch setting decides which of this handler and the TextChanged handler
    ''' below runs the search. When it is on, only the Enter key (character 13) filters. When it is
    ''' off, every text change filters at once.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub


    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' Deletes shipments after a permission check and a confirmation prompt, then reloads the grid
    ''' only if the stored procedure reports success. The rights are checked here as well as in
    ''' Load, because the Delete key reaches this method even when the toolbar button is hidden.
    ''' </summary>
    Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule) Then ShowNoAccess() : Exit Sub
        If SQL.CanDelete(thisModule) = AuthorizeType.NotAuthorized Then
            ShowNoAccess() : Exit Sub
        End If


        ' An empty grid exits quietly. A user who answers No to the prompt also stops here, before
        ' anything is collected.
        If GridView1.DataRowCount = 0 Then Exit Sub
        If GridView1.SelectedRowsCount > 0 Or (Not GridView1.GetFocusedRow Is Nothing) Then
            'ada objek yang diblok
            If ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If


        Dim hasil As Boolean = False
        Dim b As List(Of Object) = New List(Of Object)
        ' From the Delete key, the selected rows are used, or the focused row if none is selected.
        ' From the toolbar button, only the selected rows count, so a lone focused row with no
        ' selection yields an empty list and no delete.
        If IsFromKeyPress Then

            If GridView1.GetSelectedRows.Length > 0 Then
                For Each idx As Integer In GridView1.GetSelectedRows
                    ' Group rows are skipped because they hold no shipment object to delete.
                    If GridView1.IsGroupRow(idx) Then

                    Else
                        b.Add(GridView1.GetRow(idx))

                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then b.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each idx As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(idx) Then
                    b.Add(GridView1.GetRow(idx))
                End If
            Next
        End If

        Dim Mx As List(Of Shipment) = New List(Of Shipment)
        For Each Bx As Object In b
            SetStatusLoading()
            Dim M As Shipment = Nothing

            ' A grid row may arrive as a DataRowView, a DataRow or a Shipment, depending on how
            ' the data source is shaped. Each form is turned into a Shipment so the whole batch
            ' goes to DeleteShipmentWithSP in one call.
            If TypeOf (Bx) Is DataRowView Then
                M = LinQDataset.DataRowToObject(Of Shipment)(DirectCast(Bx, DataRowView).Row)
            ElseIf TypeOf (Bx) Is DataRow Then
                M = LinQDataset.DataRowToObject(Of Shipment)(DirectCast(Bx, DataRow))

            Else
                M = DirectCast(Bx, Shipment)
            End If

            Mx.Add(M)


        Next
        ' The stored procedure runs only when at least one shipment was collected. The result flag
        ' stays False otherwise, which also skips the reload.
        If Not Mx Is Nothing AndAlso Mx.Count > 0 Then
            If SQL.DeleteShipmentWithSP(Mx, Nothing, True) Then
                hasil = True
            End If

        End If

        SetStatusReady()


        If hasil Then
            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub


    


    ''' <summary>
    ''' Opens an edit form for each selected data row and unselects it afterwards, so a second call
    ''' does not reopen the same rows. Group rows are passed over.
    ''' </summary>
    Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim i As Integer
        For Each i In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then

            Else
                EditShipmentForm(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub


    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewShipment()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    ''' <summary>
    ''' Passes IsMultiSelect along so the shared save routine knows whether the view allows several
    ''' selected rows. Print below does the same.
    ''' </summary>
    Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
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


    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers, and each one acts only on its own button and click
    ''' count, so a single left click does neither.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Deleting through the key is flagged as a key press, so DeleteObject falls back to the
    ''' focused row when nothing is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp

        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn


    End Sub


    ''' <summary>
    ''' Matches the caption against the shared freeze and unfreeze captions. Any other caption,
    ''' including the rename caption, gets the rename handler. The column is stored in Tag because
    ''' the click handlers receive only the menu item as sender.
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


        item.Tag = (Column)
        Return item
    End Function
    ''' <summary>
    ''' The freeze and unfreeze handlers recover the target column from the menu item's Tag and pass
    ''' it, with this page's grid, to the shared freeze helpers.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As System.EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As System.EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As System.EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Extends only the column-header menu, and only when a column was clicked. Rename, change-type
    ''' and add-column items are always added. Remove is added only for columns driven by an unbound
    ''' expression.
    ''' </summary>
    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Not menu.Column Is Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                Dim dxChangeColumnType As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                dxChangeColumnType.Tag = (menu.Column)
                menu.Items.Add(dxChangeColumnType)
                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If


                ' Format is offered for DateTime, Integer, Decimal and Byte columns, the same
                ' types FormatColumn can map to a date or numeric format.
                If menu.Column.ColumnType Is GetType(DateTime) Or
                    menu.Column.ColumnType Is GetType(Integer) Or
                    menu.Column.ColumnType Is GetType(Decimal) Or
                    menu.Column.ColumnType Is GetType(Byte) Then

                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If
                ' A column that is already fixed to either side gets only Unfreeze. A free column
                ' gets both freeze directions.
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The grid is reloaded after the type change so the column's values are rebound under the new
    ''' type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        item.Tag = (Column)
        Return item
    End Function

    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        item.Tag = (Column)
        Return item
    End Function

    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' Applies the format string the user enters to the column named in the menu item's Tag.
    ''' DateTime maps to a date format and the three numeric types to Numeric. Any other type keeps
    ''' FormatType.None, so the string is stored but not applied as a typed format.
    ''' </summary>
    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Result As String = FormatColumnResult(Column)
            Dim ft As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If Column.ColumnType Is GetType(DateTime) Then
                ft = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                ft = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = ft
            Column.DisplayFormat.FormatString = Result
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Result
        End If
    End Sub

    ''' <summary>
    ''' The file name is appended straight to LayoutFolder, so that folder value needs its own
    ''' trailing separator. Load and SaveLayout both use this path, which keeps the saved and
    ''' restored layouts the same file.
    ''' </summary>
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "ShipmentTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer leaves the caption as it is.
    ''' </summary>
    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Result As String = RenameColumnResult(Column)
            If Not Result.Trim = "" Then
                Column.Caption = Result
                GridView1.Columns(Column.FieldName).Caption = Result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only on a left double click. It edits the focused row, which the grid has already moved
    ''' to the clicked row by the time this event fires.
    ''' </summary>
    Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim obj As Object = GridView1.GetFocusedRow
            EditShipmentForm(obj)
        End If
    End Sub

    ''' <summary>
    ''' Converts the focused row to a Shipment, whether it is a DataRow, a DataRowView or the object
    ''' itself, and keeps it in Acchis for the context-menu actions. If no row is focused, Acchis
    ''' becomes Nothing and no menu opens. The menu opens at the click point relative to
    ''' GridControl1.
    ''' </summary>
    Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf (obj) Is DataRow Then
                Acchis = SQL.ConvertToObject(Of Shipment)(CType(obj, DataRow))
            Else
                If TypeOf (obj) Is DataRowView Then
                    Acchis = SQL.ConvertToObject(Of Shipment)(CType(obj, DataRowView).Row)
                Else
                    Acchis = CType(obj, Shipment)
                End If

            End If
            If Not Acchis Is Nothing Then ContextMenuStrip1.Show(GridControl1, e.Location)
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
    ''' The module key used by all the permission checks on this page, both the button visibility in
    ''' Load and the checks in DeleteObject.
    ''' </summary>
    ReadOnly Property thisModule As BISFramework.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Query.ModuleItemTypes.Shipment
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Every key-down in the grid goes to the shared SelectCellBySpace helper along with this grid.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)

    End Sub

    ''' <summary>
    ''' Shows the change history for the shipment captured by the last right-click. It does nothing
    ''' if no right-click has stored one yet.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not Acchis Is Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub
End Class
