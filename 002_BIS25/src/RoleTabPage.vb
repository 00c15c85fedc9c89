' Shows the role list in a grid on a tab page and routes toolbar, keyboard and context-menu
' actions to shared helper routines. On load, the page sets which buttons are visible from
' permission checks, binds data through RefreshData and then restores a saved layout or applies
' defaults. RefreshData pulls roles through SelectInherit, optionally narrowed by a Where clause,
' then reapplies the text filter and updates the status-bar count. A right-click on a row stores
' that row's role in the acchis field, which the default-role and history menu items then read.
' Column-header menu items carry their column in Tag, so the shared handlers know which column to
' act on.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports IxroRel.Linq
Imports DevExpress.XtraCharts
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.Model
Imports DevExpress.XtraRichEdit.API.Native
Imports IxroRel
''' <summary>
''' Every member marked Implements is this page's part of the TabPageInterface contract; the
''' remaining members are event handlers wired with Handles.
''' </summary>
Public Class RoleTabPage : Implements TabPageInterface
    Public Sub Save() Implements TabPageInterface.Save
        ' Hands the grid and its multi-select flag to the shared save routine; nothing is saved
        ' from this class directly.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Until the grid's handle exists the whole refresh is skipped, including the data source
        ' and the status changes.
        If GridControl1.IsHandleCreated Then
            ' While IsInitializing is set the status bar is left alone; otherwise Loading and
            ' Ready are always set as a pair around the query.
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            Dim filter As String = ""
            ' A clause is added only when the allowed-role text is non-null and non-blank; for
            ' example "x = 1" becomes " Where x = 1", with the leading space, and a blank value
            ' leaves filter empty so no Where is passed.
            If GlobalModule.SQL.FilterAllowedRoleIN IsNot Nothing AndAlso GlobalModule.SQL.FilterAllowedRoleIN.Trim <> "" Then
                filter = " Where " & GlobalModule.SQL.FilterAllowedRoleIN
            End If
            ' Rebinding replaces whatever the grid showed, so the text filter is reapplied at
            ' once; QuickFilter also calls SetInfo, which refreshes the count label.
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.RoleView, filter, False)
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The page disposes itself when closed, so the instance can't be shown again afterwards.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' With RefreshWhenQuickFilter on, every filter request reloads from the database (RefreshData
    ''' ends in QuickFilter anyway); otherwise only the rows already loaded are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' SetInfo runs after filtering so the count reflects the filtered grid.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' Group rows are not part of DataRowCount, so a grid with 12 roles in 3 groups shows
        ' "Count: 12".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount

    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, filtering waits for Enter (character code 13); the TextChanged
    ''' handler below covers the other setting, so each edit triggers at most one filter.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch AndAlso Asc(e.KeyChar) = Keys.Enter Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch off, every keystroke that changes the text filters at once, which
    ''' can mean a database reload per keystroke when RefreshWhenQuickFilter is on.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub


    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckBox.CheckChanged
        SelectAll()
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Order matters: visibility and permissions first, then RefreshData binds data before
    ''' AddColumn, the layout restore and the default hide and rename steps work on the grid.
    ''' </summary>
    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim salesman As OtherModuleItemTypes = OtherModuleItemTypes.SalesmanAssignment
        Dim kolektor As OtherModuleItemTypes = OtherModuleItemTypes.KolektorAssignment
        Dim customer As OtherModuleItemTypes = OtherModuleItemTypes.CustomerAssignment
        ' Each default-role menu item is shown only when its matching other module exists for
        ' roles; the click handlers below don't check this again.
        SetAsCustomerDefaultRoleToolStripMenuItem.Visible = GlobalModule.SQL.HasOtherModule(customer, ObjectTypes.Role)
        SetAsKolektorDefaultRoleToolStripMenuItem.Visible = GlobalModule.SQL.HasOtherModule(kolektor, ObjectTypes.Role)
        SetAsSalsemanDefaultRoleToolStripMenuItem.Visible = GlobalModule.SQL.HasOtherModule(salesman, ObjectTypes.Role)

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyRoleToolStripButton.Image = GetSysImage(SysFileName.CopyRole)

        ' Copy and New both depend on insert rights; Delete is hidden only when CanDelete returns
        ' AuthorizeType.None, and any other level leaves it as designed.
        CopyRoleToolStripButton.Visible = GlobalModule.SQL.CanInsert(CInt(thisModule), ObjectTypes.Role)
        If GlobalModule.SQL.CanDelete(CInt(thisModule), ObjectTypes.Role) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(CInt(thisModule), ObjectTypes.Role)
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(CInt(thisModule), ObjectTypes.Role)
        SetFormIcon(Me)
        SetButtonBackColor()
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file at LayoutName wins; the default hide and rename steps run only when
        ' no such file exists.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Guards run in order: no module access or delete right shows the no-access message, an empty
    ''' grid or nothing selected or focused exits silently, and otherwise a "No" at the prompt
    ''' cancels.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not GlobalModule.SQL.HasModule(CInt(thisModule), ObjectTypes.Role) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf GlobalModule.SQL.CanDelete(CInt(thisModule), ObjectTypes.Role) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf GridView1.DataRowCount = 0 Then
            Exit Sub
        ElseIf GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        Dim IsSuccess As Boolean = False
        Dim TagItems As New List(Of Object)
        ' From the Delete key, the focused row is a fallback when nothing is selected; from the
        ' toolbar button, only selected rows are collected.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    ' Group rows are skipped because they carry no data object to delete.
                    If GridView1.IsGroupRow(i) Then Continue For
                    TagItems.Add(GridView1.GetRow(i))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then TagItems.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then Continue For
                TagItems.Add(GridView1.GetRow(i))
            Next
        End If
        Dim InfoList As New List(Of Role)
        For Each TagItem In TagItems
            SetStatusLoading()
            Dim Info As Role = Nothing
            ' Rows may arrive as DataRowView, DataRow or Role, and each becomes a Role; any other
            ' row type fails the CType cast with an exception.
            If TypeOf TagItem Is DataRowView Then
                Info = DataRowToObject(Of Role)(CType(TagItem, DataRowView).Row)
            ElseIf TypeOf TagItem Is DataRow Then
                Info = DataRowToObject(Of Role)(CType(TagItem, DataRow))
            Else
                Info = CType(TagItem, Role)
            End If
            InfoList.Add(Info)

        Next
        ' All collected roles go to the stored-procedure delete in one call; the grid is reloaded
        ' only on success, so a failure leaves the current rows shown.
        IsSuccess = GlobalModule.SQL.DeleteRoleWithSP(InfoList, Nothing, True)

        SetStatusReady()
        If IsSuccess Then
            RefreshData()
        End If

    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' GetSelectedRows returns an array that For Each reads once, so unselecting a row inside the
    ''' loop doesn't disturb the iteration.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then Continue For
            BISGlobalFunction.EditRoleForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    ''' <summary>
    ''' Passing Nothing opens a blank role, unlike CopyRole, which passes an existing row as the
    ''' template.
    ''' </summary>
    Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewRole(Nothing)
    End Sub
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub
    ''' <summary>
    ''' Holds the role of the last right-clicked row; set in RowcellRightClick and read by the
    ''' default-role and history menu items, it stays Nothing until the first right-click and keeps
    ''' its last value afterwards.
    ''' </summary>
    Dim acchis As Role
    Private Sub SetAsSalsemanDefaultRoleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetAsSalsemanDefaultRoleToolStripMenuItem.Click
        If acchis Is Nothing Then Exit Sub
        ' The role is read again by RoleNo so the setting uses the current record; if no row
        ' matches, the not-found message is shown and nothing is saved.
        Dim NewItem As Role = SQL.SelectObject(Of Role)(DbColumns.RoleNo, acchis.RoleNo, "")
        If NewItem Is Nothing Then
            MessageBox.ShowRoleNotFound("")
            Exit Sub
        End If


        Dim IsSuccess As Boolean = False
        ' Stores only the RoleNo under DefaultSalesmanRole; on success the cached AllSettings is
        ' reloaded from the Setting table so later reads of that cache see the new value.
        IsSuccess = GlobalModule.SQL.SaveGlobalSettings(EnumSettings.DefaultSalesmanRole, NewItem.RoleNo)
        If IsSuccess Then
            GlobalModule.SQL.AllSettings = SQL.SelectTable(Of Setting)(Nothing)
            MsgBox("Default Salesman Role Berhasil DiSet Menjadi " & NewItem.RoleName, MsgBoxStyle.Information, MessageboxTitle)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the salesman item, saving the role number under DefaultKolektorRole.
    ''' </summary>
    Private Sub SetAsKolektorDefaultRoleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetAsKolektorDefaultRoleToolStripMenuItem.Click
        If acchis Is Nothing Then Exit Sub
        Dim NewItem As Role = SQL.SelectObject(Of Role)(DbColumns.RoleNo, acchis.RoleNo, "")
        If NewItem Is Nothing Then
            MessageBox.ShowRoleNotFound("")
            Exit Sub
        End If


        Dim IsSuccess As Boolean = False
        IsSuccess = GlobalModule.SQL.SaveGlobalSettings(EnumSettings.DefaultKolektorRole, NewItem.RoleNo)
        If IsSuccess Then
            GlobalModule.SQL.AllSettings = SQL.SelectTable(Of Setting)(Nothing)
            MsgBox("Default Kolektor Role Berhasil DiSet Menjadi " & NewItem.RoleName, MsgBoxStyle.Information, MessageboxTitle)
        End If


    End Sub
    ''' <summary>
    ''' Same flow again, saving under DefaultCustomerRole and reloading the settings cache on
    ''' success.
    ''' </summary>
    Private Sub SetAsCustomerDefaultRoleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetAsCustomerDefaultRoleToolStripMenuItem.Click
        If acchis Is Nothing Then Exit Sub
        Dim NewItem As Role = SQL.SelectObject(Of Role)(DbColumns.RoleNo, acchis.RoleNo, "")
        If NewItem Is Nothing Then
            MessageBox.ShowRoleNotFound("")
            Exit Sub
        End If


        Dim IsSuccess As Boolean = False
        IsSuccess = GlobalModule.SQL.SaveGlobalSettings(EnumSettings.DefaultCustomerRole, NewItem.RoleNo)
        If IsSuccess Then
            GlobalModule.SQL.AllSettings = SQL.SelectTable(Of Setting)(Nothing)
            MsgBox("Default Customer Role Berhasil DiSet Menjadi " & NewItem.RoleName, MsgBoxStyle.Information, MessageboxTitle)
        End If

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
    ''' One click handler serves both cases: a left-button click with Clicks = 2 opens the editor,
    ''' and a right-button click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' The Delete key passes True so DeleteObject can fall back to the focused row when none is
    ''' selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption chooses the handler: the three freeze captions map to their freeze handlers, and
    ''' any other caption, including the rename caption, falls through to RenameHeader.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim DXItem As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                DXItem = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                DXItem = New DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                DXItem = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                DXItem = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        ' The column rides along in Tag because the click handlers only receive the menu item as
        ' sender.
        DXItem.Tag = Column

        Return DXItem
    End Function


    ''' <summary>
    ''' Like the other column handlers, this ignores senders that aren't menu items and reads the
    ''' target column from Tag.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If (TypeOf sender Is DXMenuItem) Then
            Dim DXItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(DXItem.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If (TypeOf sender Is DXMenuItem) Then
            Dim DXItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(DXItem.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If (TypeOf sender Is DXMenuItem) Then
            Dim DXItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(DXItem.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub


    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim DXItem As DXMenuItem = New DXMenuItem(Caption, AddressOf FormatColumn)
        DXItem.Tag = Column
        Return DXItem
    End Function
    ''' <summary>
    ''' Only column-header menus are extended: rename, change type and add column always; remove
    ''' only for unbound-expression columns; format only for Date, Integer, Decimal or Byte columns;
    ''' then unfreeze if the column is fixed left or right, or else both freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType <> GridMenuType.Column Then Exit Sub
        Dim menu As GridViewColumnMenu = TryCast(e.Menu, GridViewColumnMenu)
        If menu.Column Is Nothing Then Exit Sub
        menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
        Dim ChangeType As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
        ChangeType.Tag = menu.Column
        menu.Items.Add(ChangeType)
        menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
        If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
            menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
        End If
        If menu.Column.ColumnType = GetType(Date) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
            menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
        End If
        If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
            menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
        Else
            menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
            menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
        End If

    End Sub

    ''' <summary>
    ''' The grid is reloaded right after the type change so the rows are shown under the new column
    ''' type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim DXItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(DXItem.Tag, GridColumn)
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim DXItem As DXMenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        DXItem.Tag = Column
        Return DXItem
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim DXItem As DXMenuItem = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        DXItem.Tag = Column
        Return DXItem
    End Function
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn

        If TypeOf sender Is DXMenuItem Then
            Dim DXItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(DXItem.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub


    ''' <summary>
    ''' The format string comes from the helper; the format type follows the column type, with Date
    ''' giving DateTime, Integer, Decimal or Byte giving Numeric and anything else None.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim DXItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(DXItem.Tag, GridColumn)
            Dim ResultFormatString As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim ResultFormatType As FormatType = FormatType.None
            If Column.ColumnType = GetType(Date) Then
                ResultFormatType = FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                ResultFormatType = FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = ResultFormatType
            Column.DisplayFormat.FormatString = ResultFormatString
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = ResultFormatString
        End If
    End Sub


    ''' <summary>
    ''' No separator is inserted, so a folder value of "Layouts\" gives "Layouts\RoleTabPage.xml";
    ''' Load and SaveLayout both use this path.
    ''' </summary>
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "RoleTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
    End Sub
    ''' <summary>
    ''' A blank or whitespace-only result leaves the caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader

        If TypeOf sender Is DXMenuItem Then
            Dim DXItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(DXItem.Tag, GridColumn)
            Dim ResultRenameColumn As String = BISGlobalFunction.RenameColumnResult(Column)
            If ResultRenameColumn.Trim <> "" Then
                Column.Caption = ResultRenameColumn
                GridView1.Columns(Column.FieldName).Caption = ResultRenameColumn
            End If
        End If
    End Sub


    ''' <summary>
    ''' The editor opens for the focused row, not for a row taken from the click arguments.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditRoleForm(row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The focused row becomes a Role, using the same three row shapes as DeleteObject, and is kept
    ''' in acchis; the context menu opens at the click point only if a role was obtained.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim row As Object = GridView1.GetFocusedRow
            If TypeOf row Is DataRow Then
                Dim r As DataRow = TryCast(row, DataRow)
                acchis = GlobalModule.SQL.ConvertToObject(Of Role)(r)
            ElseIf TypeOf row Is DataRowView Then
                Dim rowView As DataRowView = TryCast(row, DataRowView)
                acchis = GlobalModule.SQL.ConvertToObject(Of Role)(rowView.Row)
            Else
                acchis = CType(row, Role)
            End If
            If acchis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckBox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' The permission checks pass this value through CInt as the module number.
    ''' </summary>
    ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Role
        End Get
    End Property

    ''' <summary>
    ''' Every key press in the grid is forwarded to the space-selection helper, before the KeyUp
    ''' handler sees Delete.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Each selected non-group row is passed to CreateNewRole as a template and then unselected;
    ''' with nothing selected, nothing happens.
    ''' </summary>
    Private Sub CopyRoleToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyRoleToolStripButton.Click
        If GridView1.GetSelectedRows.Count > 0 Then
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then Continue For
                BISGlobalFunction.CreateNewRole(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows the change history of the last right-clicked role; it does nothing until a row has
    ''' been right-clicked.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If acchis Is Nothing Then Exit Sub
        BISGlobalFunction.DataLogHistory(acchis)
    End Sub
End Class
