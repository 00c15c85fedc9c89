' Shows the down-payment history of one customer or one supplier down payment in a read-only grid
' on a form used as a tab page. The caller sets Types and the matching CustomerDownPayment or
' SupplierDownPayment before the form loads, because RefreshData, AddColumn, RenameColumn,
' LayoutName and the double-click handler all branch on _Types. Load binds the data, adds four
' columns for the chosen view, restores that view's saved layout or falls back to the default, and
' then sets the grid options. Double-clicking a row looks up the document named by the row's RefNo
' and opens its edit form. Menu items built here carry their grid column in Tag, and each handler
' reads it back from the sender.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class DownPaymentHistoryTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface

    Public Enum DownPaymentHistoryType As Byte
        CustomerDownPayment = 1
        SupplierDownPayment = 2
    End Enum

    ''' <summary>
    ''' Public backing field that defaults to the customer view; code in this class reads either the
    ''' field or the Types property, and both always give the same value.
    ''' </summary>
    Public _Types As DownPaymentHistoryType = DownPaymentHistoryType.CustomerDownPayment
    Public Property Types As DownPaymentHistoryType
        Get
            Return _Types
        End Get
        Set(value As DownPaymentHistoryType)
            _Types = value
        End Set
    End Property
    Public Property SupplierDownPayment As SupplierDownPayment
    Public Property CustomerDownPayment As CustomerDownPayment
    ''' <summary>
    ''' Does nothing until the grid's handle exists, so a call made before the grid is created loads
    ''' no data and does not touch the status bar.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' The data source changes only when the object for the current view is set; if it is
            ' Nothing, the grid keeps whatever data source it had before.
            If Not _CustomerDownPayment Is Nothing And _Types = DownPaymentHistoryType.CustomerDownPayment Then
                GridControl1.DataSource = SQL.CreateCustomerDownPaymentHistory(_CustomerDownPayment)
            End If
            If Not _SupplierDownPayment Is Nothing And _Types = DownPaymentHistoryType.SupplierDownPayment Then
                GridControl1.DataSource = SQL.CreateSupplierDownPaymentHistory(_SupplierDownPayment)
            End If
            ' SetInfo below writes the same count again and also clears the info label.
            MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
            If Not IsInitializing Then
                SetStatusReady()
            End If
            SetInfo()

        End If
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

    End Sub

    Private Sub ProductSalesHistoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub ProductSalesHistoryTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the shared status bar, so it shows this page's row count
    ''' and not that of the page active before.
    ''' </summary>
    Private Sub ProductSalesHistoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub ProductSalesHistoryTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetFormIcon(Me)
        SetButtonBackColor()
        ' With auto-population off, binding data creates no columns, so the grid shows only the
        ' columns AddColumn adds in the next steps, even though RefreshData binds first.
        GridView1.OptionsBehavior.AutoPopulateColumns = False
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout takes priority; without one, DefaultHideColumn runs, and in this class it
        ' hides nothing.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        ' Runs after the layout is restored, so the currency format on DPUsed is applied again on
        ' top of the format stored in the layout.
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.False
        GridView1.OptionsBehavior.Editable = False
        GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        GridView1.OptionsSelection.MultiSelect = True
        GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        GridView1.OptionsLayout.Columns.StoreAllOptions = True

        GridView1.Appearance.OddRow.BackColor = GlobalModule.TabpageOddRowBackColor
    End Sub
    ''' <summary>
    ''' Every click goes to both handlers, and each one filters for itself; only a left double-click
    ''' leads to any action.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' The column is stored in Tag so that FormatColumn can read it back from the clicked menu
    ''' item.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim i As DevExpress.Utils.Menu.DXMenuItem
        i = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        i.Tag = Column

        Return i
    End Function
    ''' <summary>
    ''' FormatColumnResult supplies the format string, and the column's data type picks the format
    ''' type: a Decimal column gets Numeric and a DateTime column gets DateTime. Any other type,
    ''' such as String or Double, gets None, so the string is then not used as a number or date
    ''' format.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim i As DevExpress.Utils.Menu.DXMenuItem
            i = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = i.Tag
            Dim result As String
            result = FormatColumnResult(Column)
            Dim fmt As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType = GetType(DateTime) Then
                fmt = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                fmt = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = fmt
            Column.DisplayFormat.FormatString = result

            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = result


        End If
    End Sub

    ''' <summary>
    ''' Both views add the same four columns at visible indices 1 to 4; only the down-payment ID
    ''' field differs. Name is set equal to FieldName. If _Types is any other value, no columns are
    ''' added.
    ''' </summary>
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
        Dim pColumn As DevExpress.XtraGrid.Columns.GridColumn

        If _Types = DownPaymentHistoryType.CustomerDownPayment Then
            pColumn = New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, _
                          .FieldName = DbColumns.CustomerDownPaymentID, _
                          .Caption = "No Bukti DP", _
                          .Name = DbColumns.CustomerDownPaymentID}
            grid.Columns.Add(pColumn)
            pColumn = New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, _
                          .FieldName = DbColumns.SourceName, _
                          .Caption = "Sumber", _
                          .Name = DbColumns.SourceName}
            grid.Columns.Add(pColumn)

            pColumn = New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, _
                          .FieldName = DbColumns.RefID, _
                          .Caption = "No Ref", _
                          .Name = DbColumns.RefID}
            grid.Columns.Add(pColumn)

            pColumn = New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, _
                          .FieldName = DbColumns.DPUsed, _
                          .Caption = "DP Used", _
                          .Name = DbColumns.DPUsed}
            grid.Columns.Add(pColumn)

        ElseIf _Types = DownPaymentHistoryType.SupplierDownPayment Then
            pColumn = New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 1, _
                          .FieldName = DbColumns.SupplierDownPaymentID, _
                          .Caption = "No Bukti DP", _
                          .Name = DbColumns.SupplierDownPaymentID}
            grid.Columns.Add(pColumn)

            pColumn = New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 2, _
                          .FieldName = DbColumns.SourceName, _
                          .Caption = "Sumber", _
                          .Name = DbColumns.SourceName}
            grid.Columns.Add(pColumn)

            pColumn = New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 3, _
                          .FieldName = DbColumns.RefID, _
                          .Caption = "No Ref", _
                          .Name = DbColumns.RefID}
            grid.Columns.Add(pColumn)

            pColumn = New DevExpress.XtraGrid.Columns.GridColumn With {.VisibleIndex = 4, _
                          .FieldName = DbColumns.DPUsed, _
                          .Caption = "DP Used", _
                          .Name = DbColumns.DPUsed}
            grid.Columns.Add(pColumn)

        End If
    End Sub

    ''' <summary>
    ''' The item calls RenameHeader, which is empty in this class, so clicking it changes nothing.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim i As DevExpress.Utils.Menu.DXMenuItem
        i = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        i.Tag = Column
        Return i
    End Function

    Public Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter

    End Sub

    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

    End Sub

    Private Sub TabPageInterface_ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

    End Sub

    ''' <summary>
    ''' Removes the column stored in the menu item's Tag from GridView1; if the item has no column,
    ''' nothing happens.
    ''' </summary>
    Private Sub TabPageInterface_RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim i As DevExpress.Utils.Menu.DXMenuItem
            i = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            column = i.Tag

            If Not column Is Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tags the item with its column, the same way as the other menu item factories.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim i As DevExpress.Utils.Menu.DXMenuItem
        i = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        i.Tag = Column
        Return i
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim i As DevExpress.Utils.Menu.DXMenuItem
        i = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        i.Tag = Column
        Return i
    End Function

    ''' <summary>
    ''' Passes the column from the menu item's Tag to the shared BISGlobalFunction.AddUnboundColumn.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim i As DevExpress.Utils.Menu.DXMenuItem
            i = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn
            column = i.Tag
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    ''' <summary>
    ''' The file name comes from the enum type; the supplier view adds its Types value. So the
    ''' customer view keeps its stored layout file and the supplier view has its own.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' Example: the customer view gives LayoutFolder & "DownPaymentHistoryType.xml", and
            ' the supplier view gives LayoutFolder &
            ' "DownPaymentHistoryTypeSupplierDownPayment.xml", because an enum's ToString returns
            ' the member name.
            Return GlobalModule.LayoutFolder & GetType(DownPaymentHistoryType).Name & If(_Types = DownPaymentHistoryType.SupplierDownPayment, _Types.ToString(), "") & ".xml"
        End Get
    End Property


    ''' <summary>
    ''' After Load, IsMultiSelect is True, so the shared print routine receives the multi-select
    ''' flag of the checkbox-selection grid.
    ''' </summary>
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter

    End Sub

    ''' <summary>
    ''' Despite the name, sets no captions; it only gives DPUsed a numeric currency format, the same
    ''' in both views, and skips this when that column is not in the grid.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If _Types = DownPaymentHistoryType.CustomerDownPayment Then
            If Not grid.Columns(DbColumns.DPUsed) Is Nothing Then
                grid.Columns(DbColumns.DPUsed).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.DPUsed).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        ElseIf _Types = DownPaymentHistoryType.SupplierDownPayment Then
            If Not grid.Columns(DbColumns.DPUsed) Is Nothing Then
                grid.Columns(DbColumns.DPUsed).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.DPUsed).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader

    End Sub

    ''' <summary>
    ''' Opens the source document of the focused row. SourceNo decides the document type and RefNo
    ''' is looked up by that type's number column. Example: in the customer view, a row with
    ''' SourceNo = EnumSource.Sales loads a Sales object by SalesNo = RefNo and opens EditSalesForm.
    ''' If no match is found, or SourceNo is any other value, nothing opens. The Else branch handles
    ''' every view other than the customer view.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                If Not GridView1.GetFocusedRow Is Nothing Then
                    If Types = DownPaymentHistoryType.CustomerDownPayment Then
                        Dim x As DownPaymentHistory = GridView1.GetFocusedRow
                        If x.SourceNo = EnumSource.Sales Then ' Sales
                            Dim c As Sales = SQL.SelectObject(Of Sales)(DbColumns.SalesNo, x.RefNo, "")
                            If Not c Is Nothing Then
                                EditSalesForm(c)
                            End If
                        ElseIf x.SourceNo = EnumSource.CustomerPayment Then 'Customer Payment
                            Dim c As CustomerPayment = SQL.SelectObject(Of CustomerPayment)(DbColumns.CustomerPaymentNo, x.RefNo, "")
                            If Not c Is Nothing Then
                                EditCustomerPaymentForm(c)
                            End If
                        End If

                    Else
                        Dim x As DownPaymentHistory = GridView1.GetFocusedRow
                        If x.SourceNo = EnumSource.Purchase Then 'purchase
                            Dim c As Purchase = SQL.SelectObject(Of Purchase)(DbColumns.PurchaseNo, x.RefNo, "")
                            If Not c Is Nothing Then
                                EditPurchaseForm(c)
                            End If
                        ElseIf x.SourceNo = EnumSource.SupplierPayment Then 'Supplier Pay
                            Dim c As SupplierPayment = SQL.SelectObject(Of SupplierPayment)(DbColumns.SupplierPaymentNo, x.RefNo, "")
                            If Not c Is Nothing Then
                                EditSupplierPaymentForm(c)
                            End If
                        End If

                    End If
                End If
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ''' <summary>
    ''' Uses the shared save routine with the same multi-select flag that Print passes.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Writes to the same per-view file that Load checks with FileExists, so a saved layout is
    ''' restored the next time this view opens.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    ''' <summary>
    ''' Returns Nothing in both views, so this page reports no module of its own.
    ''' </summary>
    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Forwards the key event to SelectCellBySpace with this page's grid view.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(Me.GridView1, e)
    End Sub
    ''' <summary>
    ''' Every key pressed in the grid goes to the handler above.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
End Class
