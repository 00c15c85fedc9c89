' Lists every job type in a DevExpress grid and reports the visible row count in the main form's
' status bar. On load, the user's rights decide which toolbar buttons show; then the data is
' fetched and either a saved XML layout is restored or the default column setup runs. The column
' header menu is built in GridViewPopupMenuShowing, and each item carries the clicked column in
' its Tag so the rename, format, freeze and column handlers know which column to change. Delete
' collects the selected rows, turns each into a JobType and sends them all to one stored-procedure
' call, then reloads the grid if that call succeeds. A right click stores the focused row in
' AccHis so the history menu item can show that row's change log.
Imports System.Linq
Imports DevExpress.XtraGrid
Imports IxroRel
Imports IxroRel.Linq
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports System.Windows.Forms
Imports IxroRel.AdoNetOOP
Public Class JobTypeTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Job type under the last right-click. RowcellRightClick sets it and
    ''' HistoryUbahToolStripMenuItem_Click reads it, and it keeps its old value until the next
    ''' right-click replaces it.
    ''' </summary>
    Private AccHis As ZENTAVIO.JobType
    ''' <summary>
    ''' Does nothing until the grid's window handle exists, so calls made before the control is
    ''' shown are ignored. A fresh table replaces the data source, so the text filter must be
    ''' applied again afterwards. Status bar changes are skipped while IsInitializing is set.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated = True Then

            If IsInitializing = False Then SetStatusLoading()
            GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.JobType)(Nothing)
            QuickFilter()
            If IsInitializing = False Then SetStatusReady()

        End If
    End Sub
    Private Sub BrandTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub BrandTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    Public Sub Filter() Implements TabPageInterface.Filter
        ' The user setting decides whether filtering reloads from the database first or only
        ' filters the rows already in the grid.
        If MySettings.RefreshWhenQuickFilter = True Then Me.RefreshData() Else QuickFilter()
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' SetInfo runs after the filter so the count shows only the rows left by the filter.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts data rows in the view after filtering. For example, 12 job types
        ' filtered down to 3 show "Count: 3".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Chr(13) is the Enter key. With PressEnterToSearch on, only Enter filters; with it off,
        ' the TextChanged handler below filters on every edit, so only one of the two ever runs
        ' the filter.
        If MySettings.PressEnterToSearch = True Then If e.KeyChar = Chr(13) Then Me.Filter()
    End Sub
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then Me.Filter()
    End Sub
    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        Me.SelectAll()
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub AreaTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The Delete button is hidden only on an explicit No answer, while New and Edit visibility
        ' take the boolean permission result directly.
        If SQL.CanDelete(Me.thisModule, ObjectTypes.Normal) = AuthorizeType.No Then Me.DeleteToolStripButton.Visible = False
        Me.NewToolStripButton.Visible = SQL.CanInsert(Me.thisModule)
        Me.EditToolStripButton.Visible = SQL.CanUpdate(Me.thisModule)
        SetFormIcon(Me)
        Me.SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        ' Data is loaded before the layout step, so the columns that step works on are already
        ' there.
        RefreshData()
        Me.AddColumn(Me.GridView1)

        ' With a saved layout file at LayoutName, the user's own layout is restored. Otherwise
        ' DefaultHideColumn and RenameColumn run, and both are empty here.
        If My.Computer.FileSystem.FileExists(Me.LayoutName) = True Then
            RestoreLayout(Me.GridView1, Me.LayoutName)
        Else
            DefaultHideColumn(Me.GridView1)
            RenameColumn(Me.GridView1)
        End If
        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)
        setDefaultGridview(Me.GridView1)
    End Sub
    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        Me.RefreshData()
    End Sub
    ''' <summary>
    ''' Rights are checked in order: module access first, then delete permission, and a failure at
    ''' either step shows the no-access message. The confirmation prompt appears only when rows are
    ''' selected or one has focus, and answering No cancels the delete. From the keyboard, the
    ''' focused row is used when nothing is selected; from the toolbar, only selected rows are used.
    ''' Group rows are skipped because they hold no job type.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If SQL.HasModule(thisModule) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule) = AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then Exit Sub
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If
        Dim gotChanged As Boolean = False
        Dim IDs As New List(Of Object)
        If IsFromKeyPress = True Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each rHandle As Integer In GridView1.GetSelectedRows
                    If (GridView1.IsGroupRow(rHandle)) Then
                        Continue For
                    End If
                    IDs.Add(GridView1.GetRow(rHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then IDs.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each rHandle As Integer In GridView1.GetSelectedRows

                If (GridView1.IsGroupRow(rHandle)) Then
                    Continue For
                End If
                IDs.Add(GridView1.GetRow(rHandle))

            Next
        End If
        Dim objs As New List(Of ZENTAVIO.JobType)
        For Each ID In IDs
            If IsInitializing = False Then SetStatusLoading()
            Dim obj As ZENTAVIO.JobType = Nothing
            ' Grid rows may arrive as a DataRowView, a DataRow or already as a JobType object, and
            ' each form is turned into a JobType.
            If TypeOf (ID) Is DataRowView Then
                obj = DataRowToObject(Of ZENTAVIO.JobType)(CType(ID, DataRowView).Row)
            ElseIf TypeOf (ID) Is DataRow Then
                obj = DataRowToObject(Of ZENTAVIO.JobType)(ID)
            Else
                obj = ID
            End If
            objs.Add(obj)
        Next
        ' All objects go to DeleteJobTypeWithSP in a single call, and the grid reloads only if it
        ' returns True. If only group rows were selected the list stays empty, so no call is made,
        ' but the status is still reset to ready.
        If Not objs Is Nothing AndAlso objs.Count > 0 Then
            If SQL.DeleteJobTypeWithSP(objs, Nothing, True) = True Then
                gotChanged = True
            End If
        End If
        SetStatusReady()
        If gotChanged = True Then Me.RefreshData()
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        Me.DeleteObject(False)
    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Opens an edit form for each selected row that is not a group row, and unselects each row
    ''' once its form has been opened.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each rHandle As Integer In Me.GridView1.GetSelectedRows

            If (Me.GridView1.IsGroupRow(rHandle)) Then
                Continue For
            End If
            EditJobTypeForm(Me.GridView1.GetRow(rHandle))
            Me.GridView1.UnselectRow(rHandle)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditToolStripButton.Click
        Me.EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewJobType()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripButton.Click
        Me.CreateNew()
    End Sub
    Private Sub FastDataListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
 
    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Me.Save()
    End Sub
    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers, and each one checks the mouse button itself: a
        ' left double-click edits the row, a right click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Me.Print()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        Me.SaveLayout()
    End Sub
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
 
    End Sub
    ''' <summary>
    ''' The caption picks the handler: the three freeze captions map to their freeze handlers and
    ''' any other caption gets RenameHeader. The column is stored in Tag so the handler can find it
    ''' later.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menuItem As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                menuItem = New DXMenuItem(Caption, AddressOf Me.freezeLeft)
            Case freezeRightCaption
                menuItem = New DXMenuItem(Caption, AddressOf Me.freezeRight)
            Case unFreezeCaption
                menuItem = New DXMenuItem(Caption, AddressOf Me.unFreeze)
            Case Else
                menuItem = New DXMenuItem(Caption, AddressOf Me.RenameHeader)
        End Select
        menuItem.Tag = Column
        Return menuItem
    End Function
    ''' <summary>
    ''' The column is read back from the menu item's Tag, and senders that are not a DXMenuItem are
    ''' ignored. The same pattern is used by unFreeze and freezeRight.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(Me.GridView1, column)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(Me.GridView1, column)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(Me.GridView1, column)
        End If
    End Sub
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menuItem As DXMenuItem = New DXMenuItem(Caption, AddressOf Me.FormatColumn)
        menuItem.Tag = Column
        Return menuItem
    End Function
    ''' <summary>
    ''' Only column header menus that have a column get extra items. Rename, Change Column Type and
    ''' Add Column are always added. Remove is added only for unbound-expression columns, and Format
    ''' only for DateTime, Integer, Decimal or Byte columns. A column fixed left or right gets
    ''' Unfreeze; otherwise it gets both freeze options. For example, a bound Decimal column that is
    ''' not frozen gets six items.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

        If e.MenuType = GridMenuType.Column Then
            Dim hitInfo As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)
            If Not hitInfo.Column Is Nothing Then
                hitInfo.Items.Add(Me.CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, hitInfo.Column))
                Dim changeType As DXMenuItem = New DXMenuItem("Change Column Type", AddressOf Me.ChangeColumnTypeHeader)
                changeType.Tag = hitInfo.Column
                hitInfo.Items.Add(changeType)
                hitInfo.Items.Add(Me.CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, hitInfo.Column))
                If IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(Me.CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If
                If hitInfo.Column.ColumnType Is GetType(System.DateTime) Or hitInfo.Column.ColumnType Is GetType(Integer) Or hitInfo.Column.ColumnType Is GetType(Decimal) Or hitInfo.Column.ColumnType Is GetType(Byte) Then
                    hitInfo.Items.Add(Me.CreateDXMenuItemFormat(GlobalModule.DxItemMenuFormatName, hitInfo.Column))
                End If
                If hitInfo.Column.Fixed = FixedStyle.Left Or hitInfo.Column.Fixed = FixedStyle.Right Then
                    hitInfo.Items.Add(Me.CreateDXMenuItem(unFreezeCaption, hitInfo.Column))
                Else
                    hitInfo.Items.Add(Me.CreateDXMenuItem(freezeLeftCaption, hitInfo.Column))
                    hitInfo.Items.Add(Me.CreateDXMenuItem(freezeRightCaption, hitInfo.Column))
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' The data is reloaded after the type change so the grid shows the values under the new column
    ''' type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        Me.RefreshData()
    End Sub
    ''' <summary>
    ''' Removes the column stored in the menu item's Tag from GridView1, and does nothing if the Tag
    ''' holds no column.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            If Not column Is Nothing Then
                Me.GridView1.Columns.Remove(column)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The menu item stores the column in Tag for its handler, RemoveField.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menuItem As DXMenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        menuItem.Tag = Column
        Return menuItem
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menuItem As DXMenuItem = New DXMenuItem(Caption, AddressOf Me.AddUnboundColumn)
        menuItem.Tag = Column
        Return menuItem
    End Function
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub
    ''' <summary>
    ''' Date columns get DateTime formatting; Integer, Decimal and Byte columns get Numeric; any
    ''' other type gets None. The format string is set on the tagged column and again on the
    ''' GridView1 column found by the same FieldName.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn

        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            Dim FormatString As String = BISGlobalFunction.FormatColumnResult(column)
            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType Is GetType(Date) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = FormatType
            column.DisplayFormat.FormatString = FormatString
            Me.GridView1.Columns.Item(column.FieldName).DisplayFormat.FormatString = FormatString
        End If
    End Sub
    ''' <summary>
    ''' LayoutFolder is joined to the file name by plain string concatenation, so any path separator
    ''' must already be part of it. SaveLayout writes this path and Load restores from it.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "JobTypeTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
    End Sub
    ''' <summary>
    ''' If the entered caption is blank or only whitespace, the old caption is kept.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(item.Tag, GridColumn)
            Dim result As String = BISGlobalFunction.RenameColumnResult(column)
            If result.Trim <> "" Then
                column.Caption = result
                Me.GridView1.Columns.Item(column.FieldName).Caption = result
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reacts only to a left-button double click, and edits the focused row rather than looking up
    ''' the clicked row handle.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim r As Object = Me.GridView1.GetFocusedRow
                EditJobTypeForm(r)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The focused row is turned into a JobType the same way DeleteObject does it, and the result
    ''' is kept in AccHis for the history item. The context menu opens at the click point on
    ''' GridControl1, but only when that conversion gives an object.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim r As Object = Me.GridView1.GetFocusedRow
            If TypeOf r Is DataRow Then
                Dim rw As DataRow = r
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.JobType)(rw)
            ElseIf TypeOf r Is DataRowView Then
                Dim rw As DataRowView = r
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.JobType)(rw.Row)
            Else
                AccHis = r
            End If
            If Not AccHis Is Nothing Then
                Me.ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If

        End If
    End Sub
    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes the current grid layout to LayoutName, which Load restores on the next opening.
        BISGlobalFunction.SaveLayout(Me.GridView1, Me.LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(Me.SelectAllCheckbox.Checked, Me.GridView1)
    End Sub
    ''' <summary>
    ''' Module key used by every permission check on this page: button visibility on load and the
    ''' two checks in DeleteObject. It returns RolePermission, so those checks use that module's
    ''' rights.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.RolePermission
        End Get
    End Property
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Each grid KeyDown is passed to SelectCellBySpace together with the grid view.
        SelectCellBySpace(Me.GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' The change history opens only if a right-click has already captured a job type.
        If Not AccHis Is Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub
End Class
