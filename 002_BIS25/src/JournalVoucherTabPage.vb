' Lists journal vouchers in a DevExpress grid, optionally limited to a date range, with toolbar
' actions to create, edit, delete, import, copy, print, save and keep a grid layout. Load sets
' button visibility from the module's permissions, fills the grid through RefreshData, then
' restores a saved layout or applies default column formats. RefreshData queries
' SQL.SelectJournalVoucher and reapplies the quick-filter text; the date controls, the column-type
' change and a successful delete all route back through it. A right-click stores the clicked row
' as a JournalVoucher in AccHis, which the two history menu items read later. Grid rows may be
' DataRow, DataRowView or JournalVoucher objects, so delete, copy and right-click convert each
' case to a JournalVoucher.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel
Imports IxroRel.Linq

Public Class JournalVoucherTabPage : Implements TabPageInterface
	''' <summary>
	''' Returns before the grid's handle exists, so picker or checkbox events raised while the page
	''' is still being built run no query. While IsInitializing is set, the status bar is left
	''' alone.
	''' </summary>
	Public Sub RefreshData() Implements TabPageInterface.RefreshData
		If Not GridControl1.IsHandleCreated Then Return
		If Not IsInitializing Then SetStatusLoading()

        ' Both bounds stay Nothing unless DateCheckBox is checked, so the picker values reach the
        ' query only when the range is switched on.
        Dim fromDate As DateTime? = Nothing
        Dim untilDate As DateTime? = Nothing
        If DateCheckBox.Checked Then
            fromDate = FromDateTimePicker.Value
            untilDate = UntilDateTimePicker.Value
        End If
        ' The data source is replaced on every refresh, so QuickFilter runs next to reapply the
        ' text box filter to the new rows and update the count label.
        GridControl1.DataSource = SQL.SelectJournalVoucher(fromDate, untilDate)
        QuickFilter()

        If Not IsInitializing Then SetStatusReady()
	End Sub

	Public Sub SetInfo() Implements TabPageInterface.SetInfo
		MainForm.InfoToolStripStatusLabel.Text = ""
		' DataRowCount counts the data rows the view currently shows, so the count reflects the
		' quick filter, not the full query result.
		MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
	End Sub

	Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
		VToolStrip1.BackColor = MainForm.ThemeColor
	End Sub

	Private Sub JournalVoucherTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		Dispose()
	End Sub

	Private Sub JournalVoucherTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
		SetInfo()
	End Sub

	Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
		SetInfo()
	End Sub

	Private Sub JournalVoucherTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' Delete is hidden only when CanDelete returns AuthorizeType.None. New and Open (import)
		' share the insert permission.
		If SQL.CanDelete(thisModule) = AuthorizeType.None Then DeleteToolStripButton.Visible = False
		NewToolStripButton.Visible = SQL.CanInsert(thisModule)
		OpenToolStripButton.Visible = SQL.CanInsert(thisModule)
		EditToolStripButton.Visible = SQL.CanUpdate(thisModule)
		SetButtonBackColor()
		SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
		SetFormIcon(Me)
		CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
		' Data is loaded before the layout is handled, because the grid's columns come from the
		' data source and must exist before a saved layout or the default formats are applied to
		' them.
		RefreshData()
		AddColumn(GridView1)

		' With these options, columns present in the data but missing from an older saved layout
		' still appear, and columns named in the layout file are not dropped.
		GridView1.OptionsLayout.Columns.AddNewColumns = True
		GridView1.OptionsLayout.Columns.RemoveOldColumns = False
		' A saved layout file takes precedence; without one, the defaults are applied instead, and
		' RenameColumn sets the date and debit formats.
		If My.Computer.FileSystem.FileExists(LayoutName) Then
			RestoreLayout(GridView1, LayoutName)
		Else
			DefaultHideColumn(GridView1)
			RenameColumn(GridView1)
		End If

		MainForm.ApplyListViewSetting(GridView1)
		MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
		setDefaultGridview(GridView1)
	End Sub

	Public Sub Filter() Implements TabPageInterface.Filter
		' Either re-queries the database, which already ends with QuickFilter, or only filters the
		' rows already loaded.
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

	Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
		' This handler and the TextChanged handler below split the work by PressEnterToSearch:
		' when it is on, only Enter filters; when it is off, every text change filters.
		If Not MySettings.PressEnterToSearch Then Return
		If e.KeyChar = ChrW(Keys.Enter) Then Filter()
	End Sub

	Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
		If MySettings.PressEnterToSearch Then Return
		Filter()
	End Sub

	Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
		SelectAll()
	End Sub

	Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
		RefreshData()
	End Sub

	Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
		If Not SQL.HasModule(thisModule) Then
			ShowNoAccess()
			Return
		End If
		' A delete permission equal to zero also ends with the no-access message, even when the
		' module itself is allowed.
		If SQL.CanDelete(thisModule) = 0 Then
			ShowNoAccess()
			Return
		End If

		' An empty grid returns without a prompt or a status change.
		If GridView1.DataRowCount = 0 Then Exit Sub

		' The prompt appears when a row is selected or focused, and a No answer stops before
		' anything is collected.
		If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
			If ShowDeletePrompt() = MsgBoxResult.No Then Return
		End If

		Dim success = False
		Dim listDeleted As New List(Of Object)

		' From the Delete key, the selected rows are used, with a fallback to the focused row when
		' nothing is selected. From the toolbar button, only the selected rows are used.
		If IsFromKeyPress Then
			If GridView1.GetSelectedRows().Length > 0 Then
				Dim selectedRowHandles = GridView1.GetSelectedRows()
				For Each selectedRowHandle In selectedRowHandles
					' Group rows are skipped because they carry no data object of their own.
					If GridView1.IsGroupRow(selectedRowHandle) Then

					Else
						listDeleted.Add(GridView1.GetRow(selectedRowHandle))
					End If
				Next
			ElseIf GridView1.GetFocusedRow IsNot Nothing Then
				listDeleted.Add(GridView1.GetFocusedRow)
			End If
		Else
			For Each selectedRowHandle In GridView1.GetSelectedRows()
				If Not GridView1.IsGroupRow(selectedRowHandle) Then
					listDeleted.Add(GridView1.GetRow(selectedRowHandle))
				End If
			Next
		End If

		Dim ListProduction As New List(Of JournalVoucher)

		For Each itemDeleted In listDeleted
			If Not IsInitializing Then SetStatusLoading()

			Dim journalVoucher As JournalVoucher = Nothing
			' DataRowView is unwrapped to its Row before conversion. Any other row object is cast
			' directly to JournalVoucher.
			If TypeOf (itemDeleted) Is DataRowView Then
				journalVoucher = LinQDataset.DataRowToObject(Of JournalVoucher)(CType(itemDeleted, DataRowView).Row)
			ElseIf TypeOf (itemDeleted) Is DataRow Then
				journalVoucher = LinQDataset.DataRowToObject(Of JournalVoucher)(CType(itemDeleted, DataRow))
			Else
				journalVoucher = CType(itemDeleted, JournalVoucher)
			End If
			ListProduction.Add(journalVoucher)
		Next


		' All collected vouchers go to the stored-procedure delete in one call, and the grid is
		' re-queried only when it reports success. The final SetStatusReady runs on every path, so
		' the loading status set in the loop is cleared even when the delete fails or the list is
		' empty.
		If ListProduction IsNot Nothing AndAlso ListProduction.Count > 0 Then
			success = SQL.DeleteJournalVoucherWithSP(ListProduction, Nothing, True)
			If success Then
				SetStatusReady()
				RefreshData()
			End If
		End If
		SetStatusReady()
	End Sub

	Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
		DeleteObject(False)
	End Sub

	Public Sub EditSelected() Implements TabPageInterface.EditSelected
		' Each selected data row opens its own edit form and is then unselected, so a row that has
		' been handled drops out of the selection. Group rows are skipped.
		For Each selectedRowHandle In GridView1.GetSelectedRows()
			If GridView1.IsGroupRow(selectedRowHandle) Then
			Else
				EditJournalVoucherForm(GridView1.GetRow(selectedRowHandle))
				GridView1.UnselectRow(selectedRowHandle)
			End If
		Next
	End Sub

	Public Sub Save() Implements TabPageInterface.Save
		BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
	End Sub

	Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
		EditSelected()
	End Sub

	Public Sub CreateNew() Implements TabPageInterface.CreateNew
		BISGlobalFunction.CreateNewJournalVoucher()
	End Sub

	Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
		CreateNew()
	End Sub

	''' <summary>
	''' Holds the last right-clicked voucher, set by RowcellRightClick. It stays until the next
	''' right-click, and both history menu items read it.
	''' </summary>
	Dim AccHis As JournalVoucher = Nothing
	Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If AccHis Is Nothing = False Then
            DataJurnalVoucherHistory(AccHis)
        End If
	End Sub

	Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
		Save()
	End Sub

	Private Sub OpenToolStripButton_Click(sender As Object, e As EventArgs) Handles OpenToolStripButton.Click
		' The import form runs in voucher mode. Only an OK result triggers the global journal
		' voucher refresh, and the form is disposed either way.
		Dim frm As New ImportForm
		frm.Status = ImportForm.StatusForm.Voucher
		If frm.ShowDialog = DialogResult.OK Then
			BISGlobalFunction.RefreshJournalVoucher()
		End If
		frm.Dispose()
	End Sub

	Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
		' The pickers are enabled only while the range is active, and the refresh applies or
		' removes the range at once.
		FromDateTimePicker.Enabled = DateCheckBox.Checked
		UntilDateTimePicker.Enabled = DateCheckBox.Checked
		RefreshData()
	End Sub

	Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
		' Every change to either date runs a full re-query.
		RefreshData()
	End Sub

	Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
		RefreshData()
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

	Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
		' Each cell click goes to both handlers, and each of them acts only on its own button
		' (left double-click or right click).
		RowCellDoubleClick(e)
		RowcellRightClick(e)
	End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Handled on KeyUp with IsFromKeyPress True, so the focused row can be deleted when
        ' nothing is selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
            Return
        End If
    End Sub

#Region "Interface"


    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

	''' <summary>
	''' The handler is chosen by caption. Any caption other than the three freeze captions, such as
	''' the rename caption, gets RenameHeader. The column travels in Tag so that the handler knows
	''' which header was clicked.
	''' </summary>
	Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
		Dim item As DXMenuItem = Nothing
		Select Case Caption
			Case GlobalModule.freezeLeftCaption
				item = New DXMenuItem(Caption, AddressOf freezeLeft)
			Case GlobalModule.freezeRightCaption
				item = New DXMenuItem(Caption, AddressOf freezeRight)
			Case GlobalModule.unFreezeCaption
				item = New DXMenuItem(Caption, AddressOf unFreeze)
			Case Else
				item = New DXMenuItem(Caption, AddressOf RenameHeader)
		End Select
		item.Tag = Column
		Return item
	End Function

	''' <summary>
	''' The freeze and unfreeze handlers ignore senders that are not menu items and read the target
	''' column from the item's Tag.
	''' </summary>
	Private Sub freezeLeft(sender As Object, e As EventArgs)
		If TypeOf (sender) Is DXMenuItem Then
			Dim item As DXMenuItem
			item = CType(sender, DXMenuItem)
			Dim col As GridColumn
			col = CType(item.Tag, GridColumn)
			BISGlobalFunction.SetFreezeLeft(GridView1, col)
		End If
	End Sub

	Private Sub unFreeze(sender As Object, e As EventArgs)
		If TypeOf (sender) Is DXMenuItem Then
			Dim item As DXMenuItem
			item = CType(sender, DXMenuItem)
			Dim col As GridColumn
			col = CType(item.Tag, GridColumn)
			BISGlobalFunction.UnFreeze(GridView1, col)
		End If
	End Sub

#End Region

	Private Sub freezeRight(sender As Object, e As EventArgs)
		If TypeOf (sender) Is DXMenuItem Then
			Dim item As DXMenuItem
			item = CType(sender, DXMenuItem)
			Dim col As GridColumn
			col = CType(item.Tag, GridColumn)
			BISGlobalFunction.SetFreezeRight(GridView1, col)
		End If
	End Sub

	Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

	End Sub

	Public Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

	End Sub

	Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

	End Sub

	Public Function CreateDXMenuItemFormat(caption As String, column As GridColumn) As DXMenuItem _
	Implements TabPageInterface.CreateDXMenuItemFormat
		Dim item As New DXMenuItem(caption, AddressOf FormatColumn)
		item.Tag = column
		Return item

	End Function


	Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
		' Only column header menus are extended. Rename, change type and add column are always
		' added; remove appears only for unbound expression columns, and format only for Date,
		' Integer, Decimal and Byte columns.
		If e.MenuType = GridMenuType.Column Then
			Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)
			If menu.Column IsNot Nothing Then
				menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
				Dim itemChangeColumnType = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
				itemChangeColumnType.Tag = menu.Column
				menu.Items.Add(itemChangeColumnType)
				menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))

				If IsFieldUnboundExpression(menu.Column) Then
					menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
				End If

				If menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Integer) Or
				 menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
					menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
				End If

				' A fixed column (left or right) is offered Unfreeze; an unfixed one is offered
				' both freeze directions.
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
		' The grid is re-queried after the type change so that the column shows freshly loaded
		' data.
		BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
		RefreshData()
	End Sub

	Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
		If TypeOf (sender) Is DXMenuItem Then
			Dim item As DXMenuItem
			item = CType(sender, DXMenuItem)
			Dim col As GridColumn
			col = CType(item.Tag, GridColumn)
			' A menu item without a column in its Tag removes nothing.
			If Not col Is Nothing Then
				GridView1.Columns.Remove(col)
			End If
		End If
	End Sub

	Public Function CreateDXMenuItemRemoveField(caption As String, column As GridColumn) As DXMenuItem _
		Implements TabPageInterface.CreateDXMenuItemRemoveField
		Dim item As New DXMenuItem(caption, AddressOf RemoveField)
		item.Tag = column
		Return item
	End Function

	Public Function CreateDXMenuItemAddColumn(caption As String, column As GridColumn) As DXMenuItem _
		Implements TabPageInterface.CreateDXMenuItemAddColumn
		Dim item As New DXMenuItem(caption, AddressOf AddUnboundColumn)
		item.Tag = column
		Return item
	End Function

	Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
		If TypeOf (sender) Is DXMenuItem Then
			Dim item As DXMenuItem
			item = CType(sender, DXMenuItem)
			Dim col As GridColumn
			col = CType(item.Tag, GridColumn)
			' The column from the clicked header is passed on, and GridView1 is not referenced
			' here.
			BISGlobalFunction.AddUnboundColumn(col)
		End If

	End Sub

	Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
		If TypeOf (sender) Is DXMenuItem Then
			Dim item As DXMenuItem
			item = CType(sender, DXMenuItem)
			Dim column As GridColumn
			column = CType(item.Tag, GridColumn)
			Dim format As String
			' The format string comes from a dialog, and the format type follows the column type.
			' For example, a Decimal column given "n2" becomes Numeric with "n2"; any type not
			' listed gets FormatType.None.
			format = BISGlobalFunction.FormatColumnResult(column)
			Dim t As FormatType
			t = FormatType.None
			If column.ColumnType Is GetType(Date) Then
				t = FormatType.DateTime
			ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or
			column.ColumnType Is GetType(Byte) Then
				t = FormatType.Numeric
			End If
			column.DisplayFormat.FormatType = t
			column.DisplayFormat.FormatString = format

			' The format string is also written through the grid's own column looked up by
			' FieldName.
			GridView1.Columns(column.FieldName).DisplayFormat.FormatString = format
		End If
	End Sub

#Region "Interface"

	ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
		Get
			' No separator is added, so the file name is appended directly to LayoutFolder.
			Return LayoutFolder & "JournalVoucherTabPage.xml"
		End Get
	End Property

	Public Sub Print() Implements TabPageInterface.Print
		BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
	End Sub

	''' <summary>
	''' Only display formats are set here, no captions. Each of the two columns is formatted only if
	''' it exists in the grid, using the user's date and currency format settings.
	''' </summary>
	Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
		If grid.Columns(DbColumns.JournalDate) IsNot Nothing Then
			grid.Columns(DbColumns.JournalDate).DisplayFormat.FormatType = FormatType.DateTime
			grid.Columns(DbColumns.JournalDate).DisplayFormat.FormatString = MySettings.DateFormat
		End If
		If grid.Columns(DbColumns.TotalDebit) IsNot Nothing Then
			grid.Columns(DbColumns.TotalDebit).DisplayFormat.FormatType = FormatType.Numeric
			grid.Columns(DbColumns.TotalDebit).DisplayFormat.FormatString = MySettings.CurrencyFormat
		End If

	End Sub

	Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
		If TypeOf (sender) Is DXMenuItem Then
			Dim item As DXMenuItem
			item = CType(sender, DXMenuItem)
			Dim column As GridColumn
			column = CType(item.Tag, GridColumn)
			Dim n As String
			n = BISGlobalFunction.RenameColumnResult(column)

			' A blank or whitespace-only answer leaves the caption unchanged.
			If Not n.Trim() = "" Then
				column.Caption = n
				GridView1.Columns(column.FieldName).Caption = n
			End If
		End If
	End Sub

	Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
		If e.Button = Windows.Forms.MouseButtons.Left Then
			' A left double-click opens the focused row, which is the row just clicked, in the
			' edit form.
			If e.Clicks = 2 Then
				Dim rowObj As Object = GridView1.GetFocusedRow
				BISGlobalFunction.EditJournalVoucherForm(rowObj)
			End If
		End If
	End Sub

	Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
		If e.Button = Windows.Forms.MouseButtons.Right Then
			Dim row As Object = GridView1.GetFocusedRow
            ' DataRow is tested before DataRowView, and any other object is cast straight to
            ' JournalVoucher. The context menu opens at the click point only when a voucher was
            ' obtained.
            If TypeOf (row) Is DataRow Then
                Dim DataRow = CType(row, DataRow)
                AccHis = SQL.ConvertToObject(Of JournalVoucher)(DataRow)
            ElseIf TypeOf row Is DataRowView Then
				Dim DataRowV = CType(row, DataRowView)
                AccHis = SQL.ConvertToObject(Of JournalVoucher)(DataRowV.Row)
            Else
                AccHis = CType(row, JournalVoucher)
            End If
            If AccHis Is Nothing = False Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

	Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

	End Sub

	Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
		' Writes to the same file that Load reads through LayoutName, so the saved layout is
		' restored the next time the page opens.
		BISGlobalFunction.SaveLayout(GridView1, LayoutName)
	End Sub

	Public Sub SelectAll() Implements TabPageInterface.SelectAll
		' The checkbox state decides whether all rows are selected or cleared.
		MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
	End Sub

	ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
		Get
			Return ModuleItemTypes.JournalVoucher
		End Get
	End Property

#End Region

	Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
		' Every grid KeyDown is forwarded so that the space bar can toggle the selection of the
		' current cell's row.
		BISGlobalFunction.SelectCellBySpace(GridView1, e)
	End Sub

	Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
		GridviewCheckBoxSelectorColumnName(e)
	End Sub

	Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
		If AccHis Is Nothing = False Then
			DataLogHistory(AccHis)
		End If
	End Sub

	Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
		' Copying acts only on selected rows and ignores a focused row that is not selected.
		If GridView1.SelectedRowsCount = 0 Then Exit Sub
		Dim _listSelectedObject As New List(Of Object)
		' Each selected data row is converted to a JournalVoucher in the same three ways as in the
		' right-click handler, and group rows are skipped.
		For Each selectedRowHandle In GridView1.GetSelectedRows()
			If GridView1.IsGroupRow(selectedRowHandle) Then
			Else
				Dim row As Object = GridView1.GetRow(selectedRowHandle)
				If TypeOf (row) Is DataRow Then
                    Dim DataRow = CType(row, DataRow)
                    _listSelectedObject.Add(SQL.ConvertToObject(Of JournalVoucher)(DataRow))
                ElseIf TypeOf row Is DataRowView Then
					Dim DataRowV = CType(row, DataRowView)
                    _listSelectedObject.Add(SQL.ConvertToObject(Of JournalVoucher)(DataRowV.Row))
                Else
                    _listSelectedObject.Add(CType(row, JournalVoucher))
                End If
			End If
		Next
		Dim form As New ImportForm2
		form.SelectedObject = _listSelectedObject
		form.ImportType = ImportForm2.Type.CopyJournal
		' The selection is cleared only when the copy dialog returns OK, and the form is disposed
		' in every case.
		If form.ShowDialog = Windows.Forms.DialogResult.OK Then
			GridView1.ClearSelection()
		End If
		form.Dispose()
    End Sub

End Class
