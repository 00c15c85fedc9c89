' Shows feedback records in a DevExpress grid and routes toolbar, keyboard and context-menu
' actions to shared helpers. RefreshData binds the grid to SQL.SelectInherit for the feedback view
' and then reapplies the text filter. Load, a successful delete and a column-type change all end
' up calling RefreshData again. Column header menus are built in GridViewPopupMenuShowing, and
' each DXMenuItem carries its GridColumn in Tag so the click handlers know which column to act on.
' A right click converts the focused row to a Feedback and stores it in AccHis, which the history
' menu item reads later.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports System.ComponentModel
Imports System.Xml.Linq
Imports IxroRel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.Data

Public Class FeedbackTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Returns early until the grid's window handle exists, so calls made before the control is
    ''' created bind nothing. The loading status is set only when IsInitializing is False, but
    ''' SetStatusReady runs either way.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated = False Then
            Exit Sub
        End If
        If IsInitializing = False Then SetStatusLoading()
        ' Each call replaces the whole data source, so the text filter has to be applied again
        ' afterwards. QuickFilter also refreshes the row count in the status bar.
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.FeedBackView, "", False)
        QuickFilter()
        SetStatusReady()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    Private Sub RoomTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub RoomTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' MySettings.RefreshWhenQuickFilter chooses between a full reload and filtering the rows
    ''' already loaded. RefreshData itself ends with QuickFilter, so the filter text is applied on
    ''' both branches.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(Me.GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' DataRowCount counts the data rows the view holds after filtering, not group rows, so the
    ''' label follows the current filter.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & Me.GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Together with the TextChanged handler below, PressEnterToSearch makes exactly one trigger
    ''' active. When it is True only Enter filters; when it is False every text change filters.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Return) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Toolbar visibility is set from the RFI permissions first. RefreshData then binds data before
    ''' the layout step, so RestoreLayout or the default column setup acts on an already bound grid.
    ''' The list and toolbar settings are applied last, on top of the layout.
    ''' </summary>
    Private Sub CategoryTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Delete is hidden only when CanDelete returns AuthorizeType.None. New and Edit take their
        ' visibility straight from CanInsert and CanUpdate.
        If SQL.CanDelete(thisModule, ObjectTypes.RFI) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.RFI)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.RFI)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        RefreshData()

        AddColumn(GridView1)
        ' A saved layout file for this page takes precedence. Only when no file exists do the
        ' default hide and rename steps run.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Module access and delete permission for the RFI object type are checked before anything
    ''' else. Either failure shows the no-access message and stops without touching the grid.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim moduleID As ModuleItemTypes = thisModule
        If Not SQL.HasModule(moduleID, ObjectTypes.RFI) Then
            ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(moduleID, ObjectTypes.RFI) = AuthorizeType.None Then
            ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation prompt appears only when something is selected or focused, and
        ' answering No stops the delete.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
        End If

        Dim Deleted As Boolean = False
        Dim ncol As Integer
        Dim nrow As Integer
        Dim DeletedRow As New List(Of Object)
        ' From the Delete key, selected rows are used if any exist, otherwise the focused row.
        ' From the toolbar button only selected rows count, so with nothing selected the list
        ' stays empty and no delete call is made.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                Dim SelectedRows() As Integer = GridView1.GetSelectedRows
                For nrow = 0 To SelectedRows.Length - 1
                    ncol = SelectedRows(nrow)
                    ' Group rows hold no record and are skipped. For example, selected handles
                    ' {-1, 0, 3} where -1 is a group row yield only the rows at 0 and 3.
                    If GridView1.IsGroupRow(ncol) Then
                        Continue For
                    End If
                    DeletedRow.Add(GridView1.GetRow(ncol))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then DeletedRow.Add(GridView1.GetFocusedRow)
            End If
        Else
            Dim SelectedRows() As Integer = GridView1.GetSelectedRows
            For nrow = 0 To SelectedRows.Length - 1
                ncol = SelectedRows(nrow)
                If GridView1.IsGroupRow(ncol) Then
                    Continue For
                End If
                DeletedRow.Add(GridView1.GetRow(ncol))
            Next
        End If
        Dim DeletedObject As New List(Of ZENTAVIO.Feedback)
        ' Each grid row becomes a Feedback whatever shape the data source gives. A DataRowView or
        ' DataRow is mapped with DataRowToObject; anything else is cast directly, and that cast
        ' throws if the row is some other type.
        For Each row As Object In DeletedRow
            If Not IsInitializing Then SetStatusLoading()
            Dim AccObject As ZENTAVIO.Feedback = Nothing
            If TypeOf row Is DataRowView Then
                AccObject = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Feedback)(CType(row, System.Data.DataRowView).Row)
            ElseIf TypeOf row Is DataRow Then
                AccObject = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Feedback)(CType(row, System.Data.DataRow))
            Else
                AccObject = CType(row, ZENTAVIO.Feedback)
            End If
            DeletedObject.Add(AccObject)

        Next
        If Not DeletedObject Is Nothing Then
            If DeletedObject.Count > 0 Then
                Dim ResultXml As XElement = Nothing
                ' All chosen records go to DeleteFeedbackWithSP in a single call. The grid reloads
                ' only when that call reports success.
                If SQL.DeleteFeedbackWithSP(DeletedObject, ResultXml, True) Then
                    Deleted = True
                End If
            End If
        End If
        SetStatusReady()
        If Deleted Then
            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' GetSelectedRows returns an array, so unselecting rows inside the loop does not disturb the
    ''' iteration. The edit form is opened once per selected non-group row, and each row is
    ''' unselected after its form call.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each RowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) Then
                Continue For
            End If
            EditFeedbackForm(GridView1.GetRow(RowHandle))
            GridView1.UnselectRow(RowHandle)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewFeedback()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every click goes through both handlers, and each checks the button and click count itself. A
    ''' left double click therefore edits, and a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridView1.KeyUp
        ' Passing True lets DeleteObject fall back to the focused row when nothing is selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The click handler is chosen by comparing Caption with the three freeze captions; any other
    ''' caption, including the rename caption, gets RenameHeader. The column is stored in Tag for
    ''' the handler to read.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim itm As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                itm = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                itm = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                itm = New DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else

                itm = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        itm.Tag = Column
        Return itm
    End Function

    ''' <summary>
    ''' This and the other menu handlers ignore senders that are not a DXMenuItem. They then read
    ''' the target column from the Tag set when the item was created.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem = False Then Exit Sub
        Dim itm As DXMenuItem = CType(sender, DXMenuItem)
        Dim column As GridColumn = CType(itm.Tag, GridColumn)
        SetFreezeLeft(GridView1, column)
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem = False Then Exit Sub
        Dim itm As DXMenuItem = CType(sender, DXMenuItem)
        Dim column As GridColumn = CType(itm.Tag, GridColumn)
        BISGlobalFunction.UnFreeze(GridView1, column)
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem = False Then Exit Sub
        Dim itm As DXMenuItem = CType(sender, DXMenuItem)
        Dim column As GridColumn = CType(itm.Tag, GridColumn)
        SetFreezeRight(GridView1, column)
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim itm As New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        itm.Tag = Column
        Return itm
    End Function

    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only to column header menus, and only when a column is under the
        ' pointer.
        If e.MenuType = GridMenuType.Column Then
            Dim Hitem As GridViewColumnMenu = e.Menu
            If Hitem.Column IsNot Nothing Then
                Hitem.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, Hitem.Column))
                Dim ColumnTypeItem As New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                ColumnTypeItem.Tag = Hitem.Column
                Hitem.Items.Add(ColumnTypeItem)
                Hitem.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, Hitem.Column))
                ' The remove item is offered only for columns that IsFieldUnboundExpression
                ' reports as unbound expression fields.
                If IsFieldUnboundExpression(Hitem.Column) Then
                    Hitem.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, Hitem.Column))
                End If

                ' Format is offered for Date, Integer, Decimal and Byte columns, the same set
                ' FormatColumn maps to a format type.
                If Hitem.Column.ColumnType Is GetType(Date) Or Hitem.Column.ColumnType Is GetType(Integer) Or Hitem.Column.ColumnType Is GetType(Decimal) Or Hitem.Column.ColumnType Is GetType(Byte) Then
                    Hitem.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, Hitem.Column))
                End If

                ' A column already fixed to either side gets only Unfreeze; an unfixed column gets
                ' both freeze options.
                If Hitem.Column.Fixed = FixedStyle.Left Or Hitem.Column.Fixed = FixedStyle.Right Then
                    Hitem.Items.Add(CreateDXMenuItem(unFreezeCaption, Hitem.Column))
                Else
                    Hitem.Items.Add(CreateDXMenuItem(freezeLeftCaption, Hitem.Column))
                    Hitem.Items.Add(CreateDXMenuItem(freezeRightCaption, Hitem.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The grid is rebound right after the type change, which also reapplies the quick filter and
    ''' the row count.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim itm As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(itm.Tag, GridColumn)
            If column IsNot Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim itm As New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        itm.Tag = Column
        Return itm
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim itm As New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        itm.Tag = Column
        Return itm
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem = False Then Exit Sub
        Dim itm As DXMenuItem = CType(sender, DXMenuItem)
        Dim column As GridColumn = CType(itm.Tag, GridColumn)
        BISGlobalFunction.AddUnboundColumn(column)
    End Sub

    ''' <summary>
    ''' Date columns get DateTime formatting, Integer, Decimal and Byte get Numeric, and any other
    ''' type gets None. Unlike RenameHeader, an empty result from FormatColumnResult is still
    ''' applied, which clears the format string.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem = False Then Exit Sub
        Dim itm As DXMenuItem = CType(sender, DXMenuItem)
        Dim column As GridColumn = CType(itm.Tag, GridColumn)
        Dim Result As String = FormatColumnResult(column)
        Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
        If column.ColumnType Is GetType(Date) Then
            FormatType = DevExpress.Utils.FormatType.DateTime
        ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
            FormatType = DevExpress.Utils.FormatType.Numeric
        End If
        column.DisplayFormat.FormatType = FormatType
        column.DisplayFormat.FormatString = Result
        ' The format string is written both to the tagged column and to the column GridView1 finds
        ' by FieldName.
        GridView1.Columns(column.FieldName).DisplayFormat.FormatString = Result
    End Sub

    ''' <summary>
    ''' LayoutFolder is joined to the file name with no separator added, so it must end with one.
    ''' Load checks for this file and SaveLayout writes it.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "FeedbackTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    ''' <summary>
    ''' Blank input leaves the caption unchanged. For example, "  " trims to "" and is ignored,
    ''' while " Notes " passes the check and is stored untrimmed, spaces included.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem = False Then Exit Sub
        Dim itm As DXMenuItem = CType(sender, DXMenuItem)
        Dim column As GridColumn = CType(itm.Tag, GridColumn)
        Dim Result As String = RenameColumnResult(column)
        If Result.Trim <> "" Then
            column.Caption = Result
            GridView1.Columns(column.FieldName).Caption = Result
        End If
    End Sub

    ''' <summary>
    ''' Holds the Feedback captured by the last right click. It is Nothing until the first one and
    ''' stays set after the context menu closes.
    ''' </summary>
    Private AccHis As Feedback = Nothing

    ''' <summary>
    ''' Acts only on the second click of a left-button sequence, and it edits the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim dataitem As Object = GridView1.GetFocusedRow()
                EditFeedbackForm(dataitem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The focused row is converted the same three ways as in DeleteObject, but through
    ''' SQL.ConvertToObject. With no focused row, CType on Nothing yields Nothing, so no menu is
    ''' shown.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim dataitem As Object = GridView1.GetFocusedRow()
            If TypeOf (dataitem) Is DataRow Then
                Dim row As DataRow = CType(dataitem, DataRow)

                AccHis = SQL.ConvertToObject(Of Feedback)(row)
            ElseIf TypeOf (dataitem) Is DataRowView Then
                Dim rowview As DataRowView = CType(dataitem, DataRowView)
                Dim row As DataRow = rowview.Row
                AccHis = SQL.ConvertToObject(Of Feedback)(row)
            Else
                AccHis = CType(dataitem, Feedback)
            End If
            If AccHis Is Nothing = False Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(Me.GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, Me.GridView1)
    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Feedback
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Logs the row stored by the last right click, not the row focused now.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then DataLogHistory(AccHis)
    End Sub
End Class
