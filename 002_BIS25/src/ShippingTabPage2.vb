' Shows Shipping2 records in a DevExpress grid on a tab page and implements TabPageInterface for
' the main form's toolbar and menu commands. Load sets toolbar buttons from the module's
' permissions, queries the data, then restores a saved grid layout or applies default date
' formats. RefreshData builds an optional inclusive date range with newest-first ordering, rebinds
' the grid and then reapplies the quick-filter text. Delete and copy turn the selected grid rows,
' whether DataRow, DataRowView or plain objects, into ZENTAVIO.Shippings2 objects first. A
' right-click stores the focused record in Acchis for the history menu, and column-header menu
' items carry their target column in Tag for their click handlers.
Imports System.Windows.Forms
Imports IxroRel
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Utils
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Base.ViewInfo
Imports DevExpress.XtraGrid.Views.Base
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports System.ComponentModel
Imports IxroRel.Query
Imports IxroRel.Data.SqlClient
Imports System.Data.SqlClient
Imports IxroRel.Data
Imports IxroRel.Data.RowExtension
Imports IxroRel.Linq
Imports IxroRel.AdoNetOOP
Imports IxroRel.Query.FilterHelper
Public Class ShippingTabPage2
    Implements TabPageInterface

    ''' <summary>
    ''' Holds the record most recently right-clicked, set by RowcellRightClick just before the
    ''' context menu opens and read by the history menu item; it is replaced on every right-click,
    ''' and becomes Nothing when the focused row converts to nothing.
    ''' </summary>
    Private Acchis As ZENTAVIO.Shippings2

#Region "Private Method"
    ''' <summary>
    ''' Group rows have no data object, so they are skipped. Each edited row is unselected
    ''' afterwards, so a later call only reopens rows selected since; for example, three selected
    ''' handles with one group row open two editors.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each rowhand In GridView1.GetSelectedRows

            If GridView1.IsGroupRow(rowhand) Then
                Continue For
            End If

            EditShippingForm2(GridView1.GetRow(rowhand))
            GridView1.UnselectRow(rowhand)
        Next

    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts data rows still shown by the view, so after a quick filter the
        ' status count matches the filtered rows, not the full query result.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Refresh the data of this tabpage.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Calls made before the grid has a window handle return without querying; Load calls this
        ' method explicitly once the form is loading.
        If Not GridControl1.IsHandleCreated Then Exit Sub

        'Set Status
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        Dim strSQLWhere As String = ""

        ' Both bounds are inclusive and compared as year-month-day text, so the pickers' time of
        ' day is dropped. When the box is unchecked the where text stays empty and only the
        ' ordering below is added.
        If DateCheckBox.Checked = True Then
            strSQLWhere = PutAndOrWhere(strSQLWhere, "" & DbTable.Shipping2 & "." & DbColumns.ShippingDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.Shipping2 & "." & DbColumns.ShippingDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
        End If
        ' The ORDER BY clause is appended to the same string, so it must stay the last part added;
        ' rows arrive newest ShippingDate first.
        strSQLWhere &= " ORDER BY " & DbColumns.ShippingDate & " desc"

        ' The new result replaces the grid's data source. QuickFilter then reapplies the current
        ' search text to it and updates the status count.
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ShippingView2, strSQLWhere, False)
        QuickFilter()

        If Not IsInitializing Then
            'Set statusbar notifications
            SetStatusReady()
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save

        ' The multi-select flag of the grid is passed along so the shared save routine knows how
        ' the view selects rows.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect) ' Save every changes

    End Sub

#End Region

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub ShippingTabPage_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing disposes this tab page form.
        Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation refresh the status bar, so the count shown belongs to whichever
    ''' page the user just switched to.
    ''' </summary>
    Private Sub ShippingInTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Filter the Datagrid with MultiType Search Text.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Filter() Implements TabPageInterface.Filter
        ' With the setting on, the data is queried again, and RefreshData itself ends with
        ' QuickFilter; otherwise only the client-side filter runs. Either way the search text is
        ' applied to the grid.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' The status count is refreshed after filtering so it shows how many rows remain visible.
        Call MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        Call SetInfo()
    End Sub

    Private Sub ShippingTabPage_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Delete is hidden only when CanDelete returns AuthorizeType.None, while New and Edit
        ' follow the Boolean results of CanInsert and CanUpdate directly.
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Module)

        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetFormIcon(Me)

        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)

        ' Data is loaded before the layout is restored, so the saved layout is applied to columns
        ' that already exist.
        Call RefreshData()

        ' Ini menambah atau membuang column dari database agar tidak error
        Call AddColumn(GridView1)
        ' New columns in the data that are missing from the saved XML are kept, and grid columns
        ' absent from the XML are not dropped.
        GridView1.OptionsLayout.Columns.AddNewColumns = True
        GridView1.OptionsLayout.Columns.RemoveOldColumns = False

        ' A saved layout takes precedence. Without one, the default hide list, which is empty
        ' here, and the date formats of RenameColumn are applied instead.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        ' These settings and setDefaultGridview run on both branches, after any restored layout.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        ' Set Default
        setDefaultGridview(GridView1)

    End Sub


    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewShipping2()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        ' The checkbox state is passed to MainForm.SelectAll, so checking selects rows and
        ' unchecking clears them.
        SelectAll()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Enter triggers a search only when PressEnterToSearch is on; the TextChanged handler
        ' below covers the opposite case, so exactly one of the two paths filters.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(Keys.Return) Then
                Filter()
            End If
        End If
    End Sub
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' With enter-to-search off, every text change filters at once.
        If MySettings.PressEnterToSearch Then Exit Sub

        Filter()
    End Sub

    ''' <summary>
    ''' Delete Selected Column or delete Cell by pressing DEL button on keyboard.
    ''' </summary>
    ''' <param name="IsFromKeyPress"></param>
    ''' <remarks></remarks>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Three gates exit before any prompt: no access to the module, no delete rights, or an
        ' empty grid.
        If Not SQL.HasModule(thisModule, ObjectTypes.Module) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf GridView1.DataRowCount = 0 Then
            Exit Sub
        End If

        ' The confirmation is shown when anything is selected or focused; answering No stops the
        ' delete.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim isDeleteSuccess As Boolean = False

        Dim ListDataSheet As List(Of Object) = New List(Of Object)
        ' Only the DEL key path falls back to the focused row when nothing is selected; the
        ' toolbar path collects selected rows only. With no selected rows the list stays empty and
        ' nothing is sent to the database.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each rowhand In GridView1.GetSelectedRows

                    If GridView1.IsGroupRow(rowhand) Then
                        Continue For
                    End If
                    ListDataSheet.Add(GridView1.GetRow(rowhand))
                Next
            Else
                If GridView1.GetFocusedRow() IsNot Nothing Then ListDataSheet.Add(GridView1.GetFocusedRow())
            End If
        Else
            For Each rowhand In GridView1.GetSelectedRows

                If GridView1.IsGroupRow(rowhand) Then
                    Continue For
                End If
                ListDataSheet.Add(GridView1.GetRow(rowhand))
            Next
        End If

        Dim Listinvoice As List(Of ZENTAVIO.Shippings2) = New List(Of ZENTAVIO.Shippings2)

        ' DataRowView is unwrapped to its Row and DataRow is converted directly; any other grid
        ' object is used as a Shippings2 as it is.
        For Each dataobj In ListDataSheet

            SetStatusLoading()
            Dim invoice As ZENTAVIO.Shippings2 = Nothing
            If TypeOf dataobj Is DataRowView Then
                invoice = DataRowToObject(Of ZENTAVIO.Shippings2)(CType(dataobj, DataRowView).Row)
            ElseIf TypeOf dataobj Is DataRow Then
                invoice = DataRowToObject(Of ZENTAVIO.Shippings2)(CType(dataobj, DataRow))
            Else
                invoice = dataobj
            End If
            Listinvoice.Add(invoice)

        Next
        ' All collected records go to the stored procedure in one call, and an empty list skips
        ' the call entirely.
        If Listinvoice IsNot Nothing AndAlso Listinvoice.Count > 0 Then
            If SQL.DeleteShipping2WithSP(Listinvoice, Nothing, True) Then
                isDeleteSuccess = True
            End If

        End If

        ' The status is reset whether or not the delete worked; the grid is queried again only
        ' after a successful delete, so failed deletes leave the rows shown.
        SetStatusReady()
        If isDeleteSuccess Then
            RefreshData()
        End If

    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

#Region "vToolstrip Button"

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub


#End Region


    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub


    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' One click event feeds both handlers, and each one checks the mouse button and click
        ' count itself.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Passing True enables the focused-row fallback in DeleteObject.
        If e.KeyCode = Keys.Delete Then 'DEL
            DeleteObject(True)
        End If
    End Sub
    ''' <summary>
    ''' No columns are added for this page, though Load still calls this method.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' Create Menu for Popup Menu
    ''' </summary>
    ''' <param name="Caption"></param>
    ''' <param name="Column"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateDXMenuItem(ByVal Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        ' The caption picks the click handler, and any caption other than the three freeze
        ' captions falls to RenameHeader, which is how the rename item gets wired. The column
        ' stored in Tag is how each handler finds its target.
        Dim Ret As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                Ret = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                Ret = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                Ret = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreezeColumn)
            Case Else
                Ret = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        Ret.Tag = Column
        Return Ret
    End Function
    ''' <summary>
    ''' Each freeze and unfreeze handler ignores senders that are not menu items and reads the
    ''' target column back from Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As GridColumn = DxMenu.Tag
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreezeColumn(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As GridColumn = DxMenu.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As GridColumn = DxMenu.Tag
            SetFreezeRight(GridView1, Column)
        End If
    End Sub
    ''' <summary>
    ''' Only for custom Gridview
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub
    ''' <summary>
    ''' Sembunyikan Kolom Per Masing masing di Class inherit ini.
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <remarks></remarks>
    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub 'CustomSummaryCalculate
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The item is wired to FormatColumn, which reads the target column from Tag.
        Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        DxMenuItem.Tag = Column

        Return DxMenuItem
    End Function
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus get extra items, and only when a column was hit. Remove appears
        ' only for unbound expression columns, format only for Date, Integer, Decimal and Byte
        ' columns. A column fixed left or right offers only unfreeze; any other column offers both
        ' freeze sides.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim hitInfo As GridViewColumnMenu = e.Menu
            If Not hitInfo.Column Is Nothing Then
                hitInfo.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, hitInfo.Column))
                Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                DxMenuItem.Tag = hitInfo.Column
                hitInfo.Items.Add(DxMenuItem)
                hitInfo.Items.Add(CreateDXMenuItemAddColumn(DxItmeAddColumnName, hitInfo.Column))
                If IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If
                If hitInfo.Column.ColumnType = GetType(Date) Or hitInfo.Column.ColumnType = GetType(Integer) Or hitInfo.Column.ColumnType = GetType(Decimal) Or hitInfo.Column.ColumnType = GetType(Byte) Then
                    hitInfo.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, hitInfo.Column))
                End If

                If hitInfo.Column.Fixed = FixedStyle.Left Or hitInfo.Column.Fixed = FixedStyle.Right Then

                    hitInfo.Items.Add(CreateDXMenuItem(unFreezeCaption, hitInfo.Column))

                Else

                    hitInfo.Items.Add(CreateDXMenuItem(freezeLeftCaption, hitInfo.Column))
                    hitInfo.Items.Add(CreateDXMenuItem(freezeRightCaption, hitInfo.Column))
                End If
            End If
        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' Data is queried again after the type change so the rebound rows use the new column type.
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        ' Removes the column stored in the menu item's Tag from GridView1; a missing column leaves
        ' the grid unchanged.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As GridColumn = DxMenu.Tag
            If Column IsNot Nothing Then

                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        DxMenuItem.Tag = Column

        Return DxMenuItem
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        ' The item calls AddUnboundColumn, which hands the clicked column to
        ' BISGlobalFunction.AddUnboundColumn.
        Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        DxMenuItem.Tag = Column

        Return DxMenuItem
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As GridColumn = DxMenu.Tag
            Call BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    ''' <summary>
    ''' The format string comes from FormatColumnResult. The format type follows the column type:
    ''' DateTime gives DateTime, Integer, Decimal or Byte give Numeric, and anything else gives
    ''' None. The string is also set on the column found by FieldName in GridView1.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As GridColumn = DxMenuItem.Tag
            Dim FormatString As String = FormatColumnResult(Column)
            ' Mencari FormatType daridata Column Type
            Dim FT As FormatType = FormatType.None
            If Column.ColumnType = GetType(DateTime) Then
                FT = FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                FT = FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = FT
            Column.DisplayFormat.FormatString = FormatString
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = FormatString
        End If
    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined with the file name without a separator, so it has to end with
            ' one; Load reads this path and SaveLayout writes it.
            Return LayoutFolder & "ShippingTabPage2.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Only sets date display formats for five columns when they exist: ShippingDate and ShipDate
    ''' use DateFormat, and DepartureTime, ArrivalTime and ValidateOn use LongDateFormat. Load calls
    ''' it only when no saved layout exists.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn

        If Not grid.Columns(DbColumns.ShippingDate) Is Nothing Then
            grid.Columns(DbColumns.ShippingDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns(DbColumns.ShippingDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        If Not grid.Columns(DbColumns.ShipDate) Is Nothing Then
            grid.Columns(DbColumns.ShipDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns(DbColumns.ShipDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        If Not grid.Columns(DbColumns.DepartureTime) Is Nothing Then
            grid.Columns(DbColumns.DepartureTime).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns(DbColumns.DepartureTime).DisplayFormat.FormatString = MySettings.LongDateFormat
        End If
        If Not grid.Columns(DbColumns.ArrivalTime) Is Nothing Then
            grid.Columns(DbColumns.ArrivalTime).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns(DbColumns.ArrivalTime).DisplayFormat.FormatString = MySettings.LongDateFormat
        End If
        If Not grid.Columns(DbColumns.ValidateOn) Is Nothing Then
            grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatString = MySettings.LongDateFormat
        End If
    End Sub
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As GridColumn = DxMenuItem.Tag
            Dim RenameColumn As String = RenameColumnResult(Column)
            ' Blank or whitespace-only input leaves the caption unchanged; otherwise both the
            ' tagged column and the column found by FieldName get the new caption.
            If RenameColumn.Trim <> "" Then
                Column.Caption = RenameColumn
                GridView1.Columns(Column.FieldName).Caption = RenameColumn
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' The second click of a double click arrives with Clicks equal to 2, and it opens the
            ' editor for the focused row.
            If e.Clicks = 2 Then
                Dim Sheet1 As Object = GridView1.GetFocusedRow
                EditShippingForm2(Sheet1)
            End If
        End If
    End Sub



    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

        ' The focused row is converted to Shippings2 the same way as in delete and copy. The menu
        ' opens at the click point inside GridControl1 only when the conversion gives a record.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim GetFocus As Object = GridView1.GetFocusedRow

            If TypeOf (GetFocus) Is DataRow Then
                Dim row As DataRow = GetFocus
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Shippings2)(row)
            ElseIf TypeOf (GetFocus) Is DataRowView Then
                Dim rowView As DataRowView = GetFocus
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Shippings2)(rowView.Row)
            Else
                Acchis = GetFocus
            End If

            If Acchis Is Nothing Then Exit Sub

            ContextMenuStrip1.Show(GridControl1, e.Location)
        End If

    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' The layout is written to LayoutName, which Load restores on the next open.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' This module key drives every permission check on the page, in Load and DeleteObject.
            Return ModuleItemTypes.Shipping2
        End Get
    End Property



    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' KeyDown passes each key to SelectCellBySpace for space-bar selection of the focused row.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        ' Every picker change queries again; the range takes effect only while DateCheckBox is
        ' checked.
        RefreshData()

    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the date filter is on, and toggling it queries again
        ' with or without the range.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the change history of the record kept from the last right-click.
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub

    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Nothing happens without a selection. Group rows are skipped, and each row is converted
        ' to Shippings2 as in DeleteObject before going to the import dialog in copy mode.
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        Dim ListObject As List(Of Object) = New List(Of Object)
        For Each rowhand In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(rowhand) Then
                Continue For
            End If

            Dim row = GridView1.GetRow(rowhand)
            If TypeOf (row) Is DataRow Then
                Dim rowdata As DataRow = row
                ListObject.Add(SQL.ConvertToObject(Of ZENTAVIO.Shippings2)(rowdata))
            ElseIf TypeOf (row) Is DataRowView Then
                Dim dv As DataRowView = row
                ListObject.Add(SQL.ConvertToObject(Of ZENTAVIO.Shippings2)(dv.Row))
            Else
                ListObject.Add(CType(row, ZENTAVIO.Shippings2))
            End If
        Next

        Dim frm As ImportForm2 = New ImportForm2()
        frm.SelectedObject = ListObject
        frm.ImportType = ImportForm2.Type.CopyShipping2
        ' The selection is cleared only when the dialog returns OK. The dialog is disposed on both
        ' paths, since a form shown with ShowDialog is not disposed when it closes.
        If frm.ShowDialog = DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        frm.Dispose()


    End Sub
End Class
