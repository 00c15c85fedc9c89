' Shows other-payment records in a DevExpress grid, loaded through SQL.SelectOtherPayment, with an
' optional date range taken from two pickers while DateCheckBox is ticked. Load sets the toolbar
' buttons from module permissions, loads the data, then restores a saved XML layout and applies
' column formats. Toolbar buttons, filter text and grid key and mouse events all lead into
' RefreshData, QuickFilter, DeleteObject and the edit helpers. A right click stores the focused
' row in the AccHis field, which both history menu items read later. Column header popups build
' menu items whose Tag carries the target column for the freeze, rename, format and unbound-column
' handlers.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.Linq
Imports ZENTAVIO.AlriVio.Query.ModuleItemTypes
Imports IxroRel.Utility
Public Class OtherPaymentTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Does nothing while GridControl1 has no window handle, so picker or checkbox events raised
    ''' before then fetch no data.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' The status bar switches to loading, and back to ready, only when IsInitializing is
            ' false.
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            ' Both bounds stay Nothing while DateCheckBox is clear, so the query gets no range.
            ' When it is ticked, both bounds come from the pickers. For example, From set to the
            ' 1st and Until set to the 31st pass those two values.
            Dim dateFrom As DateTime?
            Dim DateUntil As DateTime?
            If DateCheckBox.Checked Then
                dateFrom = FromDateTimePicker.Value
                DateUntil = UntilDateTimePicker.Value
            End If
            ' Rebinding replaces every row. QuickFilter then reapplies the filter text and updates
            ' the Count label for the new data.
            GridControl1.DataSource = SQL.SelectOtherPayment(dateFrom, DateUntil)

            QuickFilter()
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes the grid and its multi-select flag to the shared save routine.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub OtherPaymentTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close releases the grid and the toolbar once the page is closed.
        Me.Dispose()
    End Sub

    Private Sub OtherPaymentTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' Refreshing the status bar on focus and on activation keeps the Count label in step with
        ' this page when the user returns to it.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub OtherPaymentTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        ' Delete is hidden only when CanDelete returns AuthorizeType.No. New and Edit take the
        ' CanInsert and CanUpdate results directly as their Visible value. All three checks use
        ' thisModule.
        If SQL.CanDelete(thisModule, ObjectTypes.GeneralPage) = AuthorizeType.No Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.GeneralPage)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.GeneralPage)

        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        GlobalModule.SetFormIcon(Me)

        ' Data is bound before the layout and formatting steps, because RenameColumn looks columns
        ' up by name and skips any that do not exist yet.
        RefreshData()
        AddColumn(GridView1)

        ' A saved layout file at LayoutName wins. DefaultHideColumn is used only when no such file
        ' exists.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        ' Runs after the layout restore. It sets a format only where FormatType is still None, so
        ' formats from a restored layout are kept.
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)

    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' RefreshWhenQuickFilter decides between reloading from the database, which then filters
        ' inside RefreshData, and filtering only the rows already loaded.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' MainForm.QuickFilter applies the text to GridView1. SetInfo then shows the row count
        ' left after filtering.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view currently shows, so the number follows the
        ' active filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, only Enter (character 13) filters. The TextChanged handler
        ' below covers the opposite setting, so each mode filters from exactly one handler.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' Filters on every text change only while PressEnterToSearch is off.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        ' The checkbox state is passed to MainForm.SelectAll, which selects or clears every grid
        ' row.
        SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Permission is checked in two steps: the module must be available at all, then delete
        ' must not be AuthorizeType.No. Either failure shows the no-access message and stops.
        If SQL.HasModule(thisModule, ObjectTypes.GeneralPage) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        If SQL.CanDelete(thisModule, ObjectTypes.GeneralPage) = AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GridView1.DataRowCount = 0 Then Exit Sub

        ' The confirmation appears only when something is selected or focused. Answering No stops
        ' the delete. With neither present, the prompt is skipped and the list below stays empty.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim isSuccess As Boolean = False
        Dim listSelectedData As New List(Of Object)
        ' From the Delete key, the focused row is used when nothing is selected. From the toolbar
        ' button, only selected rows count, so with no selection nothing is deleted.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then


                For Each item As Integer In GridView1.GetSelectedRows
                    ' Group rows carry no record, so they are skipped and only data rows reach the
                    ' delete list.
                    If GridView1.IsGroupRow(item) Then
                        Continue For
                    End If
                    listSelectedData.Add(GridView1.GetRow(item))
                Next
            Else
                If GridView1.GetFocusedRow() IsNot Nothing Then listSelectedData.Add(GridView1.GetFocusedRow())
            End If
        Else
            For Each item As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(item) Then
                    listSelectedData.Add(GridView1.GetRow(item))
                End If
            Next
        End If


        ' Grid rows can be a DataRowView, a DataRow or an OtherPayment object, depending on the
        ' data source. Each one is turned into an OtherPayment before deleting.
        Dim selectedLists As New List(Of OtherPayment)
        GlobalModule.SetStatusLoading()
        For Each item As Object In listSelectedData
            Dim selected As OtherPayment = Nothing
            If TypeOf item Is DataRowView Then
                selected = LinQDataset.DataRowToObject(Of OtherPayment)(CType(item, DataRowView).Row)
            ElseIf TypeOf item Is DataRow Then
                selected = LinQDataset.DataRowToObject(Of OtherPayment)(CType(item, DataRow))
            Else
                selected = CType(item, OtherPayment)
            End If
            selectedLists.Add(selected)
        Next

        If selectedLists IsNot Nothing AndAlso selectedLists.Count > 0 Then

            ' All selected records go to one stored-procedure call. The grid is reloaded only when
            ' that call reports success, and otherwise it keeps its rows.
            isSuccess = SQL.DeleteOtherPaymentWithSP(selectedLists, Nothing, True)

            If isSuccess Then
                SetStatusReady()
                RefreshData()
            End If

        End If


        ' The status returns to ready on every path after the permission and prompt checks,
        ' including an empty list and a failed delete.
        GlobalModule.SetStatusReady()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' GetSelectedRows returns an array taken before the loop, so unselecting inside the loop does
    ''' not change which rows are visited. Each non-group row opens in its own edit form and is then
    ''' unselected.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each item As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(item) Then
                Continue For
            End If
            BISGlobalFunction.EditOtherPaymentForm(GridView1.GetRow(item))
            GridView1.UnselectRow(item)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewOtherPayment()

    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click

        CreateNew()
    End Sub
    ''' <summary>
    ''' Holds the record from the most recent right click on a row. RowcellRightClick is the only
    ''' place it is set, so it keeps that value until the next right click.
    ''' </summary>
    Dim AccHis As OtherPayment = Nothing
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Opens the other-payment history only for a record captured by a right click.
        If AccHis IsNot Nothing Then
            BISGlobalFunction.DataOtherPaymentHistory(AccHis)
        End If
    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        ' Either picker change reloads the grid, even while DateCheckBox is clear. The range is
        ' ignored then, so the result is the same unfiltered data.
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the range is in use. Toggling the checkbox reloads
        ' the grid with the range added or removed.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers. Each one checks its own mouse button, so at most
        ' one of them acts on a given click.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Delete is handled on key up and calls DeleteObject with True, so the focused row is used
        ' when nothing is selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption picks the handler: the three freeze captions map to their own handlers, and any
    ''' other caption, such as the rename caption, gets RenameHeader. The column is stored in Tag
    ''' because the handlers receive only the menu item as sender.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing


        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                menuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                menuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                menuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                menuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        menuItem.Tag = Column
        Return menuItem
    End Function

    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' The target column is read back from the Tag set by CreateDXMenuItem. A sender of any
        ' other type is ignored.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim hitInfo As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, hitInfo)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim hitInfo As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, hitInfo)
        End If
    End Sub


    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim hitInfo As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, hitInfo)
        End If
    End Sub


    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The Tag carries the column so that FormatColumn knows which column to format.
        Dim dmenuitem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        dmenuitem.Tag = Column
        Return dmenuitem
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus are extended, and only when the click hit an actual column.
        ' Every such menu gets rename, change type and add column.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim hitInfo As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not hitInfo.Column Is Nothing Then
                hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, hitInfo.Column))

                Dim changeColumnTypeHeaderMenu = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                changeColumnTypeHeaderMenu.Tag = hitInfo.Column
                hitInfo.Items.Add(changeColumnTypeHeaderMenu)
                hitInfo.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, hitInfo.Column))

                ' The remove item is offered only for columns that IsFieldUnboundExpression
                ' reports as unbound expression columns.
                If BISGlobalFunction.IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If

                ' Format is offered only for Date, Integer, Decimal and Byte columns, the types
                ' FormatColumn maps to a format type.
                If hitInfo.Column.ColumnType = GetType(Date) Or hitInfo.Column.ColumnType = GetType(Integer) Or hitInfo.Column.ColumnType = GetType(Decimal) Or hitInfo.Column.ColumnType = GetType(Byte) Then
                    hitInfo.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, hitInfo.Column))
                End If

                ' A fixed column gets only Unfreeze, and an unfixed one gets both freeze options.
                ' For example, a Decimal column fixed left shows Format and Unfreeze.
                If hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, hitInfo.Column))
                Else
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, hitInfo.Column))
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, hitInfo.Column))
                End If

            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' The grid is reloaded after the type change so the rows are bound again with the changed
        ' column.
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim hitInfo As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' Removes the tagged column from GridView1 only when the menu item actually carries
            ' one.
            If Not hitInfo Is Nothing Then
                GridView1.Columns.Remove(hitInfo)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim dmenuitem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        dmenuitem.Tag = Column
        Return dmenuitem
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dmenuitem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        dmenuitem.Tag = Column
        Return dmenuitem
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then

            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim hitInfo As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(hitInfo)
        End If
    End Sub

    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then


            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim hitInfo As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            ' Date columns map to DateTime, and Integer, Decimal and Byte columns map to Numeric.
            ' Any other type sets FormatType to None while still storing the entered format
            ' string.
            Dim formatstring As String = BISGlobalFunction.FormatColumnResult(hitInfo)
            Dim formattype As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If hitInfo.ColumnType = GetType(Date) Then
                formattype = DevExpress.Utils.FormatType.DateTime
            ElseIf hitInfo.ColumnType = GetType(Integer) Or hitInfo.ColumnType = GetType(Decimal) Or hitInfo.ColumnType = GetType(Byte) Then
                formattype = DevExpress.Utils.FormatType.Numeric
            End If
            hitInfo.DisplayFormat.FormatType = formattype
            hitInfo.DisplayFormat.FormatString = formatstring
            ' The string is also written to the GridView1 column found by FieldName, so that
            ' column gets the same format string.
            GridView1.Columns(hitInfo.FieldName).DisplayFormat.FormatString = formatstring
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined by plain concatenation, so it must end with a path separator
            ' for the file to sit inside that folder.
            Return GlobalModule.LayoutFolder & "OtherPaymentTabPage.xml"
        End Get
    End Property


    Public Sub Print() Implements TabPageInterface.Print
        ' Passes the grid and its multi-select flag to the shared print routine.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        ' Sets display formats despite its name. PaymentDate gets MySettings.DateFormat and
        ' TotalPaid gets MySettings.CurrencyFormat, each only if the column exists and has no
        ' format type yet.
        If grid.Columns(Global.ZENTAVIO.AlriVio.DbColumns.PaymentDate) IsNot Nothing Then
            'format columns
            If grid.Columns(Global.ZENTAVIO.AlriVio.DbColumns.PaymentDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(Global.ZENTAVIO.AlriVio.DbColumns.PaymentDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(Global.ZENTAVIO.AlriVio.DbColumns.PaymentDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        If grid.Columns(Global.ZENTAVIO.AlriVio.DbColumns.TotalPaid) IsNot Nothing Then
            'format columns
            If grid.Columns(Global.ZENTAVIO.AlriVio.DbColumns.TotalPaid).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(Global.ZENTAVIO.AlriVio.DbColumns.TotalPaid).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(Global.ZENTAVIO.AlriVio.DbColumns.TotalPaid).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim hitInfo As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)


            Dim result As String = BISGlobalFunction.RenameColumnResult(hitInfo)
            ' An empty or whitespace-only answer leaves the caption unchanged.
            If result.Trim <> "" Then
                hitInfo.Caption = result
                ' The caption is written to both the tagged column and the GridView1 column with
                ' the same FieldName.
                GridView1.Columns(hitInfo.FieldName).Caption = result
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            ' Only a left double click opens the editor. It edits the focused row rather than
            ' looking up e.RowHandle.
            If e.Clicks = 2 Then
                Dim SelectedData = GridView1.GetFocusedRow
                BISGlobalFunction.EditOtherPaymentForm(SelectedData)
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            ' The focused row is turned into an OtherPayment with SQL.ConvertToObject. With no
            ' focused row, AccHis becomes Nothing and no menu appears.
            Dim focusrow As Object = GridView1.GetFocusedRow
            If TypeOf focusrow Is DataRow Then
                Dim dr As DataRow = CType(focusrow, DataRow)
                AccHis = SQL.ConvertToObject(Of OtherPayment)(dr)
            ElseIf TypeOf focusrow Is DataRowView Then
                Dim drv As DataRowView = CType(focusrow, DataRowView)
                AccHis = SQL.ConvertToObject(Of OtherPayment)(drv.Row)
            Else
                AccHis = focusrow
            End If
            If AccHis IsNot Nothing Then
                ' The context menu opens at the click location on GridControl1, only when a record
                ' was captured.
                ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes to the same LayoutName file that Load restores from.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' Shared by the select-all checkbox. The grid follows the checkbox state.
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As BISFramework.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' This module value is used in every permission check in this page.
            Return BISFramework.Query.ModuleItemTypes.OtherPaymentDetail
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Passes the key to SelectCellBySpace. The Delete key is handled separately in KeyUp.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)

    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Opens the change log for the record captured by the last right click, and does nothing
        ' if none was captured.
        If AccHis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(AccHis)
        End If
    End Sub
End Class
