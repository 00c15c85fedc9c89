' Shows the day's check-ins or check-outs in a DevExpress grid, with a radio button choosing which
' list is loaded and how its columns look. RefreshData drives each load: it rebuilds the columns
' through AddColumn and RenameColumn, fetches rows through SQL.SelectInherit, then reapplies the
' text filter through QuickFilter, which in turn updates the status bar through SetInfo. Refresh
' can be triggered by the toolbar button, by the timer, or by typing in the filter box when the
' settings ask for it. Context menu items carry their target grid column in Tag, and the handlers
' read the column back from there.
Imports ZENTAVIO.AlriVio

Public Class CheckInOutTabPage : Implements TabPageInterface

    ''' <summary>
    ''' Rebuilds the columns before setting the data source so the grid binds against the column set
    ''' of the current mode. QuickFilter runs last so the filter text and the row count apply to the
    ''' newly loaded rows.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Skips the whole reload until the grid has a window handle, so timer ticks and filter
        ' calls that arrive before the page is shown do nothing.
        If GridControl1.IsHandleCreated Then
            ' The loading and ready status calls are suppressed while IsInitializing is set.
            If Not IsInitializing Then SetStatusLoading()
            GridView1.Columns.Clear()
            AddColumn(GridView1)
            RenameColumn(GridView1)
            If CheckInRadioButton.Checked Then
                ' Both branches pass the same empty string and False, and differ only in the
                ' select type chosen by the radio button.
                GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SelectCheckInDaily, "", False)
            Else
                GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SelectCheckOutDaily, "", False)
            End If

            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Disposes the page as soon as its form closes.
    ''' </summary>
    Private Sub CheckInTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' The count reads DataRowCount, so it reflects rows left after filtering: with 12 rows loaded
    ''' and 3 matching the filter text, it shows "Count: 3".
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo

        MainForm.InfoToolStripStatusLabel.Text = ""

        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub CheckInTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' When RefreshWhenQuickFilter is set, the rows are reloaded from the database; RefreshData
    ''' ends with QuickFilter anyway. Otherwise only the rows already loaded are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then RefreshData() Else QuickFilter()
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' When PressEnterToSearch is on, filtering waits for the Enter key (Chr(13)). The TextChanged
    ''' handler below covers the other setting, so exactly one of the two handlers reacts to typing.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch = True Then
            If e.KeyChar = Chr(13) Then Filter()
        End If
    End Sub

    ''' <summary>
    ''' Filters on every keystroke only when PressEnterToSearch is off.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then Filter()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Applies the icon, theme colour and shared grid and toolbar settings once, when the form
    ''' loads.
    ''' </summary>
    Private Sub CheckInTabPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        SetFormIcon(Me)
        SetButtonBackColor()
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Each tick reloads the whole list; RefreshData does nothing while the grid has no handle yet.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        RefreshData()
    End Sub

    Private Sub CheckOutRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckOutRadioButton.CheckedChanged

    End Sub

    Private Sub PrintToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle

    End Sub

    ''' <summary>
    ''' Turning off AutoPopulateColumns keeps the grid to the columns added here rather than every
    ''' field of the data source. Check-in mode gets five columns; check-out mode gets nine, adding
    ''' room, therapist, times and remaining minutes. Field and column names both come from
    ''' DbColumns, so other methods can look columns up by field name. If neither radio button is
    ''' checked, no columns are added.
    ''' </summary>
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

        grid.OptionsBehavior.AutoPopulateColumns = False
        If CheckInRadioButton.Checked Then

            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
             With {.VisibleIndex = 1, .Caption = "No Order", .FieldName = DbColumns.SalesID, .Name = DbColumns.SalesID})

            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
                         With {.VisibleIndex = 2, .Caption = "Nama", .FieldName = DbColumns.CustomerName, .Name = DbColumns.CustomerName})

            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
                        With {.VisibleIndex = 3, .Caption = "Layanan", .FieldName = DbColumns.ListPackage, .Name = DbColumns.ListPackage})

            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
     With {.VisibleIndex = 4, .Caption = "Total Durasi", .FieldName = DbColumns.TotalDuration, .Name = DbColumns.TotalDuration})
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
   With {.VisibleIndex = 5, .Caption = "Keterangan", .FieldName = DbColumns.Description, .Name = DbColumns.Description})
        ElseIf CheckOutRadioButton.Checked Then

            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
           With {.VisibleIndex = 1, .Caption = "No Order", .FieldName = DbColumns.SalesID, .Name = DbColumns.SalesID})

            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
                    With {.VisibleIndex = 2, .Caption = "Nama", .FieldName = DbColumns.CustomerName, .Name = DbColumns.CustomerName})
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
            With {.VisibleIndex = 3, .Caption = "Kamar", .FieldName = DbColumns.RoomName, .Name = DbColumns.RoomName})

            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
        With {.VisibleIndex = 4, .Caption = "Layanan", .FieldName = DbColumns.ListPackage, .Name = DbColumns.ListPackage})
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
      With {.VisibleIndex = 5, .Caption = "Terapis", .FieldName = DbColumns.ListTherapyst, .Name = DbColumns.ListTherapyst})
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
               With {.VisibleIndex = 6, .Caption = "Jam masuk", .FieldName = DbColumns.DateIn, .Name = DbColumns.DateIn})

            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
       With {.VisibleIndex = 7, .Caption = "Jam Keluar", .FieldName = DbColumns.EstimatedDateOut, .Name = DbColumns.EstimatedDateOut})

            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
     With {.VisibleIndex = 8, .Caption = "Total Durasi", .FieldName = DbColumns.TotalDuration, .Name = DbColumns.TotalDuration})
            grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() _
   With {.VisibleIndex = 9, .Caption = "Sisa", .FieldName = DbColumns.RemainingMinute, .Name = DbColumns.RemainingMinute})

        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing, so callers get no menu item from this method.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function

    Public Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    ''' <summary>
    ''' The column is stored in Tag so that FormatColumn, which only receives the menu item as
    ''' sender, can find which column to format.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' The format type is chosen from the column's data type. Date gives DateTime; Integer, Decimal
    ''' and Byte give Numeric; any other type, such as Double or String, keeps None. The format
    ''' string is then written both to the tagged column and to the column of this page's view that
    ''' has the same field name.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim formatString As String = FormatColumnResult(Column)
            Dim columnFormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType = GetType(Date) Then
                columnFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf _
                Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or _
                Column.ColumnType = GetType(Byte) Then
                columnFormatType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = columnFormatType
            Column.DisplayFormat.FormatString = formatString
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = formatString
        End If
    End Sub

    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

    End Sub

    ''' <summary>
    ''' A menu item whose Tag holds no column is ignored. Otherwise the tagged column is removed
    ''' from this page's view.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Column IsNot Nothing Then GridView1.Columns.Remove(Column)
        End If
    End Sub

    ''' <summary>
    ''' Tag carries the column for the handler, the same as with the other menu item factories.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        item.Tag = Column
        Return item
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Only senders that are DXMenuItem are acted on. The tagged column is handed to the shared
    ''' helper.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' The file name is appended directly to LayoutFolder with no separator added, so LayoutFolder
    ''' has to supply any trailing separator.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "CheckInOutTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Only check-out mode has time columns to format, and both use the long date format from
    ''' settings. The Nothing checks keep this from failing if a column is not in the current column
    ''' set.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If CheckOutRadioButton.Checked Then
            If Not (grid.Columns(DbColumns.DateIn) Is Nothing) Then
                grid.Columns(DbColumns.DateIn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.DateIn).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If


            If Not (grid.Columns(DbColumns.EstimatedDateOut) Is Nothing) Then
                grid.Columns(DbColumns.EstimatedDateOut).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.EstimatedDateOut).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If


    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader

    End Sub

    ''' <summary>
    ''' GridView1_RowCellClick also routes single clicks here, so the Clicks = 2 test is what limits
    ''' editing to a left double-click. The focused row is passed along with whether the page is in
    ''' check-out mode.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim roww As Object = GridView1.GetFocusedRow()
            EditCheckInForm(roww, CheckOutRadioButton.Checked)
        End If
    End Sub

    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub

    ''' <summary>
    ''' In check-out mode, a row is painted green when its remaining minutes fall below
    ''' MinimumDuration. For example, 5 remaining against a minimum of 10 turns green, while 10
    ''' against 10 does not. Negative row handles, which DevExpress uses for rows that are not data
    ''' rows, are skipped before the data row is read.
    ''' </summary>
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
        If CheckOutRadioButton.Checked Then
            Dim View As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
            If e.RowHandle >= 0 Then
                Dim dr As DataRowView = CType(View.GetRow(e.RowHandle), DataRowView)
                If CInt(dr(DbColumns.RemainingMinute)) < MySettings.MinimumDuration Then
                    e.Appearance.BackColor = Color.FromArgb(0, 192, 0)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves the grid layout to the file named by LayoutName.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Every cell click goes to both handlers, and each decides for itself whether to act.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub


    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub
    ''' <summary>
    ''' Key presses in the grid are passed to SelectCellBySpace through the interface method.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
End Class
