' Shows service work order status records in a read-only DevExpress grid loaded with
' SQL.SelectTable and narrowed by a quick-filter text box, and keeps the main form's status bar
' count in step after each filter. On load the form fetches data, then either restores a saved
' layout file or applies default column hiding, and finally forces its own selection and
' appearance options. Column header menus are built from DXMenuItems whose Tag carries the clicked
' GridColumn, and each click handler reads that Tag back to know which column to act on. A left
' double-click or a right-click converts the focused row into a ServiceWorkOrderStatus held in
' accHis, which the template dialog and the context menu's template item then use.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO.AlriVio.Model
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Interface
Public Class ServiceWorkOrderStatusTabpage : Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface
    ''' <summary>
    ''' Set by the last left double-click or right-click on a row, and replaced on each such click;
    ''' it stays Nothing until one happens, so the template menu item does nothing before a row is
    ''' chosen.
    ''' </summary>
    Private accHis As ZENTAVIO.ServiceWorkOrderStatus = Nothing
    ''' <summary>
    ''' Does nothing until the grid's window handle exists, so earlier calls leave the DataSource
    ''' untouched; the status bar loading and ready markers are skipped while IsInitializing is
    ''' true.
    ''' </summary>
    Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' Replaces the whole data source on every refresh, and QuickFilter runs straight after
            ' so the current filter text still applies to the new rows.
            GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.ServiceWorkOrderStatus)(Nothing)
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Dispose()
    End Sub
    ''' <summary>
    ''' Passes the grid's multi-select flag, which Load always sets to True, so saving can work on
    ''' the checked rows.
    ''' </summary>
    Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles MyBase.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Both branches end filtered, because RefreshData itself calls QuickFilter; the setting only
    ''' decides whether rows are fetched again from the database first.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' DataRowCount counts the rows left after filtering, so the count label follows each quick
    ''' filter rather than the full table size.
    ''' </summary>
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Runs the filter only on Enter (character 13) and only when PressEnterToSearch is on; the
    ''' TextChanged handler below covers the opposite setting, so exactly one of the two ever
    ''' filters.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch off, every keystroke triggers Filter, which may mean a full database
    ''' reload per character when RefreshWhenQuickFilter is on.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.BackColor
    End Sub

    ''' <summary>
    ''' Data is loaded before the layout is restored so the restored layout finds its columns.
    ''' DefaultHideColumn runs only when no layout file exists. The grid options after MainForm's
    ''' settings are assigned last, so they hold whatever the layout file contains.
    ''' </summary>
    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        RefreshData()
        AddColumn(GridView1)
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        GridView1.OptionsBehavior.Editable = False
        GridView1.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        GridView1.OptionsSelection.MultiSelect = True
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
        GridView1.OptionsMenu.ShowConditionalFormattingItem = True
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' Opens the template dialog for the row most recently chosen by a right-click or double-click;
    ''' with no chosen row the click is ignored.
    ''' </summary>
    Private Sub SettingTemplateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingTemplateToolStripMenuItem.Click
        If accHis IsNot Nothing Then
            Dim workrder As New ServiceWorkOrderTemplateForm
            workrder.editedobject = accHis
            workrder.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' The column travels in Tag, and FormatColumn reads it back when the item is clicked.
    ''' </summary>
    Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item = New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Only column header menus with a real column get items. The Format item appears only for
    ''' Date, Integer, Decimal and Byte columns, so a Double or Long column has none. A column fixed
    ''' left or right is offered only Unfreeze, while any other column gets both freeze choices.
    ''' </summary>
    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim menu As GridViewColumnMenu = e.Menu
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                Dim changecolumntype As New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                changecolumntype.Tag = menu.Column
                menu.Items.Add(changecolumntype)
                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If
                If menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If
                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the data after the type change so the grid rebinds its columns to the new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column carried in the menu item's Tag from GridView1; a sender that is not a
    ''' DXMenuItem, or an empty Tag, leaves the grid unchanged.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim column As GridColumn = item.Tag
            If column IsNot Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tags the item with the column; a click on it is routed to RemoveField.
    ''' </summary>
    Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item = New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        item.Tag = Column
        Return item
    End Function

    Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item = New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        item.Tag = Column
        Return item
    End Function
    ''' <summary>
    ''' Hands the clicked column from the menu item's Tag to the shared helper that adds an unbound
    ''' column.
    ''' </summary>
    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim clickedcolumn As DevExpress.XtraGrid.Columns.GridColumn = CType(mnu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(clickedcolumn)
        End If
    End Sub


    ''' <summary>
    ''' The format string comes from a dialog, and the format type follows the column type: Date
    ''' gives DateTime, Integer, Decimal or Byte give Numeric, and any other type gives None. The
    ''' string is written both to the tagged column and to the column GridView1 finds by the same
    ''' field name.
    ''' </summary>
    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menuitem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = menuitem.Tag
            Dim str As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim columnFormatType As New FormatType
            columnFormatType = FormatType.None
            If Column.ColumnType Is GetType(Date) Then
                columnFormatType = FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                columnFormatType = FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = columnFormatType
            Column.DisplayFormat.FormatString = str
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = str
        End If
    End Sub

    Private Sub SetIsSendToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub SetNotSendToolStripMenuItem_Click(sender As Object, e As EventArgs)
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

    ''' <summary>
    ''' Both handlers run on every cell click and each checks the mouse button itself, so a single
    ''' click triggers at most one of them.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption picks the handler: the three freeze captions map to their freeze actions, and
    ''' any other caption, such as the rename caption, falls through to RenameHeader.
    ''' </summary>
    Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menuItem As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                menuItem = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                menuItem = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                menuItem = New DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                menuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        menuItem.Tag = Column
        Return menuItem
    End Function

    ''' <summary>
    ''' Pins the tagged column to the left edge via the shared helper; the popup menu offers this
    ''' only for columns that are not already fixed.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim mnu As DXMenuItem = CType(sender, DXMenuItem)
            Dim clickedcolumn As GridColumn = CType(mnu.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, clickedcolumn)
        End If
    End Sub

    ''' <summary>
    ''' Offered only for columns already fixed left or right, and returns the tagged column to the
    ''' scrolling area.
    ''' </summary>
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim mnu As DXMenuItem = CType(sender, DXMenuItem)
            Dim clickedcolumn As GridColumn = CType(mnu.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, clickedcolumn)
        End If
    End Sub

    ''' <summary>
    ''' Pins the tagged column to the right edge, the counterpart of freezeLeft.
    ''' </summary>
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim mnu As DXMenuItem = CType(sender, DXMenuItem)
            Dim clickedcolumn As GridColumn = CType(mnu.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, clickedcolumn)
        End If
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub

    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    ''' <summary>
    ''' LayoutFolder and the file name are joined by plain concatenation, so no path separator is
    ''' added between them; Load reads this file and SaveLayout writes it.
    ''' </summary>
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "ServiceWorkOrderStatusTabpage.xml"
        End Get
    End Property
    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    ''' <summary>
    ''' A result that is empty or only whitespace leaves the caption unchanged; otherwise the tagged
    ''' column and the column with the same field name get the new caption.
    ''' </summary>
    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim menuitem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = menuitem.Tag
            Dim str As String = BISGlobalFunction.RenameColumnResult(Column)
            If str.Trim <> "" Then
                Column.Caption = str
                GridView1.Columns(Column.FieldName).Caption = str
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only on a left-button click with a click count of 2. A focused row bound as a DataRow
    ''' or a DataRowView is converted with SQL.ConvertToObject, and any other row object is assigned
    ''' as it stands; a Nothing result opens no dialog.
    ''' </summary>
    Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim RowObject As Object = GridView1.GetFocusedRow
                If TypeOf RowObject Is DataRow Then
                    Dim row As DataRow = RowObject
                    accHis = SQL.ConvertToObject(Of ZENTAVIO.ServiceWorkOrderStatus)(row)
                ElseIf TypeOf RowObject Is DataRowView Then
                    Dim rowview As DataRowView = RowObject
                    accHis = SQL.ConvertToObject(Of ZENTAVIO.ServiceWorkOrderStatus)(rowview.Row)
                Else
                    accHis = RowObject
                End If

                If accHis IsNot Nothing Then
                    Dim workrder As New ServiceWorkOrderTemplateForm
                    workrder.editedobject = accHis
                    workrder.ShowDialog()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same row conversion as the double-click, then shows ContextMenuStrip1 over
    ''' GridControl1 at the click location only when a record was obtained.
    ''' </summary>
    Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim RowObject As Object = GridView1.GetFocusedRow
            If TypeOf RowObject Is DataRow Then
                Dim Row As DataRow = RowObject
                accHis = SQL.ConvertToObject(Of ZENTAVIO.ServiceWorkOrderStatus)(Row)
            ElseIf TypeOf RowObject Is DataRowView Then
                Dim RowView As DataRowView = RowObject
                accHis = SQL.ConvertToObject(Of ZENTAVIO.ServiceWorkOrderStatus)(RowView.Row)
            Else
                accHis = RowObject
            End If
            If accHis IsNot Nothing Then

                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub


    Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ''' <summary>
    ''' Writes the current grid layout to LayoutName, and Load restores it the next time the form
    ''' opens.
    ''' </summary>
    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
        End Get
    End Property

    ''' <summary>
    ''' Passes the key event to the shared helper so the Space key toggles the checkbox selection of
    ''' rows.
    ''' </summary>
    Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub
    ''' <summary>
    ''' Every key pressed in the grid is forwarded to the checkbox selector helper.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
End Class
