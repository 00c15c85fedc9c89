' Lists sales quotations in a DevExpress grid and offers create, edit, delete, copy, print, save
' and layout actions from the toolbar, the keyboard and the grid's context menus. RefreshData
' builds a WHERE/ORDER BY string from the login role's customer filter and an optional quote-date
' range, loads the rows through SQL.SelectInherit into GridControl1, and then re-applies the quick
' text filter. The date controls, the refresh button, a successful delete and a column type change
' all reload through it. Load must run first: it sets toolbar visibility from permissions, loads
' the data, then restores or defaults the saved layout and fills in column formats. Grid rows may
' be DataRow, DataRowView or SalesQuotation objects, so each action converts them case by case.
' The field Acchis carries the last right-clicked quotation from the right-click handler to the
' history menu item.
Imports ZENTAVIO.AlriVio.Query
Imports BISFramework = ZENTAVIO.AlriVio.DbColumns
Imports IxroRel.Linq
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Menu
Imports System.Xml.Linq
Imports IxroRel
Imports ZENTAVIO.AlriVio

Public Class SalesQuotationTabPage
    Implements TabPageInterface

    Public Sub RefreshData() Implements TabPageInterface.RefreshData

        ' Nothing happens until the grid's window handle exists, so value-changed events that fire
        ' before the grid is created do not query the database.
        If GridControl1.IsHandleCreated Then
            ' IsInitializing only suppresses the loading/ready status messages; the query itself
            ' still runs.
            If Not IsInitializing Then
                SetStatusLoading()

            End If
            ' The customer restriction depends on the login role: FilterByDetails uses
            ' SQL.CustomerIn, FilterByCategory uses SQL.CustomerTypeIn, and any other method
            ' leaves the filter empty, with no WHERE clause.
            Dim filter As String = ""
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                filter = " where " & SQL.CustomerIn
            ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                filter = " where " & SQL.CustomerTypeIn
            End If

            If DateCheckBox.Checked Then
                ' PutAndOrWhere receives the filter, which may still be empty here, together with
                ' the date condition. Both picker values are cut to yyyy-MM-dd, so the time part
                ' of each picker is dropped and both ends of the range use >= and <=.
                filter = PutAndOrWhere(filter, ZENTAVIO.AlriVio.DbTable.SalesQuotation + "." + ZENTAVIO.AlriVio.DbColumns.QuoteDate + " >='" + FromDateTimePicker.Value.ToString("yyyy-MM-dd") + "' And " + ZENTAVIO.AlriVio.DbTable.SalesQuotation + "." + ZENTAVIO.AlriVio.DbColumns.QuoteDate + " <= '" + UntilDateTimePicker.Value.ToString("yyyy-MM-dd") + "'")
            End If

            ' The ORDER BY is always appended, even when there is no WHERE, so the string passed
            ' on is never empty and the newest quotes come first.
            filter = filter + " " + "ORDER BY" + " " + BISFramework.QuoteDate + " desc"

            ' The query result replaces the grid's data source as a whole.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SalesQuotationInherit, filter, False)

            ' QuickFilter runs after the reload so the text-box filter and the status-bar count
            ' (through SetInfo) match the new rows.
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears the info label and shows DataRowCount, the number of data rows the view currently
    ''' holds after filtering.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Disposes the page when its form closes, which releases its controls together with the grid.
    ''' </summary>
    Private Sub SalesQuotationTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both GotFocus and Activated refresh the status bar, so returning to this page shows its own
    ''' row count again.
    ''' </summary>
    Private Sub SalesQuotationTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub SalesQuotationTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Delete is hidden only when CanDelete returns AuthorizeType.None, while the New and Edit
        ' buttons take the results of CanInsert and CanUpdate directly as their visibility.
        If SQL.CanDelete(thisModule, ObjectTypes.MainForm) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.MainForm)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.MainForm)

        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetFormIcon(Me)

        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        ' The data is loaded before the layout is restored, so the grid has its columns when the
        ' saved layout is applied to it.
        RefreshData()
        AddColumn(GridView1)
        ' Columns that the saved layout does not mention are kept, and new ones are added rather
        ' than dropped.
        GridView1.OptionsLayout.Columns.AddNewColumns = True
        GridView1.OptionsLayout.Columns.RemoveOldColumns = False

        ' A layout file saved earlier by SaveLayout wins. Otherwise DefaultHideColumn runs, which
        ' has an empty body here.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If


        ' RenameColumn runs after the restore and only touches columns whose format type is still
        ' None, so formats that came from the saved layout are kept.
        RenameColumn(GridView1)

        MainForm.ApplyListViewSetting(GridView1)

        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)


    End Sub


    ''' <summary>
    ''' When RefreshWhenQuickFilter is set, a full reload runs, which itself ends in QuickFilter.
    ''' Otherwise only the rows already loaded are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, only Enter triggers a search. With it off, the TextChanged
        ' handler below searches on every edit. The two handlers depend on the same setting, so
        ' only one of them ever acts.
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        ' MainForm.SelectAll receives the check box state, so checking the box selects all rows
        ' and unchecking it passes False.
        SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click

        RefreshData()

    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Module access and delete rights are checked separately; each failure shows the same
        ' no-access message and stops.
        If (Not SQL.HasModule(thisModule, ObjectTypes.MainForm)) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.MainForm) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid returns silently, without a prompt.
        If (GridView1.DataRowCount = 0) Then
            Exit Sub
        End If

        ' The confirmation prompt appears only when rows are selected or a row is focused;
        ' answering No aborts before anything is collected.
        If (GridView1.SelectedRowsCount > 0) Or (GridView1.GetFocusedRow IsNot Nothing) Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        End If


        Dim b As Boolean
        b = False
        Dim rowHandles As List(Of Object) = New List(Of Object)
        ' The Delete-key path falls back to the focused row when nothing is selected. The toolbar
        ' path uses only selected rows, so with no selection it collects nothing and deletes
        ' nothing. Both paths skip group rows, which have no record behind them.
        If (IsFromKeyPress) Then

            If GridView1.GetSelectedRows.Length > 0 Then

                For Each i As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(i) Then

                    Else
                        rowHandles.Add(DirectCast(GridView1.GetRow(i), Object))
                    End If

                Next
            ElseIf GridView1.GetFocusedRow IsNot Nothing Then
                rowHandles.Add(DirectCast(GridView1.GetFocusedRow, Object))
            End If
        Else
            For Each rowIndex As Integer In GridView1.GetSelectedRows


                If Not GridView1.IsGroupRow(rowIndex) Then
                    rowHandles.Add(DirectCast(GridView1.GetRow(rowIndex), Object))
                End If
            Next
        End If

        ' Each collected row becomes a SalesQuotation: a DataRowView through its Row, a DataRow
        ' directly, and any other object by a direct cast.
        Dim SalesQuotationList As List(Of SalesQuotation) = New List(Of SalesQuotation)
        For Each o As Object In rowHandles

            ' SetStatusLoading is called once per row, and SetStatusReady only once after the
            ' delete.
            SetStatusLoading()
            Dim quotation As SalesQuotation = Nothing
            If TypeOf o Is DataRowView Then
                quotation = DataRowToObject(Of SalesQuotation)(DirectCast(o, DataRowView).Row)
            ElseIf TypeOf o Is DataRow Then
                quotation = DataRowToObject(Of SalesQuotation)(DirectCast(o, DataRow))
            Else
                quotation = DirectCast(o, SalesQuotation)
            End If
            SalesQuotationList.Add(quotation)
        Next
        ' All quotations are deleted in a single DeleteSalesQuoatationWithSP call; an empty list
        ' skips the call. The grid reloads only when that call returns True.
        If Not SalesQuotationList Is Nothing Then
            If SalesQuotationList.Count > 0 Then
                If SQL.DeleteSalesQuoatationWithSP(SalesQuotationList, Nothing, True) Then
                    b = True
                End If
            End If

        End If

        SetStatusReady()
        If b Then
            RefreshData()
        End If

    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)

    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array taken before the loop, so unselecting each row after
        ' its edit form opens does not change which rows are visited. Group rows are skipped.
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then

            Else
                EditSalesQuotationForm(DirectCast(GridView1.GetRow(i), Object))
                GridView1.UnselectRow(i)
            End If

        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click

        EditSelected()

    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewSalesQuotation()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Save and Print both pass GridView1.IsMultiSelect to BISGlobalFunction together with the
        ' grid.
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
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers; each one checks the mouse button itself, so a
        ' left double click edits and a right click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Passing True lets the key path delete the focused row when no rows are selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' The handler is chosen by caption: the three freeze captions map to the freeze and unfreeze
    ''' handlers, and any other caption, such as the rename caption, maps to RenameHeader. The
    ''' column goes into Tag so the handler can read it back.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim i As DevExpress.Utils.Menu.DXMenuItem = Nothing

        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                i = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                i = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                i = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                i = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select


        i.Tag = Column
        Return i
    End Function

    ''' <summary>
    ''' Like the other menu handlers here, it ignores a sender that is not a DXMenuItem and reads
    ''' the target column back from the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.SetFreezeLeft(GridView1, column)

        End If

    End Sub
    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.UnFreeze(GridView1, column)

        End If

    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.SetFreezeRight(GridView1, column)

        End If

    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate


    End Sub
    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn


    End Sub
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim i As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        i.Tag = Column
        Return i

    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only for a column header menu opened on a real column. Rename, change
        ' type and add column are always added. Remove appears only for unbound-expression
        ' columns, and Format only for DateTime, Integer, Decimal or Byte columns.
        If e.MenuType = GridMenuType.Column Then
            Dim hitInfo As GridViewColumnMenu = DirectCast(e.Menu, GridViewColumnMenu)
            If hitInfo.Column IsNot Nothing Then

                hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, hitInfo.Column))
                Dim i As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                i.Tag = hitInfo.Column
                hitInfo.Items.Add(i)

                hitInfo.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, hitInfo.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If

                If hitInfo.Column.ColumnType Is GetType(DateTime) Or hitInfo.Column.ColumnType Is GetType(Integer) Or hitInfo.Column.ColumnType Is GetType(Decimal) Or hitInfo.Column.ColumnType Is GetType(Byte) Then
                    hitInfo.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, hitInfo.Column))
                End If

                ' A column fixed to the left or right gets only Unfreeze; a column that is not
                ' fixed gets both Freeze Left and Freeze Right.
                If hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, hitInfo.Column))
                Else
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, hitInfo.Column))
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, hitInfo.Column))
                End If
            End If

        End If

    End Sub
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' The data is reloaded after the type change so the rows are read again under the changed
        ' column.
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' A Tag of Nothing leaves the columns unchanged.
            If Not column Is Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If

    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim i As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        i.Tag = Column
        Return i
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim i As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        i.Tag = Column
        Return i
    End Function

    ''' <summary>
    ''' Passes the column whose header menu was opened to BISGlobalFunction.AddUnboundColumn.
    ''' </summary>
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(column)
        End If

    End Sub
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then


            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' The format string comes from a prompt in BISGlobalFunction. The format type follows
            ' the column's data type: DateTime gives DateTime, Integer, Decimal and Byte give
            ' Numeric, and anything else gives None.
            Dim result As String = BISGlobalFunction.FormatColumnResult(column)
            Dim formatype As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType Is GetType(DateTime) Then
                formatype = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                formatype = DevExpress.Utils.FormatType.Numeric

            End If
            column.DisplayFormat.FormatType = formatype
            column.DisplayFormat.FormatString = result
            ' The string is also written to the GridView1 column found by the same FieldName.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = result

        End If

    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The folder and file name are joined with no separator, so LayoutFolder must end with
            ' one for the file to go inside that folder. Load, SaveLayout and the restore all use
            ' this same path.
            Return GlobalModule.LayoutFolder & "SalesQuotationTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Applies formats rather than captions. QuoteDate uses DateFormat, GrandTotal uses Numeric
    ''' with CurrencyFormat, and ValidateOn uses LongDateFormat. Each is set only if the column
    ''' exists and its format type is still None.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(DbColumns.QuoteDate) Is Nothing Then
            If grid.Columns(DbColumns.QuoteDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.QuoteDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.QuoteDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
            End If

        End If
        If Not grid.Columns(DbColumns.GrandTotal) Is Nothing Then
            If grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.CurrencyFormat
            End If

        End If

        If Not grid.Columns(DbColumns.ValidateOn) Is Nothing Then
            If grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.LongDateFormat
            End If

        End If
    End Sub


    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim result As String = BISGlobalFunction.RenameColumnResult(column)
            ' A blank or whitespace-only answer leaves the caption unchanged. Otherwise both the
            ' tagged column and the GridView1 column with the same FieldName get the new caption.
            If Not result.Trim = "" Then
                column.Caption = result
                GridView1.Columns(column.FieldName).Caption = result
            End If

        End If

    End Sub
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left-button click with Clicks = 2 opens the editor, and it edits the focused row
        ' rather than a row looked up from the click's arguments.
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim o As Object
                o = GridView1.GetFocusedRow
                EditSalesQuotationForm(o)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set only by RowcellRightClick and read by the history menu item. It keeps its last value
    ''' until the next right click.
    ''' </summary>
    Dim Acchis As SalesQuotation
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim o As Object
            o = GridView1.GetFocusedRow
            ' Converts the focused row in the same three shapes as elsewhere. The context menu
            ' opens at the click location only when this yields a quotation.
            If TypeOf o Is DataRow Then
                Dim row As DataRow = DirectCast(o, DataRow)
                Acchis = SQL.ConvertToObject(Of SalesQuotation)(row)
            ElseIf TypeOf o Is DataRowView Then
                Dim rowView As DataRowView = DirectCast(o, DataRowView)
                Acchis = SQL.ConvertToObject(Of SalesQuotation)(rowView.Row)
            Else
                Acchis = DirectCast(o, SalesQuotation)
            End If
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes to LayoutName, the file Load restores from on the next open.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Used as the module for the permission checks in Load and DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.SalesQuotation
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Fed from GridView1's KeyDown, so each key press reaches SelectCellBySpace.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        ' Each date change reloads at once, even while DateCheckBox is unchecked, in which case
        ' RefreshData ignores the dates.
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the range is active, and the reload applies or
        ' removes the date clause.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Does nothing until a right click has set Acchis.
        If Acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub

    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Needs at least one selected row. Each non-group selected row is converted to a
        ' SalesQuotation before being passed on.
        If GridView1.SelectedRowsCount = 0 Then
            Exit Sub
        End If
        Dim rowHandles As List(Of Object) = New List(Of Object)

        For Each rowIndex As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(rowIndex) Then

            Else

                Dim o As Object = DirectCast(GridView1.GetRow(rowIndex), Object)

                If TypeOf o Is DataRow Then
                    Dim row As DataRow = DirectCast(o, DataRow)
                    rowHandles.Add(SQL.ConvertToObject(Of SalesQuotation)(row))
                ElseIf TypeOf o Is DataRowView Then
                    Dim rowView As DataRowView = DirectCast(o, DataRowView)
                    rowHandles.Add(SQL.ConvertToObject(Of SalesQuotation)(rowView.Row))

                Else
                    rowHandles.Add(DirectCast(o, SalesQuotation))

                End If


            End If
        Next

        ' ImportForm2 receives the converted list in CopySalesQuotation mode. The selection is
        ' cleared only when the dialog returns OK, and the form is disposed either way.
        Dim f As New ImportForm2
        f.SelectedObject = rowHandles
        f.ImportType = ImportForm2.Type.CopySalesQuotation
        If f.ShowDialog = DialogResult.OK Then

            GridView1.ClearSelection()

        End If
        f.Dispose()

    End Sub
End Class
