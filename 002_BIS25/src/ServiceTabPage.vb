' Shows service records in a DevExpress grid and lets the user reload, filter, delete, edit,
' create, print and save them, and adjust the grid's columns and layout. RefreshData builds a SQL
' WHERE/ORDER BY tail from the login role's customer restriction and the optional date range, then
' binds the result to GridControl1. It then calls QuickFilter, which applies the text filter and
' pushes the row count to the main form's status bar through SetInfo. Column header menus are
' built in GridViewPopupMenuShowing, and each item stores its column in Tag so the shared click
' handlers know which column to change. A right-click stores the focused row in Acchis, and the
' history menu item reads it later.
Imports ZENTAVIO.AlriVio
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.LinQ
Imports IxroRel
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraCharts.Native
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports BIS25.BISGlobalFunction
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Functions

Public Class ServiceTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Service built from the row last right-clicked in RowcellRightClick and read by the history
    ''' menu handler; it keeps its value until the next right-click overwrites it.
    ''' </summary>
    Private Acchis As ZENTAVIO.Service
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Does nothing until the grid has a window handle, so calls made before the control is
        ' created load no data.
        If GridControl1.IsHandleCreated Then
            ' The loading and ready status calls are skipped while IsInitializing is set; the
            ' query and binding still run.
            If Not IsInitializing Then SetStatusLoading()
            Dim where As String = ""

            ' The role's filter method picks which customer restriction starts the clause; any
            ' other method leaves where empty, so no customer condition is applied.
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                where = " where " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                where = " where " & SQL.CustomerTypeIn
            End If

            If DateCheckBox.Checked Then
                ' Both bounds are formatted as yyyy-MM-dd text and compared with >= and <=, so the
                ' range includes the From and Until days themselves.
                where = PutAndOrWhere(where, DbTable.Services & "." & DbColumns.ServiceDate & " >='" + FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.Services & "." & DbColumns.ServiceDate & " <= '" + UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            End If
            where &= " ORDER BY " & DbColumns.ServiceDate & " desc"

            ' The grid's data source is replaced on each refresh, so the text filter has to be
            ' applied again afterwards.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ServiceInherit, where, False)

            ' Reapplies the text box filter to the new rows and updates the status bar count.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Private Sub ServiceTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the page disposes it, so the same instance is not reused after FormClosed.
        Dispose()
    End Sub

    Private Sub ServiceTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' Focus and activation both refresh the status bar so it shows this page's count rather
        ' than another page's.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' The setting decides between a full database reload (which ends in QuickFilter anyway)
        ' and only filtering the rows already loaded.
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
        ' DataRowCount counts the data rows left after grid filtering, not group rows, so the
        ' label follows the quick filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            ' With PressEnterToSearch on, only the Enter key triggers filtering; the TextChanged
            ' handler below covers the other mode.
            If e.KeyChar = Chr(Keys.Enter) Then Filter()
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            ' With PressEnterToSearch off, every keystroke filters; if RefreshWhenQuickFilter is
            ' also on, every keystroke queries the database.
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

        VToolStrip1.BackColor = MainForm.ThemeColor

    End Sub

    Private Sub ServiceTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The delete button is hidden only when the delete right is None, while New and Edit
        ' visibility come straight from the insert and update checks for the Service module.
        If SQL.CanDelete(thisModule, ObjectTypes.Generic) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Generic)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Generic)

        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()
        ' Data is bound before columns are added and the saved layout is restored, so the layout
        ' is applied to columns that already exist.
        RefreshData()
        AddColumn(GridView1)
        If My.Computer.FileSystem.FileExists(LayoutName) = True Then
            ' A saved layout file takes priority; DefaultHideColumn runs only when no file exists
            ' at LayoutName.
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        ' Runs after the layout restore, so date formats saved in the layout are kept and defaults
        ' apply only to columns whose format is still None.
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Both module access and a delete right other than None are required; otherwise a
        ' no-access message is shown and nothing is collected.
        If Not SQL.HasModule(thisModule, ObjectTypes.Generic) Then
            MessageBox.ShowNoAccess() : Return
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Generic) = AuthorizeType.None Then
            MessageBox.ShowNoAccess() : Return
        End If

        ' An empty grid returns silently with no prompt.
        If GridView1.DataRowCount = 0 Then Return
        'confirm delete only if any record is selected
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            ' Answering No to the prompt stops the delete before any row is collected.
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Return
        End If

        Dim deleted As Boolean = False
        Dim Obj As New List(Of Object)
        ' The Delete key path falls back to the focused row when nothing is selected; the toolbar
        ' path uses only selected rows, so with no selection it collects nothing.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each rowHandle As Integer In GridView1.GetSelectedRows

                    ' Group rows are skipped because they do not hold a service record.
                    If GridView1.IsGroupRow(rowHandle) Then
                    Else
                        Obj.Add(GridView1.GetRow(rowHandle))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then Obj.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each rowHandle As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(rowHandle) Then
                    Obj.Add(GridView1.GetRow(rowHandle))
                End If
            Next
        End If


        Dim datas As New List(Of ZENTAVIO.Service)

        For Each row In Obj

            SetStatusLoading()


            Dim newData As ZENTAVIO.Service = Nothing

            ' The grid may hold DataRowView, DataRow or Service objects, so each row is turned
            ' into a Service before it is sent for deletion.
            If TypeOf row Is DataRowView Then
                newData = LinQDataset.DataRowToObject(Of ZENTAVIO.Service)(DirectCast(row, DataRowView).Row)
            ElseIf TypeOf row Is DataRow Then
                newData = LinQDataset.DataRowToObject(Of ZENTAVIO.Service)(DirectCast(row, DataRow))
            Else
                newData = DirectCast(row, ZENTAVIO.Service)
            End If

            datas.Add(newData)

        Next

        ' The list is never Nothing here, so this check only stops the stored-procedure call when
        ' no rows were collected.
        If datas IsNot Nothing AndAlso datas.Count > 0 Then

            Dim result As XElement = Nothing
            ' All collected services go in one call, and result receives the XElement the call
            ' fills in. Only a True return marks the delete as done.
            If SQL.DeleteServiceWithSP(datas, result, True) Then
                deleted = True
            End If


        End If

        SetStatusReady()
        ' The grid is reloaded only after a successful delete; on failure the current rows stay on
        ' screen.
        If deleted Then RefreshData()

    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' Opens an edit form for each selected non-group row, then unselects it. The loop walks
        ' the array returned at the start, so unselecting inside the loop does not change which
        ' rows are visited.
        For Each RowIndex As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowIndex) Then
            Else
                EditServicesForm(GridView1.GetRow(RowIndex))
                GridView1.UnselectRow(RowIndex)
            End If
        Next
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewService()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub


    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs)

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

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers; each one checks the button and click count
        ' itself, so only one of them acts on a given click.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' Passing True lets the Delete key remove the focused row even when no rows are
            ' selected.
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Maps a caption to a handler: the freeze-left, freeze-right and unfreeze captions get their
    ''' own handlers, and any other caption, including the rename caption, opens RenameHeader. The
    ''' column is stored in Tag for the handler.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim val As DXMenuItem = Nothing

        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                val = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                val = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                val = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                val = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select



        val.Tag = Column
        Return val
    End Function

    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' The column comes from the Tag set in CreateDXMenuItem; the check on the sender type
        ' ignores calls from anything that is not a DXMenuItem.
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(itm.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, col)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(itm.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, col)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = CType(itm.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, col)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim val As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        val.Tag = Column
        Return val
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus get extra items; row and other menus keep their default
        ' contents.
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu

            If menu.Column IsNot Nothing Then
                'ADD MENU RENAME KOLOM
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))

                Dim itemChangeColumnType As New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                itemChangeColumnType.Tag = menu.Column
                menu.Items.Add(itemChangeColumnType)

                ''ADD MENU ADDCOLUMN
                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))

                ' The remove item is offered only for unbound expression columns, and its handler
                ' is RemoveField, set by CreateDXMenuItemRemoveField.
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    ''ADD MENU REMOVE COLUMN UNBOUND EXPRESSION
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If

                ' Format is offered only for Date, Integer, Decimal and Byte columns, the same
                ' types FormatColumn maps to DateTime or Numeric.
                If menu.Column.ColumnType = GetType(Date) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    '' MENU COLUMN FORMAT
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If

                ' A column fixed left or right is offered only Unfreeze; an unfixed column is
                ' offered both freeze directions.
                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    ''ADD MENU FREEZE KOLOM
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))

                    ''ADD MENU FREEZE KOLOM
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        ' Data is reloaded after the type change so the grid rebinds with the column's new type.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim MyItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(MyItem.Tag, GridColumn)
            ' Only a column taken from the item's Tag is removed from GridView1; a Tag of Nothing
            ' leaves the columns unchanged.
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim val As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        val.Tag = Column
        Return val
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim val As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        val.Tag = Column
        Return val
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn

        If TypeOf sender Is DXMenuItem Then
            Dim ItemClicked As DXMenuItem = CType(sender, DXMenuItem)
            Dim head As GridColumn = CType(ItemClicked.Tag, GridColumn)
            ' The clicked header column is passed on so the new unbound column can be placed
            ' relative to it.
            BISGlobalFunction.AddUnboundColumn(head)

        End If
    End Sub

    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim ItemClicked As DXMenuItem = CType(sender, DXMenuItem)
            Dim head As GridColumn = CType(ItemClicked.Tag, GridColumn)
            ' The format string comes from the user through FormatColumnResult; the format type is
            ' chosen from the column's data type alone.
            Dim Format As String = BISGlobalFunction.FormatColumnResult(head)

            Dim TypeSave As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            ' Date maps to DateTime, and Integer, Decimal or Byte map to Numeric; any other type
            ' leaves FormatType at None.
            If head.ColumnType = GetType(Date) Then
                TypeSave = DevExpress.Utils.FormatType.DateTime
            ElseIf head.ColumnType = GetType(Integer) Or head.ColumnType = GetType(Decimal) Or head.ColumnType = GetType(Byte) Then
                TypeSave = DevExpress.Utils.FormatType.Numeric
            End If


            head.DisplayFormat.FormatType = TypeSave
            head.DisplayFormat.FormatString = Format
            ' The string is also set on the column found by field name in GridView1, so that
            ' column gets the new format as well as the Tag column.
            GridView1.Columns(head.FieldName).DisplayFormat.FormatString = Format
        End If
    End Sub

    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The folder and file name are joined without a separator, so LayoutFolder must
            ' already end with one; the same path is used to check, restore and save the layout.
            LayoutName = GlobalModule.LayoutFolder & "ServiceTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        ' Despite its name, this only sets default date formats for the service date and
        ' estimated-fixed columns. It skips any column that is missing or already has a format
        ' type.
        If grid.Columns.Item(DbColumns.ServiceDate) IsNot Nothing Then
            If grid.Columns(DbColumns.ServiceDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ServiceDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ServiceDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns.Item(DbColumns.EstimatedFixed) IsNot Nothing Then
            If grid.Columns(DbColumns.EstimatedFixed).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.EstimatedFixed).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.EstimatedFixed).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim ItemClicked As DXMenuItem = CType(sender, DXMenuItem)
            Dim head As GridColumn = CType(ItemClicked.Tag, GridColumn)
            Dim Rename As String = RenameColumnResult(head)
            ' A blank or whitespace-only name is ignored, so a cancelled rename leaves the caption
            ' unchanged.
            If Rename.Trim <> "" Then
                head.Caption = Rename
                GridView1.Columns(head.FieldName).Caption = Rename
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Only a left double-click opens the editor, and it edits the focused row rather than
            ' the row from the click arguments.
            If e.Clicks = 2 Then
                Dim row = GridView1.GetFocusedRow
                EditServicesForm(row)

            End If
        End If
    End Sub

    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim tmpChemicalObject As Object = GridView1.GetFocusedRow

            ' The focused row is converted the same way as in DeleteObject, but here through
            ' SQL.ConvertToObject.
            If TypeOf tmpChemicalObject Is DataRow Then
                Dim row As DataRow = DirectCast(tmpChemicalObject, DataRow)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Service)(row)
            ElseIf TypeOf tmpChemicalObject Is DataRowView Then

                Dim dataRowView As DataRowView = DirectCast(tmpChemicalObject, DataRowView)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Service)(dataRowView.Row)
            Else
                Acchis = CType(tmpChemicalObject, ZENTAVIO.Service)
            End If


            ' The context menu is shown only when a service was obtained, so the history item
            ' always has a record to act on.
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)

            End If
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes the current grid layout to the file that Load restores on the next opening.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' The checkbox state decides whether MainForm.SelectAll selects or clears all rows.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Identifies this page as the Service module for the permission checks in Load and
            ' DeleteObject.
            thisModule = ModuleItemTypes.Service
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Each grid KeyDown is passed on so the space key can toggle row selection.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        ' Each date change reloads from the database, even while the date checkbox is unchecked
        ' and the range is not used.
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the range is active, and the reload adds or drops the
        ' date condition to match.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub
    Private Sub HistoryUbahToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the change history for the service from the last right-click; nothing happens if
        ' none was stored.
        If Not Acchis Is Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub
End Class
