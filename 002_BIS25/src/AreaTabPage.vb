' Lists every Area record in a DevExpress grid, as a tab page form that MainForm drives through
' TabPageInterface. RefreshData loads the rows through GlobalModule.SQL, binds them to
' GridControl1, reapplies the text-box quick filter and writes the row count into MainForm's
' status bar. Toolbar buttons, keys and grid events route into the interface methods for delete,
' edit, create, print, save and layout. Permission checks on load and on delete all use the module
' returned by thisModule. Column header menu items carry their column in Tag for the handlers to
' read back, and a right-click stores the clicked Area in acchis for the history menu item.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.MySettings
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio.Forms
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Views.Base
Imports IxroRel.Linq
Imports System.Linq
Imports BIS.BISGlobalFunction
Imports System.Xml.Linq

Public Class AreaTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface

    ''' <summary>
    ''' Does nothing until the grid has a window handle. The status bar is switched to loading and
    ''' back only when not initializing. QuickFilter runs after every reload because replacing
    ''' DataSource discards the filtered view of the old list.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                GlobalModule.SetStatusLoading()
            End If
            ' Passing Nothing as the argument asks SelectTable for the whole Area table; the
            ' result becomes the grid's data source as is.
            Dim DiagItmTypeList As List(Of Area) = GlobalModule.SQL.SelectTable(Of Area)(Nothing)

            GridControl1.DataSource = DiagItmTypeList
            GridControl1.RefreshDataSource()
            QuickFilter()
            If Not IsInitializing Then
                GlobalModule.SetStatusReady()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disposing on close releases the form and its grid once the tab goes away.
    ''' </summary>
    Private Sub AreaTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation refresh the status labels on MainForm, so they show this page's
    ''' count whenever the page comes to the front.
    ''' </summary>
    Private Sub AreaTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The setting picks between a full reload from the database (which ends in QuickFilter anyway)
    ''' and filtering only the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If BISFramework.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' MainForm applies the text box's contents to GridView1's filter; SetInfo then updates the
    ''' count so it matches the filtered rows.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' DataRowCount counts the data rows the view currently shows, so after a quick filter it
    ''' reports only the matching rows.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' PressEnterToSearch makes this handler and the TextChanged handler below exclusive: with it
    ''' on, only Enter (character 13) filters; with it off, every text change filters.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If BISFramework.MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If BISFramework.MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Passes True so DeleteObject falls back to the focused row when no rows are selected.
    ''' </summary>
    Private Sub FastDataListView1_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Toolbar visibility follows the user's rights on this module. Delete is hidden only when
    ''' CanDelete returns AuthorizeType.None, while New and Edit take their visibility directly from
    ''' CanInsert and CanUpdate.
    ''' </summary>
    Private Sub AreaTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        If GlobalModule.SQL.CanDelete(thisModule, ObjectTypes.ViewMode) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(thisModule, ObjectTypes.ViewMode)
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(thisModule, ObjectTypes.ViewMode)

        GlobalModule.SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()
        ' This first load gives the view its data-bound columns before the saved layout or default
        ' column setup is applied to them. The second RefreshData then reloads with that layout in
        ' place.
        RefreshData()

        AddColumn(GridView1)
        ' A layout file written earlier by SaveLayout takes precedence. Without one, the default
        ' hide and rename steps set up the columns instead.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        RefreshData()
        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Checks access to the module, then the delete right, and shows the no-access message if
    ''' either fails. An empty grid returns silently. The confirmation prompt appears only when a
    ''' row is selected or focused, and answering No cancels everything. Success is reported only by
    ''' DeleteAreaWithSP's return value, and only success triggers a reload.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If GlobalModule.SQL.HasModule(thisModule, ObjectTypes.ViewMode) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GlobalModule.SQL.CanDelete(thisModule, ObjectTypes.ViewMode) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GridView1.DataRowCount = 0 Then Exit Sub
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim IsSuccessDelete As Boolean = False
        Dim SelectedListObject As List(Of Object) = New List(Of Object)
        ' Keyboard deletes use the selected rows, or the focused row if nothing is selected.
        ' Button deletes take selected rows only, so a focused but unselected row is left alone.
        ' Group rows are skipped in both cases because they carry no record.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each row In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(row) Then Continue For
                    SelectedListObject.Add(GridView1.GetRow(row))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then SelectedListObject.Add(GridView1.GetFocusedRow)

            End If
        Else
            For Each row In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(row) Then SelectedListObject.Add(GridView1.GetRow(row))
            Next
        End If

        Dim listCollection As List(Of Area) = New List(Of Area)
        For Each itmobj As Object In SelectedListObject
            ' Each grid object becomes an Area. A DataRowView goes through its underlying Row, a
            ' DataRow is converted directly, and anything else is cast, which throws
            ' InvalidCastException if it is not an Area.
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            Dim acc As Area = Nothing
            If TypeOf itmobj Is DataRowView Then
                acc = DirectCast(itmobj, DataRowView).Row.DataRowToObject(Of Area)()
            ElseIf TypeOf itmobj Is DataRow Then
                acc = DirectCast(itmobj, DataRow).DataRowToObject(Of Area)()
            Else
                acc = DirectCast(itmobj, Area)
            End If
            listCollection.Add(acc)
        Next

        If listCollection IsNot Nothing Then
            If listCollection.Count > 0 Then
                Dim errorMessage As XElement = Nothing

                ' The gathered records go to the stored-procedure delete in a single call;
                ' errorMessage is handed to it as an XElement.
                If GlobalModule.SQL.DeleteAreaWithSP(listCollection, errorMessage, True) Then
                    IsSuccessDelete = True
                End If
            End If
        End If

        ' Runs on every path that gets past the early exits, so the loading status set inside the
        ' loop never stays on.
        GlobalModule.SetStatusReady()
        If IsSuccessDelete Then RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected data row, then unselects that row so it is not edited
    ''' again later.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each row In GridView1.GetSelectedRows
            If Not GridView1.IsGroupRow(row) Then
                EditAreaForm(GridView1.GetRow(row))
                GridView1.UnselectRow(row)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewArea()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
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

    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption decides which handler the item runs: the freeze-left, freeze-right and unfreeze
    ''' captions map to their own handlers, and any other caption gets RenameHeader. The column goes
    ''' in Tag so the handler knows which column the menu was opened on.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dxitm As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                dxitm = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                dxitm = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                dxitm = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)

            Case Else
                dxitm = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        dxitm.Tag = Column
        Return dxitm
    End Function


    ''' <summary>
    ''' freezeLeft, unFreeze and freezeRight all read the column from the Tag set by
    ''' CreateDXMenuItem and ignore senders that are not DXMenuItem.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim dxitm As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        dxitm.Tag = Column
        Return dxitm
    End Function

    ''' <summary>
    ''' Extends only the column header menu, and only when it was opened on an actual column.
    ''' Rename, Change Column Type and Add Column are always added. Remove is added only for
    ''' unbound-expression columns, and Format only for Date, Integer, Decimal and Byte columns.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim vMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If vMenu.Column IsNot Nothing Then
                vMenu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, vMenu.Column))

                Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                dxItem.Tag = vMenu.Column
                vMenu.Items.Add(dxItem)

                vMenu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, vMenu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(vMenu.Column) Then
                    vMenu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, vMenu.Column))
                End If
                If vMenu.Column.ColumnType Is GetType(Date) Or vMenu.Column.ColumnType Is GetType(Integer) Or vMenu.Column.ColumnType Is GetType(Decimal) Or vMenu.Column.ColumnType Is GetType(Byte) Then
                    vMenu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, vMenu.Column))
                End If
                ' A column fixed to either side gets only Unfreeze. An unfixed column gets both
                ' freeze options, so the menu never offers freezing a column that is already
                ' frozen.
                If vMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or vMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    vMenu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, vMenu.Column))
                Else
                    vMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, vMenu.Column))
                    vMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, vMenu.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' After the column type changes, the data is reloaded so the cells are shown again under the
    ''' new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim dxitm As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        dxitm.Tag = Column
        Return dxitm
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dxitm As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        dxitm.Tag = Column
        Return dxitm
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' Picks the DisplayFormat type from the column's data type: Date gives DateTime, Integer,
    ''' Decimal or Byte give Numeric, and any other type gives None. For example, a Decimal column
    ''' is given Numeric, so a string such as "n2" from FormatColumnResult is read as a numeric
    ''' format.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim c As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            Dim formatstring As String = FormatColumnResult(c)
            Dim Formattype As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If c.ColumnType Is GetType(Date) Then
                Formattype = DevExpress.Utils.FormatType.DateTime
            ElseIf c.ColumnType Is GetType(Integer) Or c.ColumnType Is GetType(Decimal) Or c.ColumnType Is GetType(Byte) Then
                Formattype = DevExpress.Utils.FormatType.Numeric
            End If
            c.DisplayFormat.FormatType = Formattype
            c.DisplayFormat.FormatString = formatstring
            ' Sets the same format string on whichever GridView1 column has this field name.
            GridView1.Columns(c.FieldName).DisplayFormat.FormatString = formatstring
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The folder is joined to the file name with no separator, so LayoutFolder must
            ' already end in one. Load reads this path and SaveLayout writes it.
            Return GlobalModule.LayoutFolder & "AreaTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only result from the rename dialog leaves the caption unchanged.
    ''' Otherwise the caption is set on the tagged column and on the GridView1 column with the same
    ''' field name.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim c As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            Dim renameresults As String = RenameColumnResult(c)

            If Not renameresults.Trim = "" Then
                c.Caption = renameresults
                GridView1.Columns(c.FieldName).Caption = renameresults
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reached through RowCellClick, so it acts only on a left-button click whose click count is 2.
    ''' It edits the focused row, not a row looked up from the click.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow
                EditAreaForm(obj)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Holds the Area from the most recent right-click so the history menu item can use it later.
    ''' It is replaced only by the next right-click and is never cleared.
    ''' </summary>
    Private acchis As Area = Nothing

    ''' <summary>
    ''' The focused row is converted to an Area in the same three ways DeleteObject uses. The
    ''' context menu is shown at the click location on GridControl1 only when this gives a record,
    ''' so a right-click with no focused row shows nothing.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow

            If TypeOf obj Is DataRow Then
                Dim row As DataRow = DirectCast(obj, DataRow)
                acchis = GlobalModule.SQL.ConvertToObject(Of Area)(row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim row As DataRowView = DirectCast(obj, DataRowView)
                acchis = GlobalModule.SQL.ConvertToObject(Of Area)(row.Row)
            Else
                acchis = DirectCast(obj, Area)
            End If
            If acchis IsNot Nothing Then ContextMenuStrip1.Show(GridControl1, e.Location)
        End If
    End Sub

    Public Sub RowStyle(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Every permission check in this form, on load and on delete, is made against this module
    ''' value.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.buildingtower
        End Get
    End Property

    ''' <summary>
    ''' One click event feeds both handlers; each checks the mouse button itself, so only the
    ''' matching one acts.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the data-log history for the record from the last right-click; before any right-click,
    ''' acchis is Nothing and nothing happens.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(acchis)
        End If

    End Sub
End Class
