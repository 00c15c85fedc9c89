' Shows every ticket category in a DevExpress grid and lets the user filter, create, edit, delete,
' print and save the grid layout, while implementing TabPageInterface so the main form can drive
' the page through one shared set of calls. On load, permission checks decide which toolbar
' buttons appear. Data is then fetched, and a saved layout file is applied if one exists. Each
' reload goes RefreshData, then QuickFilter, then SetInfo, so the status bar count always follows
' the rows actually shown. Column header menu items carry their GridColumn in Tag, and each
' handler reads the column back from there. A right-click on a row stores that row as a
' TicketCategory in Acchis, which the history menu item later reads.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils.Menu
Imports System.Linq.Expressions
Imports IxroRel.AdoNetOOP
Imports IxroRel.Linq
Imports System.Linq
Imports DevExpress.XtraGrid.Menu

Partial Public Class TicketCategoryTabPage : Implements TabPageInterface
    Dim CategoryHis As TicketCategory = Nothing
    ''' <summary>
    ''' Set by RowcellRightClick and read only by the history menu handler. A right-click with no
    ''' focused row sets it to Nothing, so the history action then does nothing.
    ''' </summary>
    Private Acchis As TicketCategory
    Public Sub RefreshData() Implements TabPageInterface.RefreshData

        ' Until the grid has a window handle the call does nothing, so calls made before that
        ' point leave the grid without data.
        If GridControl1.IsHandleCreated Then
            ' While the page is initializing, the status bar is left alone here; busy/ready
            ' changes happen only on later refreshes.
            If Not IsInitializing Then
                GlobalModule.SetStatusLoading()
            End If
            ' The data source is replaced on every call. QuickFilter runs right after so the text
            ' box filter and the status count match the newly loaded rows.
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of TicketCategory)(Nothing)
            QuickFilter()
            If Not IsInitializing Then
                GlobalModule.SetStatusReady()
            End If
        End If

    End Sub
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) _
        Handles MyBase.FormClosed

        ' Closing the page disposes it, so the page instance is not meant to be reused after
        ' close.
        Dispose()

    End Sub
    Public Sub Save() Implements TabPageInterface.Save

        ' The grid and its multi-select flag go to the shared save routine, which decides what is
        ' written.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)

    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the status bar, so switching back to this page shows its
    ''' own row count rather than another page's.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated

        SetInfo()

    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, the rows are reloaded from the database, and RefreshData
    ''' itself runs QuickFilter. Otherwise only the rows already loaded are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If BISFramework.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()

        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()

    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo

        ' DataRowCount counts the data rows left after filtering, not group rows. For example, 12
        ' categories with 3 matching the filter text shows "Count: 3".
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount

    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) _
   Handles FilterMultiTypeTextBox.KeyPress

        ' This handler and the TextChanged handler below split the trigger: exactly one of them
        ' filters, depending on PressEnterToSearch.
        If BISFramework.MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If

    End Sub
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles _
          FilterMultiTypeTextBox.TextChanged
        ' With Enter-to-search off, every keystroke filters. If RefreshWhenQuickFilter is also on,
        ' each keystroke reloads from the database.
        If Not BISFramework.MySettings.PressEnterToSearch Then
            Filter()
        End If

    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As System.Object, e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The Delete button is hidden only when CanDelete returns AuthorizeType.No. The insert and
        ' update results are assigned straight to Visible.
        If GlobalModule.SQL.CanDelete(thisModule, BISFramework.Query.ObjectTypes.ModuleItem) = AuthorizeType.No Then DeleteToolStripButton.Visible = False

        NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(thisModule, BISFramework.Query.ObjectTypes.ModuleItem)
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(thisModule, BISFramework.Query.ObjectTypes.ModuleItem)

        GlobalModule.SetFormIcon(Me)


        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()

        ' Data is loaded before the layout step so the grid already has its columns when a saved
        ' layout is restored or the default hide/rename runs.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file wins. Without one, DefaultHideColumn and RenameColumn run, but both
        ' are empty here, so the grid keeps its default columns and captions.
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

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' The module id from thisModule drives both access checks below. Lacking the module or
        ' lacking delete rights shows the no-access message, and an empty grid exits silently.
        Dim moduleType As ModuleItemTypes = thisModule

        If Not GlobalModule.SQL.HasModule(moduleType, BISFramework.Query.ObjectTypes.ModuleItem) Then
            MessageBox.ShowNoAccess()

        ElseIf GlobalModule.SQL.CanDelete(moduleType, BISFramework.Query.ObjectTypes.ModuleItem) = AuthorizeType.No Then
            MessageBox.ShowNoAccess()
        ElseIf GridView1.DataRowCount = 0 Then
            Exit Sub
        Else
            ' The confirmation appears only when a row is selected or focused. Answering No stops
            ' before anything is collected or deleted.
            If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
                If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                    Exit Sub

                End If
            End If
            Dim selectedRowHandles As Integer()
            Dim DeleteSuccess As Boolean = False
            Dim selectedModules As New List(Of Object)

            ' A Delete keypress falls back to the focused row when nothing is selected. The
            ' toolbar button uses only selected rows, so with no selection it collects nothing and
            ' deletes nothing.
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    selectedRowHandles = GridView1.GetSelectedRows
                    For i As Integer = 0 To selectedRowHandles.Length - 1
                        Dim selectionRow As Integer = selectedRowHandles(i)
                        ' Group rows are skipped because they are headers, not category records.
                        If Not GridView1.IsGroupRow(selectionRow) Then

                            selectedModules.Add(GridView1.GetRow(selectionRow))

                        End If
                    Next
                Else
                    If GridView1.GetFocusedRow() IsNot Nothing Then selectedModules.Add(GridView1.GetFocusedRow())
                End If
            Else
                selectedRowHandles = GridView1.GetSelectedRows
                For i As Integer = 0 To selectedRowHandles.Length - 1
                    Dim selectionRow As Integer = selectedRowHandles(i)
                    If Not GridView1.IsGroupRow(selectionRow) Then

                        selectedModules.Add(GridView1.GetRow(selectionRow))

                    End If
                Next
            End If


            Dim selectedObject As New List(Of TicketCategory)
            ' Grid rows may come back as DataRowView, DataRow or TicketCategory. Each form is
            ' turned into a TicketCategory so the delete call gets one uniform list.
            For Each moduleobject As Object In selectedModules
                GlobalModule.SetStatusLoading()
                Dim obj As TicketCategory = Nothing
                If TypeOf moduleobject Is System.Data.DataRowView Then
                    obj = LinQDataset.DataRowToObject(Of TicketCategory)(CType(moduleobject, DataRowView).Row)
                ElseIf TypeOf moduleobject Is DataRow Then
                    obj = LinQDataset.DataRowToObject(Of TicketCategory)(CType(moduleobject, DataRow))
                Else
                    obj = CType(moduleobject, TicketCategory)
                End If
                selectedObject.Add(obj)
            Next

            ' The delete runs only when at least one category was collected. All of them go in a
            ' single DeleteTicketCategoryWithSP call.
            If Not (selectedObject Is Nothing OrElse selectedObject.Count <= 0) Then

                If GlobalModule.SQL.DeleteTicketCategoryWithSP(selectedObject, Nothing, True) Then
                    DeleteSuccess = True

                End If
            End If

            ' The status bar returns to ready whether or not the delete succeeded. The grid is
            ' reloaded only after a successful delete.
            GlobalModule.SetStatusReady()

            If DeleteSuccess Then
                RefreshData()
            End If

        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array, so unselecting rows inside the loop does not change
        ' the sequence being iterated. Each data row opens its own editor and is then unselected.
        For Each selectionRow As Int32 In GridView1.GetSelectedRows

            If GridView1.IsGroupRow(selectionRow) Then Continue For

            ' GetRow passes the raw row object, which may be a DataRowView, DataRow or
            ' TicketCategory; the editor receives it unconverted.
            BISGlobalFunction.EditTicketCategoryForm(GridView1.GetRow(selectionRow))
            GridView1.UnselectRow(selectionRow)

        Next

    End Sub
    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewTicketCategory()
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

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) _
        Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers. Each one checks the mouse button and click count
        ' itself, so only the matching one acts.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' The Delete key uses the keypress path of DeleteObject, which also accepts a focused row
        ' when nothing is selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)

        End If
    End Sub
    ''' <summary>
    ''' Left empty: this page adds no extra columns to the grid.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' Captions other than the three freeze captions fall to Case Else. For example, the rename
    ''' caption from GridViewPopupMenuShowing gets RenameHeader as its handler.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim ItemMenu As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption

                ItemMenu = New DXMenuItem(Caption, AddressOf freezeLeft)

            Case GlobalModule.freezeRightCaption
                ItemMenu = New DXMenuItem(Caption, AddressOf freezeRight)

            Case GlobalModule.unFreezeCaption
                ItemMenu = New DXMenuItem(Caption, AddressOf unFreeze)

            Case Else
                ItemMenu = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        ' The column rides in Tag because DXMenuItem click handlers only receive the menu item as
        ' sender.
        ItemMenu.Tag = Column
        Return ItemMenu

    End Function

    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        ' Each freeze handler ignores any sender that is not a DXMenuItem. The column is read back
        ' from the Tag set in CreateDXMenuItem.
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If

    End Sub
    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    ''' <summary>
    ''' Left empty: cells are drawn with the grid's default painting.
    ''' </summary>
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    ''' <summary>
    ''' Left empty: no custom summaries are computed for this grid.
    ''' </summary>
    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    ''' <summary>
    ''' Left empty: when no layout file exists, every column stays visible.
    ''' </summary>
    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' Wired to FormatColumn, which reads the column from Tag.
        Dim ItemMenu = New DXMenuItem(Caption, AddressOf FormatColumn)
        ItemMenu.Tag = Column
        Return ItemMenu
    End Function
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Extra items are added only to column header menus. menu.Column is Nothing when the menu
        ' is not tied to a specific column, and nothing is added then.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not menu.Column Is Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))

                ' This item is built directly because its handler is not one of those chosen by
                ' caption in CreateDXMenuItem.
                Dim doItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                doItem.Tag = menu.Column
                menu.Items.Add(doItem)
                'Add unbound column
                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                ' The remove item appears only for columns whose field has an unbound expression,
                ' and it is wired to RemoveField.
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))

                End If

                ' Only Date, Integer, Decimal and Byte columns get the Format item, the same types
                ' FormatColumn maps to a format type. For example, a Decimal column shows it and a
                ' String column does not.
                If menu.Column.ColumnType Is GetType(Date) Or
                         menu.Column.ColumnType Is GetType(Integer) Or
                         menu.Column.ColumnType Is GetType(Decimal) Or
                         menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If
                ' A column frozen to either side offers only Unfreeze. An unfrozen column offers
                ' both Freeze Left and Freeze Right.
                If menu.Column.Fixed = FixedStyle.Left Or
                   menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Data is reloaded after the type change so the grid shows values under the new column type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)

        Me.RefreshData()
    End Sub
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        ' Does nothing unless the sender is a DXMenuItem whose Tag holds a column. That column is
        ' then removed from GridView1.
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim doItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As GridColumn = CType(doItem.Tag, GridColumn)
            If Not column Is Nothing Then
                GridView1.Columns.Remove(column)
            End If

        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField

        Dim ItemMenu = New DXMenuItem(Caption, AddressOf RemoveField)
        ItemMenu.Tag = Column
        Return ItemMenu
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn

        Dim ItemMenu = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        ItemMenu.Tag = Column
        Return ItemMenu
    End Function
    ''' <summary>
    ''' The clicked column, read from Tag, goes to the shared routine, which creates the unbound
    ''' column.
    ''' </summary>
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)

            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim doItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As GridColumn = CType(doItem.Tag, GridColumn)
            ' The format string comes from the user. Its FormatType follows the column type: Date
            ' gives DateTime; Integer, Decimal and Byte give Numeric; anything else gives None.
            Dim s As String = BISGlobalFunction.FormatColumnResult(column)
            Dim columnFormat As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType Is GetType(Date) Then
                columnFormat = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or
                   column.ColumnType Is GetType(Decimal) Or
                   column.ColumnType Is GetType(Byte) Then
                columnFormat = DevExpress.Utils.FormatType.Numeric

            End If
            ' FormatType is set only on the tagged column. The format string is also set on the
            ' column found by FieldName in GridView1.
            column.DisplayFormat.FormatType = columnFormat
            column.DisplayFormat.FormatString = s
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = s

        End If
    End Sub
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The folder path and file name are joined as plain text, so LayoutFolder must end
            ' with a path separator for the file to land inside it.
            Return GlobalModule.LayoutFolder & "TicketCategoryTabPage.xml"
        End Get

    End Property


    Public Sub Print() Implements TabPageInterface.Print

        ' Printing gets the same grid and multi-select flag that Save uses.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)

    End Sub

    ''' <summary>
    ''' Left empty: when no layout file exists, captions keep their defaults.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
    End Sub
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            Dim Caption As String = BISGlobalFunction.RenameColumnResult(Column)
            ' A blank or whitespace-only result leaves the caption unchanged. Otherwise both the
            ' tagged column and the column found by FieldName are renamed.
            If Caption.Trim <> "" Then

                Column.Caption = Caption

                GridView1.Columns(Column.FieldName).Caption = Caption
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left-button double click opens the editor. It edits the focused row, which the
        ' click has just focused.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then

                Dim obj As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditTicketCategoryForm(obj)

            End If
        End If

    End Sub

    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The focused row is turned into a TicketCategory the same three ways as in
            ' DeleteObject. The menu appears only when a category results.
            Dim selectedObject As Object = GridView1.GetFocusedRow

            If TypeOf selectedObject Is DataRow Then
                Dim row As DataRow = CType(selectedObject, DataRow)
                Acchis = GlobalModule.SQL.ConvertToObject(Of TicketCategory)(row)

            ElseIf TypeOf selectedObject Is DataRowView Then
                Dim row As DataRowView = CType(selectedObject, DataRowView)
                Acchis = GlobalModule.SQL.ConvertToObject(Of TicketCategory)(row.Row)

            Else
                Acchis = CType(selectedObject, TicketCategory)
            End If

            If Acchis IsNot Nothing Then

                ' The context menu opens at the click position, placed relative to GridControl1.
                ContextMenuStrip1.Show(GridControl1, e.Location)

            End If
        End If

    End Sub
    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll

        ' The checkbox state is passed through, so checking selects all rows and unchecking passes
        ' False.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)

    End Sub


    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' The module id used by the permission checks in Load and DeleteObject.
            Return ModuleItemTypes.CategoryM
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Every key pressed in the grid is forwarded here, and the shared routine decides what the
        ' space key toggles.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown

        GridviewCheckBoxSelectorColumnName(e)


    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the change history of the category captured by the last right-click, if there is
        ' one.
        If Acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub
End Class
