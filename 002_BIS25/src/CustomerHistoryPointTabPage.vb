' Shows one customer's point history records in a DevExpress grid, as one of the application's tab
' pages. On load, automatic column creation is turned off, the rows are fetched through
' RefreshData, a fixed set of columns is added, and then a saved XML layout is restored if its
' file exists. RefreshData builds a WHERE and ORDER BY clause from the current customer and the
' login role's filter method, then runs the quick filter. A right-click turns the focused row into
' a HistoryPoint and stores it in a shared field, which the context menu's edit and delete items
' then use. Column header menu items carry their target GridColumn in Tag, and each handler reads
' it back from there.
Imports BIS, BIS.BISFramework
Imports IxroRel.Control
Imports IxroRel.Linq.LinQDataset
Imports DevExpress.XtraGrid

Public Class CustomerHistoryPointTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface

    ''' <summary>
    ''' When this is Nothing, RefreshData adds no customer clause, so the list is not limited to one
    ''' customer.
    ''' </summary>
    Private _Customer As Customer = Nothing
    ''' <summary>
    ''' Set only by RowcellRightClick and read by the context menu handlers. If a right-clicked row
    ''' cannot be converted, the previous value stays.
    ''' </summary>
    Private his As HistoryPoint = Nothing
    Public Property Customer As Customer
        Get
            Return _Customer
        End Get
        Set(value As Customer)
            _Customer = value
            ' The caption reads value.CustomerName, so a Nothing value cannot be assigned here.
            ' Setting the customer does not reload the grid; RefreshData must be called
            ' afterwards.
            Text = "Daftar History Point " & _Customer.CustomerName
        End Set
    End Property

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then ' If this is not here, the GridView will throw an error when adding new column.
            ' While the form is initializing, the status bar is left alone, both here and at the
            ' end of the method.
            If Not IsInitializing Then SetStatusLoading()
            Dim where = ""

            ' Single quotes are doubled so the number stays inside the quoted literal; a customer
            ' number O'N becomes 'O''N'.
            If _Customer IsNot Nothing Then where = " Where " & BISFramework.DbTable.HistoryPoint & "." & BISFramework.DbColumns.CustomerNo & "='" & Replace(_Customer.CustomerNo, "'", "''") & "'"

            ' Login roles with method 2 or 3 get an extra restriction appended, and any other
            ' value adds none. Both cases start with AND after the customer clause above, or
            ' with WHERE when there is none.
            Select Case SQL.LoginRole.FilterCustomerMethodNo
                ' Example: with customer C01 set, the clause becomes " Where
                ' <table>.<column>='C01' AND " followed by SQL.CustomerIn.
                Case EnumFilterMethods.FilterByDetails
                    where &= If(where = "", " WHERE ", " AND ") & SQL.CustomerIn
                Case EnumFilterMethods.FilterByCategory
                    where &= If(where = "", " WHERE ", " AND ") & SQL.CustomerTypeIn
            End Select

            where &= " ORDER BY " & BISFramework.DbTable.HistoryPoint & "." & BISFramework.DbColumns.CustomerNo & " asc"

            ' Replacing DataSource does not add columns, because AutoPopulateColumns is switched
            ' off in Load before the first call.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.HistoryPointInherit, where, False)

            ' The text box filter is applied again to the new rows, and the status count is
            ' refreshed.
            QuickFilter()

            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Private Sub HistoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed as soon as it closes, so it cannot be shown again afterwards.
        Me.Dispose()
    End Sub

    Private Sub HistoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' Runs on both focus and activation so the shared status bar always shows this page's
        ' count when the user returns to it.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' Chooses between reloading from the database (which runs QuickFilter at its end) and
        ' filtering the rows already loaded.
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
        ' DataRowCount counts the data rows left after filtering, without group rows, so the label
        ' follows the quick filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub


    ''' <summary>
    ''' This fires on every key press, but searches only on Enter. With RefreshWhenQuickFilter
    ''' set, each Enter reloads from the database.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' ChrW(Keys.Return) is character 13, the Enter key.
        If MySettings.PressEnterToSearch AndAlso e.KeyChar = ChrW(Keys.Return) Then
            Filter()
        End If
    End Sub

    Private Sub FilterMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' Filters on each text change; unlike QuickFilter, this does not update the count label
        ' and never reloads from the database.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
    End Sub

    Private Sub HistoryTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFormIcon(Me)


        ' Must be set before RefreshData assigns a DataSource; otherwise the grid would build a
        ' column for every field returned by the query.
        GridView1.OptionsBehavior.AutoPopulateColumns = False

        ' The rows are loaded before AddColumn, and that order works because of the setting above.
        RefreshData()

        AddColumn(GridView1)

        ' A saved layout replaces the default column setup; DefaultHideColumn does nothing in this
        ' class.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        MainForm.ApplyListViewSetting(GridView1)
        ' Sets the date format only when the date column still has none, so a format from a
        ' restored layout is kept.
        RenameColumn(GridView1)
        GridView1.OptionsBehavior.Editable = False
        ' Applied after the layout is restored, so Print and Save always receive False from
        ' IsMultiSelect.
        GridView1.OptionsSelection.MultiSelect = False
        GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        ' Makes SaveLayout store every column option, such as formats and freeze state, and not
        ' only positions.
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
    End Sub

    Private Sub TabPageInterface_DeleteObject(iskeypress As Boolean) Implements TabPageInterface.DeleteObject
        ' With no rows there is nothing to delete, so no prompt is shown.
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If
        ' The prompt appears only when rows are selected. With no selection, the key press branch
        ' below deletes the focused row without asking.
        If GridView1.SelectedRowsCount > 0 Then
            Dim result = MessageBox.ShowDeletePrompt
            If result = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim dataobjects As New List(Of Object)

        ' -- Loop through each selected row handle.
        If iskeypress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                ' Group rows are skipped because their handles do not stand for records.
                For Each i As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(i) Then
                        Continue For
                    End If
                    dataobjects.Add(GridView1.GetRow(i))
                Next
            Else
                ' With nothing selected, only the focused row is used, and only on the keyboard
                ' path.
                If GridView1.GetFocusedRow IsNot Nothing Then dataobjects.Add(GridView1.GetFocusedRow)
            End If

        Else ' iscontextmenu
            ' The context menu path uses only the selected rows. With no selection, the list stays
            ' empty and nothing is deleted.
            For Each i As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(i) Then
                    dataobjects.Add(GridView1.GetRow(i))
                End If
            Next
        End If

        For Each obj In dataobjects
            If Not IsInitializing Then SetStatusLoading()
            ' A local variable, separate from the his field used by the context menu.
            Dim his As HistoryPoint = Nothing

            ' Grid rows can arrive as DataRowView, DataRow or HistoryPoint objects; the last
            ' branch assigns the object directly.
            If TypeOf obj Is DataRowView Then
                his = DataRowToObject(Of HistoryPoint)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                his = DataRowToObject(Of HistoryPoint)(obj)
            Else
                his = obj
            End If
            ' A record flagged IsSystem is refused with a message, and the loop goes on with the
            ' rest.
            If Not his.IsSystem Then
                SQL.DeleteHistoryPoint(his, Nothing, True)
            Else
                ' The status is set to ready before the modal message so the page does not appear
                ' to be loading while it waits.
                SetStatusReady()
                MsgBox("Point History No " & his.HistoryPointNo & " tidak dapat dihapus.", MsgBoxStyle.Critical, MessageboxTitle)
            End If
        Next
        SetStatusReady()
    End Sub

    Private Sub EditHistoryPointToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditHistoryPointToolStripMenuItem.Click
        ' Uses the record stored by the last right-click; nothing happens if none was stored.
        If his IsNot Nothing Then
            EditHistoryPointForm(his, _Customer)
        End If
    End Sub


    Private Sub DeleteHistoryPointToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteHistoryPointToolStripMenuItem.Click
        If his IsNot Nothing Then
            ' Only non-system records reach the confirmation prompt, and a No answer cancels the
            ' delete.
            If his.IsSystem = False Then
                Dim result = MessageBox.ShowDeletePrompt
                If result = MsgBoxResult.No Then
                    Exit Sub
                End If
                SQL.DeleteHistoryPoint(his, Nothing, True)
            Else
                MsgBox("Point History No " & his.HistoryPointNo & " tidak dapat dihapus.", MsgBoxStyle.Critical, MessageboxTitle)
            End If
        End If
    End Sub
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both are called on every click. Each checks the mouse button itself, so at most one of
        ' them acts.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' Releasing the Delete key uses the keyboard path, which can fall back to the focused
            ' row.
            TabPageInterface_DeleteObject(True)
        End If
    End Sub

    '------------------------------------------------------------------------------------ Interfaces
    Public Sub AddColumn(grid As Views.Grid.GridView) Implements TabPageInterface.AddColumn
        ' FieldName and Name are both the database column name. RenameHeader and FormatColumn find
        ' the column again by FieldName. VisibleIndex runs from 1 to 7 in the order added.
        grid.Columns.Add(New Columns.GridColumn With {
            .VisibleIndex = 1,
            .Caption = "No",
            .FieldName = DbColumns.HistoryPointNo,
            .Name = DbColumns.HistoryPointNo
        })

        grid.Columns.Add(New Columns.GridColumn With {
            .VisibleIndex = 2,
            .Caption = "Transaction Point Type",
            .FieldName = DbColumns.TransactionPointTypeName,
            .Name = DbColumns.TransactionPointTypeName
        })

        grid.Columns.Add(New Columns.GridColumn With {
            .VisibleIndex = 3,
            .Caption = "Customer Name",
            .FieldName = DbColumns.CustomerName,
            .Name = DbColumns.CustomerName
        })

        grid.Columns.Add(New Columns.GridColumn With {
            .VisibleIndex = 4,
            .Caption = "Tanggal",
            .FieldName = DbColumns.HistoryPointDate,
            .Name = DbColumns.HistoryPointDate
        })

        grid.Columns.Add(New Columns.GridColumn With {
            .VisibleIndex = 5,
            .Caption = "Point",
            .FieldName = DbColumns.Point,
            .Name = DbColumns.Point
        })

        grid.Columns.Add(New Columns.GridColumn With {
            .VisibleIndex = 6,
            .Caption = "Remarks",
            .FieldName = DbColumns.Remarks,
            .Name = DbColumns.Remarks
        })

        grid.Columns.Add(New Columns.GridColumn With {
            .VisibleIndex = 7,
            .Caption = "Is System",
            .FieldName = DbColumns.IsSystem,
            .Name = DbColumns.IsSystem
        })
    End Sub

    Public Function CreateDXMenuItem(Caption As String, Column As Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dXMenuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        ' The caption picks the click handler. Any caption other than the three freeze captions
        ' gets RenameHeader.
        Select Case Caption
            Case freezeLeftCaption
                dXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                dXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                dXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                dXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select

        ' The handlers read the target column back from Tag.
        dXMenuItem.Tag = Column

        Return dXMenuItem
    End Function

    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxitem As DevExpress.Utils.Menu.DXMenuItem = sender
            ' Tag holds the column set by CreateDXMenuItem.
            Dim col As Columns.GridColumn = dxitem.Tag
            SetFreezeLeft(GridView1, col)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxitem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As Columns.GridColumn = dxitem.Tag
            BISGlobalFunction.UnFreeze(GridView1, col)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxitem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As Columns.GridColumn = dxitem.Tag
            SetFreezeRight(GridView1, col)
        End If
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub

    Public Sub CustomDrawCell(sender As Object, e As Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim dXMenuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        dXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        dXMenuItem.Tag = Column
        Return dXMenuItem
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = Views.Grid.GridMenuType.Column Then
            ' Items are added only for column header menus that have a column.
            Dim columnMenu = DirectCast(e.Menu, Menu.GridViewColumnMenu)
            If columnMenu.Column IsNot Nothing Then
                columnMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, columnMenu.Column))

                Dim dxChangeColumnType As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                dxChangeColumnType.Tag = columnMenu.Column

                columnMenu.Items.Add(dxChangeColumnType)
                columnMenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, columnMenu.Column))

                ' The remove item is offered only for columns that IsFieldUnboundExpression
                ' accepts.
                If IsFieldUnboundExpression(columnMenu.Column) Then
                    columnMenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, columnMenu.Column))
                End If
                ' The format item is offered only for Date, Integer, Decimal and Byte columns, the
                ' same types that FormatColumn maps to a FormatType.
                If columnMenu.Column.ColumnType Is GetType(Date) Or columnMenu.Column.ColumnType Is GetType(Integer) Or columnMenu.Column.ColumnType Is GetType(Decimal) Or columnMenu.Column.ColumnType Is GetType(Byte) Then
                    columnMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, columnMenu.Column))
                End If
                ' A frozen column offers only unfreeze; any other column offers both freeze sides.
                If columnMenu.Column.Fixed = Columns.FixedStyle.Left Or columnMenu.Column.Fixed = Columns.FixedStyle.Right Then
                    columnMenu.Items.Add(CreateDXMenuItem(unFreezeCaption, columnMenu.Column))
                Else
                    columnMenu.Items.Add(CreateDXMenuItem(freezeLeftCaption, columnMenu.Column))
                    columnMenu.Items.Add(CreateDXMenuItem(freezeRightCaption, columnMenu.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        ' Reloads the data after the column type changes.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As Columns.GridColumn = dxItem.Tag
            If col IsNot Nothing Then
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub


    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim dXMenuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        dXMenuItem.Tag = Column
        Return dXMenuItem
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dXMenuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        dXMenuItem.Tag = Column
        Return dXMenuItem
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As Columns.GridColumn = dxItem.Tag
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub

    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As Columns.GridColumn = dxItem.Tag
            Dim formatresult As String = FormatColumnResult(col)
            ' For column types other than the four above, this stays at the enum's default value
            ' when it is assigned below.
            Dim formatype As DevExpress.Utils.FormatType = Nothing
            If col.ColumnType Is GetType(Date) Then
                formatype = DevExpress.Utils.FormatType.DateTime
            ElseIf col.ColumnType Is GetType(Integer) Or col.ColumnType Is GetType(Decimal) Or col.ColumnType Is GetType(Byte) Then
                formatype = DevExpress.Utils.FormatType.Numeric
            End If
            col.DisplayFormat.FormatType = formatype
            col.DisplayFormat.FormatString = formatresult


            ' Writes the format string again through the grid's lookup by field name.
            GridView1.Columns(col.FieldName).DisplayFormat.FormatString = formatresult
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The file name is fixed, so every customer's page shares one saved layout.
            Return LayoutFolder & "CustomerHistoryPointTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        ' Skipped when the date column is not in the grid.
        If grid.Columns(DbColumns.HistoryPointDate) IsNot Nothing Then
            If grid.Columns(DbColumns.HistoryPointDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.HistoryPointDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.HistoryPointDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As Columns.GridColumn = dxItem.Tag
            Dim captionResult As String = RenameColumnResult(col)
            ' A blank or whitespace-only result leaves the caption unchanged.
            If captionResult.Trim <> "" Then
                col.Caption = captionResult
                GridView1.Columns(col.FieldName).Caption = captionResult
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Clicks = 2 makes this a left double-click. The focused row is passed on as it is and
            ' may be a DataRowView, a DataRow or a HistoryPoint.
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow
                EditHistoryPointForm(obj, _Customer)
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(e As Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj = GridView1.GetFocusedRow
            ' Handles the same three row shapes as DeleteObject, but converts them with
            ' SQL.ConvertToObject.
            If TypeOf obj Is HistoryPoint Then
                his = obj
            ElseIf TypeOf obj Is DataRowView Then
                his = SQL.ConvertToObject(Of HistoryPoint)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                his = SQL.ConvertToObject(Of HistoryPoint)(obj)
            End If
            ' The menu opens at the click point inside GridControl1 only when a record is stored.
            If his IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

    End Sub

    Public ReadOnly Property thisModule As BISFramework.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get

        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Every key down in the grid is passed to SelectCellBySpace along with the grid.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        Me.GridviewCheckBoxSelectorColumnName(e)
    End Sub


End Class
