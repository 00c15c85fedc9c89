' Shows SMS report records in a read-only DevExpress grid tab page that the main form drives
' through TabPageInterface. On Load, RefreshData fetches rows, AddColumn adds the report-name
' column, and then either a saved XML layout or DefaultHideColumn shapes the columns before fixed
' grid options are applied. RefreshData picks its rows by login role: the whole table for an
' all-access role, otherwise only rows matching the SQL.SMSReportIn clause. The filter text box
' calls Filter, which either reloads or only re-filters, and QuickFilter writes the visible row
' count to the main form's status bar. Double-clicking a row opens it in a modal edit dialog.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Control.ERP_Module
Imports IxroRel.helperfunction
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.DbColumns
Imports DevExpress.Utils.Menu
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraBars

Public Class SMSReportTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Holds the row last converted for editing. It is set only in RowCellDoubleClick and handed to
    ''' the dialog there.
    ''' </summary>
    Dim _EditedObject As ZENTAVIO.SMSReport
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Until the grid's handle exists, the whole refresh is skipped, including the status
        ' labels and the quick filter.
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' With auto-populate off, assigning DataSource keeps the columns built by AddColumn
            ' and the restored layout instead of regenerating them from the data.
            GridView1.OptionsBehavior.AutoPopulateColumns = False
            Dim WhereClause As String = ""
            ' The clause is concatenated as raw text: if SMSReportIn is "X", WhereClause becomes "
            ' WHERE X".
            If SQL.SMSReportIn <> "" Then
                WhereClause = " WHERE " & SQL.SMSReportIn
            End If
            ' The all-access role overrides any clause and loads every row.
            If SQL.LoginRole.IsAllSMSReport Then
                WhereClause = ""
                GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.SMSReport)
            Else
                ' Without the all-access role and with an empty clause, no query runs and
                ' DataSource keeps its previous value: empty on first load, or the old rows on a
                ' later refresh.
                If WhereClause <> "" Then
                    Dim sortBy As String = ""
                    GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.SMSReport)(WhereClause, -1, sortBy)
                End If
            End If
            ' Re-applies the text box filter to the freshly loaded rows so the filter and the
            ' count stay in effect.
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    Sub Filter() Implements TabPageInterface.Filter
        ' Chooses between reloading from the database and filtering only the rows already in the
        ' grid.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        ' Runs after the filter so the count reflects filtered rows. For example, 40 loaded rows
        ' with 12 matching show "Count: 12".
        SetInfo()
    End Sub

    Sub SetInfo() Implements TabPageInterface.SetInfo
        ' The status labels belong to the main form and are shared by all tab pages, so each page
        ' rewrites them when it becomes current.
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
    End Sub

    Private Sub MembersTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposes the page while it is closing, which releases the grid and its data source
        ' together.
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Refreshes the shared status labels when this page takes focus.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    ''' <summary>
    ''' Refreshes the shared status labels when this page is activated.
    ''' </summary>
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub ReportTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetButtonBackColor()
        SetFormIcon(Me)
        Me.RefreshData()
        ' The column must exist before the layout is restored so the saved layout can place and
        ' size it.
        AddColumn(Me.GridView1)
        ' A saved layout file takes precedence. DefaultHideColumn runs only on first use, when no
        ' file exists yet.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(Me.GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(Me.GridView1)
        MainForm.ApplyListViewSetting(Me.GridView1)
        ' These options are set after the layout restore, so they win over any values stored in
        ' the XML.
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DefaultBoolean.True
        Me.GridView1.OptionsView.GroupFooterShowMode = GroupFooterShowMode.VisibleAlways
        ' Makes saved layouts include every column option, not just positions and widths.
        Me.GridView1.OptionsLayout.Columns.StoreAllOptions = True
        Me.GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            ' ChrW(13) is the Enter key, so in this mode filtering happens only when the user
            ' confirms.
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' When Enter is not required, every keystroke filters, and with RefreshWhenQuickFilter
        ' set, every keystroke reloads from the database.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers receive every click, and each one checks its own button and click count.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
        With grid.Columns
            Dim column As New DevExpress.XtraGrid.Columns.GridColumn
            ' Index 1 places the column second among the visible columns.
            column.VisibleIndex = 1
            column.Caption = "Nama Report"
            column.FieldName = DbColumns.SMSReport
            .Add(column)
        End With
    End Sub

    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function

    Sub CreateNew() Implements TabPageInterface.CreateNew
    End Sub

    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The menu item carries the target column in Tag, and FormatColumn reads it back from the
        ' sender.
        Dim MenuItem As New DXMenuItem(Caption, AddressOf FormatColumn)
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = Item.Tag
            Dim ff As String = BISGlobalFunction.FormatColumnResult(Column)

            Dim gs As FormatType = FormatType.None
            ' Only DateTime gets a DateTime format type, and only Integer, Decimal or Byte get
            ' Numeric. Any other type, such as Double, gets None while still receiving the format
            ' string.
            If Column.ColumnType Is GetType(DateTime) Then
                gs = FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                gs = FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = gs
            Column.DisplayFormat.FormatString = ff
            ' Applies the same string to the column that this view finds by field name.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = ff
        End If
    End Sub

    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        ' Reloads after the type change so the grid shows data under the new column type.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As GridColumn = Item.Tag
            ' A menu item with no column in Tag is ignored.
            If Column IsNot Nothing Then
                Me.GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim MenuItem As New DXMenuItem(Caption, AddressOf RemoveField)
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim MenuItem As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As GridColumn = Item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub


    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' Load checks this per-page file path for existence before restoring the layout.
            Return LayoutFolder & "SMSReportTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print

    End Sub

    Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader

    End Sub

    Sub RowCellDoubleClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Acts only on the second click of the left button and ignores single clicks and other
        ' buttons.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow
                ' A DataTable-backed grid yields DataRowView rows, which are converted into an
                ' SMSReport. Any other row object is assigned directly, and no focused row gives
                ' Nothing.
                If TypeOf obj Is DataRowView Then
                    _EditedObject = SQL.ConvertToObject(Of ZENTAVIO.SMSReport)(DirectCast(obj, DataRowView).Row)
                Else
                    _EditedObject = obj
                End If
                Dim TabForm As New SMSReportTemplateForm
                TabForm.Status = SMSReportTemplateForm.StatusForm.Edit
                TabForm.EditedObject = _EditedObject
                ' The dialog is modal, and the grid is not reloaded after it closes, so edits
                ' appear only after a later refresh.
                TabForm.ShowDialog()
            End If
        End If
    End Sub

    Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub

    Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Sub Save() Implements TabPageInterface.Save

    End Sub

    Sub SaveLayout() Implements TabPageInterface.SaveLayout

    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get

        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Key handling for checkbox-style cell selection is delegated to the shared helper.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
End Class
