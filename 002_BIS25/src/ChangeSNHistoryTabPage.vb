' Shows a read-only grid of the serial-number change history for one product serial number, as a
' tab page that fulfils TabPageInterface. Setting ProductSerialNo stores the serial and retitles
' the page. Load then queries the change-detail rows for that serial's number, sorted by change
' date and then by order number. It adds six fixed columns, restores the saved layout or falls
' back to the defaults, and configures the view. Typing in the filter box filters either on Enter
' or on every change, depending on a setting, and each filter pass refreshes the row count in the
' main form's status bar.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Public Class ChangeSNHistoryTabPage
    Implements TabPageInterface

#Region "MY CODE"

    ''' <summary>
    ''' Must be set before the page loads, because RefreshData reads
    ''' _ProductSN.ProductSerialNumberNo without a null check.
    ''' </summary>
    Property ProductSerialNo As ProductSerialNumber
        Get
            Return _ProductSN
        End Get
        Set(value As ProductSerialNumber)
            _ProductSN = value
            ' The caption shows ProductSerialNumberID, while RefreshData filters on
            ' ProductSerialNumberNo.
            Me.Text = "History Perubaan SN " & _ProductSN.ProductSerialNumberID
        End Set
    End Property

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Until the grid's handle exists a call does nothing, so the first real load happens once
        ' the control has been created.
        If GridControl1.IsHandleCreated = False Then Exit Sub
        ' Loading and Ready status messages are skipped during initialization. The query itself
        ' still runs.
        If Not IsInitializing Then SetStatusLoading()
        ' With auto-population off, the grid shows only the columns from AddColumn and the
        ' restored layout, not every field the query returns.
        GridView1.OptionsBehavior.AutoPopulateColumns = False

        Dim Qc = ""
        ' Single quotes are doubled before being placed inside the literal, so a serial number
        ' AB'1 becomes the SQL text 'AB''1'.
        Qc &= " WHERE " & DbTable.ProductSerialNumber & "." & DbColumns.ProductSerialNumberNo & "='" & Replace(_ProductSN.ProductSerialNumberNo, "'", "''") & "'"
        ' Ties on the same change date are ordered by the detail's OrderNo, so rows of one change
        ' keep their entry order.
        Qc &= " ORDER BY " & DbTable.ChangeSN & "." & DbColumns.ChangeSNDate & " asc ," & DbTable.ChangeSNDetail & "." & DbColumns.OrderNo & " asc"
        ' Each refresh replaces the whole data source, so the text filter is applied again
        ' straight after.
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ChangeSNDetailInherit, Qc, False)
        QuickFilter()
        If Not IsInitializing Then SetStatusReady()
    End Sub
    Public Sub Filter() Implements TabPageInterface.Filter
        ' When the setting is on, every filter request queries the database again. Otherwise only
        ' the rows already loaded are filtered.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' The main form applies the text box contents to GridView1, then SetInfo updates the count
        ' to match the filtered result.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view currently holds after filtering, not group
        ' rows.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

    End Sub

#End Region

#Region "EVENTS"
    Private Sub MembersTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The page disposes itself when it closes, so it cannot be reopened afterwards.
        Me.Dispose()
    End Sub
    Private Sub MembersTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The data is loaded before the columns are added. The layout is restored next, and
    ''' RenameColumn runs after that so its date format overrides whatever the saved layout holds.
    ''' </summary>
    Private Sub MembersTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFormIcon(Me)
        SetButtonBackColor()
        Me.RefreshData()
        AddColumn(GridView1)
        ' With no saved layout file, DefaultHideColumn runs instead. It is empty here, so all six
        ' added columns stay visible.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        ' Editing is turned off, which makes the grid a read-only history view.
        GridView1.OptionsBehavior.Editable = False
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        GridView1.OptionsSelection.MultiSelect = False
        GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.Appearance.OddRow.BackColor = GlobalModule.TabpageOddRowBackColor
        GridView1.OptionsMenu.ShowConditionalFormattingItem = True
    End Sub
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            ' Enter arrives as a carriage-return character, which ChrW(Keys.Enter) matches.
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' This path and the Enter path in KeyPress exclude each other, so exactly one of them
        ' filters for a given PressEnterToSearch value.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckBox_CheckedChanged(sender As Object, e As System.EventArgs)
        SelectAll()
    End Sub
#End Region

    ''' <summary>
    ''' Each column is bound by field name to a field of the change-detail rows. Visible is set
    ''' explicitly because unbound new columns are added hidden by default.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
        With grid.Columns
            Dim c As DevExpress.XtraGrid.Columns.GridColumn

            c = New DevExpress.XtraGrid.Columns.GridColumn
            c.Visible = True
            c.Caption = "Tanggal"
            c.FieldName = BISFramework.DbColumns.ChangeSNDate
            .Add(c)

            c = New DevExpress.XtraGrid.Columns.GridColumn
            c.Visible = True
            c.Caption = "No Perubahan SN"
            c.FieldName = BISFramework.DbColumns.ChangeSNID
            .Add(c)

            c = New DevExpress.XtraGrid.Columns.GridColumn
            c.Visible = True
            c.Caption = "No SN Lama"
            c.FieldName = DbColumns.OldProductSerialNumberID
            .Add(c)

            c = New DevExpress.XtraGrid.Columns.GridColumn
            c.Visible = True
            c.Caption = "No SN Baru"
            c.FieldName = DbColumns.NewProductSerialNumberID
            .Add(c)

            c = New DevExpress.XtraGrid.Columns.GridColumn
            c.Visible = True
            c.Caption = "Keterangan"
            c.FieldName = BISFramework.DbColumns.Remarks
            .Add(c)

            c = New DevExpress.XtraGrid.Columns.GridColumn
            c.Visible = True
            c.Caption = "Di Buat Oleh"
            c.FieldName = BISFramework.DbColumns.CreatedBy
            .Add(c)

        End With
    End Sub
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
    End Sub
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub
    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub
    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
    End Sub
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The column travels in Tag so that FormatColumn knows which column to format when the
        ' menu item is clicked.
        Dim m As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        m.Tag = Column
        Return m
    End Function
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim c As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            Dim Result As String = BISGlobalFunction.FormatColumnResult(c)
            Dim ft As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            ' Date columns get DateTime formatting, and Integer, Decimal and Byte columns get
            ' Numeric formatting. Any other type, such as String or Double, gets FormatType None
            ' with only the format string applied.
            If c.ColumnType Is GetType(Date) Then
                ft = DevExpress.Utils.FormatType.DateTime
            ElseIf c.ColumnType Is GetType(Integer) Or c.ColumnType Is GetType(Decimal) Or c.ColumnType Is GetType(Byte) Then
                ft = DevExpress.Utils.FormatType.Numeric
            End If
            c.DisplayFormat.FormatType = ft
            c.DisplayFormat.FormatString = Result
            ' The lookup by field name expects GridView1 to hold a column with that field name.
            GridView1.Columns(c.FieldName).DisplayFormat.FormatString = Result
        End If
    End Sub
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
    End Sub
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
    End Sub

    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim c As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            ' A menu item whose Tag holds no column does nothing.
            If c IsNot Nothing Then
                GridView1.Columns.Remove(c)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim m As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        m.Tag = Column
        Return m
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim m As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        m.Tag = Column
        Return m
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim c As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            ' Building the unbound column is left to the shared helper, using the column carried
            ' in the menu item's Tag.
            BISGlobalFunction.AddUnboundColumn(c)
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The file name is appended without a separator, so LayoutFolder must already end with
            ' one.
            Return GlobalModule.LayoutFolder & "ChangeSNHistory.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        ' The view's multi-select flag is passed to the shared print routine. Load sets
        ' MultiSelect to False.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        ' The date format is applied only when the ChangeSNDate column exists, because a restored
        ' layout may not include it.
        If grid.Columns(DbColumns.ChangeSNDate) IsNot Nothing Then
            grid.Columns(BISFramework.DbColumns.ChangeSNDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(BISFramework.DbColumns.ChangeSNDate).DisplayFormat.FormatString = BISFramework.MySettings.DateFormat
        End If
    End Sub
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
    End Sub

    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left-button double-click opens the change for editing, so right clicks and single
        ' clicks are ignored.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                ' The edit form receives the focused row, not a row taken from the click event
                ' arguments. A null row, for example in an empty grid, opens nothing.
                Dim row = GridView1.GetFocusedRow
                If row IsNot Nothing Then
                    BISGlobalFunction.EditChangeSNForm(row)
                End If
            End If
        End If
    End Sub
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
    End Sub
    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes to the same path that Load reads, so saved column settings come back on the next
        ' open.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
    End Sub

    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get

        End Get
    End Property
    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Every key press in the grid is passed on, and the shared helper decides whether a space
        ' toggles the selection.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub


    ''' <summary>
    ''' Holds the serial whose history is shown. It is written only through ProductSerialNo.
    ''' </summary>
    Private _ProductSN As ProductSerialNumber

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click is routed here, and the Clicks = 2 check in RowCellDoubleClick lets
        ' only the second click of a double-click open the edit form.
        RowCellDoubleClick(e)
    End Sub

End Class
