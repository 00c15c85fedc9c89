' Shows reminders in a DevExpress grid and lets the user act on recurring-invoice reminders from a
' right-click menu. On load, list settings and the column set are applied before the data is
' bound, then the amount format and a grouping by title are added. RefreshData rebinds the grid to
' SQL.CreateReminder and updates the status-bar count. A right-click on a recurring-invoice row
' loads its sales record into the shared Penj field and shows the context menu. The two menu
' handlers read Penj and then reload the grid, so a right-click must come before a menu click.
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports System.ComponentModel
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP

Public Class ReminderTabPage
    Implements TabPageInterface
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Sales record loaded by the last right-click on a recurring-invoice row. It is set to Nothing
    ''' when the lookup finds no match, and the context menu is then not shown.
    ''' </summary>
    Dim Penj As ZENTAVIO.Sales = Nothing

    Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Binding is skipped until the grid has a window handle. The loading and ready status
        ' messages are skipped while IsInitializing is set.
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' With auto-population off, the grid creates no columns from the data source, so only
            ' the columns defined in AddColumn appear.
            GridView1.OptionsBehavior.AutoPopulateColumns = False
            GridControl1.DataSource = SQL.CreateReminder
            ' Runs after binding so that the count reflects the newly loaded rows.
            SetInfo()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub
    Sub SetInfo() Implements TabPageInterface.SetInfo
        ' DataRowCount counts data rows, not group rows; with 12 reminders the label reads "Count:
        ' 12".
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
    End Sub
    Private Sub MembersTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub MembersTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetButtonBackColor()

        SetFormIcon(Me)


        MainForm.ApplyListViewSetting(GridView1)
        ' Columns are added before RefreshData binds the data, and RenameColumn runs afterwards so
        ' that the Amount column exists when its format is set.
        AddColumn(GridView1)
        RefreshData()
        RenameColumn(GridView1)
        GridView1.OptionsLayout.Columns.StoreAllOptions = True


        ' Groups rows under the TitleName column, which AddColumn created with an empty caption.
        GridView1.Columns("TitleName").Group()

        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
        GridView1.OptionsBehavior.Editable = False

    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs)
        RefreshData()
    End Sub

    Private Sub ToDateTimePicker_ValueChanged(sender As Object, e As EventArgs)
        RefreshData()
    End Sub

    Private Sub FastDataListView1_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
        End If
    End Sub

    Private Sub FastDataListView1_SelectedIndexChanged(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub PerpanjangFakturToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PerpanjangFakturToolStripMenuItem.Click
        ' Extending is refused with a message only when both the recurring date and the recurring
        ' sales number are missing; otherwise a new sale is created from Penj.
        If Penj.RecurringDate Is Nothing AndAlso Penj.RecurringSalesNo Is Nothing Then
            MessageBox.ShowInvalidRecurring()
            Exit Sub
        End If
        CreateNewSales(Penj)
        ' Reloads the grid so that the reminder list reflects the newly created sale.
        RefreshData()
    End Sub

    Private Sub BatalPerpanjangToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BatalPerpanjangToolStripMenuItem.Click
        ' Cancelling applies only when a recurring date is set and no recurring sales number
        ' exists yet; otherwise the click does nothing, with no message.
        If (Penj.RecurringDate IsNot Nothing) AndAlso Penj.RecurringSalesNo Is Nothing Then
            Dim result = MessageBox.ShowCancelRecurringWarning(Penj.SalesNo)
            If result = MsgBoxResult.Yes Then
                ' Sets IsCancelRecurring to True on the Sales row whose SalesNo matches Penj, then
                ' reloads the grid.
                SQL.AddUpdateQuery(DbTable.Sales, DbColumns.IsCancelRecurring, DbColumns.SalesNo, Penj.SalesNo, True)
                RefreshData()
            End If
        End If
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' A single cell click is passed to both handlers, and each one checks the mouse button
        ' itself.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub


    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
        ' Visible order runs TitleName (1), Ref No (2), Jumlah (3), Keterangan (4), Nama (5); the
        ' captions are shown to the user as written.
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 5, .Caption = "Nama", .FieldName = DbColumns.Name})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 1, .Caption = "", .FieldName = "TitleName", .GroupIndex = 1})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 2, .Caption = "Ref No", .FieldName = DbColumns.RefID})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 3, .Caption = "Jumlah", .FieldName = DbColumns.Amount})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 4, .Caption = "Keterangan", .FieldName = DbColumns.Description})
    End Sub

    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
       
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        

    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
       
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The column travels in the menu item's Tag so that FormatColumn can recover it when the
        ' item is clicked.
        CreateDXMenuItemFormat = New DXMenuItem(Caption, AddressOf FormatColumn)
        CreateDXMenuItemFormat.Tag = Column
    End Function

    ''' <summary>
    ''' The format type follows the column's data type: DateTime gives DateTime; Integer, Decimal or
    ''' Byte gives Numeric; any other type gives None. The format string comes from
    ''' BISGlobalFunction.FormatColumnResult.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If (TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem) Then
            Dim item = DirectCast(sender, DXMenuItem)

            Dim Column = CType(item.Tag, GridColumn)

            Dim Result As String = BISGlobalFunction.FormatColumnResult(Column)

            Dim ColumnFormat As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If (Column.ColumnType Is GetType(DateTime)) Then
                ColumnFormat = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                ColumnFormat = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = ColumnFormat
            Column.DisplayFormat.FormatString = Result

            ' Also writes the format string to the GridView1 column found by the same field name.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Result
        End If
    End Sub

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

    End Sub
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        ' Does nothing when the sender is Nothing, is not a menu item, or its Tag holds no column.
        If sender IsNot Nothing Then
            If TypeOf (sender) Is DXMenuItem Then
                Dim item = DirectCast(sender, DXMenuItem)
                Dim Column = CType(item.Tag, GridColumn)
                If Column IsNot Nothing Then
                    GridView1.Columns.Remove(Column)
                End If
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' Same Tag pattern as the format item: the column reaches RemoveField through the menu
        ' item.
        CreateDXMenuItemRemoveField = New DXMenuItem(Caption, AddressOf RemoveField)
        CreateDXMenuItemRemoveField.Tag = Column
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        CreateDXMenuItemAddColumn = New DXMenuItem(Caption, AddressOf Me.AddUnboundColumn)
        CreateDXMenuItemAddColumn.Tag = Column
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim item = DirectCast(sender, DXMenuItem)
            Dim column = CType(item.Tag, GridColumn)
            ' Column creation is delegated to BISGlobalFunction, using the column carried in the
            ' menu item's Tag.
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The file name is appended to LayoutFolder with no separator added, so LayoutFolder
            ' must already end with one.
            Return LayoutFolder & "ReminderTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print

    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
       
    End Sub

    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        ' Only the Amount column is changed, to a numeric format with the configured currency
        ' pattern; nothing happens if that column is absent.
        If grid.Columns(DbColumns.Amount) IsNot Nothing Then
            grid.Columns(DbColumns.Amount).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.Amount).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        
    End Sub

    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
      

    End Sub

    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' The focused row is normally a DataRow or a DataRowView when bound to a table; any
            ' other value is cast directly to Reminder.
            Dim obj = GridView1.GetFocusedRow
            Dim Reminder As Reminder = Nothing
            If TypeOf (obj) Is DataRow Then
                Dim row As DataRow = obj
                Reminder = SQL.ConvertToObject(Of Reminder)(row)
            ElseIf TypeOf (obj) Is DataRowView Then
                Dim dataRowView As DataRowView = obj
                Reminder = SQL.ConvertToObject(Of Reminder)(dataRowView.Row)
            Else
                ' A Nothing focused row casts to Nothing, so a right-click outside any row falls
                ' through without showing the menu.
                Reminder = DirectCast(obj, Reminder)
            End If

            If (Reminder IsNot Nothing) Then
                ' Only recurring-invoice reminders get a menu. A right-click on other rows does nothing.
                If Reminder.No = EnumReminderTypes.RecurringInvoice Then
                    ' Looks up the sale using the reminder's RefNo and RefID, matched against the
                    ' SalesNo and SalesID columns.
                    Penj = SQL.SelectTable(Of ZENTAVIO.Sales)(DbColumns.SalesNo, DbColumns.SalesID, Reminder.RefNo, Reminder.RefID, "")
                    If Penj IsNot Nothing Then
                        ' The menu opens at the click point over the grid control.
                        ContextMenuStrip1.Show(GridControl1, e.Location)
                    End If
                End If
            End If

        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
        
    End Sub

    Public Sub Save() Implements TabPageInterface.Save

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
      
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Dim obj As Query.ModuleItemTypes

            Return obj
        End Get
    End Property
    ''' <summary>
    ''' Select all cell in column with DbColumns.Selected type CheckBox if space key pressed
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Delegates to the shared SelectCellBySpace helper for GridView1.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Every key press in the grid is forwarded, and the helper decides whether to act on it.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
End Class
