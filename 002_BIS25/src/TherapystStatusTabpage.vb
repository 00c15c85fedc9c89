' Shows TherapystStatus records in a DevExpress grid where the user can filter, create, edit,
' delete and print them, and can customise columns from the column header menu. RefreshData loads
' the whole table through SQL.SelectTable and then reapplies the text filter, so each reload ends
' with the filter and the status bar count matching the grid. Grid and toolbar events are
' forwarded to the TabPageInterface members. Each column menu item carries its target GridColumn
' in Tag, and the click handler reads it back from there. The right-click handler stores the
' focused record in Acchis, and the history menu item reads it later.
Imports BIS.TherapystStatus
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Linq
Imports IxroRel.Control
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports IxroRel.AdoNetOOP
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.Data
Imports IxroRel
Imports IxroRel.XMLSetting
Imports BIS25.BISGlobalFunction
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid

Public Class TherapystStatusTabpage
    Implements TabPageInterface

    Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Does nothing until GridControl1 has a window handle, so a call made before that leaves
        ' the grid unchanged. While IsInitializing is set, the status bar is not switched to
        ' loading or ready.
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            ' The whole data source is replaced on every refresh; QuickFilter then reapplies the
            ' current text box filter to the new rows and updates the count.
            GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.TherapystStatus)(Nothing)
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Private Sub CategoryTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the page and its grid as soon as its form is closed.
        Dispose()
    End Sub

    Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub CategoryTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' The status labels belong to MainForm, so this page rewrites them with its own count
        ' whenever it gets focus or is activated.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, every filter request reloads from the database, and that
        ' reload already ends in QuickFilter. Otherwise only the rows already loaded are filtered.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        ' SetInfo runs after filtering so that the count reflects the filtered rows rather than
        ' the loaded ones.
        SetInfo()
    End Sub

    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts data rows left after filtering, not group rows. For example, 40
        ' records with a filter matching 5 shows "Count: 5".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' This handler and the TextChanged handler below split on PressEnterToSearch: when it is
        ' on, the filter runs only on Enter; when it is off, it runs on every text change.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The Edit button is hidden when the user has no update right for this module.
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule)
        GlobalModule.SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        RefreshData()
        ' The Colour column is added after the first data load and before any saved layout is
        ' restored, so the layout is applied to a column set that already includes it.
        AddColumn(GridView1)
        ' With no saved layout file, the default hide and rename hooks run instead; both have
        ' empty bodies in this class.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
	    DefaultHideColumn(gridview1)
            RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)

    End Sub
    Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Module access is checked before delete rights, and either failure shows the same
        ' no-access message.
        If Not Sql.HasModule(thisModule) Then
            ShowNoAccess()
            Exit Sub
        ElseIf Sql.CanDelete(thisModule) Then
            ' An empty grid returns without prompting.
            If Not GridView1.DataRowCount > 0 Then Exit Sub
            ' The confirmation appears only when a row is selected or focused; answering No ends
            ' the delete.
            If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
                If ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
            End If
            Dim ds As Boolean = False
            Dim itempk() As Integer
            Dim enumerable As List(Of Object) = New List(Of Object)
            ' A delete from the keyboard takes the selected rows, or the focused row when none is
            ' selected. A delete from the toolbar takes only the selected rows, so with nothing
            ' selected the list stays empty and nothing is deleted.
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    itempk = GridView1.GetSelectedRows
                    For i = 0 To itempk.Length - 1
                        Dim dr = itempk(i)
                        ' Group rows are skipped because they do not stand for a record.
                        If GridView1.IsGroupRow(dr) Then Continue For
                        enumerable.Add(GridView1.GetRow(dr))
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then enumerable.Add(GridView1.GetFocusedRow)
                End If
            Else
                Dim selectedRowHandles() As Integer
                selectedRowHandles = GridView1.GetSelectedRows
                For i = 0 To selectedRowHandles.Length - 1
                    If GridView1.IsGroupRow(selectedRowHandles(i)) Then Continue For
                    enumerable.Add(GridView1.GetRow(selectedRowHandles(i)))
                Next
            End If


            Dim listresult As New List(Of ZENTAVIO.TherapystStatus)
            For Each TheDataRowView In enumerable
                SetStatusLoading()
                Dim KTCObject As ZENTAVIO.TherapystStatus = Nothing
                ' Depending on the data source, a row can be a DataRowView, a DataRow or already a
                ' TherapystStatus. Each case is turned into a TherapystStatus object before
                ' deletion.
                If TypeOf TheDataRowView Is DataRowView Then
                    KTCObject = LinQDataset.DataRowToObject(Of ZENTAVIO.TherapystStatus)(DirectCast(TheDataRowView, DataRowView).Row)
                ElseIf TypeOf TheDataRowView Is DataRow Then
                    KTCObject = LinQDataset.DataRowToObject(Of ZENTAVIO.TherapystStatus)(DirectCast(TheDataRowView, DataRow))
                Else
                    KTCObject = TheDataRowView
                End If
                listresult.Add(KTCObject)
            Next

            If listresult IsNot Nothing AndAlso listresult.Count > 0 Then
                ' All collected records go to the stored-procedure delete in a single call.
                If Sql.DeleteTherapystStatusWithSP(listresult, Nothing, True) Then
                    ds = True
                End If
            End If


            SetStatusReady()

            ' The grid is reloaded only when the delete reports success, so a failed delete leaves
            ' the current rows on screen.
            If ds = True Then
                RefreshData()
            End If
        Else
            ShowNoAccess()
            Exit Sub
        End If
    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected

        ' Opens the edit form for each selected non-group row in turn and unselects each row after
        ' its form call. With nothing selected, no form opens.
        Dim itempk() As Integer
        itempk = GridView1.GetSelectedRows
        For i = 0 To itempk.Length - 1
            Dim dr = itempk(i)
            If GridView1.IsGroupRow(dr) Then Continue For
            EditTherapystStatusForm(GridView1.GetRow(dr))
            GridView1.UnselectRow(dr)
        Next
    End Sub
    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewTherapystStatus()
    End Sub
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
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

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers get every cell click and filter it themselves: one acts on a left double
        ' click, the other on a right click.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        CustomDrawCell(sender, e)
    End Sub

    Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
        ' Appends an unbound column with no FieldName, so it holds no data. Its name "Colour" is
        ' what CustomDrawCell matches to paint the cell.
        Dim GridColumnCollection As GridColumnCollection = grid.Columns
        Dim GC As New GridColumn()

        GC.VisibleIndex = GridView1.Columns.Count
        GC.Caption = "Warna"
        GC.Name = "Colour"

        GridColumnCollection.Add(GC)
    End Sub
    Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DXMenuItem = Nothing
        ' The handler is chosen by caption. Any caption other than the three freeze captions,
        ' including the rename caption, gets RenameHeader. The column rides in Tag for the handler
        ' to read.
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                item = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                item = New DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                item = New DXMenuItem(Caption, AddressOf unFreezeColumn)
            Case Else
                item = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        item.Tag = Column
        Return item
    End Function
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' Each freeze handler acts on the column stored in the clicked menu item's Tag.
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim columntag As GridColumn = item.Tag
            SetFreezeLeft(GridView1, columntag)
        End If
    End Sub

    Private Sub unFreezeColumn(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim columntag As GridColumn = item.Tag
            BISGlobalFunction.UnFreeze(GridView1, columntag)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim columntag As GridColumn = item.Tag
            SetFreezeRight(GridView1, columntag)
        End If
    End Sub
    Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
        ' Negative row handles, such as group rows, are skipped.
        If e.RowHandle >= 0 Then
            Dim gv As GridView = sender
            Dim row As Object = gv.GetRow(e.RowHandle)
            ' Only rows bound as TherapystStatus objects are painted. The background is built from
            ' the record's Red, Green and Blue values; for example, 255, 0, 0 gives red. Each
            ' value must lie in 0 to 255, or Color.FromArgb throws.
            If TypeOf row Is ZENTAVIO.TherapystStatus Then
                If e.Column.Name = "Colour" Then
                    Dim DaftarStatus As ZENTAVIO.TherapystStatus = row
                    e.Appearance.BackColor = Color.FromArgb(DaftarStatus.Red, DaftarStatus.Green, DaftarStatus.Blue)
                End If

            End If
        End If

    End Sub

    Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' Format items always run FormatColumn, whatever the caption.
        Dim item As New DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column

        Return item
    End Function

    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only to column header menus that have a column.
        If e.MenuType = GridMenuType.Column Then
            Dim view As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If view.Column IsNot Nothing Then
                view.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, view.Column))
                Dim item = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                item.Tag = view.Column
                view.Items.Add(item)

                view.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, view.Column))
                ' The remove item appears only for columns built from an unbound expression.
                If BISGlobalFunction.IsFieldUnboundExpression(view.Column) Then
                    view.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, view.Column))
                End If
                ' Format is offered only for Date, Integer, Decimal and Byte columns, the same
                ' types FormatColumn maps to a format type.
                If view.Column.ColumnType = GetType(Date) Or view.Column.ColumnType = GetType(Integer) Or view.Column.ColumnType = GetType(Decimal) Or view.Column.ColumnType = GetType(Byte) Then
                    view.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, view.Column))
                End If
                ' A column fixed on either side gets only an unfreeze item; any other column gets
                ' both freeze items.
                If view.Column.Fixed = FixedStyle.Left Or view.Column.Fixed = FixedStyle.Right Then
                    view.Items.Add(CreateDXMenuItem(unFreezeCaption, view.Column))
                Else
                    view.Items.Add(CreateDXMenuItem(freezeLeftCaption, view.Column))
                    view.Items.Add(CreateDXMenuItem(freezeRightCaption, view.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        ' The grid is reloaded after a type change so the grid reads the data again under the new
        ' column type.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim itemcolumn As GridColumn = item.Tag
            ' A menu item with no column in its Tag is ignored.
            If Not itemcolumn Is Nothing Then
                GridView1.Columns.Remove(itemcolumn)
            End If
        End If
    End Sub
    Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As New DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column

        Return item
    End Function
    Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column

        Return item
    End Function

    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim cms As GridColumn = item.Tag
            BISGlobalFunction.AddUnboundColumn(cms)
        End If
    End Sub

    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim cms As GridColumn = item.Tag

            ' The format string comes from the user through FormatColumnResult. DateTime or
            ' Numeric is then chosen from the column type.
            Dim strformat = BISGlobalFunction.FormatColumnResult(cms)

            Dim fmtType As FormatType = Nothing
            If cms.ColumnType = GetType(Date) Then
                fmtType = FormatType.DateTime
            ElseIf cms.ColumnType = GetType(Integer) Or cms.ColumnType = GetType(Decimal) Or cms.ColumnType = GetType(Byte) Then
                fmtType = FormatType.Numeric
            End If
            cms.DisplayFormat.FormatType = fmtType
            cms.DisplayFormat.FormatString = strformat

            ' The same string is also set on the column looked up by FieldName in GridView1.
            GridView1.Columns(cms.FieldName).DisplayFormat.FormatString = strformat
        End If

    End Sub

    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The file name is appended directly to LayoutFolder, so any path separator has to
            ' come from LayoutFolder itself.
            Return LayoutFolder + "TherapystStatusTabpage.xml"
        End Get
    End Property
    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub


    Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
	' GUNAKAN INI JIKA MAU RENAME HEADER GRIDVIEW SEBELUM CUSTOMSETTING
    End Sub

    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim sndr As GridColumn = item.Tag
            Dim newname = BISGlobalFunction.RenameColumnResult(sndr)
            ' An empty or whitespace-only answer leaves the caption as it was.
            If newname.Trim = "" Then Exit Sub
            sndr.Caption = newname
            GridView1.Columns(sndr.FieldName).Caption = newname
        End If
    End Sub

    Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Reached through RowCellClick, this acts only on a left double click. It edits the
        ' focused row, which the click has already moved to.
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow()
                EditTherapystStatusForm(row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Holds the record from the last right click that yielded one. The history menu reads it, and
    ''' it stays set across later clicks.
    ''' </summary>
    Private Acchis As ZENTAVIO.TherapystStatus

    Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim row As Object = GridView1.GetFocusedRow()
            ' The focused row is turned into a TherapystStatus whatever its binding. The context
            ' menu is shown at the click point only when the result is not Nothing.
            If TypeOf row Is DataRow Then
                Dim dr As DataRow = row
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.TherapystStatus)(dr)
            ElseIf TypeOf row Is DataRowView Then
                Dim drv As DataRowView = row
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.TherapystStatus)(drv.Row)
            Else
                Acchis = CType(row, ZENTAVIO.TherapystStatus)
            End If
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub


    Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes the current grid layout to the same file that Load restores from.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Assigning to the property name sets the value the getter returns.
            thisModule = ModuleItemTypes.TAKSTAT
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Lets the Space key toggle row selection through the shared helper.
        BISGlobalFunction.SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the history only after a right click has stored a record; before that, the menu
        ' item does nothing.
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub


    Private Sub TherapystStatusTabpage_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp

    End Sub
End Class
