' Shows, in a grid tab page, the lottery rows whose customer-number column equals the Lottery
' property, optionally narrowed to an expiry-date range, and fits the page into the
' TabPageInterface contract used by MainForm. Data flows from RefreshData, which builds a WHERE
' and ORDER BY string for SQL.SelectInherit, into GridControl1, then through QuickFilter and
' SetInfo to MainForm's status labels. No query runs until the Load handler sets IsFormLoad, so
' the properties should be set before the form is shown. The date checkbox, the pickers and the
' filter textbox reach RefreshData or QuickFilter through their event handlers, and the
' context-menu factories hand the target column to their handlers through DXMenuItem.Tag.
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports ZENTAVIO.AlriVio

Public Class HistoryUndianCustomer
    Implements TabPageInterface
    ''' <summary>
    ''' Value matched against the customer-number column in RefreshData; it is quoted into the SQL
    ''' text with each single quote doubled.
    ''' </summary>
    Private _Lottery As String
    Private _RefNo As String
    Private _OtherNo As String
    ''' <summary>
    ''' Defaults to Account; in the code shown, only Balancing changes behaviour, and only in the
    ''' Load handler.
    ''' </summary>
    Private _Type As HistoryTypes = HistoryTypes.Account
    Private _Title As String = "History Undian"
    ''' <summary>
    ''' Gate for RefreshData: stays False until the Load handler runs, so events raised while the
    ''' page is being set up do not query the database.
    ''' </summary>
    Private IsFormLoad As Boolean = False

    ''' <summary>
    ''' Byte-backed selector for the kind of history page; stored in _Type through HistoryType.
    ''' </summary>
    Enum HistoryTypes As Byte
        Account
        Ref
        Other
        Balancing
        Lottery
    End Enum

    Public Property Title As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property

    Public Property OtherNo() As String
        Get
            Return _OtherNo
        End Get
        Set(ByVal Value As String)
            _OtherNo = Value
        End Set
    End Property

    Public Property Lottery() As String
        Get
            Return _Lottery
        End Get
        Set(ByVal Value As String)
            _Lottery = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting RefNo also turns the date filter off and hides its controls. Unchecking DateCheckBox
    ''' raises CheckedChanged, which calls RefreshData; before Load, that call returns at once.
    ''' </summary>
    Public Property RefNo() As String
        Get
            Return _RefNo
        End Get
        Set(ByVal Value As String)
            _RefNo = Value
            DateCheckBox.Checked = False
            FromDateTimePicker.Visible = False
            ToDateTimePicker.Visible = False
            DateCheckBox.Visible = False
        End Set
    End Property

    Public Property HistoryType As HistoryTypes
        Get
            Return _Type
        End Get
        Set(ByVal Value As HistoryTypes)
            _Type = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the grid's data source from the database and reapplies the text filter. It does
    ''' nothing before Load or while GridControl1 has no window handle.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Not IsFormLoad Then Exit Sub

        If GridControl1.IsHandleCreated Then
            ' Status bar goes to loading here and back to ready at the end, unless IsInitializing
            ' is set.
            If Not IsInitializing Then SetStatusLoading()
            ' Columns are not generated from the DataTable; only the columns added by AddColumn
            ' are shown.
            GridView1.OptionsBehavior.AutoPopulateColumns = False

            Dim Param As String = ""

            ' Example: if Lottery is AB'C, the clause reads WHERE <customer-number
            ' column>='AB''C'.
            Param &= " WHERE " & DbColumns.CustomerNo & "='" & Replace(_Lottery, "'", "''") & "'"

            If DateCheckBox.Checked Then
                ' Both bounds are written as yyyy-MM-dd text and are inclusive. If the From picker
                ' is on the 1st of a month and the To picker on the 15th, both days are kept.
                Param &= " AND " & DbColumns.ExpiredDate & ">='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.ExpiredDate & "<='" & ToDateTimePicker.Value.ToString("yyyy-MM-dd") & "'"
            End If

            Param = Param & " ORDER BY " & DbColumns.ExpiredDate & " ASC"
            Dim dt As DataTable = SQL.SelectInherit(EnumSelectInheritType.LotteryInherit, Param, False)

            GridControl1.DataSource = dt

            ' Reapplies the textbox filter to the new rows and updates the count label.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' The RefreshWhenQuickFilter setting decides whether a filter request reloads from the
    ''' database first, or only filters the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If

    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' Filters GridView1 by the textbox text, then SetInfo shows the new row count.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows that pass the current view filter, not the whole
        ' DataTable.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

    End Sub

    Private Sub MembersTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' IsFormLoad is set first, so the changes below reach RefreshData through their event
    ''' handlers.
    ''' </summary>
    Private Sub MembersTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        IsFormLoad = True
        SetFormIcon(Me)

        ' Starts the From picker on the first day of the current month. If this changes its value,
        ' ValueChanged runs RefreshData.
        FromDateTimePicker.Value = New DateTime(Today.Year, Today.Month, 1)
        SetButtonBackColor()

        ' Only Balancing pages start with the date filter off; other types keep the designer's
        ' checkbox state.
        Select Case _Type
            Case HistoryTypes.Balancing
                DateCheckBox.Checked = False
        End Select

        ' Loads data before AddColumn adds the four columns, which is possible because column
        ' auto-population is off.
        RefreshData()
        AddColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        ' Runs after ApplyListViewSetting, so the two date columns end this handler with
        ' MySettings.DateFormat.
        RenameColumn(GridView1)

        GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DefaultBoolean.True

        GridView1.OptionsLayout.Columns.StoreAllOptions = True

    End Sub

    ''' <summary>
    ''' Builds a menu item whose Tag carries the column; FormatColumn reads it back when the item is
    ''' clicked.
    ''' </summary>
    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim MyDXMenuItem As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        MyDXMenuItem.Tag = Column
        Return MyDXMenuItem
    End Function

    ''' <summary>
    ''' Picks a format type from the column's data type: Date maps to DateTime, Int32, Decimal or
    ''' Byte map to Numeric, and any other type maps to None. The format string comes from
    ''' BISGlobalFunction.FormatColumnResult.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            Dim Format As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If Column.ColumnType = GetType(Date) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Int32) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = FormatType
            Column.DisplayFormat.FormatString = Format
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Format
        End If
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, only the Enter key (character 13) filters.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch off, every text change filters, so exactly one of these two handlers
    ''' acts for a given setting.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' RefreshData reads DateCheckBox.Checked itself, so the query matches the new state even
    ''' though the pickers are enabled only afterwards.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        RefreshData()
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub ToDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' Every cell click is passed to both handlers; RowCellDoubleClick acts only on a left-button
    ''' click whose click count is 2.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Adds four bound columns at visible positions 1 to 4. It is called only from Load, so later
    ''' refreshes do not add them again.
    ''' </summary>
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
        With grid.Columns
            Dim Col As New DevExpress.XtraGrid.Columns.GridColumn
            Col.VisibleIndex = 1
            Col.Caption = "No Undian"
            Col.FieldName = DbColumns.LotteryID
            .Add(Col)

            Col = New DevExpress.XtraGrid.Columns.GridColumn
            Col.VisibleIndex = 2
            Col.Caption = "Tanggal Berakhir"
            Col.FieldName = DbColumns.ExpiredDate
            .Add(Col)

            Col = New DevExpress.XtraGrid.Columns.GridColumn
            Col.VisibleIndex = 3
            Col.Caption = "Sudah Digunakan"
            Col.FieldName = DbColumns.IsUsed
            .Add(Col)

            Col = New DevExpress.XtraGrid.Columns.GridColumn
            Col.VisibleIndex = 4
            Col.Caption = "Tanggal Digunakan"
            Col.FieldName = DbColumns.UsedDate
            .Add(Col)
        End With
    End Sub

    ''' <summary>
    ''' Same Tag pattern as CreateDXMenuItemFormat, wired to RenameHeader.
    ''' </summary>
    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim MyDXMenuItem As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        MyDXMenuItem.Tag = Column
        Return MyDXMenuItem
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

    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

    End Sub

    Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

    End Sub

    ''' <summary>
    ''' Removes the column carried in the clicked menu item's Tag; a Tag of Nothing is ignored.
    ''' </summary>
    Sub RemoveunBoundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same Tag pattern, wired to RemoveField.
    ''' </summary>
    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim MyDXMenuItem As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        MyDXMenuItem.Tag = Column
        Return MyDXMenuItem
    End Function

    ''' <summary>
    ''' Same Tag pattern, wired to AddUnboundColumn, which passes the column to
    ''' BISGlobalFunction.AddUnboundColumn.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim MyDXMenuItem As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        MyDXMenuItem.Tag = Column
        Return MyDXMenuItem
    End Function

    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As GridColumn = Item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    ''' <summary>
    ''' Joins LayoutFolder and the page name directly; no path separator is inserted here.
    ''' </summary>
    Readonly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "Histori Undian Customer"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print

    End Sub

    ''' <summary>
    ''' Each column is checked for Nothing first, so the method also works on a view that lacks
    ''' either date column.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.ExpiredDate) IsNot Nothing Then
            grid.Columns(DbColumns.ExpiredDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.ExpiredDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        If grid.Columns(DbColumns.UsedDate) IsNot Nothing Then
            grid.Columns(DbColumns.UsedDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.UsedDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If

    End Sub

    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader

    End Sub

    ''' <summary>
    ''' Converts the focused row to a ZENTAVIO.Lottery. A DataRowView is unwrapped to its DataRow, a
    ''' DataRow is converted directly, and any other row object is assigned as it is.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim Obj As Object = GridView1.GetFocusedRow
                Dim Lottery As ZENTAVIO.Lottery = Nothing
                If TypeOf Obj Is DataRowView Then
                    Lottery = SQL.ConvertToObject(Of ZENTAVIO.Lottery)(DirectCast(Obj, DataRowView).Row)
                ElseIf TypeOf Obj Is DataRow Then
                    Lottery = SQL.ConvertToObject(Of ZENTAVIO.Lottery)(DirectCast(Obj, DataRow))
                Else
                    Lottery = Obj
                End If
                If Not Lottery Is Nothing Then
                End If
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub


    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub Save() Implements TabPageInterface.Save

    End Sub


    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout

    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get

        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Every key press in the grid is forwarded to BISGlobalFunction.SelectCellBySpace through
    ''' GridviewCheckBoxSelectorColumnName.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
End Class
