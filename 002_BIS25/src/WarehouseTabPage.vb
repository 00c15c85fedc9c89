' Shows every Warehouse record in a DevExpress grid and implements TabPageInterface, so the main
' form can refresh, filter, create, edit, delete, save, print and lay out this page. The Load
' handler sets toolbar visibility from the SQL permission checks, loads the data, then restores a
' saved layout file or applies defaults. Column header menus are built here, and each item carries
' its target GridColumn in Tag, which the matching handler casts back. A right click on a row
' turns that row into a Warehouse and stores it in WarehouseHis, and the context menu items act on
' it. Every filter run ends in SetInfo, which writes the visible row count to the main form's
' status bar.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq

''' <summary>
''' One page instance owns GridControl1/GridView1, and every grid handler below works only on that
''' view.
''' </summary>
Public Class WarehouseTabPage
    Implements TabPageInterface

    Sub New()
        InitializeComponent()
    End Sub

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        ' Runs from Load and through the interface, so the main form can recolour the toolbar when
        ' its theme changes.
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub MembersTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' GotFocus and Activated both call SetInfo, because the status labels belong to the main form
    ''' and must show this page's count again when it becomes current.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' Set only by RowcellRightClick and read by the context menu handlers. It is Nothing until the
    ''' first right click, and after that it holds the last right-clicked row.
    ''' </summary>
    Private WarehouseHis As Warehouse = Nothing
    Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Until the grid has a window handle, the call does nothing, and DataSource stays as it
        ' was.
        If GridControl1.IsHandleCreated Then
            ' The loading and ready status calls are skipped while IsInitializing is True.
            If me.IsInitializing = false Then
                GlobalModule.SetStatusLoading()
            End If
            ' Each reload replaces the whole data source, so QuickFilter runs right after it to
            ' reapply the text filter and update the count.
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of Warehouse)(Nothing)
            QuickFilter()
            If me.IsInitializing = false Then
                GlobalModule.SetStatusReady()
            End If
        End If


    End Sub

    Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter, filtering reloads from the database, and RefreshData then
        ' calls QuickFilter itself. Otherwise only the rows already loaded are filtered.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows left after filtering. For example, 40 loaded
        ' warehouses filtered down to 3 show "Count: 3".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' This handler and the TextChanged one below share the PressEnterToSearch setting, so only
        ' one of them filters. With the setting on, only Enter triggers a filter; with it off,
        ' every keystroke that changes the text does.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handles the filter text box's TextChanged event.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Private Sub MembersTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Delete is hidden only when CanDelete returns AuthorizeType.None, while New and Edit take
        ' their visibility directly from CanInsert and CanUpdate.
        If GlobalModule.SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(thisModule, ObjectTypes.Form)
        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)
        SetFormIcon(Me)
        SetButtonBackColor()

        ' Data is loaded before the layout step, so the saved layout or the defaults are applied
        ' to a grid that already has its data source.
        RefreshData()
        AddColumn(GridView1)
        ' Without a saved layout file, DefaultHideColumn and RenameColumn run. Both are empty in
        ' this class, so the grid keeps its columns as generated.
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

    ''' <summary>
    ''' Checks module access and delete rights first, returns on an empty grid, and asks for
    ''' confirmation. It then gathers the rows, converts them to Warehouse objects, and deletes them
    ''' in one batch call. The grid reloads only if that call reports success.
    ''' </summary>
    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If GlobalModule.SQL.HasModule(thisModule, ObjectTypes.Form) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GlobalModule.SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If
        ' The prompt appears when any row is selected or focused. Answering No leaves without
        ' changing anything.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim IsAnySDeleted As Boolean = False
        Dim SelectedItems As New List(Of Object)
        ' A Delete key press falls back to the focused row when nothing is selected, while the
        ' toolbar button uses selected rows only. Both paths skip group rows, because those hold
        ' no record.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each row As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(row) = True Then
                        Continue For
                    End If
                    SelectedItems.Add(GridView1.GetRow(row))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then SelectedItems.Add(GridView1.GetFocusedRow)
            End If
        Else
            'Not From Key Press
            For Each row As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(row) = False Then
                    SelectedItems.Add(GridView1.GetRow(row))
                End If
            Next
        End If

        Dim ListofDeletedItem As New List(Of Warehouse)
        ' A grid row object may be a DataRowView, a DataRow or a Warehouse. The first two are
        ' converted with LinQDataset.DataRowToObject, and anything else is cast directly.
        For Each drview As Object In SelectedItems
            GlobalModule.SetStatusLoading()
            Dim Deletedvar As Warehouse = Nothing
            If TypeOf drview Is DataRowView Then
                Deletedvar = LinQDataset.DataRowToObject(Of Warehouse)(DirectCast(drview, DataRowView).Row)
            Else
                If TypeOf drview Is DataRow Then
                    Deletedvar = LinQDataset.DataRowToObject(Of Warehouse)(DirectCast(drview, DataRow))
                Else
                    Deletedvar = DirectCast(drview, Warehouse)
                End If

            End If
            ListofDeletedItem.Add(Deletedvar)
        Next
        If ListofDeletedItem IsNot Nothing AndAlso ListofDeletedItem.Count > 0 Then
            ' All gathered warehouses go to DeleteWarehouseWithSP in one call, and only its True
            ' result sets IsAnySDeleted. The status is set back to ready whatever the outcome.
            If GlobalModule.SQL.DeleteWarehouseWithSP(ListofDeletedItem, Nothing, True) = True Then
                IsAnySDeleted = True
            End If
        End If
        GlobalModule.SetStatusReady()
        If IsAnySDeleted Then
            RefreshData()
        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Each selected non-group row opens in EditWarehouseForm and is then unselected.
    ''' GetSelectedRows returns an array once at the start of the loop, so unselecting rows does not
    ''' change what is iterated.
    ''' </summary>
    Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each row As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(row) = True Then
                Continue For
            End If

            EditWarehouseForm(GridView1.GetRow(row))
            GridView1.UnselectRow(row)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewWarehouse()

    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub DaftarBarangToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaftarBarangToolStripMenuItem.Click
        ' Like the other context menu items, this does nothing until a right click has set
        ' WarehouseHis.
        If Not WarehouseHis Is Nothing Then
            DataWarehouseByProduct(WarehouseHis)
        End If

    End Sub

    Private Sub DaftarNoSerialToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaftarNoSerialToolStripMenuItem.Click
        If Not WarehouseHis Is Nothing Then
            DataWarehouseBySN(WarehouseHis)
        End If

    End Sub

    Private Sub HistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryToolStripMenuItem.Click
        If Not WarehouseHis Is Nothing Then
            DataWarehouseHistory(WarehouseHis)
        End If
    End Sub

    Sub Save() Implements TabPageInterface.Save
        ' IsMultiSelect is passed through, so the shared save routine knows whether the grid
        ' allows multiple selection.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        [Print]()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub



    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick

        ' Both handlers see every cell click and test the mouse button themselves. A left double
        ' click opens the editor, and a right click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)

    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Acting on KeyUp means one press deletes once. The True argument enables the focused-row
        ' fallback in DeleteObject.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' The tagged column gets the caption returned by RenameColumnResult. A blank or
    ''' whitespace-only result keeps the old caption.
    ''' </summary>
    Sub RenameHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim ColumnTag As DevExpress.XtraGrid.Columns.GridColumn = CType(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Captions As String = RenameColumnResult(ColumnTag)
            If Not Captions.Trim = "" Then

                ColumnTag.Caption = Captions
                GridView1.Columns(ColumnTag.FieldName).Caption = Captions
            End If
        End If
    End Sub
    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' Assigning to the function name sets the return value. The Tag lets FormatColumn find the
        ' column the menu was opened on.
        CreateDXMenuItemFormat = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        CreateDXMenuItemFormat.Tag = Column
    End Function
    Sub GridViewPopupMenuShowing(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus are extended; other menu types pass through unchanged.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then

            Dim hitInfo = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)


            ''Column Handling
            If Not hitInfo.Column Is Nothing Then

                hitInfo.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, hitInfo.Column))
                Dim DXChangeDataType As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                DXChangeDataType.Tag = hitInfo.Column
                hitInfo.Items.Add(DXChangeDataType)

                hitInfo.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, hitInfo.Column))
                ' The remove item is offered only for unbound expression columns.
                If IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If

                ' Formatting is offered only for Date, Integer, Decimal and Byte columns, which
                ' are the same types FormatColumn maps to a FormatType.
                If hitInfo.Column.ColumnType = GetType(Date) Or hitInfo.Column.ColumnType = GetType(Integer) Or hitInfo.Column.ColumnType = GetType(Decimal) Or hitInfo.Column.ColumnType = GetType(Byte) Then
                    hitInfo.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, hitInfo.Column))
                End If
                ' A column fixed left or right gets only Unfreeze. An unfixed column gets both
                ' freeze options.
                If hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, hitInfo.Column))
                Else
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, hitInfo.Column))
                    hitInfo.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, hitInfo.Column))
                End If
            End If
        End If
    End Sub


    Private Sub ChangeColumnTypeHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

        ' After the column type changes, RefreshData rebinds the grid from the database.
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        ' The item created by CreateDXMenuItemRemoveField is bound to RemoveField, not to this
        ' method.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim ColumnTag As DevExpress.XtraGrid.Columns.GridColumn = CType(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not ColumnTag Is Nothing Then
                GridView1.Columns.Remove(ColumnTag)
            End If
        End If
    End Sub
    'add new Item to Remove Column Unbound
    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        CreateDXMenuItemRemoveField = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        CreateDXMenuItemRemoveField.Tag = Column
    End Function

    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        CreateDXMenuItemAddColumn = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        CreateDXMenuItemAddColumn.Tag = Column
    End Function


    Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim ColumnTag As DevExpress.XtraGrid.Columns.GridColumn = CType(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(ColumnTag)

        End If
    End Sub

    'formating column
    Sub FormatColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim ColumnTag As DevExpress.XtraGrid.Columns.GridColumn = CType(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' FormatColumnResult supplies the format string. The column type picks the FormatType:
            ' DateTime columns use DateTime, and Integer, Decimal or Byte columns use Numeric.
            Dim currentFormats As String = FormatColumnResult(ColumnTag)
            Dim formattypes As DevExpress.Utils.FormatType
            If ColumnTag.ColumnType = GetType(DateTime) Then
                formattypes = DevExpress.Utils.FormatType.DateTime
            ElseIf ColumnTag.ColumnType = GetType(Integer) Or ColumnTag.ColumnType = GetType(Decimal) Or ColumnTag.ColumnType = GetType(Byte) Then
                formattypes = DevExpress.Utils.FormatType.Numeric
            End If
            ' For any other column type, formattypes keeps the enum's default value.
            ColumnTag.DisplayFormat.FormatType = formattypes
            ColumnTag.DisplayFormat.FormatString = currentFormats
            GridView1.Columns(ColumnTag.FieldName).DisplayFormat.FormatString = currentFormats
        End If
    End Sub
    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim newDXMENUITEM As DevExpress.Utils.Menu.DXMenuItem = Nothing
        ' The caption alone picks the handler by matching the GlobalModule freeze captions. Any
        ' other caption, including DxItemMenuRenameName, gets RenameHeader.
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                newDXMENUITEM = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                newDXMENUITEM = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                newDXMENUITEM = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                newDXMENUITEM = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)

        End Select
        ' Every handler reads its target column from this Tag.
        newDXMENUITEM.Tag = Column
        Return newDXMENUITEM
    End Function
    ''' <summary>
    ''' freezeLeft, unFreeze and freezeRight each cast the sender's Tag to the column and pass it
    ''' with GridView1 to the shared freeze routines.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim ColumnTag As DevExpress.XtraGrid.Columns.GridColumn = CType(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeLeft(GridView1, ColumnTag)
        End If
    End Sub
    Private Sub unFreeze(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim ColumnTag As DevExpress.XtraGrid.Columns.GridColumn = CType(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, ColumnTag)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim ColumnTag As DevExpress.XtraGrid.Columns.GridColumn = CType(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeRight(GridView1, ColumnTag)
        End If

    End Sub

    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Sub [Print]() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' AddColumn, CustomDrawCell, CustomSummaryCalculate and DefaultHideColumn are empty here, so
    ''' this page adds no columns, custom drawing or summaries.
    ''' </summary>
    Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub


    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' The file name is appended to LayoutFolder with no separator added, so LayoutFolder
            ' must end with one. SaveLayout and Load both use this path.
            Return GlobalModule.LayoutFolder & "WarehouseTabPage.xml"
        End Get
    End Property

    Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

    End Sub

    Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick


        ' Reached through RowCellClick, so a left click with Clicks = 2 opens the focused row in
        ' EditWarehouseForm.
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then

                Dim rowView = GridView1.GetFocusedRow()
                EditWarehouseForm(rowView)

            End If
        End If
    End Sub

    Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            ' The focused row is converted with SQL.ConvertToObject when it is a DataRow or
            ' DataRowView, and cast when it is already a Warehouse. This replaces WarehouseHis on
            ' every right click.
            Dim drview = GridView1.GetFocusedRow()
            If TypeOf drview Is DataRow Then
                WarehouseHis = GlobalModule.SQL.ConvertToObject(Of Warehouse)(DirectCast(drview, DataRow))
            Else
                If TypeOf drview Is DataRowView Then
                    WarehouseHis = GlobalModule.SQL.ConvertToObject(Of Warehouse)(DirectCast(drview, DataRowView).Row)
                Else
                    WarehouseHis = DirectCast(drview, Warehouse)
                End If
            End If
            If Not WarehouseHis Is Nothing Then
                ' The menu appears at the click location relative to GridControl1, and only when a
                ' warehouse was found.
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub
    Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Every permission check in this page (CanDelete, CanInsert, CanUpdate, HasModule)
            ' uses this module value.
            Return ModuleItemTypes.WarehouseForm
        End Get
    End Property


    Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Called from KeyDown, it forwards each key event to SelectCellBySpace for this grid.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)

    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click

        ' Like the items above, this acts only on the last right-clicked warehouse.
        If Not WarehouseHis Is Nothing Then
            DataWarehouseKombinasiByProduct(WarehouseHis)
        End If
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not WarehouseHis Is Nothing Then
            DataLogHistory(WarehouseHis)
        End If
    End Sub
End Class
