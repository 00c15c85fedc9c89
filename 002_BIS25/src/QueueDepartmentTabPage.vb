' Shows QueueDepartment records in a DevExpress grid and fulfils the shared tab-page contract for
' loading, filtering, deleting, editing, printing and saving the layout. On Load, the insert,
' update and delete rights decide which toolbar buttons show. It then loads the data through
' RefreshData and either restores a saved grid layout or applies the default column setup. Every
' filter path ends in SetInfo, which writes this page's row count to the main form's status bar.
' Column-header menus are built when they open, and each item carries its target column in Tag so
' the shared handlers know which column to act on. A right-click stores the clicked row in a field
' that the history menu item reads later.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Component.MsgBox
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Interface
Imports ZENTAVIO.AlriVio.Query

Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Rows
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel
Imports IxroRel.Linq
Imports IxroRel.LINQHelper
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.Utils.Menu

Public Class QueueDepartmentTabPage
    Implements TabPageInterface

#Region "Properties"
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' Load checks for this exact path to choose between restoring a saved layout and the
            ' default column setup, and SaveLayout writes to the same path.
            Return LayoutFolder & "QueueDepartmentTabPage.xml"
        End Get
    End Property

    ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.IQueueDepartmentTabPage
        End Get
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' Holds the last right-clicked row, converted to QueueDepartment. Only RowcellRightClick sets
    ''' it, and the history menu item reads it, so it keeps the last value until the next
    ''' right-click.
    ''' </summary>
    Private Acchis As QueueDepartment
#Region "TabPageInterface"
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Nothing loads until the grid has a window handle; a call made before that returns at
        ' once and leaves the current data source unchanged.
        If Not GridControl1.IsHandleCreated Then Exit Sub
        ' While IsInitializing is set, the loading and ready status updates are skipped so
        ' initialization does not touch the status bar.
        If Not IsInitializing Then SetStatusLoading()

        ' Replaces the whole data source with a fresh table from SelectTable. QuickFilter then
        ' reapplies the text-box filter and updates the count in the status bar.
        GridControl1.DataSource = SQL.SelectTable(Of QueueDepartment)(Nothing)
        QuickFilter()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Disposing on close releases the grid and toolstrip controls along with the page.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes the multi-select flag so the shared save routine can tell whether the grid allows
        ' several selected rows.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' The count label lives on the main form and is shared by every page, so each time this page
    ''' gains focus or is activated it rewrites the label with its own count.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, every filter request reloads from the database, and
        ' RefreshData filters again at its end. With it off, only the rows already loaded are
        ' refiltered.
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
        ' DataRowCount counts the data rows left after filtering and leaves out group rows. For
        ' example, 40 loaded rows with 12 matching the filter text show "Count: 12".
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & CStr(GridView1.DataRowCount)
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' The two filter triggers exclude each other through PressEnterToSearch. When it is on,
        ' only Enter in the text box filters.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' When PressEnterToSearch is off, each text change filters at once. If
        ' RefreshWhenQuickFilter is also on, that means one database reload per keystroke.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.BackColor
    End Sub

    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The delete button is hidden only when delete rights are None; any other level keeps it.
        ' DeleteObject checks the rights again before deleting.
        If SQL.CanDelete(thisModule, ObjectTypes.TabPage) = AuthorizeType.None Then DeleteToolStripButton.Visible = False

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.TabPage)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.TabPage)
        SetFormIcon(Me)

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()

        ' Data loads before the layout step, so the column setup and layout restore that follow
        ' work on a grid that already has its data source.
        RefreshData()

        AddColumn(GridView1)
        ' A saved layout file always wins, and the defaults apply only when no file exists.
        ' DefaultHideColumn and RenameColumn have empty bodies in this class, so the default
        ' branch changes nothing here.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If


        ' The global list and toolstrip settings and the default grid setup run after the layout
        ' is in place.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Delete is refused, with the no-access message, when the user lacks the module or when
        ' delete rights are None.
        If Not SQL.HasModule(thisModule, ObjectTypes.TabPage) Then
            ShowNoAccess()
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.TabPage) = AuthorizeType.None Then
            ShowNoAccess()
        Else
            ' On an empty grid the method returns quietly, with no prompt.
            If GridView1.DataRowCount = 0 Then Exit Sub

            ' The prompt shows only when something is selected or focused, and answering No ends
            ' the delete. With neither present, the list built below stays empty, so no delete
            ' call is made.
            If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then

                'show confirmation before delete
                If ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
            End If

            Dim ret As Boolean = False


            'Load Seleted Row
            Dim RowCount As Integer
            Dim RowList As New List(Of Object)

            ' From the Delete key, the focused row is used when nothing is selected. From the
            ' toolbar button, only selected rows count, so a focused but unselected row is not
            ' deleted. Both paths skip group rows, which are not records.
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each RowCount In GridView1.GetSelectedRows
                        If GridView1.IsGroupRow(RowCount) Then
                        Else
                            RowList.Add(GridView1.GetRow(RowCount))
                        End If
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then RowList.Add(GridView1.GetFocusedRow)
                End If
            Else
                For Each RowCount In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(RowCount) Then
                    Else
                        RowList.Add(GridView1.GetRow(RowCount))
                    End If
                Next
            End If
            'End of Load Selected Row
            Dim List As New List(Of QueueDepartment)
            ' A grid row can be a DataRowView, a DataRow or already a QueueDepartment, depending
            ' on the data source. Each one is converted so the delete receives typed records.
            For Each one In RowList
                Dim curr As QueueDepartment = Nothing
                If Not IsInitializing Then SetStatusLoading()
                If TypeOf one Is DataRowView Then
                    curr = DataRowToObject(Of QueueDepartment)(CType(one, DataRowView).Row)
                ElseIf TypeOf one Is DataRow Then
                    curr = DataRowToObject(Of QueueDepartment)(CType(one, DataRow))
                Else
                    curr = CType(one, QueueDepartment)
                End If
                List.Add(curr)
            Next

            ' Use Store Procedure
            If List IsNot Nothing AndAlso List.Count > 0 Then
                ' All collected records go to the stored-procedure delete in one call. Only a True
                ' result reloads the grid, so after a failed delete the rows stay on screen.
                If SQL.DeleteQueueDepartmentWithSP(List, Nothing, True) Then ret = True
            End If
            SetStatusReady()

            If ret Then RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' Opens the edit form for each selected row that is not a group row, then unselects it. A
        ' later EditSelected call does not reopen rows it has already handled.
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then
            Else
                EditQueueDepartmentForm(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewQueueDepartment()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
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

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both helpers get every cell click and check the mouse button themselves: a left
        ' double-click edits and a right click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)

    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' The Delete key passes True, which lets the focused row be deleted when nothing is
        ' selected.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub
    ''' <summary>
    ''' Picks the click handler from the caption: the three freeze captions get their freeze
    ''' handlers, and any other caption, such as the rename caption from the popup menu, falls to
    ''' RenameHeader. The column goes into Tag so the handler can find it.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                item = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                item = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                item = New DXMenuItem(Caption, New EventHandler(AddressOf unFreezeColumn))
            Case Else
                item = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader)) ' Custom item.
        End Select
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' The freeze handlers ignore senders that are not DXMenuItem and take the target column from
    ''' the Tag set when the item was built.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            SetFreezeLeft(GridView1, column)
        End If
    End Sub

    Private Sub unFreezeColumn(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            SetFreezeRight(GridView1, column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The format item carries its column in Tag, the same way as the other column menu items.
        Dim item As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        ' Format Column.
        ' Set the associated column.
        item.Tag = Column
        Return item
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column-header menus with a column get extra items. Rename, change type and add
        ' column always appear. Remove appears only for unbound-expression columns, and Format
        ' only for Date, Integer, Decimal or Byte columns. A fixed column gets Unfreeze; any other
        ' column gets both freeze options. An unfixed Decimal column, for example, ends up with
        ' rename, change type, add column, format, freeze left and freeze right.
        If e.MenuType = GridMenuType.Column Then
            Dim menu As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                Dim item_Type As DXMenuItem = New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                item_Type.Tag = menu.Column
                menu.Items.Add(item_Type)
                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))

                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If

                If menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If

                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' After the shared routine changes the column's type, the table is reloaded.
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            If column IsNot Nothing Then
                ' Removes the column from the view only. A Tag without a column, or a sender that
                ' is not a menu item, does nothing.
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub


    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' This item's click goes to RemoveField, not to this class's RemoveUnboundColumn.
        Dim item As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        ' Set the associated column.
        item.Tag = Column
        Return item
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        ' Set the associated column.
        item.Tag = Column
        Return item
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            ' The column the menu opened on is passed to the shared add-unbound-column routine.
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            Dim result As String = FormatColumnResult(column)
            ' The format type follows the column's data type: Date gives DateTime, Integer,
            ' Decimal or Byte give Numeric, and anything else stays None. The format string comes
            ' from FormatColumnResult.
            Dim ty As FormatType = FormatType.None
            If column.ColumnType Is GetType(Date) Then
                ty = FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                ty = FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = ty
            column.DisplayFormat.FormatString = result

            ' The same string is also set on the GridView1 column with the matching field name.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    Public Sub Print() Implements TabPageInterface.Print
        ' The multi-select flag is passed just as in Save.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
    End Sub
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            ' Only a result that is not blank is applied; an empty or whitespace-only answer
            ' leaves the caption unchanged.
            Dim result As String = RenameColumnResult(column)
            If result.Trim <> "" Then
                column.Caption = result
                ' The caption is also set on the GridView1 column with the matching field name.
                GridView1.Columns(column.FieldName).Caption = result

            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Only a left double-click opens the edit form. The focused row goes through as it is,
            ' with no conversion.
            If e.Clicks = 2 Then
                Dim obj As Object : obj = GridView1.GetFocusedRow
                BISGlobalFunction.EditQueueDepartmentForm(obj)
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            ' The row is converted the same three ways as in DeleteObject, but through
            ' SQL.ConvertToObject. The context menu shows at the click point only when the
            ' conversion gives a record.
            If TypeOf obj Is DataRow Then
                Dim row As DataRow = CType(obj, DataRow)
                Acchis = SQL.ConvertToObject(Of QueueDepartment)(row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim row As DataRowView = CType(obj, DataRowView)
                Acchis = SQL.ConvertToObject(Of QueueDepartment)(row.Row)
            Else
                Acchis = obj
            End If
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes to the same path that Load checks, so the next Load restores this layout in place
        ' of the defaults.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' Select-all follows the checkbox state, checking or clearing the rows in GridView1.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' KeyDown passes each key to the space-selection helper; the Delete key is handled
        ' separately on KeyUp.
        GridviewCheckBoxSelectorColumnName(e)

    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' History shows only after a row has been right-clicked, and it uses the record stored at
        ' that time.
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub
#End Region
#End Region
End Class
