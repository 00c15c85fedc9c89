' Shows the fixed asset type records in a grid inside a tab page and lets the user filter, create,
' edit, delete, print, save and lay out those records. Data flows from SQL.SelectTable into
' GridControl1, and every reload ends in QuickFilter and SetInfo, so the text filter and the
' status bar count stay in step with the data. Toolbar buttons, grid keys and mouse clicks all
' route into the TabPageInterface methods, which hand the real work to SQL, MainForm and
' BISGlobalFunction. Column header menu items carry their target column in their Tag, which each
' menu handler reads back. The Acchis field is shared between the right click handler and the
' history menu item, so the history item acts on the row converted at the last right click.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Public Class FixedAssetTypeTabPage
    Implements TabPageInterface
#Region "Form, Data Viewer, dll"
    ''' <summary>
    ''' Reloads every record from the database and then reapplies the current filter text, so a
    ''' refresh never shows unfiltered rows. The whole reload is skipped while the grid has no
    ''' window handle. The status bar loading and ready states are only touched when IsInitializing
    ''' is False.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            GridControl1.DataSource = SQL.SelectTable(Of FixedAssetType)(Nothing)
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Disposes the page when its form closes, releasing the grid and its bound data along with it.
    ''' </summary>
    Private Sub FixedAssetTypeTabPage_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Focus and activation both refresh the shared status bar, so the count shown there always
    ''' belongs to the page the user is looking at.
    ''' </summary>
    Private Sub FixedAssetTypeTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' Chooses between a full database reload and filtering the rows already loaded, based on
    ''' MySettings.RefreshWhenQuickFilter. Both branches end in QuickFilter, because RefreshData
    ''' calls it itself.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    ''' <summary>
    ''' Applies the filter box text to GridView1 through MainForm, then updates the count because
    ''' filtering changes the number of visible rows.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(Me.GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    ''' <summary>
    ''' Clears the info label and shows GridView1.DataRowCount, which counts the data rows left
    ''' after filtering. For example, 40 loaded rows with 7 matching the filter text show "Count:
    ''' 7".
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & Me.GridView1.DataRowCount
    End Sub
    ''' <summary>
    ''' Filters only when Enter is pressed, and only while PressEnterToSearch is on. The TextChanged
    ''' handler below covers the opposite setting, so exactly one of the two handlers filters for
    ''' any given value of the setting.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Filters on every text change when PressEnterToSearch is off, which can reload from the
    ''' database on each keystroke if RefreshWhenQuickFilter is also on.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    ''' <summary>
    ''' Sets up the page when it first loads. The Delete button is hidden only when CanDelete
    ''' returns AuthorizeType.No, while New and Edit take their visibility straight from CanInsert
    ''' and CanUpdate.
    ''' </summary>
    Private Sub FixedAssetTypeTabPage_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If SQL.CanDelete(CInt(thisModule), ObjectTypes.MasterData) = AuthorizeType.No Then
            Me.DeleteToolStripButton.Visible = False
        End If
        Me.NewToolStripButton.Visible = SQL.CanInsert(CInt(thisModule), ObjectTypes.MasterData)
        Me.EditToolStripButton.Visible = SQL.CanUpdate(CInt(thisModule), ObjectTypes.MasterData)
        SetFormIcon(Me)
        Me.SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()

        ' Data is bound before any layout is applied, so the grid already has its columns when the
        ' saved layout or the default hide and rename rules are applied to it.
        RefreshData()

        AddColumn(Me.GridView1)

        ' A saved layout file takes priority. The default hidden columns and captions are applied
        ' only when no layout file exists yet.
        If My.Computer.FileSystem.FileExists(Me.LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, Me.LayoutName)
        Else
            DefaultHideColumn(Me.GridView1)
            RenameColumn(Me.GridView1)
        End If

        ' The shared list view, toolbar and grid defaults are applied last, so they run after
        ' either the restored layout or the default column setup.
        MainForm.ApplyListViewSetting(GridView1)

        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

#End Region

    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub
    ''' <summary>
    ''' Deletes the chosen fixed asset types after a module check, a delete right check and a
    ''' confirmation prompt. IsFromKeyPress is True when the Delete key starts the call; that path
    ''' falls back to the focused row when nothing is selected. The toolbar path only deletes
    ''' selected rows.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(CInt(thisModule), ObjectTypes.MasterData) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(CInt(thisModule), ObjectTypes.MasterData) = AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        ' An empty grid ends the call silently, with no prompt and no message.
        If Me.GridView1.DataRowCount = 0 Then
            Exit Sub
        End If
        ' The prompt appears when there is any selection or a focused row. Answering No cancels
        ' the whole delete before anything is collected.
        If Me.GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim SuccessDelete As Boolean = False
        Dim SelectedObjects As New List(Of Object)
        ' Group rows are skipped in both paths. Without a selection, the key path deletes the
        ' focused row, while the button path collects nothing and so deletes nothing.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each row As Integer In GridView1.GetSelectedRows
                    If Not GridView1.IsGroupRow(row) Then SelectedObjects.Add(GridView1.GetRow(row))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then
                    SelectedObjects.Add(GridView1.GetFocusedRow)
                End If
            End If
        Else
            For Each row As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(row) Then
                    SelectedObjects.Add(GridView1.GetRow(row))
                End If
            Next
        End If

        ' Each collected object is deleted on its own. A failure shows a message naming that item,
        ' and the loop then goes on with the rest.
        For Each obj In SelectedObjects
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' This local Acchis hides the class field of the same name, so deleting rows never
            ' changes the object that the history menu item uses.
            Dim Acchis As FixedAssetType = Nothing
            ' Grid rows can arrive as a DataRowView, a DataRow or an object that is already a
            ' FixedAssetType. The first two are converted from their underlying row.
            If TypeOf obj Is DataRowView Then
                Acchis = IxroRel.Linq.LinQDataset.DataRowToObject(Of FixedAssetType)(DirectCast(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                Acchis = IxroRel.Linq.LinQDataset.DataRowToObject(Of FixedAssetType)(DirectCast(obj, DataRow))
            Else
                Acchis = CType(obj, FixedAssetType)
            End If
            If SQL.DeleteFixedAssetType(Acchis, Nothing, True) Then
                SuccessDelete = True
            Else
                SetStatusReady()
                MessageBox.ShowDeleteFailed(Acchis.FixedAssetTypeName)
            End If
        Next

        SetStatusReady()
        ' The success message and reload come after the loop and fire if at least one delete
        ' worked. For example, if 3 rows are chosen and 1 fails, the user sees one failure
        ' message, then the success message and a refreshed grid.
        If SuccessDelete Then
            MessageBox.ShowDeleteSuccess()
            Me.RefreshData()
        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    ''' <summary>
    ''' Opens the edit form once for each selected non-group row and unselects each row after its
    ''' form is opened. Unselected rows are not edited, even when one of them has focus.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each row As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(row) Then
                Continue For
            End If
            BISGlobalFunction.EditFixedAssetTypeForm(Me.GridView1.GetRow(row))
            Me.GridView1.UnselectRow(row)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewFixedAssetType()
    End Sub
    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    Private Sub PrintToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

#Region "GridView"
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    ''' <summary>
    ''' Both handlers run on every cell click and each checks the mouse button itself. A left double
    ''' click opens the editor, and a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    ''' <summary>
    ''' The Delete key uses the key press path, so the focused row is deleted when no rows are
    ''' selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' Chooses the click handler from the caption. The three freeze captions map to their freeze
    ''' handlers, and every other caption falls through to RenameHeader, which is how the rename
    ''' item gets its handler. The column is stored in Tag for the handler to read back.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                dxMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                dxMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                dxMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                dxMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        dxMenu.Tag = Column
        Return dxMenu
    End Function
    ''' <summary>
    ''' The freeze and unfreeze handlers ignore any sender that is not a DXMenuItem, and they act on
    ''' the column held in its Tag.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcol As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, gridcol)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcol As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, gridcol)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcol As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, gridcol)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    ''' <summary>
    ''' Returns a menu item that opens FormatColumn for the given column, with the column kept in
    ''' the item's Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        dxMenu.Tag = Column
        Return dxMenu
    End Function


    ''' <summary>
    ''' Adds items only to column header menus that belong to a real column. They are added in a
    ''' fixed order: rename, change type, add column, then remove for unbound expression columns,
    ''' then format, then freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim column As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If column.Column IsNot Nothing Then
                column.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, column.Column))
                Dim dxChangeType As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                dxChangeType.Tag = column.Column
                column.Items.Add(dxChangeType)
                column.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, column.Column))
                If IsFieldUnboundExpression(column.Column) Then
                    column.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, column.Column))
                End If

                ' Formatting is offered only for Date, Integer, Decimal and Byte columns, which
                ' are the types FormatColumn maps to a format type.
                If column.Column.ColumnType Is GetType(Date) Or column.Column.ColumnType Is GetType(Integer) Or column.Column.ColumnType Is GetType(Decimal) Or column.Column.ColumnType Is GetType(Byte) Then
                    column.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, column.Column))
                End If

                ' A column fixed on either side gets only the unfreeze item. A column that is not
                ' fixed gets both the freeze left and freeze right items.
                If column.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or column.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    column.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, column.Column))
                Else
                    column.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, column.Column))
                    column.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, column.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Changes the column type through the shared helper, then reloads the data.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from GridView1. A menu item with no column in its Tag does
    ''' nothing.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcol As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If gridcol IsNot Nothing Then
                GridView1.Columns.Remove(gridcol)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim dxmenu As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        dxmenu.Tag = Column
        Return dxmenu
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dxmenu As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        dxmenu.Tag = Column
        Return dxmenu
    End Function
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcol As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(gridcol)
        End If
    End Sub
    ''' <summary>
    ''' Asks the user for a format string, then picks the format type from the column type: DateTime
    ''' for Date, Numeric for Integer, Decimal or Byte, and None for anything else. For example, a
    ''' Decimal column given "n2" gets the Numeric type with that string.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcol As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim frmtstring As String = BISGlobalFunction.FormatColumnResult(gridcol)
            Dim tipe As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If gridcol.ColumnType Is GetType(Date) Then
                tipe = DevExpress.Utils.FormatType.DateTime
            ElseIf gridcol.ColumnType Is GetType(Integer) Or gridcol.ColumnType Is GetType(Decimal) Or gridcol.ColumnType Is GetType(Byte) Then
                tipe = DevExpress.Utils.FormatType.Numeric
            End If
            gridcol.DisplayFormat.FormatType = tipe
            gridcol.DisplayFormat.FormatString = frmtstring
            ' The format string is also set on the column that GridView1 finds by the same field
            ' name.
            GridView1.Columns.Item(gridcol.FieldName).DisplayFormat.FormatString = frmtstring
        End If
    End Sub
    ''' <summary>
    ''' Builds the layout file path by putting the folder value directly in front of the file name,
    ''' so the folder value must end with its own separator.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder + "FixedAssetTypeTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

    End Sub
    ''' <summary>
    ''' Applies the caption the user entered, both to the tagged column and to the column that
    ''' GridView1 finds by its field name. A blank or whitespace-only answer leaves the caption as
    ''' it was.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim newcaption As String = BISGlobalFunction.RenameColumnResult(col)
            If Not newcaption.Trim = "" Then
                col.Caption = newcaption
                GridView1.Columns.Item(col.FieldName).Caption = newcaption
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a left button click with a click count of 2 opens the editor. It edits the focused row
    ''' rather than the cell's row index.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj = GridView1.GetFocusedRow
                BISGlobalFunction.EditFixedAssetTypeForm(obj)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Holds the record converted at the last right click. Only HistoryUbahToolStripMenuItem_Click
    ''' reads it, and a new right click replaces it.
    ''' </summary>
    Private Acchis As FixedAssetType
    ''' <summary>
    ''' Converts the focused row in the same three ways that DeleteObject uses and stores the result
    ''' in Acchis. The context menu opens at the click point only when the conversion produced an
    ''' object.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim row As DataRow = CType(obj, DataRow)
                Acchis = SQL.ConvertToObject(Of FixedAssetType)(row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim rowView As DataRowView = CType(obj, DataRowView)
                Acchis = SQL.ConvertToObject(Of FixedAssetType)(rowView.Row)
            Else
                Acchis = CType(obj, FixedAssetType)
            End If
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, Me.LayoutName)
    End Sub
    ''' <summary>
    ''' Selects or clears every row to match the checkbox state, through MainForm.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub
    ''' <summary>
    ''' Gives the module identity that every CanDelete, CanInsert, CanUpdate and HasModule check on
    ''' this page passes as an integer.
    ''' </summary>
    Public ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.FixedAssetTypeTabPage
        End Get
    End Property

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' Called on every key down in the grid, so the shared helper can toggle the row checkbox
    ''' selection with the space key.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the data log history for the record taken at the last right click. Nothing happens if
    ''' no right click has produced a record yet.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub
#End Region
End Class
