' Lets the user pick which columns are shown for one tab source, and set their order and width,
' then saves the checked set. On load, the saved column rows for the tab source become checked
' entries. The columns of a default query that matches no rows supply unchecked entries for any
' column not saved yet. The merged list is sorted, renumbered and bound to the grid. Rows are
' reordered by dragging: MouseDown records the pressed row, MouseMove starts the drag, and
' DragDrop swaps the two rows in the bound list; saving writes only the checked rows.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Public Class SetColumnForm

    Public Sub New()
        InitializeComponent()
        AddHandler DataGridView1.MouseDown, AddressOf DataGridView1_MouseDown
    End Sub

    Private _TabSourceNo As EnumTabSource
    ''' <summary>
    ''' Load reads this to filter the saved rows and to choose the default query, so it must be set
    ''' before the form is shown.
    ''' </summary>
    Public Property TabSourceNo() As EnumTabSource
        Get
            Return _TabSourceNo
        End Get
        Set(ByVal value As EnumTabSource)
            _TabSourceNo = value
        End Set
    End Property

    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' The transparency setting is read as a percentage, so a setting of 80 gives an opacity of
        ' 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Private Sub SetColumnForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()

        SetFormIcon(Me)
        SetbuttonBackColor()

        ' With auto-generation off, only the designer columns appear, and each one binds to the
        ' list property named by its DataPropertyName.
        DataGridView1.AutoGenerateColumns = False
        IsCheckedColumn.DataPropertyName = DbColumns.IsChecked
        ColumnNameColumn.DataPropertyName = DbColumns.ColumnName
        CaptionColumn.DataPropertyName = DbColumns.Caption
        ' An Integer value type makes the grid parse and edit order numbers as numbers rather than
        ' text.
        OrderNoColumn.ValueType = GetType(Integer)
        OrderNoColumn.DataPropertyName = DbColumns.OrderNo
        WidthColumn.ValueType = GetType(Integer)
        WidthColumn.DataPropertyName = DbColumns.Width

        Dim DtDefault As DataTable = Nothing
        ' Takes the saved visibility rows whose tab source number equals this form's, with -1 and
        ' an empty string passed as given.
        Dim ColumnVisibility As List(Of ZENTAVIO.ColumnVisibility) = SQL.SelectTable(Of ZENTAVIO.ColumnVisibility)(DbColumns.TabSourceNo & "=" & _TabSourceNo, -1, "")
        ' Each branch filters on its key equal to an empty string, which is meant to return no
        ' rows; only the resulting table's column schema is used below.
        If _TabSourceNo = EnumTabSource.SupplierInTransaksi Then
            DtDefault = SQL.SelectInherit(EnumSelectInheritType.SupplierInherit, " WHERE " & DbTable.Supplier & "." & DbColumns.SupplierNo & "=''", False)
        ElseIf _TabSourceNo = EnumTabSource.CustomerInTransaksi Then
            DtDefault = SQL.SelectInherit(EnumSelectInheritType.CustomerInherit, " WHERE " & DbTable.Customer & "." & DbColumns.CustomerNo & "=''", False)
        ElseIf _TabSourceNo = EnumTabSource.PenerimaanBarang Then
            DtDefault = SQL.SelectInherit(EnumSelectInheritType.PurchaseInherit, " WHERE " & DbTable.Purchase & "." & DbColumns.PurchaseNo & "=''", False)
        ElseIf _TabSourceNo = EnumTabSource.Penjualan Then
            DtDefault = SQL.SelectInherit(EnumSelectInheritType.SalesInherit, " WHERE " & DbTable.Sales & "." & DbColumns.SalesNo & "=''", False)
        ElseIf _TabSourceNo = EnumTabSource.ReturnPenjualan Then
            DtDefault = SQL.SelectInherit(EnumSelectInheritType.SalesReturnInherit, " WHERE " & DbTable.SalesReturn & "." & DbColumns.SalesReturnNo & "=''", False)
        ElseIf _TabSourceNo = EnumTabSource.PembayaranHutang Then
            DtDefault = SQL.SelectInherit(EnumSelectInheritType.SupplierPaymentInherit, " WHERE " & DbTable.SupplierPayment & "." & DbColumns.SupplierPaymentNo & "=''", False)
        ElseIf _TabSourceNo = EnumTabSource.ReturnPembelian Then
            DtDefault = SQL.SelectInherit(EnumSelectInheritType.PurchaseReturnInherit, " WHERE " & DbTable.PurchaseReturn & "." & DbColumns.PurchaseReturnNo & "=''", False)
        ElseIf _TabSourceNo = EnumTabSource.PembayaranPiutang Then
            DtDefault = SQL.SelectInherit(EnumSelectInheritType.CustomerPaymentInherit, " WHERE " & DbTable.CustomerPayment & "." & DbColumns.CustomerPaymentNo & "=''", False)
        ElseIf _TabSourceNo = EnumTabSource.Barang Then
            Dim Pwhere As String = DbTable.Product & "." & DbColumns.ProductNo & "='' "
            DtDefault = SQL.SelectProduct(EnumProductType.Barang, False, Pwhere, Nothing, Nothing, False)
        ElseIf _TabSourceNo = EnumTabSource.BarangInJual Then
            Dim Pwhere As String = DbTable.Product & "." & DbColumns.ProductNo & "='' "
            ' For the sale and purchase product variants, the where clause is passed through
            ' ProductInQuery before the product select.
            Pwhere = SQL.ProductInQuery(Pwhere)
            DtDefault = SQL.SelectProduct(EnumProductType.BarangInJual, False, Pwhere, Nothing, Nothing, False)
        ElseIf _TabSourceNo = EnumTabSource.BarangInBeli Then
            Dim Pwhere As String = DbTable.Product & "." & DbColumns.ProductNo & "='' "
            Pwhere = SQL.ProductInQuery(Pwhere)
            DtDefault = SQL.SelectProduct(EnumProductType.BarangInBeli, False, Pwhere, Nothing, Nothing, False)
        End If

        ' Saved columns enter checked, with their stored caption, type, order and width.
        Dim d = (From p In ColumnVisibility Select New ColumnVisibilityInherit() With {.IsChecked = True, .TabSourceNo = _TabSourceNo _
                                                                                       , .ColumnName = p.ColumnName, .Caption = p.Caption _
                                                                                       , .DataType = p.DataType, .OrderNo = p.OrderNo _
                                                                                       , .Width = p.Width})
        ' Schema columns enter unchecked, with order 9999 so they sort after the saved ones, and a
        ' default width of 100.
        Dim z = (From p As DataColumn In DtDefault.Columns.OfType(Of DataColumn)() Select New ColumnVisibilityInherit() With {.IsChecked = False, .TabSourceNo = _TabSourceNo _
                                                                                        , .ColumnName = p.ColumnName, .Caption = p.Caption _
                                                                                        , .DataType = p.DataType.ToString, .OrderNo = 9999, .Width = 100})

        ' A schema column is dropped when a saved entry has the same column name, so a saved entry
        ' wins over its default.
        Dim s = (From p In z Where Not (From q In d Select q.ColumnName).Contains(p.ColumnName) Select p)
        ' Sorting by order number, then by name, keeps the saved order first and puts the
        ' remaining columns alphabetically after it; saved orders 0 and 1 come first, then every
        ' 9999 entry by name.
        Dim Found = (From p In d.Union(s) Order By p.OrderNo, p.ColumnName)

        Dim a = Found.ToArray
        ' Order numbers are rewritten to array positions, so five sorted entries get 0 to 4 no
        ' matter what was stored.
        DataGridView1.DataSource = (From p In a Select New ColumnVisibilityInherit() With {.Caption = p.Caption, .ColumnName = p.ColumnName,
                                    .DataType = p.DataType, .IsChecked = p.IsChecked, .TabSourceNo = p.TabSourceNo,
                                    .Width = p.Width, .OrderNo = Array.IndexOf(a, p)}).ToList
        a = Nothing
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Committing the pending edit first pushes a just-toggled checkbox or a typed width into
        ' the bound list before it is read.
        DataGridView1.EndEdit()
        DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' This is the same List bound in Load, which dragging reorders in place, so its index
        ' order is the displayed order.
        Dim source As List(Of ColumnVisibilityInherit) = DataGridView1.DataSource
        ' The order number is the row's index in the full list, unchecked rows included, so
        ' checked rows at positions 0 and 3 are saved as 0 and 3, and their relative order holds.
        Dim data As List(Of ColumnVisibilityInherit) = (From p In source Where p.IsChecked = True Select New ColumnVisibilityInherit() With {.Caption = p.Caption, .ColumnName = p.ColumnName,
                                                                                               .DataType = p.DataType, .IsChecked = True, .OrderNo = source.IndexOf(p),
                                                                                               .TabSourceNo = p.TabSourceNo, .Width = p.Width}).ToList
        ' On success the form closes with an OK result; on failure a message is shown and the form
        ' stays open for another try.
        If SQL.SaveColumnVisibility(TabSourceNo, data.OfType(Of ZENTAVIO.ColumnVisibility)().ToList) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MessageBox.ShowSaveFailed()
        End If
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    '  DragDrop
    Private fromIndex, dragIndex As Integer
    ''' <summary>
    ''' MouseDown sets fromIndex to the pressed row, or -1 off the rows, and sets dragRect to the
    ''' drag box; an empty dragRect means no drag is pending.
    ''' </summary>
    Private dragRect As Rectangle

    Private Sub DataGridView1_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView1.DragDrop


        ' check to see if your drop point has a row index attached to itt
        Dim clientPoint As Point = DataGridView1.PointToClient(New Point(e.X, e.Y))
        ' The drop position arrives in screen coordinates and is converted to grid coordinates;
        ' HitTest gives -1 when the drop is not over a row.
        dragIndex = DataGridView1.HitTest(clientPoint.X, clientPoint.Y).RowIndex


        ' if you are dropping onto a row from your dragevent
        If (e.Effect = DragDropEffects.Move) Then
            Dim dragrow As DataGridViewRow = e.Data.GetData(GetType(DataGridViewRow))
            ' The two rows are swapped, not moved: dropping row 0 onto row 3 swaps them and leaves
            ' rows 1 and 2 in place.
            If (fromIndex <> -1 AndAlso dragIndex <> -1) Then
                ' reorder the underlying datasource
                Dim list = CType(DataGridView1.DataSource, List(Of ColumnVisibilityInherit))
                Dim obj1 = list(fromIndex)
                Dim obj2 = list(dragIndex)
                list(fromIndex) = obj2
                list(dragIndex) = obj1

                ' The plain List raises no change events, so the grid must be refreshed to show
                ' the swap.
                DataGridView1.Refresh()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Every drag over the grid is accepted as a move, which DragDrop checks before swapping.
    ''' </summary>
    Private Sub DataGridView1_DragOver(sender As Object, e As DragEventArgs) Handles DataGridView1.DragOver
        ' set the D&D effect to move if you only allow rearranging of rows
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub DataGridView1_MouseMove(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseMove
        ' The mask test is true while the left button is held, even with other buttons also down.
        If ((e.Button And MouseButtons.Left) = MouseButtons.Left) Then
            ' check mouse button
            If (dragRect <> Rectangle.Empty AndAlso Not dragRect.Contains(e.X, e.Y)) Then
                ' check if out if drag bounds, if yes start drag operation
                DataGridView1.DoDragDrop(DataGridView1.Rows(fromIndex), DragDropEffects.Move)
            End If
        End If
    End Sub

    Private Sub DataGridView1_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded

    End Sub

    ''' <summary>
    ''' Only rows whose check state differs from the box are changed, then the grid is refreshed
    ''' because the list does not notify it.
    ''' </summary>
    Private Sub SelectAllCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles SelectAllCheckBox.CheckedChanged
        Dim d = CType(DataGridView1.DataSource, List(Of ColumnVisibilityInherit))
        Dim source As List(Of ColumnVisibilityInherit) = (From p In d Where p.IsChecked = Not SelectAllCheckBox.Checked Select p).ToList
        For Each row In source
            row.IsChecked = SelectAllCheckBox.Checked
        Next

        DataGridView1.Refresh()
    End Sub
    ''' <summary>
    ''' A left press on a row remembers it and the drag-size box around the pointer, so MouseMove starts
    ''' the row drag once the pointer leaves that box. A press elsewhere cancels any pending drag.
    ''' </summary>
    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs)
        ' HitTest returns -1 when the press lands on a header or on empty grid space.
        fromIndex = DataGridView1.HitTest(e.X, e.Y).RowIndex
        If fromIndex <> -1 Then
            Dim dragSize As Size = SystemInformation.DragSize
            ' The box is centred on the press point: a 4 by 4 drag size at (50,20) gives a box
            ' from (48,18) that is 4 by 4.
            dragRect = New Rectangle(New Point(e.X - dragSize.Width \ 2, e.Y - dragSize.Height \ 2), dragSize)
        Else
            dragRect = Rectangle.Empty
        End If
    End Sub
End Class
