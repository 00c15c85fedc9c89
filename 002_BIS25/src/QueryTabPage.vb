' Lets the user type a T-SQL query, run it with F5 or the Refresh button, and see the result in a
' DevExpress grid. The query runs only if it passes word checks and then parses as plain SELECT
' statements. Control flows RefreshData → QuickFilter → SetInfo, so each successful load reapplies
' the filter text and updates the row count in the main form's status bar. The column header menu
' is built in GridViewPopupMenuShowing. Each menu item carries its GridColumn in Tag, and the
' handler reads it back from the sender. Query text is saved to and loaded from .sql files, and
' the grid layout is kept in the file named by LayoutName.
Imports ZENTAVIO.AlriVio, ZENTAVIO.AlriVio.Feature, NLib, ZENTAVIO.AlriVio.Security, GarvaRia, MT.WindowsUI
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.Utils.Menu
Imports System.Text.RegularExpressions
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Public Class QueryTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Refresh vGrid
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Before the grid has a window handle, nothing runs and the status bar is left untouched.
        ' This covers the call made from the Load handler.
        If Not GridControl1.IsHandleCreated Then Return

        Try
            ' While IsInitializing is true, every status-bar call in this method is skipped.
            ' Otherwise each exit path below sets the status back to ready.
            If Not IsInitializing Then SetStatusLoading()

            ' Blank or whitespace-only text leaves the previous grid contents in place and skips
            ' QuickFilter.
            If QueryMultiTypeTextBox.Text.Trim = "" Then
                If Not IsInitializing Then SetStatusReady()
                Return
            End If

            ' These three checks use whole-word, case-insensitive matching anywhere in the text,
            ' including inside string literals and names. For example, "SELECT * FROM T WHERE c =
            ' 'Update'" is refused here before the parser sees it, while "updated_on" does not
            ' match.
            If Regex.IsMatch(QueryMultiTypeTextBox.Text, "\binsert\b", RegexOptions.IgnoreCase) Then
                If Not IsInitializing Then SetStatusReady()
                Return
            End If

            If Regex.IsMatch(QueryMultiTypeTextBox.Text, "\bupdate\b", RegexOptions.IgnoreCase) Then
                If Not IsInitializing Then SetStatusReady()
                Return
            End If

            If Regex.IsMatch(QueryMultiTypeTextBox.Text, "\bdelete\b", RegexOptions.IgnoreCase) Then
                If Not IsInitializing Then SetStatusReady()
                Return
            End If

            ' InStr with CompareMethod.Text is case-insensitive and returns 0 when the word is
            ' absent. It matches substrings, so "selected" also passes, and the parse below then
            ' decides.
            If InStr(QueryMultiTypeTextBox.Text, "select", CompareMethod.Text) <= 0 Then
                If Not IsInitializing Then SetStatusReady()
                Return
            End If

            ' Only a read runs: the text, parsed as T-SQL, must hold SELECT statements alone, none of them making a table (INTO).
            Dim ParseErrors As IList(Of ParseError) = Nothing
            ' The True argument turns quoted identifiers on. Parse fills ParseErrors instead of
            ' throwing on bad syntax, so a syntax error makes the count non-zero and stops the
            ' run.
            Dim Script As TSqlScript = CType(New TSql160Parser(True).Parse(New IO.StringReader(QueryMultiTypeTextBox.Text), ParseErrors), TSqlScript)
            Dim IsReadOnly As Boolean = (ParseErrors.Count = 0)
            For Each Batch As TSqlBatch In Script.Batches
                For Each Statement As TSqlStatement In Batch.Statements
                    ' A single non-SELECT statement in any batch, such as EXEC or a second
                    ' statement after a SELECT, makes the whole text refused. So does any SELECT
                    ' ... INTO.
                    If Not TypeOf Statement Is SelectStatement OrElse CType(Statement, SelectStatement).Into IsNot Nothing Then IsReadOnly = False
                Next
            Next
            If Not IsReadOnly Then
                If Not IsInitializing Then SetStatusReady()
                Return
            End If

            ' The result table replaces the grid's data source. Columns come from whatever the
            ' query returns, so changing the query can change the column set.
            Dim DTPeriode As DataTable = SQL.Fill(CommandType.Text, QueryMultiTypeTextBox.Text, Nothing, True)
            DTPeriode.TableName = "Custom Report"
            GridControl1.DataSource = DTPeriode

            If Not IsInitializing Then SetStatusReady()
        Catch ex As Exception
            If Not IsInitializing Then SetStatusReady()
            MsgBox(ex.Message)
            Return
        End Try

        ' Reached only after a successful load, so the current filter text and the count are
        ' applied to the fresh rows.
        QuickFilter()
    End Sub

    ''' <summary>
    ''' status Filtering (loading/ready) untuk Gridview
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Filter() Implements TabPageInterface.Filter
        ' When this setting is on, every filter change re-runs the query from the text box.
        ' Otherwise only the rows already loaded are filtered.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' Quickfilter untuk gridview
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' The filter text is applied to GridView1 by the main form, and SetInfo then reports the
        ' resulting row count.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' Set status Information jumlah datarow (Count: ...) untuk Gridview
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts data rows and not group rows, so the shown count follows the
        ' grouping and filtering of the view.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Set backcolor dari Toolstrip
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Saat tabpage ditutup, dispose abis itu
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MembersTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the page disposes it.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Saat tabpage di focus, set status info
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Focusing or activating the page rewrites the shared status labels with this page's
        ' count, because other pages write to the same labels.
        SetInfo()
    End Sub

    ''' <summary>
    ''' Saat tabpage di activated, lakukan set info
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Saat Form diload, set icon button, set refresh, add column, restorelayout, setting user dll.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MembersTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The order is: styling, then a data load attempt, then AddColumn, then a saved layout if
        ' its file exists. Otherwise default column hiding and caption renaming are used.
        SetFormIcon(Me)
        SetButtonBackColor()
        'setting icon toolbar
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        ' This call returns at once if the grid handle is not yet created, as described in
        ' RefreshData.
        RefreshData()

        AddColumn(GridView1)

        'If Layout for this form exist, restore layout
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)

            'Rename Column Caption
            RenameColumn(GridView1)
        End If


        ' The grid is made read-only after the layout is restored, so a restored layout does not
        ' turn editing back on.
        GridView1.OptionsBehavior.Editable = False

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        GridView1.OptionsView.GroupFooterShowMode = GroupFooterShowMode.VisibleAlways
        ' StoreAllOptions makes saved layouts include every column option, not only the default
        ' subset.
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor

    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
    End Sub

    ''' <summary>
    ''' Saat search textbox diinput, jika menggunakan enter to search aktif, hanya men search saat enter ditekan
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, only Enter triggers Filter. The TextChanged handler below
        ' covers the opposite setting, so exactly one of the two reacts to typing.
        If MySettings.PressEnterToSearch Then
            'If key is pressed do:
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then

                Filter()

            End If 'End If key enter

        End If 'End press enter
    End Sub

    ''' <summary>
    ''' Saat search textbox diinput, jika menggunakan enter to search tidak aktif, search saat keyup
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) _
      Handles FilterMultiTypeTextBox.TextChanged
        ' With PressEnterToSearch off, every keystroke calls Filter. If RefreshWhenQuickFilter is
        ' also on, each keystroke re-runs the query.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Menyimpan Query
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        ' StreamWriter created from a path overwrites an existing file. WriteLine adds a line
        ' break after the query text.
        Using dialog As New SaveFileDialog()

            dialog.AddExtension = True
            dialog.AutoUpgradeEnabled = True
            dialog.Filter = "SQL Files (*.sql)|*.sql"
            dialog.FilterIndex = 1
            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Using writer = New System.IO.StreamWriter(dialog.FileName)
                    writer.WriteLine(QueryMultiTypeTextBox.Text)
                End Using
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Refresh QueryResult
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Jika F5 Diinput, lakukan RefreshData
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub QueryMultiTypeTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles QueryMultiTypeTextBox.KeyUp
        ' F5 is checked on key-up in the query box, which runs the same path as the Refresh
        ' button.
        If e.KeyCode = Keys.F5 Then RefreshData()
    End Sub

    Private Sub QueryMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryMultiTypeTextBox.TextChanged
    End Sub

    ''' <summary>
    ''' Membuka File
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OpenToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        ' The loaded file replaces the query text but does not run it. The user runs it with F5 or
        ' Refresh.
        Using dialog As New OpenFileDialog()

            dialog.AddExtension = True
            dialog.AutoUpgradeEnabled = True
            dialog.Filter = "SQL Files (*.sql)|*.sql"
            dialog.FilterIndex = 1
            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Using Reader = New System.IO.StreamReader(dialog.FileName)
                    QueryMultiTypeTextBox.Text = Reader.ReadToEnd
                End Using
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Print Grid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    ''' <summary>
    ''' Save Layout
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing

    End Sub

    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers receive every cell click and each decides from the event arguments whether
        ' it applies. RowCellDoubleClick acts only on a left-button double click.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' The caption chooses the handler by matching the global freeze and unfreeze captions. Any
    ''' other caption, such as the rename caption, gets RenameHeader. The column is stored in Tag so
    ''' the handler can find it when the item is clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dxe As DevExpress.Utils.Menu.DXMenuItem = Nothing

        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                dxe = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                dxe = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                dxe = New DXMenuItem(Caption, New EventHandler(AddressOf unFreezeColumn))
            Case Else
                dxe = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select

        dxe.Tag = Column

        Return dxe
    End Function
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The sender check keeps non-menu callers out. The Tag read back is the column stored by
        ' CreateDXMenuItem.
        If TypeOf sender Is DXMenuItem Then
            Dim gridMenu As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = gridMenu.Tag
            SetFreezeLeft(GridView1, col)
        End If
    End Sub
    Private Sub unFreezeColumn(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim gridMenu As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = gridMenu.Tag
            ' The column leaves its fixed position through the global routine. Freezing goes
            ' through SetFreezeLeft and SetFreezeRight below.
            BISGlobalFunction.UnFreeze(GridView1, col)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim gridMenu As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = gridMenu.Tag
            SetFreezeRight(GridView1, col)
        End If
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    ''' <summary>
    ''' Mengatur format gridcolumn
    ''' </summary>
    ''' <param name="Caption"></param>
    ''' <param name="Column"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' Clicks go to FormatColumn, which reads the column back from Tag.
        Dim dxe As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        dxe.Tag = Column

        Return dxe
    End Function

    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only the column header menu is extended. Row and group menus are left as the grid builds
        ' them.
        If e.MenuType = GridMenuType.Column Then
            Dim columnMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = columnMenu.Column
            If Not col Is Nothing Then
                ' Items are added in a fixed order: rename, change type, add column, and then the
                ' conditional items below.
                columnMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, columnMenu.Column))

                Dim changeColType As New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                changeColType.Tag = columnMenu.Column
                columnMenu.Items.Add(changeColType)

                columnMenu.Items.Add(CreateDXMenuItemAddColumn(DxItmeAddColumnName, columnMenu.Column))
                ' The remove item is offered only for columns IsFieldUnboundExpression accepts, so
                ' query result columns do not get it.
                If IsFieldUnboundExpression(columnMenu.Column) Then columnMenu.Items.Add(CreateDXMenuItemRemoveField(DxItemRemoveUnboundColumnName, columnMenu.Column))
                ' Format is offered only for DateTime, Integer, Decimal and Byte columns. These
                ' are the same types FormatColumn maps to a format type.
                If columnMenu.Column.ColumnType = GetType(DateTime) Or columnMenu.Column.ColumnType = GetType(Integer) Or columnMenu.Column.ColumnType = GetType(Decimal) Or columnMenu.Column.ColumnType = GetType(Byte) Then
                    columnMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, columnMenu.Column))
                End If
                ' A column fixed left or right gets only Unfreeze. An unfixed column gets both
                ' freeze choices. For example, an unfixed Decimal column shows rename, change
                ' type, add column, format, freeze left and freeze right.
                If columnMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or columnMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    columnMenu.Items.Add(CreateDXMenuItem(unFreezeCaption, columnMenu.Column))
                Else
                    columnMenu.Items.Add(CreateDXMenuItem(freezeLeftCaption, columnMenu.Column))
                    columnMenu.Items.Add(CreateDXMenuItem(freezeRightCaption, columnMenu.Column))
                End If

            End If
        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        ' The query is re-run after the type change, so the grid reloads from the database and
        ' QuickFilter is applied again.
        RefreshData()
    End Sub
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim gridItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = gridItem.Tag
            If Not Column Is Nothing Then
                ' The column is removed from the view's collection, so it stays gone until the
                ' columns are rebuilt.
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' The wired handler is RemoveField, not RemoveUnboundColumn above.
        Dim dxe As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        dxe.Tag = Column

        Return dxe
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dxe As DevExpress.Utils.Menu.DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        dxe.Tag = Column
        Return dxe
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim gridItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = gridItem.Tag
            ' The clicked column is handed to the global routine, which creates the unbound
            ' column.
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DXMenuItem Then

            Dim gridItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = gridItem.Tag
            ' The format string comes from a user prompt. The format type is derived from the
            ' column type below.
            Dim formatS As String = FormatColumnResult(Column)
            Dim formatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            ' DateTime gets a date format type. Integer, Decimal and Byte get Numeric, and any
            ' other type stays None. For example, a Decimal column with "n2" ends with Numeric and
            ' "n2".
            If Column.ColumnType = GetType(DateTime) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            End If


            Column.DisplayFormat.FormatType = formatType
            Column.DisplayFormat.FormatString = formatS
            ' The string is set again through the view's column looked up by field name, which
            ' reaches the column GridView1 holds for that field.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = formatS
        End If
    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' The folder value is joined directly with the page name, with no separator added
            ' here. Load and SaveLayout both use this same path.
            Return LayoutFolder & "QueryTabPage"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print

    End Sub

    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

    End Sub

    ''' <summary>
    ''' Rename Caption of selected column
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DXMenuItem Then
            Dim gridItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = gridItem.Tag
            Dim NewCaption As String = RenameColumnResult(Column)
            ' An empty or whitespace-only answer leaves the caption unchanged.
            If NewCaption.Trim <> "" Then
                Column.Caption = NewCaption
                ' As in FormatColumn, the caption is also set on the view's column found by field
                ' name.
                GridView1.Columns(Column.FieldName).Caption = NewCaption
            End If
        End If
    End Sub

    ''' <summary>
    ''' Buka winform detail saat digridview di doubleclick
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then

            ' Clicks = 2 arrives through RowCellClick. A single click reaches here but does
            ' nothing.
            If e.Clicks = 2 Then

                ' With a DataTable source, the focused row object is the row's view entry. It is
                ' passed on as it is to EditCategoryForm.
                Dim obj As Object = GridView1.GetFocusedRow

                EditCategoryForm(obj)

            End If 'End If e.clicks=2
        End If
    End Sub

    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ''' <summary>
    ''' Simpan Grid kalau ada perubahan (khususnya saat pindah row)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Save() Implements TabPageInterface.Save
        ' The view and whether it allows multiple selection are handed to the global save routine.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Simpan Layout grid
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' The layout is written to the same path that Load checks, so it is restored the next time
        ' the page opens.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    Public ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Nothing
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Key-down events from the grid are forwarded to SelectCellBySpace for the checkbox
        ' selector column.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
End Class
