' Lists salesmen in a DevExpress grid and hosts the actions on them: create, edit, delete, print,
' save, layout saving, SMS sending and history views. Load checks the user's Salesman-module
' permissions, fills the grid and restores a saved layout before formatting columns. Filter,
' RefreshData and QuickFilter all end in SetInfo, which updates the main form's count label. A
' right-click stores the clicked row as a Salesman in acchis, which the context-menu handlers
' read. Column-header menu items carry their GridColumn in Tag, and each handler reads the column
' back from there.
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Control
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.Linq
Imports IxroRel.AdoNetOOP
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports System.ComponentModel
Imports System.Xml

Public Class SalesmanTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Does nothing until the grid's handle exists, so calls made before the control is created are
    ''' ignored. The status label is only toggled outside initialization. QuickFilter is re-run
    ''' after rebinding, so the current search text stays in effect and the count reflects the new
    ''' data.
    ''' </summary>
    Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SalesmanInherit, "", False)         ' -- Load Data dari database untuk ditampilkan di Grid
            QuickFilter()                                                               ' -- Terapkan Filter dari quickfilter
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub


    Sub Save() Implements TabPageInterface.Save
        ' Hands the grid and its multi-select flag to the shared save routine.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)     ' Fungsi Save
    End Sub

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Disposes the page as it closes.
    ''' </summary>
    Private Sub SalesmanTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation refresh the status bar, so it shows this page's count again when
    ''' the page regains focus or is activated.
    ''' </summary>
    Private Sub SalesmanTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Both branches end with the quick filter applied, because RefreshData itself calls
    ''' QuickFilter. The reload branch also requires the grid handle to exist.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()                   ' -- Filter Berupa Refresh Data
        Else
            QuickFilter()                   ' -- Filter Berupa Quickfilter
        End If

    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' The text in the search box is passed to the main form's shared filter logic.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)            ' -- Panggil Fungsi QuickFilter di MainForm
        SetInfo()                                                               ' -- Panggil Fungsi Info untuk menampilkan Informasi jumlah data
    End Sub

    ''' <summary>
    ''' DataRowCount counts only the data rows left after filtering. For example, 50 salesmen with a
    ''' filter that matches 3 shows "Count: 3".
    ''' </summary>
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " &
            GridView1.DataRowCount

    End Sub

    ''' <summary>
    ''' The order matters. Data is loaded before the layout is restored so its columns exist.
    ''' RenameColumn runs after the restore, so it only touches formats the layout left unset.
    ''' </summary>
    Private Sub SalesmanTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Delete is hidden only when the answer is exactly AuthorizeType.No. The insert and update
        ' results are assigned straight to Visible.
        If SQL.CanDelete(thisModule) = AuthorizeType.No Then DeleteToolStripButton.Visible = False        ' -- Cek Permission Delete
        NewToolStripButton.Visible = SQL.CanInsert(thisModule)                                             ' -- Cek Permission Insert
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule)                                            ' -- Cek Permission Update

        SetFormIcon(Me)                                                                                     ' -- Mengatur Default Form Icon
        SetButtonBackColor()                                                                                ' -- Mengatur Background Color sesuai tema
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)                               ' -- Mengatur Icon untuk Save Layout
        SendSMSToolStripButton.Image = GetSysImage(SysFileName.SendSMS)

        RefreshData()                                                                                       ' -- RefreshData untuk load data
        AddColumn(GridView1) ' Untuk Menambahkan Kolom Tanpa Refresh data
        ' A saved layout file replaces the default column hiding entirely. Without one,
        ' DefaultHideColumn runs instead.
        If My.Computer.FileSystem.FileExists(LayoutName) Then                                               ' -- Mengatur layout grid
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)                                                                    ' -- Mengatur default Kolom hide pada grid

        End If

        RenameColumn(GridView1)                                                                             ' -- Mengatur Nama Kolom pada grid berdasarkan standar nama
        MainForm.ApplyListViewSetting(GridView1)                                                            ' -- Menerapkan Setting Standard Listview pada Grid ( Footer,etc )
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)                                              ' -- Menfokuskan Cursor ke Search Box

        BISGlobalFunction.setDefaultGridview(GridView1)                                                     ' -- Menerapkan setting Gridview pada Grid ( Layout, Filter, etc )

    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, only the Enter key filters. With it off, the TextChanged handler
    ''' below filters on every change, so each setting has exactly one route.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then      ' -- Jika Setting Filter Tekan enter untuk mencari data berdasarkan Filter.
            If e.KeyChar = Chr(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged        ' -- Jika Tidak Maka filter akan langsung di proses.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If

    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: module access, delete permission, an empty grid, then the
    ''' confirmation prompt. After that, rows are collected and converted to Salesman objects and
    ''' deleted through one stored-procedure call. The grid reloads only if that call succeeds.
    ''' </summary>
    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule) Then      ' -- Cek Module
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule) = AuthorizeType.No Then        ' -- Cek Permission Hapus
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If

        ' The prompt appears only if something is selected or focused. With neither, the method
        ' continues with an empty list, and no delete call is made.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow() IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = vbNo Then
                Exit Sub
            End If
        End If

        Dim IsSuccess As Boolean = False
        '---------------------------- BUAT DATASOURCE DELETE ----------------------------
        Dim selectedObj As New List(Of Object)                          ' -- Siapkan Object untuk datasource Hapus
        ' From the keyboard, the selection is used if there is one; otherwise the focused row is
        ' used. From the toolbar, only selected rows are collected, so a row that is focused but
        ' not selected is not added.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows                      ' -- Ambil Uniquekey Berdasarkan baris yang diseleksi
                    ' Group rows are skipped because they are not salesman records.
                    If GridView1.IsGroupRow(i) Then Continue For
                    selectedObj.Add(GridView1.GetRow(i))                                 ' -- Tambah Uniquekey ke datasource
                Next
            Else
                If GridView1.GetFocusedRow() IsNot Nothing Then selectedObj.Add(GridView1.GetFocusedRow())                                  ' -- Ambil Uniquekey Berdasarkan baris yang difokuskan
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows                      ' -- Ambil Uniquekey Berdasarkan baris yang diseleksi
                If Not GridView1.IsGroupRow(i) Then selectedObj.Add(GridView1.GetRow(i))                                 ' -- Tambah Uniquekey ke datasource
            Next
        End If

        Dim listSalesman As New List(Of Salesman)
        For Each i In selectedObj
            SetStatusLoading()
            Dim SMan As Salesman = Nothing
            ' A grid row may be a DataRowView, a DataRow or already a Salesman, depending on what
            ' the data source holds. Any other type is cast directly and must be a Salesman.
            If TypeOf i Is DataRowView Then
                SMan = DataRowToObject(Of Salesman)(CType(i, DataRowView).Row)
            ElseIf TypeOf i Is DataRow Then
                SMan = DataRowToObject(Of Salesman)(CType(i, DataRow))
            Else
                SMan = CType(i, Salesman)
            End If

            listSalesman.Add(SMan)
        Next

        ' With an empty list IsSuccess stays False, so no delete happens and no reload follows.
        If listSalesman IsNot Nothing AndAlso listSalesman.Count > 0 Then
            If SQL.DeleteSalesmanWithSP(listSalesman, Nothing, True) Then IsSuccess = True

        End If

        SetStatusReady()
        '---------------------------- END ----------------------------
        If IsSuccess Then RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()

    End Sub

    ''' <summary>
    ''' Opens one edit form per selected non-group row and unselects each row once it has been
    ''' handled. GetSelectedRows returns an array up front, so unselecting inside the loop does not
    ''' change which rows are visited.
    ''' </summary>
    Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then Continue For
            EditSalesmanForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew

        CreateNewSalesman()

    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()

    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()

    End Sub
    ''' <summary>
    ''' Holds the salesman from the last right-click on a row, and is Nothing before the first one.
    ''' It is read by the history and SMS context-menu handlers.
    ''' </summary>
    Dim acchis As Salesman

    ''' <summary>
    ''' Does nothing unless a row has been right-clicked and converted.
    ''' </summary>
    Private Sub ProspectiveCustomerHistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProspectiveCustomerHistoryToolStripMenuItem.Click
        If acchis IsNot Nothing Then
            DataHistoryProspectiveCustomerofSalesman(acchis)
        Else
            Exit Sub
        End If
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    ' -- Menampilkan pilihan ketika right click
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)

    End Sub

    ' -- Jika Row di Double Click maka data akan di buka ( Fungsi Edit)
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' RowCellClick fires for every click. Each helper checks its own condition: a left
        ' double-click (Clicks = 2) or the right button.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub


    ' -- Jika Tombol delete ditekan maka akan dihapus data
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Passing True lets the focused row be deleted when nothing is selected.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' Maps the caption to a handler. Any caption that matches none of the three freeze captions
    ''' becomes a rename item. For example, freezeLeftCaption leads to freezeLeft, which calls
    ''' SetFreezeLeft on GridView1 for the column stored in Tag.
    ''' </summary>
    Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Like the other menu handlers, this ignores senders that are not DXMenuItem and reads the
    ''' target column from the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If

    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub


    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' The returned item calls FormatColumn for the column in Tag.
    ''' </summary>
    Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Only column-header menus are extended; row and other menus pass through unchanged. For a
    ''' column fixed left or right, only Unfreeze is added. Otherwise Freeze Left and Freeze Right
    ''' are both added.
    ''' </summary>
    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' -- Menu Rename Header
        If e.MenuType = GridMenuType.Column Then
            Dim rclick As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)

            If Not rclick.Column Is Nothing Then


                rclick.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, rclick.Column))
                ' Built inline with its column in Tag, like the factory items. Its handler reloads
                ' data after changing the type.
                Dim ChangeType As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                ChangeType.Tag = rclick.Column
                rclick.Items.Add(ChangeType)

                rclick.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, rclick.Column))
                ' The remove item appears only for columns that BISGlobalFunction reports as
                ' unbound-expression fields.
                If BISGlobalFunction.IsFieldUnboundExpression(rclick.Column) Then
                    rclick.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, rclick.Column))
                End If

                ' The type comparison is exact, so columns of other types such as Long or Double
                ' get no Format item.
                If rclick.Column.ColumnType Is GetType(Date) Or rclick.Column.ColumnType Is GetType(Integer) Or rclick.Column.ColumnType Is GetType(Decimal) Or rclick.Column.ColumnType Is GetType(Byte) Then
                    rclick.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, rclick.Column))
                End If

                ' -- Jika Salah Satu Terfreeze, Tampilkan Menu unfreeze
                If rclick.Column.Fixed = Columns.FixedStyle.Left Or rclick.Column.Fixed = Columns.FixedStyle.Right Then
                    rclick.Items.Add(CreateDXMenuItem(unFreezeCaption, rclick.Column))
                Else
                    rclick.Items.Add(CreateDXMenuItem(freezeLeftCaption, rclick.Column))
                    rclick.Items.Add(CreateDXMenuItem(freezeRightCaption, rclick.Column))
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' The shared routine changes the type of the column carried by the sender. The grid then
    ''' reloads from the database.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from GridView1. A menu item without a column is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The returned item calls RemoveField for the column in Tag.
    ''' </summary>
    Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column
        Return item

    End Function

    ''' <summary>
    ''' The returned item calls AddUnboundColumn for the column in Tag.
    ''' </summary>
    Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' The clicked column is passed on to the shared routine, which adds the unbound column.
    ''' </summary>
    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ' -- Fungsi Format
    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        ' The format string comes from the shared FormatColumnResult routine. The format type is
        ' chosen from the column type: Date gives DateTime; Integer, Decimal and Byte give
        ' Numeric; anything else gives None. For example, a Decimal column with the result "N2"
        ' becomes Numeric and shows 1234.5 with two decimals.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            Dim result As String = BISGlobalFunction.FormatColumnResult(Column)

            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If Column.ColumnType Is GetType(Date) Then
                FormatType = DevExpress.Utils.FormatType.DateTime

            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or
                Column.ColumnType Is GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric

            End If

            Column.DisplayFormat.FormatType = FormatType
            Column.DisplayFormat.FormatString = result
            ' The format string is also written to the column that GridView1 holds under the same
            ' field name.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = result

        End If

    End Sub
    ''' <summary>
    ''' The folder and file name are joined with no separator, so LayoutFolder must end with a path
    ''' separator. Save and restore use the same path.
    ''' </summary>
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "SalesmanTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub


    ''' <summary>
    ''' Gives the BirthDate column, when present, a date display format taken from the settings.
    ''' This happens only while its format type is None, so a format restored from a saved layout is
    ''' kept.
    ''' </summary>
    Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        ' -- Ganti type ke date

        If grid.Columns(DbColumns.BirthDate) IsNot Nothing Then
            If grid.Columns(DbColumns.BirthDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.BirthDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.BirthDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

    End Sub


    ''' <summary>
    ''' A blank or whitespace-only result leaves the caption as it was. Otherwise both the tagged
    ''' column and the view's column with that field name get the new caption.
    ''' </summary>
    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            Dim result As String = RenameColumnResult(Column)
            If Not result.Trim = "" Then
                Column.Caption = result
                GridView1.Columns(Column.FieldName).Caption = result

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reacts only to a left-button double click, and opens the edit form for the focused row.
    ''' </summary>
    Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso e.Clicks = 2 Then

            Dim obj = GridView1.GetFocusedRow()
            EditSalesmanForm(obj)
        End If
    End Sub

    ''' <summary>
    ''' Converts the focused row the same way DeleteObject does, stores it in acchis and shows
    ''' ContextMenuStrip1 at the click point relative to GridControl1. If the conversion yields
    ''' Nothing, the menu is not shown and acchis is left Nothing, so the menu handlers do nothing.
    ''' </summary>
    Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim r = GridView1.GetFocusedRow()

            If TypeOf r Is DataRow Then
                Dim dr = CType(r, DataRow)
                acchis = SQL.ConvertToObject(Of Salesman)(dr)
            ElseIf TypeOf r Is DataRowView Then
                Dim dr = CType(r, DataRowView)
                acchis = SQL.ConvertToObject(Of Salesman)(dr.Row)
            Else
                acchis = CType(r, Salesman)

            End If

            If acchis Is Nothing Then Exit Sub
            ContextMenuStrip1.Show(GridControl1, e.Location)


        End If

    End Sub
    Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub


    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' Passes the checkbox state on, so the shared routine selects or clears all rows to match.
    ''' </summary>
    Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    ''' <summary>
    ''' Used by the permission checks in Load and DeleteObject.
    ''' </summary>
    ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Query.ModuleItemTypes.Salesman
        End Get
    End Property

    ''' <summary>
    ''' Forwards each grid key press, together with GridView1, to SelectCellBySpace.
    ''' </summary>
    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub GridControl1_Click(sender As Object, e As EventArgs) Handles GridControl1.Click


    End Sub


    ''' <summary>
    ''' Shows the change log of the right-clicked salesman, and does nothing if no row has been
    ''' stored.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If acchis IsNot Nothing Then
            DataLogHistory(acchis)
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Sends SMS to the selected salesmen. Rows whose HP is Nothing or blank are skipped: for
    ''' example, three selected rows where one has an empty HP hand two contacts to the form. If
    ''' every row lacks HP, the form still opens with an empty list.
    ''' </summary>
    Private Sub SendSMSToolStripButton_Click(sender As Object, e As EventArgs) Handles SendSMSToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then
            Exit Sub
        End If

        SetStatusLoading()
        Dim selectedObj As New List(Of Object)
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then Continue For
            selectedObj.Add(GridView1.GetRow(i))
        Next

        Dim listSalesman As New List(Of Object)
        For Each i In selectedObj
            Dim SMan As Salesman = Nothing
            If TypeOf i Is DataRowView Then
                SMan = DataRowToObject(Of Salesman)(CType(i, DataRowView).Row)
            ElseIf TypeOf i Is DataRow Then
                SMan = DataRowToObject(Of Salesman)(CType(i, DataRow))
            Else
                SMan = CType(i, Salesman)
            End If
            If SMan.HP Is Nothing OrElse SMan.HP.Trim = "" Then Continue For
            listSalesman.Add(SMan)
        Next

        ' The selection is cleared before the dialog opens.
        GridView1.ClearSelection()

        Dim f As New SMSForm
        SetStatusReady()
        f.ObjKontak = listSalesman
        f.IsParameter = True
        f.Tipe = SMSForm.EnumTipe.Salesman
        f.TabSource = Query.EnumSource.Salesman
        ' Nothing is done with the dialog result. The form is disposed whether it was confirmed or
        ' not.
        If f.ShowDialog = DialogResult.OK Then

        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Single-contact version for the right-clicked salesman. Here a missing or blank HP shows a
    ''' message instead of being skipped silently.
    ''' </summary>
    Private Sub SendSMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SendSMSToolStripMenuItem.Click
        If acchis IsNot Nothing Then
            If acchis.HP Is Nothing OrElse acchis.HP.Trim = "" Then
                MessageBox.ShowHasNoHP()
            Else
                Dim f As New SMSForm
                Dim lstSalesman As New List(Of Object)
                lstSalesman.Add(acchis)
                f.ObjKontak = lstSalesman
                f.IsParameter = True
                f.Tipe = SMSForm.EnumTipe.Salesman
                f.TabSource = Query.EnumSource.Salesman
                If f.ShowDialog = DialogResult.OK Then

                End If
                f.Dispose()
            End If
        End If
    End Sub


End Class
