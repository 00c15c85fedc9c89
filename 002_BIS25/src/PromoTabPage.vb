' Shows Promo records in a DevExpress grid and handles refresh, filtering, delete, edit, create,
' print and layout saving for them, with toolbar buttons shown or hidden by module permissions. On
' load the page checks permissions and binds the data through RefreshData. It then either restores
' a saved layout file or applies default column formatting. Most actions go through shared
' BISGlobalFunction and MainForm helpers, always with GridView1 as the working view. Column header
' menus store their target column in each menu item's Tag, and the handlers read it back from
' there. The row last right-clicked is kept in Acchis for the history menu item.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports BIS25.BIGlobalFunction1
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Linq

''' <summary>
''' Members marked Implements TabPageInterface make up the page's contract, while the Handles
''' methods only route control events into them.
''' </summary>
Public Class PromoTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Does nothing until the grid control has a window handle. When it runs, it replaces the
    ''' DataSource with every Promo row and reapplies the current filter text so the filter survives
    ''' a reload. Status-bar updates are skipped while IsInitializing is set.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Me.GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            Me.GridControl1.DataSource = SQL.SelectTable(Of Promo)(Nothing)
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' The grid's multi-select flag is passed along so the helper can tell whether the view allows
    ''' several selected rows.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' The page disposes itself as soon as it is closed.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the status bar, so the row count shown belongs to
    ''' whichever tab the user switched to.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' RefreshWhenQuickFilter chooses between reloading from the database, which filters anyway
    ''' through RefreshData, and filtering only the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    ''' <summary>
    ''' SetInfo runs after filtering so the count reflects the filtered rows.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts data rows left after filtering and excludes group rows.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, only the Enter key (ControlChars.Cr) starts a search. The
    ''' TextChanged handler below covers the opposite setting, so exactly one of the two handlers
    ''' ever triggers Filter.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = True Then
            If e.KeyChar = ControlChars.Cr Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch off, every edit of the filter text calls Filter. If
    ''' RefreshWhenQuickFilter is also on, that means a database reload per keystroke.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' The order matters: permissions and icons are set first, then the data is bound, and only
    ''' then are columns looked up by layout restore or RenameColumn.
    ''' </summary>
    Private Sub CategoryTabPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Delete is hidden only on an explicit AuthorizeType.No, while New and Edit take their
        ' visibility straight from the insert and update checks.
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.No Then
            Me.DeleteToolStripButton.Visible = False
        End If
        Me.SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        Me.NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Module)
        Me.EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Module)

        SetFormIcon(Me)

        SetButtonBackColor()

        ' Binding before the layout step gives the view its columns, which the later steps address
        ' by field name.
        RefreshData()
        Me.AddColumn(Me.GridView1) 'OPTIONAL--ADD UNBOUND COLUMN
        ' A saved layout file takes priority. Only without one are the default hiding and the date
        ' formats from RenameColumn applied.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(Me.GridView1, LayoutName)
        Else
            DefaultHideColumn(Me.GridView1)
            Me.RenameColumn(Me.GridView1)
        End If

        ' These settings run after either branch, so they apply whether or not a saved layout was
        ' restored.
        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)

        BISGlobalFunction.setDefaultGridview(Me.GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Called with True from the Delete key and with False from the toolbar button. The flag only
    ''' changes how rows are collected.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Two separate gates apply: access to the module at all, then the right to delete within
        ' it.
        If Not SQL.HasModule(thisModule, ObjectTypes.Module) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid exits silently, with no prompt.
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If

        ' The prompt appears when anything is selected or focused. A No answer aborts before any
        ' rows are collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            'by mouse
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim Valid As Boolean = False

        Dim arrData As New List(Of Object) 'Added because by SP

        ' From the keyboard, selected rows are used and the focused row is the fallback. From the
        ' button, only selected rows are taken.
        If IsFromKeyPress Then
            'by Keyboard
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each selRow As Integer In GridView1.GetSelectedRows
                    ' Group rows carry no data object, so they are skipped in both paths.
                    If GridView1.IsGroupRow(selRow) Then Continue For
                    arrData.Add(GridView1.GetRow(selRow))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then arrData.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each selRow As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(selRow) Then Continue For
                arrData.Add(GridView1.GetRow(selRow))
            Next
        End If

        Dim list As New List(Of Promo)
        'Delete here
        For Each view As Object In arrData
            If Not Me.IsInitializing Then SetStatusLoading()
            Dim pd As Promo = Nothing
            If TypeOf view Is DataRowView Then
                Dim datarowview As DataRowView = view
                pd = LinQDataset.DataRowToObject(Of Promo)(datarowview.Row)
            ElseIf TypeOf view Is DataRow Then
                pd = LinQDataset.DataRowToObject(Of Promo)(view)
            Else
                pd = view
            End If
            list.Add(pd)
        Next


        ' All collected Promos go to one stored-procedure call, and Valid becomes True only if
        ' that call reports success.
        If Not list Is Nothing AndAlso list.Count > 0 Then
            If SQL.DeletePromoWithSP(list, Nothing, True) Then
                Valid = True
            End If
        End If

        ' Ready is set whatever the outcome, even though the loop only set Loading when not
        ' initializing.
        SetStatusReady()

        ' The grid is reloaded only after a successful delete, so a failed delete leaves the
        ' current rows in place.
        If Valid Then
            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Each selected non-group row gets its own edit form and is unselected afterwards. A focused
    ''' row that is not selected is not edited here.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each selRow As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(selRow) Then Continue For
            BISGlobalFunction.EditPromoForm(Me.GridView1.GetRow(selRow))
            Me.GridView1.UnselectRow(selRow)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewPromo()
    End Sub


    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every click goes to both handlers, and each one checks the button and click count itself. A
    ''' left double-click edits, and a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' KeyUp with Delete takes the keyboard path, which also falls back to the focused row.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' Empty, so the AddColumn call during load adds no columns.
    ''' </summary>
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption picks the handler: the three freeze captions map to their own handlers, and any
    ''' other caption maps to RenameHeader. The column goes into Tag for the handler to read back.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim NewDxMenuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                NewDxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                NewDxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                NewDxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                NewDxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        NewDxMenuItem.Tag = Column
        Return NewDxMenuItem
    End Function

    ''' <summary>
    ''' The freeze and unfreeze handlers ignore senders that are not menu items and take the target
    ''' column from the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag
            BISGlobalFunction.SetFreezeLeft(Me.GridView1, col)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag
            BISGlobalFunction.UnFreeze(Me.GridView1, col)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag
            BISGlobalFunction.SetFreezeRight(Me.GridView1, col)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    ''' <summary>
    ''' Items built here call FormatColumn, with the target column carried in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim NewDxMenuItem As DevExpress.Utils.Menu.DXMenuItem
        NewDxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        NewDxMenuItem.Tag = Column
        Return NewDxMenuItem
    End Function

    ''' <summary>
    ''' Builds the column header menu. Rename, Change Column Type and add-column are always added,
    ''' and remove only for columns with an unbound expression. Format is added only for Date,
    ''' Integer, Decimal or Byte columns. A fixed column gets Unfreeze, and any other column gets
    ''' both freeze options. For example, a Date column fixed left gets Format and Unfreeze.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim clickCol As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Not clickCol.Column Is Nothing Then
                clickCol.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, clickCol.Column))
                Dim NewDxMenuItem As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                NewDxMenuItem.Tag = clickCol.Column
                clickCol.Items.Add(NewDxMenuItem)
                clickCol.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, clickCol.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(clickCol.Column) Then clickCol.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, clickCol.Column))
                If clickCol.Column.ColumnType Is GetType(Date) Or clickCol.Column.ColumnType Is GetType(Integer) Or clickCol.Column.ColumnType Is GetType(Decimal) Or clickCol.Column.ColumnType Is GetType(Byte) Then
                    clickCol.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, clickCol.Column))
                End If
                If clickCol.Column.Fixed = FixedStyle.Left Or clickCol.Column.Fixed = FixedStyle.Right Then
                    clickCol.Items.Add(CreateDXMenuItem(unFreezeCaption, clickCol.Column))
                Else
                    clickCol.Items.Add(CreateDXMenuItem(freezeLeftCaption, clickCol.Column))
                    clickCol.Items.Add(CreateDXMenuItem(freezeRightCaption, clickCol.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' After the helper changes the column type, the data is reloaded so the grid shows values
    ''' under the new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the Tag column from GridView1 only when the sender is a menu item with a non-null
    ''' Tag.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        'do remove unbound here
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag
            If Not col Is Nothing Then
                'do remove field here
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Items built here call RemoveField, with the column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim NewDxMenuItem As DevExpress.Utils.Menu.DXMenuItem
        NewDxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        NewDxMenuItem.Tag = Column
        Return NewDxMenuItem
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim NewDxMenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        NewDxMenuItem.Tag = Column
        Return NewDxMenuItem
    End Function
    ''' <summary>
    ''' Only the clicked column is handed to the helper. GridView1 itself is not passed.
    ''' </summary>
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub

    ''' <summary>
    ''' The format string comes from the helper, and the format type follows the column type: Date
    ''' gives DateTime, Integer, Decimal or Byte give Numeric, and anything else gives None. For a
    ''' Decimal column with a returned string of n2, the column becomes Numeric with n2. Unlike
    ''' RenameHeader, the result is applied even when it is blank.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag
            Dim result As String = BISGlobalFunction.FormatColumnResult(col)
            Dim formatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If col.ColumnType Is GetType(Date) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf col.ColumnType Is GetType(Integer) Or col.ColumnType Is GetType(Decimal) Or col.ColumnType Is GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            End If
            col.DisplayFormat.FormatType = formatType
            col.DisplayFormat.FormatString = result
            Me.GridView1.Columns(col.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    ''' <summary>
    ''' The folder and the file name are joined by plain concatenation, so LayoutFolder must already
    ''' end with a path separator. Load checks for this file, and SaveLayout writes it.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "PromoTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Despite its name, this changes no captions. It only gives the StartDate and ToDate columns,
    ''' where present, a DateTime display format from the date setting.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(DbColumns.StartDate) Is Nothing Then
            grid.Columns(DbColumns.StartDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.StartDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
        End If
        If Not grid.Columns(DbColumns.ToDate) Is Nothing Then
            grid.Columns(DbColumns.ToDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.ToDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
        End If
    End Sub

    ''' <summary>
    ''' A result that is empty or whitespace after trimming leaves the caption unchanged. Otherwise
    ''' the new caption is written to the Tag column and to the view's column with the same field
    ''' name.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = dxMenu.Tag
            Dim result As String = BISGlobalFunction.RenameColumnResult(col)
            If result.Trim <> "" Then
                col.Caption = result
                GridView1.Columns(col.FieldName).Caption = result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a left-button double-click opens the edit form, and it uses the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim item As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditPromoForm(item)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Holds the row last right-clicked, converted to Promo, for the history menu item. It keeps
    ''' that value after the menu closes until the next right-click replaces it.
    ''' </summary>
    Private Acchis As Promo
    ''' <summary>
    ''' The same three row shapes as in DeleteObject are handled here, but the conversion goes
    ''' through SQL.ConvertToObject. The context menu opens at the click point only when a Promo was
    ''' obtained.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim row As Object = GridView1.GetFocusedRow
            If TypeOf row Is DataRow Then
                Dim dtr As DataRow = row
                Acchis = SQL.ConvertToObject(Of Promo)(dtr)
            ElseIf TypeOf row Is DataRowView Then
                Dim dtrv As DataRowView = row
                Acchis = SQL.ConvertToObject(Of Promo)(dtrv.Row)
            Else
                Acchis = row
            End If
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(Me.GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' The checkbox state is passed along, so unchecking it goes through the same helper.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Identifies this page as the Promo module in every permission check above.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Promo
        End Get
    End Property

    ''' <summary>
    ''' Every key press in the grid goes to the helper together with GridView1, which handles
    ''' space-bar selection.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Opens the change history only for a row captured by a right-click. Without one, clicking
    ''' does nothing.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub
End Class
