Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP

Partial Public Class SalesReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property EditedUserLog As ZENTAVIO.UserLog

    ''' <summary>
    ''' Applies the theme colour to the buttons and context menu, and the configured transparency to
    ''' the form.
    ''' </summary>
    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        InsertClipboardButton.BackColor = MainForm.ThemeColor
        ' Transparancy is a percentage; for example, 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
        DefaultToolStripMenuItem.BackColor = MainForm.ThemeColor
        TampilkanBeratToolStripMenuItem.BackColor = MainForm.ThemeColor
        TampilkanDimensiToolStripMenuItem.BackColor = MainForm.ThemeColor
        TampilkanBeratDanDimensiToolStripMenuItem.BackColor = MainForm.ThemeColor
        ContextMenuStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' StatusFormChanged fires before _State is updated, so handlers that read Status still
            ' see the old value. It fires only when the value actually changes.
            If value <> _State Then RaiseEvent StatusFormChanged(Me, value)
            _State = value
        End Set
    End Property
    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once closed, so it cannot be shown again afterwards.
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The return list is refreshed only when the form closes with an OK result.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshSalesReturn()
        End If

    End Sub

    Private Sub SalesReturnForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub
    Public Property EditedObject As ZENTAVIO.SalesReturn
    ''' <summary>
    ''' Resets the form for a new return: a freshly generated number, a rate of 1, today's date and
    ''' zero totals.
    ''' </summary>
    Private Sub ClearField()
        Me.AdjustmentNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SalesReturn, DbColumns.SalesReturnID, PrimaryColumns.StrSalesReturnNo)
        Me.SupplierMultiColumnComboBox.SelectedIndex = -1
        Me.RateMultiTypeTextBox.Text = "1"
        Me.TransferDateTimePicker.Value = Now()
        Me.APAccountMultiColumnComboBox.SelectedIndex = -1
        Me.DescriptionMultiTypeTextBox.Text = ""
        Me.IsTaxableCheckBox.Checked = False
        Me.SubTotalMultiTypeTextBox.Text = "0"
        Me.TaxMultiTypeTextBox.Text = "0"
        Me.TaxValueMultiTypeTextBox.Text = "0"
        Me.GrandTotalMultiTypeTextBox.Text = "0"

        ' After clearing, a single empty row is added so the grid still has a line ready for
        ' input.
        Me.VDataGridView1.Rows.Clear()
        Me.VDataGridView1.Rows.Add()
        Me.AdjustmentNoMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Appends one grid row for a stored return line and fills its product, amounts, dimensions and
    ''' note. It also records the linked sales and delivery documents and the serial or combination
    ''' data, then returns the row.
    ''' </summary>
    Private Function LoadDetail(ByVal sd As ZENTAVIO.SalesReturnDetail, ByVal dtcomb As DataTable, ByVal snlist As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit), ByVal IsParent As Boolean, ByVal productlist As List(Of ZENTAVIO.Product), ByVal productdet As List(Of ZENTAVIO.ProductDetail), ByVal productunit As List(Of ZENTAVIO.ProductUnit)) As DataGridViewRow
        ' Rows.Add returns the new row's index, which is used to address the row throughout.
        Dim idrow As Integer = Me.VDataGridView1.Rows.Add()
        Dim row As DataGridViewRow = Me.VDataGridView1.Rows(idrow)

        'Load Product Detail
        Dim SelectedProduct As ZENTAVIO.Product = Nothing
        ' Without a preloaded product list, each line triggers its own database lookup by product
        ' number.
        If productlist Is Nothing Then
            SelectedProduct = SQL.SelectObject(Of ZENTAVIO.Product)(DbColumns.ProductNo, sd.ProductNo, "")
        Else
            ' FirstOrDefault gives Nothing when the product number is not in the list.
            SelectedProduct = (From x In productlist Where x.ProductNo = sd.ProductNo Select x).FirstOrDefault
        End If

        ' Visibility is applied only to rows that are not parent rows.
        If Not IsParent Then
            SetRowVisibility(SelectedProduct, row)
        End If
        ' UpdateRow runs before the stored values are written. Every cell assigned below therefore
        ' ends up holding the saved detail value, not what UpdateRow put there.
        UpdateRow(idrow, SelectedProduct, productlist, productdet, productunit, False)
        row.Cells(Me.ProductNameColumn.Index).Value = sd.ProductName
        row.Cells(Me.DetailNoColumn.Index).Value = sd.SalesReturnDetailNo
        row.Cells(Me.WarehouseColumn.Index).Value = sd.WarehouseNo
        row.Cells(Me.QtyColumn.Index).Value = sd.Qty
        row.Cells(Me.UnitColumn.Index).Value = sd.UnitName
        row.Cells(Me.PriceColumn.Index).Value = sd.Price
        row.Cells(Me.SubTotalColumn.Index).Value = sd.Total
        row.Cells(Me.IsTaxableColumn.Index).Value = sd.IsTaxable
        row.Cells(Me.DiscountColumn.Index).Value = sd.Discount
        row.Cells(Me.DiscountValueColumn.Index).Value = sd.DiscountValue
        row.Cells(Me.IsClosedColumn.Index).Value = sd.IsClosed
        row.Cells(Me.WeightColumn.Index).Value = sd.Weight
        row.Cells(Me.LengthColumn.Index).Value = sd.Length
        row.Cells(Me.WidthColumn.Index).Value = sd.Width
        row.Cells(Me.HeightColumn.Index).Value = sd.Height

        ' A Nothing or blank description leaves the cell empty. Otherwise the cell shows "Note"
        ' and the full text is kept in its Tag.
        If sd.Description = Nothing Then
            row.Cells(Me.DescriptionColumn.Index).Value = ""
        ElseIf Not sd.Description.Trim = "" Then
            row.Cells(Me.DescriptionColumn.Index).Value = "Note"
            row.Cells(Me.DescriptionColumn.Index).Tag = sd.Description
        Else
            row.Cells(Me.DescriptionColumn.Index).Value = ""
        End If

        'Load PI Number
        If Not sd.SalesNo Is Nothing Then
            ' The sales document number is stored in the Purchase columns.
            row.Cells(Me.PurchaseNoColumn.Index).Value = sd.SalesNo
            row.Cells(Me.PurchaseDetailNoColumn.Index).Value = sd.SalesDetailNo
            ' _SelectedPI holds each sales number only once, however many lines refer to it.
            Dim SelPI = (From x In _SelectedPI Where x = sd.SalesNo Select x)
            If SelPI.Count = 0 Then
                _SelectedPI.Add(sd.SalesNo)
            End If
            Dim objsales As ZENTAVIO.Sales = SQL.SelectObject(Of ZENTAVIO.Sales)(DbColumns.SalesNo, sd.SalesNo, "")
            If Not objsales Is Nothing Then
                row.Cells(Me.IDColumn.Index).Value = objsales.SalesID
            End If

        End If

        'Load RI Number
        If Not sd.DeliveryOrderNo Is Nothing Then
            ' Lines that came from a delivery order get their price and warehouse cells locked.
            row.Cells(Me.PriceColumn.Index).ReadOnly = True
            row.Cells(Me.RINoColumn.Index).Value = sd.DeliveryOrderNo
            row.Cells(Me.RIDetailNoColumn.Index).Value = sd.DeliveryOrderDetailNo
            row.Cells(Me.WarehouseColumn.Index).ReadOnly = True
            ' _SelectedRI holds each delivery order number only once.
            Dim SelRI = (From x In _SelectedRI Where x = sd.DeliveryOrderNo Select x)
            If SelRI.Count = 0 Then
                _SelectedRI.Add(sd.DeliveryOrderNo)
            End If
            Dim objri As ZENTAVIO.DeliveryOrder = SQL.SelectObject(Of ZENTAVIO.DeliveryOrder)(DbColumns.DeliveryOrderNo, sd.DeliveryOrderNo, "")
            If Not objri Is Nothing Then
                ' When a line has both a sales and a delivery order link, this delivery order ID
                ' replaces the sales ID written above.
                row.Cells(Me.IDColumn.Index).Value = objri.DeliveryOrderID
            End If
        End If

        'Calculate Row
        CalculateRow(idrow)


        ' The Tag holds the source detail object, set after the row has been calculated.
        row.Tag = sd

        'serial number
        If SelectedProduct.ProductControlTypeNo = 3 Or SelectedProduct.ProductControlTypeNo = 2 Then
            ' Serial numbers belong to this line when their ParentNo equals the line's detail
            ' number. The filtered list goes into the serial number cell's Tag.
            Dim snl = (From x As ZENTAVIO.AlriVio.ProductSerialNumberInherit In snlist Where x.ParentNo = sd.SalesReturnDetailNo Select x).ToList
            row.Cells(SerialNumberColumn.Index).Tag = snl

            'Save All Serial Number
            If Not snl Is Nothing Then
                ' AllRowSN collects serial numbers across every loaded row, not just this one.
                AllRowSN.AddRange(snl)
            End If

        ElseIf SelectedProduct.ProductControlTypeNo = 6 Then
            ' Matches combination rows for this detail by exact SalesReturnDetailNo. The number is
            ' placed inside single quotes in the filter expression.
            Dim drs() As DataRow = dtcomb.Select(DbColumns.SalesReturnDetailNo & "='" & sd.SalesReturnDetailNo & "'")
            ' CopyToDataTable throws when given no rows, so the Tag is set only when at least one
            ' row matches. Otherwise the Tag keeps its previous value.
            If drs.Length > 0 Then
                row.Cells(SerialNumberColumn.Index).Tag = drs.CopyToDataTable
            End If
            drs = Nothing
        End If
        Return row
    End Function

End Class
