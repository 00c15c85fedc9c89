' Lists work orders in a DevExpress grid and provides the list actions that TabPageInterface
' defines: filtering, create, edit, delete, print, save, layout persistence, column-menu
' customization and copy-to. RefreshData loads rows through SQL.SelectInherit, with an optional
' start-date range, and sets them as the grid's data source. It then calls QuickFilter, which
' applies the text filter and has SetInfo write the row count to the main form's status bar. On
' load, permissions decide which buttons are visible, the first RefreshData binds data, and then
' either the saved layout file or the default date formatting is applied. Column header menu items
' carry their GridColumn in Tag, and each handler reads it back. A right-click stores the row's
' work order in Acchis for the history menu item.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Linq
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Data

Public Class WorkOrderTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Holds the work order taken from the last right-clicked row. RowcellRightClick sets it and
    ''' the history menu item reads it. It is Nothing until the first right-click and is not cleared
    ''' when the data is refreshed.
    ''' </summary>
    Private Acchis As ZENTAVIO.WorkOrder

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Any call made before the grid control has a window handle does nothing. This includes
        ' calls from date-control and check-box events that may fire while the form is still being
        ' set up.
        If GridControl1.IsHandleCreated Then
            ' Uses the same IsInitializing test as the SetStatusReady call below, so the loading
            ' and ready states are always set as a pair or not at all.
            If Not IsInitializing Then SetStatusLoading()
            Dim WhereDate As String = ""
            If DateCheckBox.Checked = True Then
                ' Both bounds are inclusive. The picker values are reduced to yyyy-MM-dd text, so
                ' the time part of each picker is dropped.
                WhereDate = PutAndOrWhere(WhereDate, DbTable.WorkOrder & "." & DbColumns.StartDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " &
                                          DbTable.WorkOrder & "." & DbColumns.StartDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            End If
            ' The ordering is appended even when no date condition was built. The text passed on
            ' is then only the ORDER BY clause, and the newest start dates come first.
            WhereDate += " ORDER BY " & DbColumns.StartDate & " desc"
            ' Replaces the whole data source on every refresh. The QuickFilter call that follows
            ' reapplies the current filter text to the new rows.
            GridControl1.DataSource = SQL.SelectInherit(ModuleItemTypes.WorkOrderView, WhereDate, False)
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub ProductionTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the page as soon as it closes, so the instance must not be used after
        ' FormClosed.
        Me.Dispose()
    End Sub

    Private Sub ProductionTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Gaining focus or activation rewrites the main form's shared status labels, so they show
        ' this page's row count.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Adds two work-order-detail columns, at visible indices 1 and 2, to whichever grid view is
    ''' passed in. It is Shared, so it needs no page instance.
    ''' </summary>
    Public Shared Sub CreateColumns2(ByVal grid As GridView)
        Dim Colm As GridColumn
        With grid.Columns
            Colm = New GridColumn
            Colm.VisibleIndex = 1
            Colm.Caption = "No Work Order Detail"
            Colm.FieldName = DbColumns.WorkOrderDetailNo
            .Add(Colm)

            Colm = New GridColumn
            Colm.VisibleIndex = 2
            Colm.Caption = "No Work Order Detail Title"
            Colm.FieldName = DbColumns.WorkOrderDetailTitle
            .Add(Colm)
        End With
    End Sub

    Private Sub ProductionTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The Delete button is hidden only when CanDelete returns AuthorizeType.No. New and Edit
        ' take the CanInsert and CanUpdate results directly as their visibility.
        If SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Header) = AuthorizeType.No Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Header)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Header)

        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        SetFormIcon(Me)

        ' Data is bound before the layout step, so RestoreLayout or RenameColumn work on a grid
        ' that already has its data source.
        RefreshData()

        AddColumn(GridView1)
        ' Once SaveLayout has written the layout file, later loads restore from it and skip the
        ' default hiding and date formatting.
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

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter set, filtering goes back to the database. RefreshData also
        ' ends in QuickFilter, so the filter text is applied on both paths.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        ' Runs after the filter is applied, so the count shown is taken from the filtered view.
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' This page has no extra information to show, so the shared info label is emptied, which
        ' removes text left by another page.
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' ChrW(13) is the carriage return that the Enter key produces. Under PressEnterToSearch
        ' only Enter triggers Filter, and the TextChanged handler below does nothing.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then Filter()
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' This is the counterpart of the KeyPress handler. Each setting of PressEnterToSearch
        ' enables exactly one of the two triggers, so typing never filters twice.
        If Not MySettings.PressEnterToSearch Then Filter()
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        ' Passes the check box's new state, so unchecking it calls SelectAll with False.
        Me.SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Access to the module and delete permission are checked before anything else. An empty grid
    ''' exits quietly, with no prompt.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If SQL.HasModule(thisModule, ObjectTypes.Header) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Header) = AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If
        ' The confirmation is asked only when something is selected or focused. Answering No
        ' leaves everything untouched.
        If (GridView1.SelectedRowsCount > 0) Or (GridView1.GetFocusedRow IsNot Nothing) Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim IsOK As Boolean = False
        ' Despite its name, the list holds row objects, which may be DataRowView, DataRow or an
        ' already-typed object, not row handles.
        Dim selectedRowHandles As New List(Of Object)

        ' Only the Delete key path falls back to the focused row when nothing is selected. The
        ' toolbar button deletes selected rows only.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each selectedRowHandle As Integer In GridView1.GetSelectedRows()
                    'do not delete if rowgroup
                    If GridView1.IsGroupRow(selectedRowHandle) Then
                        Continue For
                    End If
                    selectedRowHandles.Add(GridView1.GetRow(selectedRowHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then selectedRowHandles.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each selectedRowHandle As Integer In GridView1.GetSelectedRows()
                'do not delete if rowgroup
                If GridView1.IsGroupRow(selectedRowHandle) Then
                    Continue For
                End If
                selectedRowHandles.Add(GridView1.GetRow(selectedRowHandle))
            Next
        End If

        Dim objs As New List(Of ZENTAVIO.WorkOrder)

        ' Each row is converted to a WorkOrder. A DataRowView is unwrapped to its Row, a DataRow
        ' is converted directly, and anything else is assigned as-is, which throws
        ' InvalidCastException if it is not a WorkOrder.
        For Each obj In selectedRowHandles
            SetStatusLoading()
            Dim acc As ZENTAVIO.WorkOrder = Nothing
            If TypeOf obj Is DataRowView Then
                acc = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.WorkOrder)(DirectCast(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                acc = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.WorkOrder)(DirectCast(obj, DataRow))
            Else
                acc = obj
            End If
            objs.Add(acc)
        Next

        ' All collected work orders go to DeleteWorkOrderWithSP in a single call. The count check
        ' keeps an empty list from reaching it.
        If objs IsNot Nothing AndAlso objs.Count > 0 Then
            ' IsOK becomes True only when that call returns True, and only then is the grid
            ' reloaded.
            If SQL.DeleteWorkOrderWithSP(objs, Nothing, True) Then IsOK = True
        End If

        SetStatusReady()

        'at least 1 row deleted
        If IsOK Then RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array, so unselecting rows inside the loop does not disturb
        ' the iteration.
        For Each selectedRowHandle As Integer In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(selectedRowHandle) Then
                Continue For
            End If

            ' Opens one edit form per selected data row; group rows are skipped. Each row is
            ' unselected after its form opens, so pressing Edit again does not reopen the same
            ' rows.
            BISGlobalFunction.EditWorkOrderForm(GridView1.GetRow(selectedRowHandle))
            GridView1.UnselectRow(selectedRowHandle)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        ' Delegates to CreateNewWorkOrder. The grid is not refreshed here.
        CreateNewWorkOrder()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Me.Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Me.Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every single click goes to both handlers. Each one checks the mouse button, so a left
        ' double-click opens the editor and a right click shows the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' Passes True so that, with no selection, the focused row is deleted.
            DeleteObject(True)
        End If
    End Sub

    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Col As GridColumn = DirectCast(menu.Tag, GridColumn)
            ' A caption that is blank or only whitespace leaves the header unchanged, which acts
            ' as a cancel.
            Dim captionres As String = RenameColumnResult(Col)
            If captionres.Trim <> "" Then
                Col.Caption = captionres
                ' The caption is also set on the column found by FieldName in GridView1, so that
                ' column gets the new header.
                GridView1.Columns(Col.FieldName).Caption = captionres
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The column travels in Tag, because FormatColumn receives only the menu item as sender.
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column
        Return item
    End Function

    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' The menu is rebuilt each time a column header menu opens. Other menu types are left as
        ' DevExpress builds them.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                ' This item is built directly because CreateDXMenuItem would send any caption it
                ' does not recognize to RenameHeader.
                Dim coltype As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                coltype.Tag = menu.Column
                menu.Items.Add(coltype)

                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                ' The remove entry appears only for columns that IsFieldUnboundExpression accepts.
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If

                ' Date, Integer, Decimal and Byte are the types FormatColumn maps to a format
                ' type. For example, an unfrozen Decimal column gets Rename, Change Column Type,
                ' Add Column, Format, Freeze Left and Freeze Right.
                If (menu.Column.ColumnType = GetType(Date) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte)) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If

                ' A column fixed to either side is offered only Unfreeze. Any other column is
                ' offered both freeze directions.
                If (menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right) Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        ' Reloads the data after ChangeColumnTypeFunc, so the grid is rebound once the column type
        ' has changed.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Col As GridColumn = DirectCast(menu.Tag, GridColumn)
            If Col IsNot Nothing Then
                ' Removes the tagged column from this page's grid view.
                GridView1.Columns.Remove(Col)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column
        Return item
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column
        Return item
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Col As GridColumn = DirectCast(menu.Tag, GridColumn)
            ' Hands the tagged column to the shared helper, which does the actual work.
            BISGlobalFunction.AddUnboundColumn(Col)
        End If
    End Sub

    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Col As GridColumn = DirectCast(menu.Tag, GridColumn)
            ' The format string comes from FormatColumnResult and is applied as returned.
            Dim captionres As String = FormatColumnResult(Col)

            Dim AssignFormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            ' Date maps to DateTime, and Integer, Decimal or Byte map to Numeric. Every other type
            ' stays FormatType.None.
            If Col.ColumnType = GetType(Date) Then
                AssignFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Col.ColumnType = GetType(Integer) Or Col.ColumnType = GetType(Decimal) Or Col.ColumnType = GetType(Byte) Then
                AssignFormatType = DevExpress.Utils.FormatType.Numeric
            End If


            Col.DisplayFormat.FormatType = AssignFormatType
            Col.DisplayFormat.FormatString = captionres
            ' FormatType is set only on the tagged column. The format string is also set on the
            ' column found by FieldName in GridView1.
            GridView1.Columns(Col.FieldName).DisplayFormat.FormatString = captionres
        End If
    End Sub

    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        ' The handler is chosen by caption: the three freeze captions go to the freeze handlers,
        ' and every other caption becomes a rename item.
        Select Case Caption
            Case freezeLeftCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreezeColumn)
            Case Else
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        ' Every item gets the column in Tag, whichever handler it was given.
        item.Tag = Column
        Return item
    End Function

    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Col As GridColumn = DirectCast(menu.Tag, GridColumn)
            ' Reads the column back from the menu item's Tag and hands it to SetFreezeLeft.
            SetFreezeLeft(GridView1, Col)
        End If
    End Sub

    Private Sub unFreezeColumn(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Col As GridColumn = DirectCast(menu.Tag, GridColumn)
            ' Reads the column back from Tag and hands it to BISGlobalFunction.UnFreeze.
            BISGlobalFunction.UnFreeze(GridView1, Col)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menu As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Col As GridColumn = DirectCast(menu.Tag, GridColumn)
            ' Reads the column back from Tag and hands it to SetFreezeRight.
            SetFreezeRight(GridView1, Col)
        End If
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes to the same LayoutName file that the Load handler checks for and restores from.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' No path separator is added here, so the separator must come from the LayoutFolder
            ' value.
            Return GlobalModule.LayoutFolder & "WorkOrderTabPage.xml"
        End Get
    End Property

    ''' <summary>
    ''' Sets the date display format from MySettings.DateFormat on four date columns. Columns that
    ''' are not in the grid are skipped by the Nothing checks. It runs only when no layout file
    ''' exists.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.StartDate) IsNot Nothing Then
            grid.Columns(DbColumns.StartDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.StartDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        If grid.Columns(DbColumns.ExpectedDate) IsNot Nothing Then
            grid.Columns(DbColumns.ExpectedDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.ExpectedDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If

        If grid.Columns(DbColumns.CreatedOn) IsNot Nothing Then
            grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        If grid.Columns(DbColumns.UpdateOn) IsNot Nothing Then
            grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatString = MySettings.DateFormat
        End If
    End Sub

    Public Sub RowCellDoubleClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Only a left double-click opens the editor, and it uses the grid's focused row.
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditWorkOrderForm(obj)
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow

            ' The same three-way conversion as in DeleteObject, but done through
            ' SQL.ConvertToObject.
            If TypeOf obj Is DataRow Then
                Dim dtr As DataRow = obj
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.WorkOrder)(dtr)
            ElseIf TypeOf obj Is DataRowView Then
                Dim dtr As DataRowView = obj
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.WorkOrder)(dtr.Row)
            Else
                Acchis = obj
            End If

            ' The menu opens at the click point relative to GridControl1, and only when a work
            ' order was obtained. Acchis is overwritten even when the result is Nothing.
            If Acchis Is Nothing = False Then ContextMenuStrip1.Show(GridControl1, e.Location)
        End If

    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Every permission check on this page uses this module, while RefreshData reads from
            ' ModuleItemTypes.WorkOrderView.
            Return ModuleItemTypes.WorkOrder
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Every key press in the grid goes to SelectCellBySpace.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        ' Each picker change reloads the data. The range is used only while DateCheckBox is
        ' checked.
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        ' Same reload as the until picker: moving the start bound refetches right away.
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the range is in use. The refresh that follows adds or
        ' drops the date condition.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Does nothing until a right-click has stored a work order. After that it shows the
        ' history for the last one stored.
        If Acchis Is Nothing Then
        Else
            DataLogHistory(Acchis)
        End If
    End Sub

    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Exits right away when nothing is selected, so the focused row alone is never copied.
        If GridView1.SelectedRowsCount() = 0 Then Exit Sub

        Dim SelectedRows As New List(Of Object)
        For Each iRowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(iRowHandle) Then
                Continue For
            End If

            Dim obj = GridView1.GetRow(iRowHandle)
            If TypeOf obj Is DataRow Then
                Dim dtr As DataRow = obj
                SelectedRows.Add(SQL.ConvertToObject(Of ZENTAVIO.WorkOrder)(dtr))
            ElseIf TypeOf obj Is DataRowView Then
                Dim dtr As DataRowView = obj
                SelectedRows.Add(SQL.ConvertToObject(Of ZENTAVIO.WorkOrder)(dtr.Row))
            Else
                ' Any row that is neither a DataRow nor a DataRowView must already be a WorkOrder,
                ' or DirectCast throws InvalidCastException.
                SelectedRows.Add(DirectCast(obj, ZENTAVIO.WorkOrder))
            End If
        Next

        Dim frm As New ImportForm2
        frm.SelectedObject = SelectedRows
        frm.ImportType = ImportForm2.Type.WorkOrder
        ' The selection is cleared only when the dialog returns OK. The form is disposed whatever
        ' the result.
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        frm.Dispose()
    End Sub
End Class
