' Shows the stock-movement history of a single product in a grid tab and opens the source document
' for a row on double-click. RefreshData loads rows for the current product, optionally limited to
' a date range, and prepends a carried-forward balance row taken from the last movement before
' that range. It then runs Filter with the _Refreshing flag set, so Filter applies the
' quick-filter text and updates the status bar without reloading again. Load, the date controls
' and the filter box all funnel into RefreshData or Filter, so changing any of them re-queries or
' re-filters the grid.
Imports ZENTAVIO.AlriVio
Public Class ItemHistoryFIFOTabPage
    Implements TabPageInterface
    Private _Product As ZENTAVIO.Product
    ''' <summary>
    ''' Starts as FIFO. The property below only stores and returns it.
    ''' </summary>
    Private _Type As FormType = FormType.FIFO
    ''' <summary>
    ''' Set only while RefreshData calls Filter, so Filter does not call RefreshData back and loop.
    ''' </summary>
    Private _Refreshing As Boolean
    Enum FormType As Byte
        FIFO
        Lifo
    End Enum
    Public Property FormTypes() As FormType
        Get
            Return _Type
        End Get
        Set(ByVal value As FormType)
            _Type = value
        End Set
    End Property
    ''' <summary>
    ''' The setter builds the tab caption from the product's name, so the value must not be Nothing.
    ''' It does not reload the grid; RefreshData reads the new product on its next call.
    ''' </summary>
    Public Property Product() As ZENTAVIO.Product
        Get
            Return _Product
        End Get
        Set(ByVal value As ZENTAVIO.Product)
            _Product = value
            Me.Text = "Item History " & _Product.ProductName
        End Set
    End Property

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Does nothing until the grid has a window handle. Load sets the From date before the tab
        ' is shown, which fires FromDateTimePicker_ValueChanged, and that early call is skipped
        ' here.
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            ' With auto-population off, the grid shows only the columns added by AddColumn or
            ' restored from the saved layout, not every column the query returns.
            GridView1.OptionsBehavior.AutoPopulateColumns = False
            If Not _Product Is Nothing Then
                ' Single quotes are doubled because the product number is placed inside quoted SQL
                ' literals below. For example, AB'1 becomes AB''1.
                Dim ProductNoValue As String = Replace(_Product.ProductNo, "'", "''")
                If DateCheckBox.Checked Then
                    ' The raw query text is fetched so it can be rewritten to return one row and
                    ' reused for the earlier-balance lookup below.
                    Dim XMLQuery As String = SQL.GetXMLQuery(EnumSelectInheritType.FifoHistory, False, Nothing)
                    Dim SelectIndex As Integer = XMLQuery.IndexOf("Select * from #temp_table")
                    ' Adding 7 moves past "Select " so the query now begins "Select  TOP 1 * from
                    ' #temp_table". Only the newest matching row comes back.
                    Dim XmlWithReplacementSelect As String = XMLQuery.Insert(SelectIndex + 7, " TOP 1 ")
                    ' Both date bounds are inclusive and formatted yyyy-MM-dd. Rows are sorted
                    ' ascending by date, then order number, then line number, so the grid reads in
                    ' movement order.
                    Dim Data As DataTable = SQL.SelectInherit(EnumSelectInheritType.FifoHistory, " WHERE " & DbTable.Product & "." & DbColumns.ProductNo & "='" & ProductNoValue & "' AND " & DbColumns.RefDate & ">='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.RefDate & "<='" & ToDateTimePicker.Value.ToString("yyyy-MM-dd") & "' Order By " & DbColumns.RefDate & "," & DbColumns.OrderNo & "," & DbColumns.No, False)
                    ' Uses the same product condition, but only rows strictly before the From
                    ' date, in descending order. With TOP 1 this gives the most recent movement
                    ' before the range, which serves as the opening balance.
                    Dim LastDataTable As DataTable = SQL.Fill(CommandType.Text, XmlWithReplacementSelect & " WHERE " & DbTable.Product & "." & DbColumns.ProductNo & "='" & ProductNoValue & "' AND " & DbColumns.RefDate & "<'" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' Order By " & DbColumns.RefDate & " desc," & DbColumns.OrderNo & " desc," & DbColumns.No & " desc", Nothing, True)
                    ' If nothing happened before the range, no opening row is added and the grid
                    ' starts with the first in-range movement.
                    If LastDataTable.Rows.Count > 0 Then
                        Dim NewRow1 As DataRow = Data.NewRow

                        ' The label uses the day before the From date. For example, a From date of
                        ' the 1st of a month gives the last day of the previous month.
                        NewRow1(DbColumns.SourceName) = "Per Tanggal " & FromDateTimePicker.Value.AddDays(-1).ToString(MySettings.DateFormat)
                        NewRow1(DbColumns.QtyLeft) = LastDataTable.Rows(0)(DbColumns.QtyLeft)
                        NewRow1(DbColumns.RefDate) = LastDataTable.Rows(0)(DbColumns.RefDate)
                        NewRow1(DbColumns.FIFONo) = LastDataTable.Rows(0)(DbColumns.FIFONo)
                        NewRow1(DbColumns.ProductNo) = LastDataTable.Rows(0)(DbColumns.ProductNo)
                        NewRow1(DbColumns.ProductID) = LastDataTable.Rows(0)(DbColumns.ProductID)
                        NewRow1(DbColumns.ProductName) = LastDataTable.Rows(0)(DbColumns.ProductName)
                        NewRow1(DbColumns.OrderNo) = LastDataTable.Rows(0)(DbColumns.OrderNo)
                        NewRow1(DbColumns.SourceNo) = LastDataTable.Rows(0)(DbColumns.SourceNo)
                        ' When the earlier row has an outgoing quantity, the remaining quantity is
                        ' replaced by that row's TotalQty.
                        If Not (IsDBNull(LastDataTable.Rows(0)(DbColumns.QtyOut))) Then
                            NewRow1(DbColumns.QtyLeft) = LastDataTable.Rows(0)(DbColumns.TotalQty)
                        End If
                        NewRow1(DbColumns.TotalQty) = LastDataTable.Rows(0)(DbColumns.TotalQty)
                        NewRow1(DbColumns.TotalValue) = LastDataTable.Rows(0)(DbColumns.TotalValue)
                        ' RefNo and SourceNo are copied from the earlier row. Double-clicking the
                        ' opening row therefore opens that earlier document through
                        ' EdiItemHistory.
                        NewRow1(DbColumns.RefNo) = LastDataTable.Rows(0)(DbColumns.RefNo)
                        ' Left empty so the invoice column shows nothing for the synthetic row.
                        NewRow1(DbColumns.RefID) = ""

                        ' Inserted at index 0 so the carried-forward balance appears above the
                        ' in-range movements.
                        Data.Rows.InsertAt(NewRow1, 0)
                    End If
                    GridControl1.DataSource = Data
                Else
                    ' Without the date filter, the full history of the product is loaded with the
                    ' same ordering and no opening row.
                    GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.FifoHistory, " WHERE " & DbTable.Product & "." & DbColumns.ProductNo & "='" & ProductNoValue & "' Order By " & DbColumns.RefDate & "," & DbColumns.OrderNo & "," & DbColumns.No, False)
                End If

                _Refreshing = True
                Filter()
                _Refreshing = False
            End If
            ' The ready status is skipped during initialization, matching the loading status
            ' above.
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub
    Public Sub Filter() Implements TabPageInterface.Filter
        ' Reloads first only when the setting asks for it and the call did not come from
        ' RefreshData.
        If MySettings.RefreshWhenQuickFilter AndAlso Not _Refreshing Then RefreshData()
        ' The quick filter runs on the text after any reload, so the count written by SetInfo
        ' reflects the filtered rows.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the rows the view currently shows, so filtered-out rows are
        ' excluded.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

    End Sub
    ''' <summary>
    ''' Disposes the page when it closes.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub
    ''' <summary>
    ''' Focus and activation both refresh the shared status bar, which other tabs may have changed.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    Private Sub MembersTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults the range start to the first day of the current month. Assigning it raises
        ' ValueChanged, but that reload is skipped because the grid handle does not exist yet.
        FromDateTimePicker.Value = New Date(Today.Year, Today.Month, 1)
        SetFormIcon(Me)
        SetButtonBackColor()
        ' Data is loaded before the columns are added. The columns bind by field name, so they
        ' pick up the already-set data source.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout, if present, overrides the default column setup. RenameColumn still runs
        ' afterwards to reapply the display formats.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        GridView1.OptionsBehavior.Editable = False
        GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
    End Sub
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' In enter-to-search mode only the Enter key filters. Otherwise TextChanged below filters
        ' on every edit.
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
    ''' The pickers are enabled only while the date filter is on, and toggling it reloads the data
    ''' with or without the range.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    ''' <summary>
    ''' Every change to either date re-queries the database, not just the grid filter.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub ToDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles ToDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
        ' Adds nine columns in a fixed order, positions 1 to 9. Each column's Name matches its
        ' FieldName, so lookups such as Columns(FieldName) find them.
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, .Caption = "No", .FieldName = DbColumns.FIFONo, .Name = DbColumns.FIFONo})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, .Caption = "Tanggal", .FieldName = DbColumns.RefDate, .Name = DbColumns.RefDate})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, .Caption = "Keterangan", .FieldName = DbColumns.SourceName, .Name = DbColumns.SourceName})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, .Caption = "No Invoice", .FieldName = DbColumns.RefID, .Name = DbColumns.RefID})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 5, .Caption = "Harga / Unit", .FieldName = DbColumns.BasePrice, .Name = DbColumns.BasePrice})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 6, .Caption = "Qty In", .FieldName = DbColumns.QtyIn, .Name = DbColumns.QtyIn})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 7, .Caption = "Qty Out", .FieldName = DbColumns.QtyOut, .Name = DbColumns.QtyOut})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 8, .Caption = "Sisa", .FieldName = DbColumns.TotalQty, .Name = DbColumns.TotalQty})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 9, .Caption = "Saldo Akhir", .FieldName = DbColumns.TotalValue, .Name = DbColumns.TotalValue})
    End Sub

    ''' <summary>
    ''' Returns Nothing, so callers get no item from this page.
    ''' </summary>
    Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function

    Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub

    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    ''' <summary>
    ''' The column travels in the menu item's Tag, and FormatColumn reads it back when the item is
    ''' clicked.
    ''' </summary>
    Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim mnuFormat As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        mnuFormat.Tag = Column
        Return mnuFormat
    End Function

    ''' <summary>
    ''' The format type is chosen from the column's data type. Dates get DateTime; Integer, Decimal
    ''' and Byte get Numeric; any other type gets None. The string returned by FormatColumnResult is
    ''' then applied.
    ''' </summary>
    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender

            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            Dim Result As String = FormatColumnResult(Col)
            Dim FormatTypeX As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Col.ColumnType = GetType(Date) Then
                FormatTypeX = DevExpress.Utils.FormatType.DateTime
            ElseIf Col.ColumnType = GetType(Integer) Or Col.ColumnType = GetType(Decimal) Or Col.ColumnType = GetType(Byte) Then
                FormatTypeX = DevExpress.Utils.FormatType.Numeric
            End If
            Col.DisplayFormat.FormatType = FormatTypeX
            Col.DisplayFormat.FormatString = Result
            ' The same format string is also set on GridView1's column with that field name, so
            ' the view's own column matches even if Col is a different instance.
            GridView1.Columns(Col.FieldName).DisplayFormat.FormatString = Result

        End If

    End Sub

    Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

    End Sub

    ''' <summary>
    ''' Removes the column carried in the clicked menu item's Tag. A missing Tag is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender

            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            If Not Col Is Nothing Then
                GridView1.Columns.Remove(Col)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Both factories store the column in Tag for the handler they attach.
    ''' </summary>
    Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim mnuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveUnboundColumn)
        mnuItem.Tag = Column
        Return mnuItem
    End Function
    Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim mnuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        mnuItem.Tag = Column
        Return mnuItem
    End Function

    ''' <summary>
    ''' Passes the Tag column to the shared AddUnboundColumn helper.
    ''' </summary>
    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender

            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            BISGlobalFunction.AddUnboundColumn(Col)
        End If
    End Sub
    ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' Load reads the layout from this file path under the layout folder.
            Return LayoutFolder & "ItemHistoryFIFOTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print

    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter

    End Sub

    ''' <summary>
    ''' Each column is checked first because a restored layout may not contain it. Date columns use
    ''' the user's date format, and the price and quantity columns use the currency format.
    ''' </summary>
    Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If Not (grid.Columns(DbColumns.RefDate) Is Nothing) Then
            grid.Columns(DbColumns.RefDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.RefDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If

        If Not (grid.Columns(DbColumns.BasePrice) Is Nothing) Then
            grid.Columns(DbColumns.BasePrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.BasePrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

        If Not (grid.Columns(DbColumns.QtyIn) Is Nothing) Then
            grid.Columns(DbColumns.QtyIn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyIn).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not (grid.Columns(DbColumns.QtyOut) Is Nothing) Then
            grid.Columns(DbColumns.QtyOut).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyOut).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not (grid.Columns(DbColumns.TotalQty) Is Nothing) Then
            grid.Columns(DbColumns.TotalQty).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.TotalQty).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not (grid.Columns(DbColumns.TotalValue) Is Nothing) Then
            grid.Columns(DbColumns.TotalValue).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.TotalValue).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
    End Sub

    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader

    End Sub

    ''' <summary>
    ''' Called from RowCellClick, so it runs on every click but acts only on a left-button click
    ''' with a count of 2.
    ''' </summary>
    Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                ' The focused row can arrive as an ItemHistory, a DataRow or a DataRowView. The
                ' last two are converted to ItemHistory. Any other shape leaves ite as Nothing,
                ' and nothing opens.
                Dim obj As Object = GridView1.GetFocusedRow
                Dim ite As ItemHistory = Nothing
                If TypeOf (obj) Is ItemHistory Then
                    ite = obj
                ElseIf TypeOf (obj) Is DataRow Then
                    ite = LinQDataset.DataRowToObject(Of ItemHistory)(obj)
                ElseIf TypeOf (obj) Is DataRowView Then
                    ite = LinQDataset.DataRowToObject(Of ItemHistory)(DirectCast(obj, DataRowView).Row)
                End If
                If Not ite Is Nothing Then
                    EdiItemHistory(ite)
                End If
            End If
        End If

    End Sub
    Private Sub EdiItemHistory(ite As ItemHistory)

        ' Picks the editor form from the row's source type and loads the document whose number
        ' column equals RefNo. Adjustments in and out open the same form. A source type not listed
        ' here does nothing.
        Select Case ite.SourceNo
            Case EnumSource.Purchase
                EditPurchaseForm(SQL.SelectObject(Of ZENTAVIO.Purchase)(DbColumns.PurchaseNo, ite.RefNo, ""))
            Case EnumSource.PurchaseReturn
                EditPurchaseReturnForm(SQL.SelectObject(Of ZENTAVIO.PurchaseReturn)(DbColumns.PurchaseReturnNo, ite.RefNo, ""))
            Case EnumSource.Production
                EditProductionForm(SQL.SelectObject(Of ZENTAVIO.Production)(DbColumns.ProductionNo, ite.RefNo, ""))
            Case EnumSource.Sales
                EditSalesForm(SQL.SelectObject(Of ZENTAVIO.Sales)(DbColumns.SalesNo, ite.RefNo, ""))
            Case EnumSource.SalesReturn
                EditSalesReturnForm(SQL.SelectObject(Of ZENTAVIO.SalesReturn)(DbColumns.SalesReturnNo, ite.RefNo, ""))
            Case EnumSource.InventoryAdjustmentOut
                EditAdjustmentForm(SQL.SelectObject(Of ZENTAVIO.Adjustment)(DbColumns.AdjustmentNo, ite.RefNo, ""))
            Case EnumSource.InventoryAdjustmentIn
                EditAdjustmentForm(SQL.SelectObject(Of ZENTAVIO.Adjustment)(DbColumns.AdjustmentNo, ite.RefNo, ""))
            Case EnumSource.MaterialRelease
                EditMaterialRelease(SQL.SelectObject(Of ZENTAVIO.MaterialRelease)(DbColumns.MaterialReleaseNo, ite.RefNo, ""))
            Case EnumSource.MaterialResult
                EditMaterialResult(SQL.SelectObject(Of ZENTAVIO.MaterialResult)(DbColumns.MaterialResultNo, ite.RefNo, ""))
        End Select

    End Sub
    Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub

    Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Sub Save() Implements TabPageInterface.Save

    End Sub

    Sub SaveLayout() Implements TabPageInterface.SaveLayout

    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    ''' <summary>
    ''' Returns Nothing for this page.
    ''' </summary>
    ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Space-key cell selection is delegated to SelectCellBySpace, and it is triggered by the
    ''' grid's KeyDown handler below.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
    ''' <summary>
    ''' Single clicks are routed here, and RowCellDoubleClick checks the click count itself.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
    End Sub
End Class
