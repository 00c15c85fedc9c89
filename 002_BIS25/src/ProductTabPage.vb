' A tab page lists products of one type (inventory, non-inventory or service) in a DevExpress grid
' and hosts the actions on them: filtering, editing, deleting, importing, layout and column
' handling, stock balance checks and cost recalculation. FormType must be set before the page
' loads, because Load derives the query source and toolbar visibility from it, and every refresh,
' delete and import branch reads the same field. Load binds the category combo and the warehouse
' list, queries the rows, then restores or defaults the grid layout and formats columns, with a
' flag keeping control change events from requerying meanwhile. Right-clicking a row stores its
' product, and the context menu items act on that stored product.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.CustomExtensions
Imports IxroRel.Linq
Imports System.Data.SqlClient
Imports IxroRel
Imports IxroRel.Control
Public Class ProductTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' True only while Load runs. The category combo and the suspend radio buttons check it so that
    ''' change events raised while the combo is bound and the controls settle do not each start a
    ''' RefreshData ahead of Load's own call.
    ''' </summary>
    Dim IsFormLoad As Boolean = False

#Region "Property"
    ''' <summary>
    ''' RowcellRightClick and RowStyle compare ProductTypeNo with EnumProductType's members rather
    ''' than this enum. Renumbering these values does not carry over there.
    ''' </summary>
    Public Enum ProductTypes
        Inventory = 1
        NonInventory = 2
        Services = 3
    End Enum

    ''' <summary>
    ''' Query source passed to SelectProduct on every refresh. It is assigned only in Load, from the
    ''' product type, so it follows whatever FormType was set before the page loaded.
    ''' </summary>
    Private _Source As ZENTAVIO.AlriVio.Query.EnumSource
    ''' <summary>
    ''' Warehouses read once in Load, in the same batch as the categories. RenameColumn uses their
    ''' names to find per-warehouse grid columns and give them the numeric currency format.
    ''' </summary>
    Private _ListWarehouse As List(Of ZENTAVIO.Warehouse)
    ''' <summary>
    ''' Records whether Load removed the cost and price columns, which it does when HasOtherModule
    ''' returns false for TampilkanModalPadaProduk.
    ''' </summary>
    Private _IsHideModal As Boolean = False
    ''' <summary>
    ''' Defaults to Inventory, so a page whose FormType is never set behaves as the inventory list,
    ''' with the inventory layout file, query source and visible balance button.
    ''' </summary>
    Private _Types As ProductTypes = ProductTypes.Inventory
    ''' <summary>
    ''' Product behind the row most recently right-clicked. Each context menu handler does nothing
    ''' while it is Nothing, and it keeps its value until the next right-click converts another row.
    ''' </summary>
    Private ProductHis As ZENTAVIO.Product = Nothing
    ''' <summary>
    ''' Setting the type also sets the window caption. It does not requery or change _Source, so it
    ''' has to be set before Load for the listed rows and the toolbar to match the type.
    ''' </summary>
    Public Property FormType() As ProductTypes
        Get
            Return _Types
        End Get
        Set(ByVal value As ProductTypes)
            _Types = value
            ' Each type gets its own caption string; a value outside the three members leaves the
            ' caption unchanged.
            If _Types = ProductTypes.Inventory Then
                Me.Text = "Data Inventory"
            ElseIf _Types = ProductTypes.NonInventory Then
                Me.Text = "Data Non Inventory"
            ElseIf _Types = ProductTypes.Services Then
                Me.Text = "Data Jasa"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each type keeps its own layout file in the layout folder, so saving the inventory layout
    ''' does not overwrite the non-inventory one. Any value other than Inventory and NonInventory
    ''' falls to the service file.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            If _Types = ProductTypes.Inventory Then
                Return GlobalModule.LayoutFolder & "ProductTabPageInventory.xml"
            ElseIf _Types = ProductTypes.NonInventory Then
                Return GlobalModule.LayoutFolder & "ProductTabPageNonInventory.xml"
            Else
                Return GlobalModule.LayoutFolder & "ProductTabPageService.xml"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Always reports the inventory module, whatever FormType is. Load checks the delete, new and
    ''' edit button rights against it, while DeleteObject swaps in the type-specific module before
    ''' checking delete rights.
    ''' </summary>
    Public ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.Inventory
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Rebuilds the WHERE clause from the category combo and the suspend options, requeries the
    ''' product rows of the current type and rebinds the grid. It then reapplies the text quick
    ''' filter so the typed filter survives the refresh. The status bar shows loading and ready only
    ''' when IsInitializing is false.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Returns without querying until the grid control has a window handle.
        If Not GridControl1.IsHandleCreated Then Exit Sub
        If Not IsInitializing Then GlobalModule.SetStatusLoading()
        Dim filter As String = ""
        Dim NewFilter As String = ""
        ' SelectedIndex is -1 when no category is chosen, which leaves the category out of the
        ' clause. Example: category value 5 with the suspended option checked gives "<Product
        ' table>.<CategoryNo>=5 AND <Product table>.<IsSuspended>=1", the names coming from the
        ' DbTable and DbColumns constants.
        If CategoryMultiColumnComboBox.SelectedIndex >= 0 Then
            NewFilter = DbTable.Product + "." + DbColumns.CategoryNo + "=" + CategoryMultiColumnComboBox.SelectedValue.ToString
            filter = NewFilter
        End If

        ' Each suspend clause is joined with AND only when text already precedes it. With the All
        ' option checked neither clause is added, so suspended and active products both appear.
        If SuspendRadioButton.Checked Then
            NewFilter = "" & DbTable.Product & "." & DbColumns.IsSuspended & "=1"
            If filter.Trim <> "" Then
                filter += " AND " & NewFilter
            Else
                filter = NewFilter
            End If
        End If
        If NonSuspendRadioButton.Checked Then
            NewFilter = "" & DbTable.Product & "." & DbColumns.IsSuspended & "=0"
            If filter.Trim <> "" Then
                filter += " AND " & NewFilter
            Else
                filter = NewFilter
            End If
        End If
        ' The combined clause, which may be empty, goes through ProductInQuery before being passed
        ' to SelectProduct with the source set in Load.
        filter = GlobalModule.SQL.ProductInQuery(filter)

        Dim ds As DataTable = Nothing
        ' The enum member passed to SelectProduct is chosen per type. A FormType outside the three
        ' members leaves ds as Nothing, and the grid is then bound to no data.
        If _Types = ProductTypes.Inventory Then
            ds = GlobalModule.SQL.SelectProduct(Query.EnumProductType.Inventory, True, filter, _Source)
        ElseIf _Types = ProductTypes.NonInventory Then
            ds = GlobalModule.SQL.SelectProduct(Query.EnumProductType.NonInventory, True, filter, _Source)
        ElseIf _Types = ProductTypes.Services Then
            ds = GlobalModule.SQL.SelectProduct(Query.EnumProductType.Services, True, filter, _Source)
        End If


        ' Binding replaces the data source wholesale. QuickFilter runs afterwards because both the
        ' text filter and the row count in the status bar depend on the new rows.
        GridControl1.DataSource = ds
        QuickFilter()
        If Not IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Delegates to BISGlobalFunction.Save with the grid and whether it allows multiple selection,
    ''' the same pair Print passes.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' The RefreshWhenQuickFilter setting decides whether a filter request queries the database
    ''' again or only refilters the rows already loaded; RefreshData ends in QuickFilter either way.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' Applies the filter box text through MainForm.QuickFilter and then updates the status bar, so
    ''' the count shown is the one after filtering.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' Clears the info label and shows the view's data row count; it is called after filtering and
    ''' when the page gets focus or is activated, so the status bar tracks whichever page is
    ''' current.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Applies the main form's theme colour to the toolbar; Load calls it once.
    ''' </summary>
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Disposes the page when it closes.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Refreshes the status bar count when this page regains focus, since other pages write to the
    ''' same labels.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub ProductTabPage_Leave(sender As Object, e As EventArgs) Handles Me.Leave

    End Sub

    ''' <summary>
    ''' Order matters here: categories are bound before RefreshData because RefreshData reads the
    ''' combo selection, _Source is set before it because SelectProduct receives it, and the layout
    ''' is restored only after the query so the columns it names exist. IsFormLoad is cleared before
    ''' the cost columns are removed.
    ''' </summary>
    Private Sub MembersTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        IsFormLoad = True
        ' The toolbar images come from system image files through GetSysImage.
        ColumnVisibilityToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.ColumnVisibility)
        ' Delete is hidden only when CanDelete returns None; New and Edit follow the boolean
        ' results of CanInsert and CanUpdate. All three are checked against thisModule, the
        ' inventory module, whatever the page type.
        If GlobalModule.SQL.CanDelete(thisModule) = Query.AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(thisModule)
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(thisModule)
        GlobalModule.SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)
        CalculateCOGSToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.KalkulasiCOGS)

        ' Both statements go to SelectTable as one batch: categories whose TotalChild is 0, and
        ' all warehouses. The mixed result list is then split by type with OfType.
        Dim CatQuery As String = String.Format("Select * from {0} where {1} = 0 ;", ZENTAVIO.AlriVio.DbTable.Category, ZENTAVIO.AlriVio.DbColumns.TotalChild)
        Dim WarehouseQuery As String = String.Format("Select * from {0} ;", ZENTAVIO.AlriVio.DbTable.Warehouse)
        Dim list As List(Of Object) = GlobalModule.SQL.SelectTable(Of ZENTAVIO.Category, ZENTAVIO.Warehouse)(CatQuery & WarehouseQuery)
        Dim listCat As List(Of ZENTAVIO.Category) = list.OfType(Of ZENTAVIO.Category)().ToList
        Binding.BindCategoryToComboBox(CategoryMultiColumnComboBox, listCat)
        ' Kept for RenameColumn, which runs later in Load and needs the warehouse names.
        _ListWarehouse = list.OfType(Of ZENTAVIO.Warehouse)().ToList
        ' The balance button is shown only on the inventory page; the other types hide it.
        If _Types = ProductTypes.Inventory Then
            _Source = ZENTAVIO.AlriVio.Query.EnumSource.InventoryProduct
            BalanceToolStripButton.Visible = True
        ElseIf _Types = ProductTypes.NonInventory Then
            _Source = ZENTAVIO.AlriVio.Query.EnumSource.NonInventory
            BalanceToolStripButton.Visible = False
        ElseIf _Types = ProductTypes.Services Then
            _Source = ZENTAVIO.AlriVio.Query.EnumSource.ServiceProduct
            BalanceToolStripButton.Visible = False
        End If

        RefreshData()

        AddColumn(GridView1)

        ' A saved layout file for this type is restored when present; otherwise DefaultHideColumn
        ' runs instead.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        ' After the layout, the list view and toolbar settings are applied, then RenameColumn
        ' gives unformatted numeric columns the currency format. It runs after the restore, so a
        ' format saved in the layout is kept.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        RenameColumn(GridView1)
        BISGlobalFunction.setDefaultGridview(GridView1)
        IsFormLoad = False
        ' Without the other module, the purchase history menu item is hidden and five cost columns
        ' are removed from the view. This happens after the layout restore, so they stay out even
        ' when the saved layout contains them.
        If Not GlobalModule.SQL.HasOtherModule(OtherModuleItemTypes.TampilkanModalPadaProduk) Then
            HistoryBeliToolStripMenuItem.Visible = False
            _IsHideModal = True
            GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.LastPurchasePrice))
            GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.LastFIFOPrice))
            GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.AVGPrice))
            GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.FIFOPrice))
            GridView1.Columns.Remove(GridView1.Columns.ColumnByFieldName(DbColumns.TotalValue))
        Else
            _IsHideModal = False
        End If
    End Sub
    ''' <summary>
    ''' Forwards the checkbox state to SelectAll, which selects or clears every row through
    ''' MainForm.
    ''' </summary>
    Private Sub SelectAllCheckBox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckBox.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' Opens the edit form for each selected data row and unselects each row after its form is
    ''' opened, so a repeated call only touches rows still selected.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim row As Integer
        For Each row In GridView1.GetSelectedRows
            ' Group rows hold no product, so they are skipped here and in every other selection
            ' loop.
            If GridView1.IsGroupRow(row) Then
                Continue For
            End If
            Dim obj As Object = GridView1.GetRow(row)

            BISGlobalFunction.EditProductForm(obj)
            GridView1.UnselectRow(row)
        Next
    End Sub

    ''' <summary>
    ''' Deletes the chosen products after checking rights against the module for this type, not
    ''' thisModule: non-inventory and service pages check their own modules. Rows are converted to
    ''' Product objects and sent together to DeleteProductWithSP; the grid is requeried only when
    ''' that call reports success.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim ModuleTypes As ZENTAVIO.AlriVio.Query.ModuleItemTypes = thisModule

        If _Types = ProductTypes.NonInventory Then
            ModuleTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.NonInventory
        ElseIf _Types = ProductTypes.Services Then
            ModuleTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.Jasa
        End If

        ' Lacking the module and lacking delete rights both end with the same no-access message.
        If Not GlobalModule.SQL.HasModule(ModuleTypes) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GlobalModule.SQL.CanDelete(ModuleTypes) = Query.AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        ' An empty grid returns before any prompt. The confirmation is asked when rows are
        ' selected or a row is focused, and answering No ends the call.
        If GridView1.DataRowCount = 0 Then Exit Sub
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow Is Nothing = False Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim success As Boolean = False
        Dim row As Integer
        Dim list As New List(Of Object)
        ' From the Delete key, the selected rows are used, or the focused row when none is
        ' selected. From the toolbar button only selected rows are collected.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each row In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(row) Then
                        Continue For
                    End If
                    list.Add(GridView1.GetRow(row))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then list.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each row In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(row) Then
                    Continue For
                End If
                list.Add(GridView1.GetRow(row))
            Next
        End If
        Dim listObj As New List(Of ZENTAVIO.Product)
        ' Rows may be DataRowView, DataRow or Product objects depending on the grid's data source,
        ' so each is converted to a Product before deletion.
        For Each obj In list
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            Dim objTemp As ZENTAVIO.Product = Nothing
            If TypeOf obj Is DataRowView Then
                objTemp = LinQDataset.DataRowToObject(Of ZENTAVIO.Product)(DirectCast(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                objTemp = LinQDataset.DataRowToObject(Of ZENTAVIO.Product)(obj)
            Else
                objTemp = obj
            End If

            listObj.Add(objTemp)

        Next
        ' Nothing is sent to DeleteProductWithSP when no rows were collected, and success then
        ' stays False so no refresh follows.
        If Not listObj Is Nothing AndAlso listObj.Count > 0 Then
            If GlobalModule.SQL.DeleteProductWithSP(listObj, Nothing, True) Then success = True
        End If
        ' The status is set to ready whether or not IsInitializing is set, and whether or not
        ' anything was deleted.
        GlobalModule.SetStatusReady()
        If success Then RefreshData()
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, filtering waits for Enter; otherwise the TextChanged handler
    ''' below filters on every change of text. Both handlers read the same setting, so only one of
    ''' them acts.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Passes the page's type so the new product form opens for the same product type.
    ''' </summary>
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewProduct(_Types)
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    ''' <summary>
    ''' This and the other context menu handlers act on ProductHis, the row last right-clicked, and
    ''' each does nothing while no product has been captured.
    ''' </summary>
    Private Sub GudangToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GudangToolStripMenuItem.Click
        If ProductHis IsNot Nothing Then
            BISGlobalFunction.DataProductByWarehouse(ProductHis)
        End If
    End Sub

    Private Sub NoSerialToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NoSerialToolStripMenuItem.Click
        If ProductHis IsNot Nothing Then
            BISGlobalFunction.DataProductByNoSerial(ProductHis)
        End If
    End Sub

    Private Sub HistoryJualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryJualToolStripMenuItem.Click
        If ProductHis IsNot Nothing Then
            BISGlobalFunction.DataProductHistoryJual(ProductHis)
        End If
    End Sub

    Private Sub HistoryBeliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryBeliToolStripMenuItem.Click
        If ProductHis IsNot Nothing Then
            BISGlobalFunction.DataProductHistoryBeli(ProductHis)
        End If
    End Sub

    ''' <summary>
    ''' Chooses the history view by the costing method: the average view for Averrage, the FIFO view
    ''' for both FirstFirstIn and LastFirstIn. Any other method opens nothing.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If ProductHis IsNot Nothing Then
            If GlobalModule.SQL.COGSMethode = Query.EnumCOGSMethod.Averrage Then
                BISGlobalFunction.DataProductHistory(ProductHis)
            ElseIf GlobalModule.SQL.COGSMethode = Query.EnumCOGSMethod.FirstFirstIn Or GlobalModule.SQL.COGSMethode = Query.EnumCOGSMethod.LastFirstIn Then
                BISGlobalFunction.DataProductHistoryFifo(ProductHis)
            End If

        End If
    End Sub
    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' Each product type opens the import form in its own status (inventory, non-inventory, service). After
    ''' OK the global refresh for the type runs rather than this form's RefreshData. The form is
    ''' disposed explicitly because a form shown with ShowDialog is not disposed on close.
    ''' </summary>
    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        Dim form As New ImportForm
        If _Types = ProductTypes.Inventory Then
            form.Status = ImportForm.StatusForm.InventoryProduct
        ElseIf _Types = ProductTypes.NonInventory Then
            form.Status = ImportForm.StatusForm.NonInventory
        ElseIf _Types = ProductTypes.Services Then
            form.Status = ImportForm.StatusForm.Jasa
        End If
        ' Only an OK result triggers the type's global refresh; a cancelled import leaves the list
        ' as it is.
        If form.ShowDialog = Windows.Forms.DialogResult.OK Then
            If _Types = ProductTypes.Inventory Then
                BISGlobalFunction.RefreshInventoryProduct()
            ElseIf _Types = ProductTypes.NonInventory Then
                BISGlobalFunction.RefreshNonInventoryProduct()
            ElseIf _Types = ProductTypes.Services Then
                BISGlobalFunction.RefreshServiceProduct()
            End If
        End If
        form.Dispose()
    End Sub

    Private Sub HistoryBelumDiterimaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryBelumDiterimaToolStripMenuItem.Click
        If ProductHis IsNot Nothing Then
            BISGlobalFunction.DataUnReceivedItems(ProductHis)
        End If
    End Sub

    Private Sub HistoryBelumDikirimToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryBelumDikirimToolStripMenuItem.Click
        If ProductHis IsNot Nothing Then
            BISGlobalFunction.DataUnshipingItems(ProductHis)
        End If
    End Sub
    ''' <summary>
    ''' Checks the selected rows against the stock card report without changing data. Names of
    ''' products whose last reported QtyLeft differs from their Qty are appended to stok.txt, and
    ''' names whose warehouse item quantities sum to something else go to warestok.txt. The three
    ''' files are deleted first so each run starts empty; the paths are relative to the process's
    ''' current directory.
    ''' </summary>
    Private Sub BalanceToolStripButton_Click(sender As Object, e As EventArgs) Handles BalanceToolStripButton.Click
        If My.Computer.FileSystem.FileExists("stok.txt") Then My.Computer.FileSystem.DeleteFile("stok.txt")
        If My.Computer.FileSystem.FileExists("warestok.txt") Then My.Computer.FileSystem.DeleteFile("warestok.txt")
        If My.Computer.FileSystem.FileExists("sal.txt") Then My.Computer.FileSystem.DeleteFile("sal.txt")
        ' Each selected non-group row is converted to a Product from whichever row type the grid
        ' holds, the same three cases as elsewhere.
        For Each rowIndex In Me.GridView1.GetSelectedRows
            If Me.GridView1.IsGroupRow(rowIndex) Then Continue For
            Dim row As Object = Me.GridView1.GetRow(rowIndex)
            Dim obj As ZENTAVIO.Product = Nothing

            If TypeOf row Is ZENTAVIO.Product Then
                obj = CType(row, ZENTAVIO.Product)
            ElseIf TypeOf row Is DataRowView Then
                obj = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.Product)(TryCast(row, DataRowView).Row)
            ElseIf TypeOf row Is DataRow Then
                obj = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.Product)(TryCast(row, DataRow))
            End If
            Dim listp As New List(Of ZENTAVIO.Product)
            listp.Add(obj)
            ' The report is built for a one-item list, and its last row is taken as the product's
            ' current balance. Example: if that row has QtyLeft 12 and the product's Qty is 10,
            ' the product name is written to stok.txt.
            Dim dt As DataTable = GlobalModule.SQL.CreateKartuStokAverageReport(Nothing, Nothing, listp)
            Dim stok As Decimal
            ' A product whose report has no rows is not checked at all and writes to neither file.
            If dt.Rows.Count > 0 Then
                stok = dt.Rows(dt.Rows.Count - 1).Item(DbColumns.QtyLeft)
                If Not stok = obj.Qty Then
                    My.Computer.FileSystem.WriteAllText("stok.txt", obj.ProductName + vbCrLf, True)
                End If
                ' SelectRecord is asked for the SUM of Qty over the warehouse item rows with this
                ' ProductNo. Example: items of 5 and 4 give 9, which against a balance of 12
                ' writes the name to warestok.txt.
                Dim Sumstok As Double = GlobalModule.SQL.SelectRecord("SUM", ZENTAVIO.AlriVio.DbTable.WarehouseItem, ZENTAVIO.AlriVio.DbColumns.Qty, ZENTAVIO.AlriVio.DbColumns.ProductNo, obj.ProductNo)
                If Not Sumstok = stok Then
                    My.Computer.FileSystem.WriteAllText("warestok.txt", obj.ProductName + vbCrLf, True)
                End If
            End If

            ' Each checked row is unselected, so the rows still selected afterwards are those not
            ' yet processed.
            Me.GridView1.UnselectRow(rowIndex)
        Next
    End Sub

    Private Sub ColumnVisibilityToolStripButton_Click(sender As Object, e As EventArgs) Handles ColumnVisibilityToolStripButton.Click

    End Sub

    ''' <summary>
    ''' Enter in the category combo forces a requery even when the selection has not changed.
    ''' </summary>
    Private Sub CategoryMultiColumnComboBox_KeyUp(sender As Object, e As KeyEventArgs) Handles CategoryMultiColumnComboBox.KeyUp
        If e.KeyCode = Keys.Return Then
            RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Selection changes requery, except while Load is binding the combo.
    ''' </summary>
    Private Sub CategoryMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CategoryMultiColumnComboBox.SelectedIndexChanged
        If IsFormLoad Then Exit Sub
        RefreshData()
    End Sub

    ''' <summary>
    ''' One handler serves all three radio buttons and acts only for the button that became checked,
    ''' so switching options causes one refresh instead of a second one for the button that was
    ''' cleared.
    ''' </summary>
    Private Sub AllRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles NonSuspendRadioButton.CheckedChanged, SuspendRadioButton.CheckedChanged, AllRadioButton.CheckedChanged
        Dim rd As RadioButton = CType(sender, RadioButton)
        If rd.Checked Then
            If Not IsFormLoad Then RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' A right click on the balance button, after confirmation, applies the corrections that the
    ''' left click only lists. For each selected product the last stock card row gives the balance:
    ''' the product's Qty is set to it, a warehouse difference is put on one warehouse item, and
    ''' AVGPrice and TotalValue are reset from the last COGS when TotalValue does not equal QtyLeft
    ''' times COGS.
    ''' </summary>
    Private Sub BalanceToolStripButton_MouseUp(sender As Object, e As MouseEventArgs) Handles BalanceToolStripButton.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If MsgBox("Are You Sure?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.Yes Then
                GlobalModule.SetStatusLoading()
                For Each rowIndex In Me.GridView1.GetSelectedRows
                    If Me.GridView1.IsGroupRow(rowIndex) Then Continue For
                    Dim row As Object = Me.GridView1.GetRow(rowIndex)
                    Dim obj As ZENTAVIO.Product = Nothing

                    If TypeOf row Is ZENTAVIO.Product Then
                        obj = CType(row, ZENTAVIO.Product)
                    ElseIf TypeOf row Is DataRowView Then
                        obj = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.Product)(TryCast(row, DataRowView).Row)
                    ElseIf TypeOf row Is DataRow Then
                        obj = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.Product)(TryCast(row, DataRow))
                    End If
                    Dim listp As New List(Of ZENTAVIO.Product)
                    listp.Add(obj)
                    Dim dt As DataTable = GlobalModule.SQL.CreateKartuStokAverageReport(Nothing, Nothing, listp)
                    Dim stok As Decimal
                    If dt.Rows.Count > 0 Then
                        stok = dt.Rows(dt.Rows.Count - 1).Item(DbColumns.QtyLeft)
                        ' Example: balance 12 and stored Qty 10, so the product is read again by
                        ' ProductNo, its Qty set to 12 and saved.
                        If Not stok = obj.Qty Then
                            Dim objNew As ZENTAVIO.Product = GlobalModule.SQL.SelectObject(Of ZENTAVIO.Product)(DbColumns.ProductNo, obj.ProductNo, "")
                            objNew.Qty = stok
                            GlobalModule.SQL.Update(objNew)
                        End If

                        Dim Sumstok As Double = GlobalModule.SQL.SelectRecord("SUM", ZENTAVIO.AlriVio.DbTable.WarehouseItem, ZENTAVIO.AlriVio.DbColumns.Qty, ZENTAVIO.AlriVio.DbColumns.ProductNo, obj.ProductNo)
                        If Not Sumstok = stok Then
                            ' The difference is added to the warehouse item for the literal
                            ' warehouse key "W0001", so the items sum to the balance while items in
                            ' other warehouses keep their own quantities.
                            Dim objNew As ZENTAVIO.WarehouseItem = GlobalModule.SQL.SelectTable(Of ZENTAVIO.WarehouseItem)(DbColumns.ProductNo, DbColumns.WarehouseNo, obj.ProductNo, "W0001", "")
                            ' Example: balance 12 with warehouse items summing to 9, so that
                            ' item's Qty rises by 3 and the items then sum to 12.
                            objNew.Qty += stok - CDec(Sumstok)
                            GlobalModule.SQL.Update(objNew)
                        End If

                        ' The expected value is the last row's QtyLeft times its COGS. Example:
                        ' QtyLeft 12 and COGS 1500 give 18000; if TotalValue differs, AVGPrice
                        ' becomes 1500 and TotalValue 1500 × 12 = 18000. The product is read again
                        ' after the Qty update above, and a negative Qty gives TotalValue 0.
                        If Not obj.TotalValue = CDec(dt.Rows(dt.Rows.Count - 1).Item(DbColumns.QtyLeft)) * CDec(dt.Rows(dt.Rows.Count - 1).Item(DbColumns.COGS)) Then
                            Dim objNew As ZENTAVIO.Product = GlobalModule.SQL.SelectObject(Of ZENTAVIO.Product)(DbColumns.ProductNo, obj.ProductNo, "")
                            objNew.AVGPrice = dt.Rows(dt.Rows.Count - 1).Item(DbColumns.COGS)
                            If objNew.Qty < 0 Then
                                objNew.TotalValue = 0
                            Else
                                objNew.TotalValue = objNew.AVGPrice * stok
                            End If
                            GlobalModule.SQL.Update(objNew)
                        End If
                    End If
                    ' Unselected after its corrections, so a rerun skips rows already balanced.
                    Me.GridView1.UnselectRow(rowIndex)
                Next
                GlobalModule.SetStatusReady()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the current column layout to this type's layout file.
    ''' </summary>
    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every click goes to both handlers; each checks the button itself, so a left double click
    ''' opens the edit form and a right click shows the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    ''' <summary>
    ''' The Delete key calls DeleteObject with IsFromKeyPress set, so the focused row counts when
    ''' nothing is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub
#Region "CustomDraw"
    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        CustomDrawCell(sender, e)
    End Sub
#End Region

    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Builds a column menu item whose handler is chosen by caption: the three freeze captions map
    ''' to their freeze handlers and any other caption to RenameHeader. The column is kept in Tag,
    ''' which the handler reads back when the item is clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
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
    ''' The freeze and unfreeze handlers ignore senders that are not DXMenuItem; otherwise they take
    ''' the column from Tag, as set by CreateDXMenuItem, and pass it with GridView1 to the matching
    ''' BISGlobalFunction call.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            column = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            column = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            column = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, column)
        End If
    End Sub

    ''' <summary>
    ''' Indents the ID and name text by three spaces per LevelNo, so deeper levels appear further
    ''' right. Example: LevelNo 2 puts six spaces before the ID. Only data rows are drawn this way,
    ''' since group rows have negative handles; other columns keep their text.
    ''' </summary>
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
        If e.RowHandle >= 0 Then
            Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
            ' The row is converted to a Product from DataRow, DataRowView or the object itself,
            ' matching the possible data source shapes.
            Dim row As Object = view.GetRow(e.RowHandle)
            If row IsNot Nothing Then
                Dim obj As ZENTAVIO.Product
                If TypeOf row Is DataRow Then
                    obj = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.Product)(CType(row, DataRow))
                ElseIf TypeOf row Is DataRowView Then
                    obj = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.Product)(CType(row, DataRowView).Row)
                Else
                    obj = CType(row, ZENTAVIO.Product)
                End If
                If e.Column.FieldName = DbColumns.ProductID Then e.DisplayText = Space(obj.LevelNo * 3) & obj.ProductID
                If e.Column.FieldName = DbColumns.ProductName Then e.DisplayText = Space(obj.LevelNo * 3) & obj.ProductName
            End If
        End If
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' The format item calls FormatColumn, which reads the column back from Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Adds entries only to column header menus, and only when the menu belongs to a column:
    ''' rename, change type, add column, remove for unbound expression columns, format for some
    ''' types, and freeze or unfreeze.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
                Dim changeTypeItem As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                changeTypeItem.Tag = menu.Column
                menu.Items.Add(changeTypeItem)
                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ' The format item is offered for DateTime, Integer, Decimal and Byte columns, the
                ' same types FormatColumn maps to a format type.
                If menu.Column.ColumnType = GetType(DateTime) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If
                ' A column fixed left or right gets only the unfreeze item; an unfixed column gets
                ' both freeze choices.
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After ChangeColumnTypeFunc changes the column, the page requeries so the grid is rebound.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column held in the menu item's Tag from GridView1; a Tag holding no column is
    ''' ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        Dim column As DevExpress.XtraGrid.Columns.GridColumn
        Dim menuItem As DevExpress.Utils.Menu.DXMenuItem
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            menuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            column = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If column IsNot Nothing Then GridView1.Columns.Remove(column)
        End If
    End Sub

    ''' <summary>
    ''' The remove item's handler is RemoveField, and the column travels in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' The add column item passes its Tag column to BISGlobalFunction.AddUnboundColumn when
    ''' clicked.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column
        Return item
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            column = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    ''' <summary>
    ''' Asks FormatColumnResult for a format string and applies it with a format type taken from the
    ''' column's data type: DateTime gives DateTime, Integer, Decimal or Byte give Numeric, any
    ''' other type None. Example: a Decimal column with a chosen string gets FormatType Numeric and
    ''' that string.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        Dim columnFormat As DevExpress.Utils.FormatType
        Dim column As DevExpress.XtraGrid.Columns.GridColumn
        Dim menuItem As DevExpress.Utils.Menu.DXMenuItem
        Dim formatText As String
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            menuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            column = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            formatText = BISGlobalFunction.FormatColumnResult(column)
            columnFormat = DevExpress.Utils.FormatType.None
            If column.ColumnType = GetType(DateTime) Then
                columnFormat = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType = GetType(Integer) Or column.ColumnType = GetType(Decimal) Or column.ColumnType = GetType(Byte) Then
                columnFormat = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = columnFormat
            column.DisplayFormat.FormatString = formatText
            ' The string is also set through the lookup by FieldName in GridView1, which reaches
            ' the grid's column even if the Tag held a different column object.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = formatText
        End If
    End Sub

    ''' <summary>
    ''' Prints the grid, passing whether it allows multiple selection, as Save does.
    ''' </summary>
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Gives the currency format to price, quantity and warehouse columns that have no display
    ''' format yet; a column already carrying a format, from a restored layout or the Format menu,
    ''' is left alone. Columns missing from the grid are skipped, since the lookup by field name
    ''' then yields Nothing.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.SalesPrice) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel2) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel2).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel2).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel2).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel3) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel3).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel3).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel3).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel4) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel4).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel4).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel4).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel5) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel5).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel5).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel5).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel6) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel6).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel6).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel6).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel7) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel7).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel7).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel7).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel8) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel8).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel8).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel8).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel9) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel9).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel9).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel9).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.SalesPriceLevel10) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPriceLevel10).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPriceLevel10).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPriceLevel10).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        ' Inventory pages format the cost and quantity columns; non-inventory and service pages
        ' format a short list, services adding Maxticket. The sales price levels above and QtyLeft
        ' below apply to every type.
        If _Types = ProductTypes.Inventory Then
            If grid.Columns(DbColumns.EstimatedDay) IsNot Nothing Then
                If grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.ActiveDays) IsNot Nothing Then
                If grid.Columns(DbColumns.ActiveDays).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.ActiveDays).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.ActiveDays).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.TotalValue) IsNot Nothing Then
                If grid.Columns(DbColumns.TotalValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.TotalValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.TotalValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.AVGPrice) IsNot Nothing Then
                If grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.LastPurchasePrice) IsNot Nothing Then
                If grid.Columns(DbColumns.LastPurchasePrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.LastPurchasePrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.LastPurchasePrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.LastSalesPrice) IsNot Nothing Then
                If grid.Columns(DbColumns.LastSalesPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.LastSalesPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.LastSalesPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.MinimumQty) IsNot Nothing Then
                If grid.Columns(DbColumns.MinimumQty).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.MinimumQty).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.MinimumQty).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.QtyInHand) IsNot Nothing Then
                If grid.Columns(DbColumns.QtyInHand).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.QtyInHand).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.QtyInHand).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.Qty) IsNot Nothing Then
                If grid.Columns(DbColumns.Qty).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.Qty).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.Qty).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.QtyRI) IsNot Nothing Then
                If grid.Columns(DbColumns.QtyRI).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.QtyRI).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.QtyRI).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.QtyDO) IsNot Nothing Then
                If grid.Columns(DbColumns.QtyDO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.QtyDO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.QtyDO).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.QtyTrf) IsNot Nothing Then
                If grid.Columns(DbColumns.QtyTrf).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.QtyTrf).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.QtyTrf).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.QtyShipped) IsNot Nothing Then
                If grid.Columns(DbColumns.QtyShipped).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.QtyShipped).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.QtyShipped).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.QtyReceived) IsNot Nothing Then
                If grid.Columns(DbColumns.QtyReceived).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.QtyReceived).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.QtyReceived).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.QtyPO) IsNot Nothing Then
                If grid.Columns(DbColumns.QtyPO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.QtyPO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.QtyPO).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.QtySO) IsNot Nothing Then
                If grid.Columns(DbColumns.QtySO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.QtySO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.QtySO).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
        ElseIf _Types = ProductTypes.NonInventory Then
            If grid.Columns(DbColumns.SalesPrice) IsNot Nothing Then
                If grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.AVGPrice) IsNot Nothing Then
                If grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.EstimatedDay) IsNot Nothing Then
                If grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
        ElseIf _Types = ProductTypes.Services Then
            If grid.Columns(DbColumns.SalesPrice) IsNot Nothing Then
                If grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.AVGPrice) IsNot Nothing Then
                If grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.AVGPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.EstimatedDay) IsNot Nothing Then
                If grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.EstimatedDay).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
            If grid.Columns(DbColumns.Maxticket) IsNot Nothing Then
                If grid.Columns(DbColumns.Maxticket).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                    grid.Columns(DbColumns.Maxticket).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    grid.Columns(DbColumns.Maxticket).DisplayFormat.FormatString = MySettings.CurrencyFormat
                End If
            End If
        End If
        If grid.Columns(DbColumns.QtyLeft) IsNot Nothing Then
            If grid.Columns(DbColumns.QtyLeft).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.QtyLeft).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.QtyLeft).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        ' Warehouse columns are looked up by warehouse name, so only a grid column whose field
        ' name equals a warehouse's name is formatted.
        If _ListWarehouse IsNot Nothing AndAlso _ListWarehouse.Count > 0 Then
            For Each wh As ZENTAVIO.Warehouse In _ListWarehouse
                If grid.Columns(wh.WarehouseName) IsNot Nothing Then
                    If grid.Columns(wh.WarehouseName).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                        grid.Columns(wh.WarehouseName).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                        grid.Columns(wh.WarehouseName).DisplayFormat.FormatString = MySettings.CurrencyFormat
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Asks RenameColumnResult for a new caption; a blank or whitespace-only answer leaves the
    ''' caption unchanged. The caption is set on the tagged column and on the one found by
    ''' FieldName.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        Dim column As DevExpress.XtraGrid.Columns.GridColumn
        Dim menuItem As DevExpress.Utils.Menu.DXMenuItem
        Dim newCaption As String
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            menuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            column = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            newCaption = BISGlobalFunction.RenameColumnResult(column)
            If newCaption.Trim <> "" Then
                column.Caption = newCaption
                GridView1.Columns(column.FieldName).Caption = newCaption
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only on a left-button click whose Clicks count is 2, and opens the edit form for the
    ''' focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditProductForm(obj)
            End If
        End If
    End Sub

    ''' <summary>
    ''' On a right click the focused row becomes ProductHis, and the context menu is shown at the
    ''' click point. The seven item visibilities follow the product's type: all shown for inventory,
    ''' all hidden for service and non-inventory. A product type matching none of these, or a
    ''' focused row that converts to Nothing, leaves the menu unshown.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        Dim focused As Object
        Dim dataRow As DataRow
        Dim dataRowView As DataRowView
        If e.Button = Windows.Forms.MouseButtons.Right Then
            focused = GridView1.GetFocusedRow
            If TypeOf focused Is DataRow Then
                dataRow = CType(focused, DataRow)
                ProductHis = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.Product)(dataRow)
            ElseIf TypeOf focused Is DataRowView Then
                dataRowView = CType(focused, DataRowView)
                ProductHis = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.Product)(dataRowView.Row)
            Else
                ProductHis = CType(focused, ZENTAVIO.Product)
            End If
            If ProductHis IsNot Nothing Then
                If ProductHis.ProductTypeNo = EnumProductType.Inventory Then
                    GudangToolStripMenuItem.Visible = True
                    NoSerialToolStripMenuItem.Visible = True
                    HistoryBelumDikirimToolStripMenuItem.Visible = True
                    HistoryBelumDiterimaToolStripMenuItem.Visible = True
                    ToolStripMenuItem1.Visible = True
                    HistoryBeliToolStripMenuItem.Visible = True
                    DaftarStokKombinasiToolStripMenuItem.Visible = True
                    ContextMenuStrip1.Show(GridControl1, e.Location)
                ElseIf ProductHis.ProductTypeNo = EnumProductType.Service Then
                    GudangToolStripMenuItem.Visible = False
                    NoSerialToolStripMenuItem.Visible = False
                    HistoryBelumDikirimToolStripMenuItem.Visible = False
                    HistoryBelumDiterimaToolStripMenuItem.Visible = False
                    ToolStripMenuItem1.Visible = False
                    HistoryBeliToolStripMenuItem.Visible = False
                    DaftarStokKombinasiToolStripMenuItem.Visible = False
                    ContextMenuStrip1.Show(GridControl1, e.Location)
                ElseIf ProductHis.ProductTypeNo = EnumProductType.NonInventory Then
                    GudangToolStripMenuItem.Visible = False
                    NoSerialToolStripMenuItem.Visible = False
                    HistoryBelumDikirimToolStripMenuItem.Visible = False
                    HistoryBelumDiterimaToolStripMenuItem.Visible = False
                    ToolStripMenuItem1.Visible = False
                    HistoryBeliToolStripMenuItem.Visible = False
                    DaftarStokKombinasiToolStripMenuItem.Visible = False
                    ContextMenuStrip1.Show(GridControl1, e.Location)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Styles each data row from its product: bold when TotalChild is above zero, regular
    ''' otherwise. For inventory products the back colour becomes MySettings.Color when Qty is at or
    ''' below MinimumQty. Example: Qty 5 with MinimumQty 5 is highlighted, Qty 6 is not;
    ''' non-inventory rows keep their colour.
    ''' </summary>
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
        If e.RowHandle >= 0 Then
            Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
            Dim row As Object = view.GetRow(e.RowHandle)
            If row IsNot Nothing Then
                Dim obj As ZENTAVIO.Product
                If TypeOf row Is DataRow Then
                    obj = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.Product)(CType(row, DataRow))
                ElseIf TypeOf row Is DataRowView Then
                    obj = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.Product)(CType(row, DataRowView).Row)
                Else
                    obj = CType(row, ZENTAVIO.Product)
                End If
                If obj.TotalChild > 0 Then
                    e.Appearance.Font = CellFont(e.Appearance.Font, System.Drawing.FontStyle.Bold)
                ElseIf obj.TotalChild = 0 AndAlso obj.ParentProductNo Is Nothing Then
                    e.Appearance.Font = CellFont(e.Appearance.Font, System.Drawing.FontStyle.Regular)
                Else
                    e.Appearance.Font = CellFont(e.Appearance.Font, System.Drawing.FontStyle.Regular)
                End If
                If obj.ProductTypeNo = EnumProductType.Inventory Then
                    If obj.Qty <= obj.MinimumQty Then
                        e.Appearance.BackColor = MySettings.Color
                    Else
                        e.Appearance.BackColor = GridView1.Appearance.Row.BackColor
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the current layout to this type's file, which Load restores on the next open.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' Selects or clears all rows according to the checkbox.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckBox.Checked, GridView1)
    End Sub

#Region "MyRegion"
    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        RowStyle(sender, e)
    End Sub
#End Region

    ''' <summary>
    ''' Passes key presses to SelectCellBySpace, wired from the grid's KeyDown.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

#Region "MyRegion"

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
    Private Sub DaftarStokKombinasiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaftarStokKombinasiToolStripMenuItem.Click
        If ProductHis IsNot Nothing Then
            BISGlobalFunction.DataProductKombinasiByWarehouse(ProductHis)
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, recalculates COGS for each selected product in its own transaction. A
    ''' product that throws is rolled back and the loop stops with the error message; products
    ''' handled before it stay committed and unselected, so the rows still selected are the failed
    ''' one and those not reached. The closing message and RefreshData run only when every row
    ''' finished.
    ''' </summary>
    Private Sub CalculateCOGSToolStripButton_Click(sender As Object, e As EventArgs) Handles CalculateCOGSToolStripButton.Click
        If MsgBox("Are You Sure?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.Yes Then
            Dim listData As New List(Of Object)
            For Each rowIndex In Me.GridView1.GetSelectedRows
                If Me.GridView1.IsGroupRow(rowIndex) Then Continue For
                Dim obj As Object = Nothing
                obj = Me.GridView1.GetRow(rowIndex)
                If Not obj Is Nothing Then
                    If Not IsInitializing Then GlobalModule.SetStatusLoading()
                    SQL.BeginTransaction()
                    Try
                        Dim Item As ZENTAVIO.Product = Nothing
                        If TypeOf obj Is DataRowView Then
                            Item = LinQDataset.DataRowToObject(Of ZENTAVIO.Product)(DirectCast(obj, DataRowView).Row)
                        ElseIf TypeOf obj Is DataRow Then
                            Item = LinQDataset.DataRowToObject(Of ZENTAVIO.Product)(obj)
                        Else
                            Item = obj
                        End If
                        ' CalculateCOGS runs inside the transaction opened just above, so a
                        ' failure in it is undone by the rollback below.
                        BISGlobalFunction.CalculateCOGS(Item, Nothing, Nothing)
                        If Not IsInitializing Then GlobalModule.SetStatusReady()
                        SQL.Commit()
                        ' Unselected only after commit, so a committed row is never recalculated
                        ' by a rerun over the remaining selection.
                        Me.GridView1.UnselectRow(rowIndex)
                    Catch ex As Exception
                        SQL.RollBack()
                        If Not IsInitializing Then GlobalModule.SetStatusReady()
                        MsgBox(ex.Message)
                        Exit Sub
                    End Try


                End If

            Next

            MsgBox("Selesai")
            RefreshData()
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Opens the change log for the product last right-clicked.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If ProductHis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(ProductHis)
        End If
    End Sub
End Class
