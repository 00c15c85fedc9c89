' Runs a fixed-asset list tab. Rows are loaded into a DevExpress grid, narrowed by a toolbar
' filter box, and edit, create, delete, print, save and history actions are handed to shared
' helper functions. On load it sets toolbar buttons by the user's rights and fetches data. It then
' restores a saved XML grid layout, or falls back to default hidden columns, before filling in
' display formats. Right-clicking a row stores it as a FixedAsset in AccHis, which both history
' menu items read. Column header menu items carry their column in Tag, so their handlers know
' which column to rename, format, freeze or change.
Imports IxroRel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.Linq
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.AdoNetOOP
Imports DevExpress.Utils.Menu
Public Class FixedAssetTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Set by each right-click on a row in RowcellRightClick and read by both history menu
    ''' handlers; it stays Nothing until the first right-click, and both readers skip work while it
    ''' is Nothing.
    ''' </summary>
    Private AccHis As FixedAsset = Nothing
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Does nothing until the grid's handle exists, so calls made before the control is created are
    ''' ignored. The status bar is left alone while IsInitializing is set. After the data source is
    ''' replaced, QuickFilter reapplies the typed filter and updates the row count.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then

            If Not IsInitializing Then
                SetStatusLoading()
            End If
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.FixedAssetInherit, "", False)
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub


    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = My.Forms.MainForm.BackColor
    End Sub

    ''' <summary>
    ''' Disposing on close releases the tab's controls and grid data as soon as the form closes.
    ''' </summary>
    Private Sub FixedAssetTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation rewrite the shared status bar, so it shows this tab's count
    ''' whenever the user switches back to it.
    ''' </summary>
    Private Sub FixedAssetTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The order matters: data is loaded before the layout is restored, so the grid has columns to
    ''' apply it to. RenameColumn runs after the restore, so it only fills in formats that the
    ''' layout left as None.
    ''' </summary>
    Private Sub FixedAssetTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Delete is hidden unless CanDelete returns exactly ALLOW, while the insert and update
        ' checks are used directly as the visibility flags.
        If Not SQL.CanDelete(thisModule, ObjectTypes.Transaction) = AuthorizeType.ALLOW Then DeleteToolStripButton.Visible = False

        NewToolStripButton.Visible = SQL.CanInsert(CType(thisModule, Integer), ObjectTypes.Transaction)
        EditToolStripButton.Visible = SQL.CanUpdate(CType(thisModule, Integer), ObjectTypes.Transaction)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetFormIcon(Me)
        RefreshData()
        AddColumn(Me.GridView1)
        ' A saved layout file at LayoutName takes priority; only when no file exists are the
        ' default hidden columns applied.
        If My.Computer.FileSystem.FileExists(Me.LayoutName) Then
            BISGlobalFunction.RestoreLayout(Me.GridView1, Me.LayoutName)
        Else
            DefaultHideColumn(Me.GridView1)
        End If

        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)

        Me.RenameColumn(Me.GridView1)
        BISGlobalFunction.setDefaultGridview(Me.GridView1)
    End Sub

    ''' <summary>
    ''' The setting decides between reloading from the database and filtering only the rows already
    ''' in the grid.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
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

    ''' <summary>
    ''' DataRowCount counts the data rows left after filtering, so with 120 rows loaded and a filter
    ''' matching 7, the label reads "Count: 7".
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        My.Forms.MainForm.InfoToolStripStatusLabel.Text = ""

        My.Forms.MainForm.CountToolStripStatusLabel.Text = "Count: " & CType(GridView1.DataRowCount, String)
    End Sub


    ''' <summary>
    ''' This handler and the TextChanged one below split on PressEnterToSearch, so only one of them
    ''' filters. When the setting is on, only the Enter character triggers a search.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then

            If e.KeyChar = Chr(13) Then   'Enter key is pressed
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When Enter-to-search is off, every keystroke re-filters, and may reload data if
    ''' RefreshWhenQuickFilter is also set.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then Filter()
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub


    ''' <summary>
    ''' Checks module access first and then the delete right, showing the no-access message for
    ''' either failure. An empty grid returns silently. Selected or focused rows are converted to
    ''' FixedAsset objects and deleted in one call, and the grid reloads only if that call succeeds.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Transaction) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf Not SQL.CanDelete(thisModule, ObjectTypes.Transaction) = AuthorizeType.ALLOW Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If CType(GridView1.DataRowCount, Integer) = 0 Then Exit Sub

        ' The confirmation appears only when there is a selection or a focused row; answering No
        ' cancels before anything is collected.
        If (CType(GridView1.SelectedRowsCount, Integer) > 0 Or GridView1.GetFocusedRow IsNot Nothing) AndAlso MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        Dim success As Boolean = False
        Dim selectedRows As Integer = 0
        Dim objs As New List(Of Object)
        Dim SelectedTypeRows() As Integer

        ' The Delete-key path falls back to the focused row when nothing is selected. The toolbar
        ' path uses the selection only, so with no selected rows the list stays empty and nothing
        ' is deleted.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                SelectedTypeRows = GridView1.GetSelectedRows()
                For Each selectedRows In SelectedTypeRows
                    ' Group rows are skipped so only data rows reach the delete list.
                    If Not GridView1.IsGroupRow(selectedRows) Then objs.Add(GridView1.GetRow(selectedRows))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then objs.Add(GridView1.GetFocusedRow)
            End If

        Else

            For Each selectedRows In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(selectedRows) Then objs.Add(GridView1.GetRow(selectedRows))
            Next
        End If


        Dim listObj As New List(Of FixedAsset)
        For Each obj In objs

            If Not IsInitializing Then SetStatusLoading()

            Dim Acc As FixedAsset = Nothing

            ' Grid rows can arrive as a DataRowView, a DataRow or a FixedAsset; the first two are
            ' mapped through the dataset helper, and any other object is cast directly.
            If TypeOf obj Is DataRowView Then
                Acc = LinQDataset.DataRowToObject(Of FixedAsset)(DirectCast(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                Acc = LinQDataset.DataRowToObject(Of FixedAsset)(CType(obj, DataRow))
            Else
                Acc = CType(obj, FixedAsset)
            End If
            listObj.Add(Acc)

        Next

        ' All collected assets go to the stored-procedure delete together, so two selected rows
        ' make one call.
        If listObj IsNot Nothing AndAlso listObj.Count > 0 Then
            If SQL.DeleteFixedAssetWithSP(listObj, Nothing, True) Then
                success = True
            End If
        End If

        ' The status bar resets whether or not the delete succeeded.
        SetStatusReady()
        If success Then RefreshData()

    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' The selected handles are captured before the loop, so unselecting rows inside it does not
    ''' change which rows are visited. With three selected data rows, three edit forms open and the
    ''' selection is cleared.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim RowsHandle() As Integer = Me.GridView1.GetSelectedRows
        For Each handle As Integer In RowsHandle
            If Me.GridView1.IsGroupRow(handle) Then
                Continue For
            End If
            ' Each edited row is unselected after its form is requested, so a second Edit click
            ' does not reopen the same rows.
            BISGlobalFunction.EditFixedAssetForm(Me.GridView1.GetRow(handle))
            Me.GridView1.UnselectRow(handle)

        Next
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewFixedAsset()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    ''' <summary>
    ''' Shows fixed-asset history for the row last right-clicked, not the currently selected rows.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryToolStripMenuItem.Click
        If AccHis IsNot Nothing Then

            BISGlobalFunction.DataFixedAssetHistory(AccHis)
        End If
    End Sub
    ''' <summary>
    ''' The grid's multi-select flag is passed along with the view for the shared save helper.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub FastDataListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Print goes through the same shared path as Save, passing the view and its multi-select flag.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click

        Print()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' A single click event serves both double-click editing and the right-click menu; each method
    ''' checks the mouse button and click count itself, so at most one of them acts.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Passing True lets a Delete keypress fall back to the focused row when no rows are selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If

    End Sub
    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Chooses the click handler by matching the caption against the freeze and unfreeze captions;
    ''' any other caption, including the rename caption, gets RenameHeader. Storing the column in
    ''' Tag is how every handler later finds its target column.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim CDM As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                CDM = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                CDM = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                CDM = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                CDM = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        CDM.Tag = Column
        Return CDM
    End Function
    ''' <summary>
    ''' Each menu handler ignores senders that are not DXMenuItem and reads its target column back
    ''' from Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dn As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dn.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If

    End Sub
    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dn As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dn.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If

    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dn As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dn.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If

    End Sub
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate


    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim cdm As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        cdm.Tag = Column

        Return cdm
    End Function
    ''' <summary>
    ''' Only column header menus are extended, and only when a column was clicked. The menu gains
    ''' rename, change type and add column; remove for unbound-expression columns; and format for
    ''' Date, Integer, Decimal and Byte columns. It then adds unfreeze if the column is fixed, or
    ''' both freeze options if not. For example, an unfixed Decimal column gets rename, change type,
    ''' add, format, freeze left and freeze right.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim grid = DirectCast(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not grid.Column Is Nothing Then
                grid.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, grid.Column))
                Dim GridColum = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                GridColum.Tag = grid.Column
                grid.Items.Add(GridColum)
                grid.Items.Add(Me.CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, grid.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(grid.Column) Then
                    grid.Items.Add(Me.CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, grid.Column))
                End If
                If grid.Column.ColumnType Is GetType(Date) Or grid.Column.ColumnType Is GetType(Integer) Or
                grid.Column.ColumnType Is GetType(Decimal) Or grid.Column.ColumnType Is GetType(Byte) Then
                    grid.Items.Add(Me.CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, grid.Column))
                End If

                Dim freezeItem As DXMenuItem
                ' A column fixed to either side only offers unfreeze, so the freeze options never
                ' appear for a column that is already frozen.
                If grid.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or grid.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    grid.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, grid.Column))

                Else
                    freezeItem = CreateDXMenuItem(GlobalModule.freezeLeftCaption, grid.Column)
                    grid.Items.Add(freezeItem)
                    freezeItem = CreateDXMenuItem(GlobalModule.freezeRightCaption, grid.Column)
                    grid.Items.Add(freezeItem)

                End If

            End If

        End If
    End Sub
    ''' <summary>
    ''' Data is reloaded after the type change so the grid rebinds with the column's new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        RefreshData()
    End Sub
    ''' <summary>
    ''' Removes the column stored in the menu item's Tag from GridView1, and skips it if the tag
    ''' holds no column.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dn As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dn.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If

    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim cdm As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        cdm.Tag = Column
        Return cdm
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim cdm As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        cdm.Tag = Column
        Return cdm
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dn As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dn.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If

    End Sub

    ''' <summary>
    ''' Asks the shared helper for a format string, then picks the format type from the column's
    ''' data type. Date becomes DateTime, Integer, Decimal and Byte become Numeric, and other types
    ''' stay None.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dn As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dn.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            Dim dataFormatString As String = BISGlobalFunction.FormatColumnResult(Column)

            Dim formatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(Date) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or
                Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = formatType
            Column.DisplayFormat.FormatString = dataFormatString
            ' The string is also written to the GridView1 column with the same field name, so the
            ' displayed column gets it even if the tagged column object differs.
            Me.GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = dataFormatString
        End If
    End Sub

    ''' <summary>
    ''' The folder value is joined directly to the file name, so it must already end with a path
    ''' separator; SaveLayout writes to and Load reads from this same path.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "FixedAssetTabPage.xml"
        End Get

    End Property

    Public Sub Print() Implements TabPageInterface.Print

        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)


    End Sub

    ''' <summary>
    ''' Sets default display formats rather than captions. GrandTotal gets the currency format, and
    ''' AcquisitionDate and UsageDate get the date format. A column is changed only if it exists and
    ''' its format type is still None, so formats from a restored layout or the Format menu are
    ''' kept.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn

        If Not grid.Columns.Item(DbColumns.GrandTotal) Is Nothing Then
            If grid.Columns.Item(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.GrandTotal).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        If Not grid.Columns.Item(DbColumns.AcquisitionDate) Is Nothing Then
            If grid.Columns.Item(DbColumns.AcquisitionDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.AcquisitionDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.AcquisitionDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        If Not grid.Columns.Item(DbColumns.UsageDate) Is Nothing Then
            If grid.Columns.Item(DbColumns.UsageDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.UsageDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.UsageDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

    End Sub

    ''' <summary>
    ''' Asks the user for a new caption; a blank or whitespace-only answer leaves the header
    ''' unchanged.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dn As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dn.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim c As String = BISGlobalFunction.RenameColumnResult(Column)
            If Not c.Trim = "" Then
                Column.Caption = c
                Me.GridView1.Columns(Column.FieldName).Caption = c
            End If
        End If

    End Sub
    ''' <summary>
    ''' Acts only on a left button with two clicks, and edits the focused row rather than the
    ''' clicked handle from the event.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim Row As Object = Me.GridView1.GetFocusedRow()

            BISGlobalFunction.EditFixedAssetForm(Row)
        End If

    End Sub
    ''' <summary>
    ''' On a right click, converts the focused row to a FixedAsset and stores it in AccHis for the
    ''' history menu items. The context menu is shown at the click location only if that conversion
    ''' produced an object.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim rowObj As Object = Me.GridView1.GetFocusedRow()
            If TypeOf rowObj Is DataRow Then
                Dim objRow As DataRow
                objRow = CType(rowObj, DataRow)

                AccHis = CType(SQL.ConvertToObject(Of FixedAsset)(objRow), FixedAsset)
            ElseIf TypeOf rowObj Is DataRowView Then

                Dim drv As DataRowView = CType(rowObj, DataRowView)

                AccHis = CType(SQL.ConvertToObject(Of FixedAsset)(drv.Row), FixedAsset)
            Else
                AccHis = CType(rowObj, FixedAsset)
            End If
            If AccHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' The checkbox state is passed along, so checking it selects all rows and unchecking it clears
    ''' the selection through the shared helper.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Every permission check in this tab uses this module value together with the Transaction
    ''' object type.
    ''' </summary>
    Public ReadOnly Property thisModule() As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Query.ModuleItemTypes.FixedAsset
        End Get
    End Property


    ''' <summary>
    ''' Each key-down on the grid is forwarded to the shared helper that selects cells with the
    ''' space key.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Opens the change log for the row last right-clicked, using the same AccHis value as the
    ''' fixed-asset history item.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(AccHis)
        End If
    End Sub
End Class
