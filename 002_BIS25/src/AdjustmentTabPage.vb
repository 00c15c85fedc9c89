' Lists adjustment records in a DevExpress grid and lets the user create, edit, import, copy,
' delete, print and filter them from a toolbar, context menus and keys. RefreshData loads rows
' through the SQL framework, optionally limited to an inclusive date range and always newest date
' first, then reapplies the toolbar text filter and writes the visible row count to the main
' form's status label. The Load handler sets button visibility from the module's insert, update
' and delete rights, loads data, and then restores a saved grid layout or falls back to defaults
' before applying column formats. A right-click on a row stores that row in AccHis, which the two
' history menu items read later. Column header menus are built each time they open, and each item
' carries its target column in Tag for its handler to read back.
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Linq
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Base
''' <summary>
''' Implements the tab page contract through which the main form drives refresh, filter, delete,
''' save, print and layout commands on this page's single grid view.
''' </summary>
Public Class AdjustmentTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Does nothing until the grid control's window handle exists, so calls that arrive earlier do
    ''' not query the database.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' The loading and ready status updates are skipped while IsInitializing is set, so a
            ' startup load leaves the status bar alone.
            If Not IsInitializing Then SetStatusLoading()

            Dim filter As String = ""
            ' Both ends of the range are inclusive and use only the date part of each picker,
            ' written as a four-digit year, then a two-digit month and a two-digit day. With the
            ' box unchecked the filter stays empty and the pickers are ignored.
            If DateCheckBox.Checked Then filter = ZENTAVIO.AlriVio.DbColumns.AdjustmentDate + ">='" + FromDateTimePicker.Value.ToString("yyyy-MM-dd") + "' AND " + ZENTAVIO.AlriVio.DbColumns.AdjustmentDate + "<='" + UntilDateTimePicker.Value.ToString("yyyy-MM-dd") + "'"
            ' The ordering clause is appended in every case, so with no date range the text passed
            ' on starts with " ORDER BY" and rows always arrive newest adjustment date first.
            filter += " ORDER BY " + ZENTAVIO.AlriVio.DbColumns.AdjustmentDate + " desc"
            ' Each refresh replaces the grid's whole data source with the newly selected table of
            ' Adjustment rows.
            GridControl1.DataSource = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of ZENTAVIO.Adjustment)(filter, -1, "")
            GridControl1.RefreshDataSource()

            ' Reapplies the toolbar text filter to the freshly bound rows and updates the
            ' status-bar count through SetInfo.
            QuickFilter()


            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the edit form once for each selected data row, in the order GetSelectedRows returns
    ''' them. Group rows are skipped.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each rowHandle As Integer In GridView1.GetSelectedRows

            If Not GridView1.IsGroupRow(rowHandle) Then
                EditAdjustmentForm(GridView1.GetRow(rowHandle))
                ' The selected-row array is taken once before the loop, so unselecting inside it
                ' does not disturb the iteration, and edited rows end up unselected.
                GridView1.UnselectRow(rowHandle)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Depending on a user setting, this either reloads from the database, which also reapplies the
    ''' quick filter, or filters only the rows already loaded.
    ''' </summary>
    Public Overloads Sub Filter() Implements TabPageInterface.Filter
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' Filters the grid view by the toolbar text, then refreshes the count so it matches what
        ' the view now shows.
        MainForm.QuickFilter(GridView1, ToolStripTextBox1.Text)
        SetInfo()
    End Sub

#Region "Infrastructure"

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' DataRowCount counts the data rows currently visible in the view after filtering. Group
        ' rows are not counted.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.BackColor
    End Sub

    Private Sub AdjustmentTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The Delete button is hidden only when the delete right is None. Any other authorization
        ' level keeps it visible.
        If SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Data) = ZENTAVIO.AlriVio.Query.AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        
        ' New and Open (import) both depend on the insert right, so import is offered only to
        ' users who may add adjustments.
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Data)
        OpenToolStripButton.Visible = SQL.CanInsert(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Data)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Data)


        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()


        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        SetFormIcon(Me)

        ' Data is loaded before the layout steps, so when the grid handle already exists the bound
        ' columns are in place before AddColumn and RestoreLayout act on them.
        RefreshData()
        AddColumn(GridView1)
        ' With AddNewColumns on, columns that are in the saved layout file but not in the view,
        ' such as user-added unbound columns, are recreated on restore.
        GridView1.OptionsLayout.Columns.AddNewColumns = True
        ' With RemoveOldColumns off, columns that are in the view but missing from the saved file
        ' are kept instead of dropped.
        GridView1.OptionsLayout.Columns.RemoveOldColumns = False
        ' A layout file at LayoutName is written by SaveLayout. When no file exists,
        ' DefaultHideColumn runs, and its body here is empty.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        ' Runs after the layout restore and formats only columns whose format type is still None,
        ' so formats that came from a saved layout take precedence.
        RenameColumn(GridView1)

        ' Global list and toolbar settings are applied last, after the layout and default formats.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(ToolStripTextBox1)
        setDefaultGridview(GridView1)

    End Sub

#End Region


    Private Sub AdjustmentTabPage_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The count label belongs to the main form, so it is rewritten whenever this page gains focus.
    ''' </summary>
    Private Sub AdjustmentTabPage_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    ''' <summary>
    ''' Activation also rewrites the shared count label, for the same reason as gaining focus.
    ''' </summary>
    Private Sub AccountHistoryTabPage_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub


    ' Shared Properties
    Public ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' The module identifier used by every permission check on this page, including those
            ' in Load and DeleteObject.
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.DataAdjustmentTransactions
        End Get
    End Property

#Region "Back End Code"

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewAdjustment()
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


    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripCheckBox1.CheckChanged
        ' Selects or deselects every row through the main form helper, following the checkbox
        ' state.
        SelectAll()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        ' When PressEnterToSearch is on, only the Enter key starts filtering. Text changes alone
        ' do nothing.
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then If e.KeyChar = ChrW(Keys.Enter) Then Filter()
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        ' When PressEnterToSearch is off, every text change filters. If RefreshWhenQuickFilter is
        ' also on, each keystroke reloads from the database.
        If Not ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then Filter()
    End Sub


    ''' <summary>
    ''' Runs its guards in order: module access, then delete right, then an empty grid, then a
    ''' confirmation prompt. The prompt appears only when a row is selected or focused, and
    ''' answering No ends the method before any row is gathered.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If SQL.HasModule(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Data) = False Then
            ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Data) = ZENTAVIO.AlriVio.Query.AuthorizeType.None Then
            ShowNoAccess()
            Exit Sub
        ElseIf GridView1.DataRowCount = 0 Then
            Exit Sub
        ElseIf GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow Is Nothing Then
            If ShowDeletePrompt() = MsgBoxResult.No Then
                Return
            End If
        End If

        Dim result As Boolean = False

        Dim ls As New List(Of Object)
        ' From the Delete key, the selected rows are used, or the focused row when nothing is
        ' selected. From the toolbar button, only selected rows count, so a focused but unselected
        ' row is not deleted.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each rowHandle As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(rowHandle) Then
                        ' parent / master grid'
                    Else
                        ls.Add(GridView1.GetRow(rowHandle))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then ls.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each rowHandle As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(rowHandle) Then ls.Add(GridView1.GetRow(rowHandle))
            Next
        End If

        Dim listAdj As New List(Of ZENTAVIO.Adjustment)

        ' Each grid row can come back as a DataRowView, a DataRow, or an Adjustment already. The
        ' first two are converted, and anything else is cast directly.
        For Each objData In ls
            If Not IsInitializing Then SetStatusLoading()
            Dim tobj As ZENTAVIO.Adjustment = Nothing
            If TypeOf objData Is DataRowView Then
                tobj = DataRowToObject(Of ZENTAVIO.Adjustment)(DirectCast(objData, DataRowView).Row)
            ElseIf TypeOf objData Is DataRow Then
                tobj = DataRowToObject(Of ZENTAVIO.Adjustment)(DirectCast(objData, DataRow))
            Else
                tobj = DirectCast(objData, ZENTAVIO.Adjustment)
            End If

            listAdj.Add(tobj)
        Next

        ' The delete call is skipped when nothing was gathered, for example a confirmed prompt
        ' with no data rows selected, and result stays False.
        If listAdj IsNot Nothing AndAlso listAdj.Count > 0 Then
            Dim refProcesses As New List(Of ZENTAVIO.RefProcess)
            Dim resultXml As System.Xml.Linq.XElement = Nothing
            ' All gathered adjustments go to one stored-procedure delete call. refProcesses and
            ' resultXml are passed in but not read afterward here.
            result = SQL.DeleteAdjustmentWithSP(listAdj, Nothing, refProcesses, resultXml, True)
        End If

        ' Status is set to ready whatever the outcome and regardless of IsInitializing.
        SetStatusReady()

        ' Only a successful delete triggers a reload, so after a failure the grid still shows the
        ' old rows.
        If result Then
            RefreshData()
        End If
    End Sub


    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryToolStripMenuItem.Click
        ' Acts on the row captured at the last right-click, not on whichever row is focused now.
        If Not AccHis Is Nothing Then DataAdjusmentHistory(AccHis)
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        ' Opens the import dialog in adjustment mode. On OK, RefreshAdjustment runs rather than
        ' this page's RefreshData, and the dialog is disposed either way.
        Dim A As New ImportForm
        A.Status = ImportForm.StatusForm.Adjustment
        If A.ShowDialog = DialogResult.OK Then RefreshAdjustment()
        A.Dispose()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are editable only while the date range is on. Toggling the range reloads the
        ' data immediately.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        ' Reloads on every picker change, even while the date checkbox is off and the range is not
        ' part of the filter.
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub


#Region "GridView"
    ''' <summary>
    ''' The interface member has an empty body here, so this page adds no extra columns.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub


    ''' <summary>
    ''' The three freeze captions map to their freeze handlers, and any other caption gets
    ''' RenameHeader. The column rides in Tag so the shared handler knows which column was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menuI As DxMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                menuI = New DXMenuItem(Caption, AddressOf Me.freezeLeft)
            Case GlobalModule.freezeRightCaption
                menuI = New DXMenuItem(Caption, AddressOf Me.freezeRight)
            Case GlobalModule.unFreezeCaption
                menuI = New DXMenuItem(Caption, AddressOf Me.unFreeze)
            Case Else
                menuI = New DxMenuItem(Caption, AddressOf Me.RenameHeader)
        End Select

        menuI.Tag = Column

        Return menuI
    End Function

    ''' <summary>
    ''' Each menu handler checks that the sender is a menu item before reading the column back from
    ''' its Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DxMenuItem Then
            Dim menu As DxMenuItem = sender
            Dim Column As GridColumn = menu.Tag
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DxMenuItem Then
            Dim menu As DxMenuItem = sender
            Dim Column As GridColumn = menu.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DxMenuItem Then
            Dim menu As DxMenuItem = sender
            Dim Column As GridColumn = menu.Tag
            SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
      

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' Builds a Format menu item whose Tag carries the column for FormatColumn.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menuI As New DXMenuItem(Caption, AddressOf Me.FormatColumn)
        menuI.Tag = Column
        Return menuI
    End Function
    ''' <summary>
    ''' Asks for a format string and sets the format type from the column's data type: Date gives
    ''' DateTime, Integer, Decimal or Byte give Numeric, and anything else gives None. For example,
    ''' a Decimal Total column with the entry "n2" becomes Numeric with "n2".
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DxMenuItem Then
            Dim menu As DxMenuItem = sender
            Dim column As GridColumn = menu.Tag
            Dim ResultFormat As String = FormatColumnResult(column)
            Dim FormatT As FormatType = FormatType.None
            If column.ColumnType Is GetType(Date) Then
                FormatT = FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                FormatT = FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = FormatT
            column.DisplayFormat.FormatString = ResultFormat
            ' The string is written again through the view's column with the same field name,
            ' which sets it on the column found by that lookup.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = ResultFormat
        End If
    End Sub


    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Extra items are added only to column header menus that have a column. Row and footer
        ' menus are left unchanged.
        If e.MenuType = GridMenuType.Column Then
            Dim menu As GridViewColumnMenu = e.Menu

            If Not menu.Column Is Nothing Then

                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))

                'DXMenu change column type
                Dim MenuChangeColumnTypeHeader As New DxMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                MenuChangeColumnTypeHeader.Tag = menu.Column
                menu.Items.Add(MenuChangeColumnTypeHeader)

                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                ' The remove item is offered only for columns that IsFieldUnboundExpression
                ' reports as unbound-expression columns.
                If IsFieldUnboundExpression(menu.Column) Then menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))

                ' Format is offered for exactly the types FormatColumn maps to a format type:
                ' Date, Integer, Decimal and Byte.
                If menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If
                ' A column fixed to either side gets only Unfreeze. An unfixed column gets both
                ' Freeze Left and Freeze Right.
                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else

                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))

                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        ' Data is reloaded after the type change so values are bound again under the new column
        ' type.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DxMenuItem Then
            Dim menu As DxMenuItem = sender
            Dim Column As GridColumn = menu.Tag
            ' A menu item without a column in its Tag removes nothing.
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)

            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menuI As New DXMenuItem(Caption, AddressOf RemoveField)
        menuI.Tag = Column
        Return menuI
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim MenuAddUnboundColumn As New DXMenuItem(Caption, AddressOf Me.AddUnboundColumn)
        MenuAddUnboundColumn.Tag = Column
        Return MenuAddUnboundColumn
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DxMenuItem Then
            Dim menu As DxMenuItem = sender
            Dim Column As GridColumn = menu.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' The same path serves restore in Load and SaveLayout, so a saved layout returns the
            ' next time the page opens.
            Return GlobalModule.LayoutFolder & "AdjustmentTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Sets default display formats and no captions. AdjustmentDate gets the short date format,
    ''' Total the currency format, and ValidateOn, UpdateOn and CreatedOn the long date format, each
    ''' only if the column exists and has no format type yet.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(ZENTAVIO.AlriVio.DbColumns.AdjustmentDate) Is Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.AdjustmentDate).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.AdjustmentDate).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.AdjustmentDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
            End If
        End If

        If Not grid.Columns(ZENTAVIO.AlriVio.DbColumns.Total) Is Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.Total).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.Total).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.Total).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.CurrencyFormat
            End If
        End If

        If Not grid.Columns(ZENTAVIO.AlriVio.DbColumns.ValidateOn) Is Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ValidateOn).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ValidateOn).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ValidateOn).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.LongDateFormat
            End If
        End If

        If Not grid.Columns(ZENTAVIO.AlriVio.DbColumns.UpdateOn) Is Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.UpdateOn).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.UpdateOn).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.UpdateOn).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.LongDateFormat
            End If
        End If

        If Not grid.Columns(ZENTAVIO.AlriVio.DbColumns.CreatedOn) Is Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.CreatedOn).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.CreatedOn).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.CreatedOn).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.LongDateFormat
            End If
        End If

    End Sub

    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DxMenuItem Then
            Dim menu As DxMenuItem = sender
            Dim Column As GridColumn = menu.Tag
            Dim result As String = RenameColumnResult(Column)

            ' Blank or whitespace-only input leaves the caption unchanged.
            If Not result.Trim() = "" Then
                Column.Caption = result
                GridView1.Columns(Column.FieldName).Caption = result
            End If

        End If
    End Sub

    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Reached from the single RowCellClick handler, so it checks for a left button with a
        ' click count of 2 before editing the focused row.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim brow As Object = GridView1.GetFocusedRow

                EditAdjustmentForm(brow)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The adjustment from the most recent right-click. It is kept until the next right-click, so
    ''' the history menu items act on it even if focus moves.
    ''' </summary>
    Dim AccHis As ZENTAVIO.Adjustment


    ''' <summary>
    ''' Converts the focused row to an Adjustment and shows the context menu at the click point only
    ''' when that produces a non-null object.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim obj As Object = GridView1.GetFocusedRow

            If TypeOf obj Is DataRow Then
                Dim row As DataRow = obj
                AccHis = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).ConvertToObject(Of ZENTAVIO.Adjustment)(Row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim rowView As DataRowView = obj
                AccHis = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).ConvertToObject(Of ZENTAVIO.Adjustment)(rowView.Row)
            Else
                ' A row that is neither DataRow nor DataRowView is taken as an Adjustment already.
                AccHis = obj
            End If

            If Not AccHis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

#End Region


#End Region

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' One click event feeds both checks, and each one filters by mouse button itself, so only
        ' one of them can act on a given click.
        RowCellDoubleClick(e)
        RowcellRightClick(e)

    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' The Delete key uses the keyboard path, which falls back to the focused row when
            ' nothing is selected.
            DeleteObject(True)
        End If
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        [Print]()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Every key-down is passed to the shared checkbox-selector helper along with this page's
        ' grid view.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the change-log history for the row captured at the last right-click.
        If Not AccHis Is Nothing Then DataLogHistory(AccHis)
    End Sub

   
    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Copying requires at least one selected row. A focused row alone is not enough.
        If GridView1.SelectedRowsCount = 0 Then Exit Sub

        Dim ls As New List(Of Object)
        For Each rowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(rowHandle) Then
                ' parent / master grid'
            Else
                Dim obj As Object = GridView1.GetRow(rowHandle)
                ' DataRow and DataRowView rows are converted with the framework's ConvertToObject.
                ' Other rows are cast to Adjustment.
                If TypeOf obj Is DataRow Then
                    Dim row As DataRow = obj
                    ls.Add(DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).ConvertToObject(Of ZENTAVIO.Adjustment)(Row))
                ElseIf TypeOf obj Is DataRowView Then
                    Dim rowView As DataRowView = obj
                    ls.Add(DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).ConvertToObject(Of ZENTAVIO.Adjustment)(rowView.Row))
                Else
                    ls.Add(DirectCast(obj, ZENTAVIO.Adjustment))
                End If
            End If
        Next

        Dim A As New ImportForm2
        A.SelectedObject = ls
        A.ImportType = ImportForm2.Type.CopyAdjustment
        ' The selection is cleared only when the copy dialog returns OK, and the dialog is
        ' disposed in both cases.
        If A.ShowDialog = DialogResult.OK Then GridView1.ClearSelection()
        A.Dispose()

    End Sub
End Class
