Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Partial Public Class PurchaseForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub VDataGridView1_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = SerialNumberColumn.Index Then
            Dim p As Product = CType(VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag, Product)
            If Not p Is Nothing Then
                If p.ProductControlTypeNo = EnumProductControlType.Combination Then
                    Dim CombinationForms As New CombinationForms
                    CombinationForms.Product = p
                    If Not VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            CombinationForms.dt = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If
                    End If
                    If CombinationForms.ShowDialog = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = CombinationForms.dt
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = CombinationForms.Total
                        CalculateRow(e.RowIndex)
                        CalculateTotal()
                    End If
                    CombinationForms.Dispose()
                ElseIf p.ProductControlTypeNo = EnumProductControlType.SNControl Or p.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                    Dim SerialNumberForm As New SerialNumberForm
                    SerialNumberForm.Product = p
                    SerialNumberForm.IsIn = True
                    If Not VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value Is Nothing Then
                        SerialNumberForm.DetailNo = VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value.ToString()
                    ElseIf Not VDataGridView1.Rows(e.RowIndex).Cells(RIDetailNoColumn.Index).Value Is Nothing Then
                        SerialNumberForm.DetailNo = VDataGridView1.Rows(e.RowIndex).Cells(RIDetailNoColumn.Index).Value.ToString()
                    End If
                    If Not VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        If Not TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is DataTable Then
                            SerialNumberForm.RowSN = VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag
                        End If
                    End If

                    Dim AllRowSN As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = Me.AllRowSN.ToList
                    If SerialNumberForm.RowSN IsNot Nothing Then
                        AllRowSN = (From sn In AllRowSN
                                    Where SerialNumberForm.RowSN.Where(Function(P2) P2.DetailNo = sn.DetailNo And P2.ProductSerialNumberNo = sn.ProductSerialNumberNo).Count = 0
                                    Select sn).ToList
                    End If
                    SerialNumberForm.AllRowSN = Me.AllRowSN
                    If SerialNumberForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = SerialNumberForm.RowSN
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = SerialNumberForm.RowSN.Sum(Function(com) com.Qty)
                        AllRowSN.AddRange(SerialNumberForm.RowSN)
                        CalculateRow(e.RowIndex)
                        Me.AllRowSN = AllRowSN
                        CalculateTotal()
                    End If
                    SerialNumberForm.Dispose()
                ElseIf p.ProductControlTypeNo = EnumProductControlType.Voucher Then
                    Dim InputVoucherForm As New InputVoucherForm
                    InputVoucherForm.AllRowSN = Me.AllRowVoucher
                    InputVoucherForm.Product = p
                    InputVoucherForm.IsIn = True
                    If Not VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value Is Nothing Then
                        InputVoucherForm.DetailNo = VDataGridView1.Rows(e.RowIndex).Cells(DetailNoColumn.Index).Value.ToString()
                    ElseIf Not VDataGridView1.Rows(e.RowIndex).Cells(RIDetailNoColumn.Index).Value Is Nothing Then
                        InputVoucherForm.DetailNo = VDataGridView1.Rows(e.RowIndex).Cells(RIDetailNoColumn.Index).Value.ToString()
                    End If
                    If Not VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                        If TypeOf VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag Is List(Of VoucherInherit) Then
                            InputVoucherForm.RowSN = CType(VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag, List(Of VoucherInherit)).ToList
                        End If
                    End If

                    Dim AllRowSN As List(Of ZENTAVIO.AlriVio.VoucherInherit) = Me.AllRowVoucher.ToList
                    If InputVoucherForm.RowSN IsNot Nothing Then
                        AllRowSN = (From v In AllRowSN
                                    Where InputVoucherForm.RowSN.Where(Function(P2) P2.VoucherNo = v.VoucherNo).Count = 0
                                    Select v).ToList
                    End If

                    InputVoucherForm.AllRowSN = Me.AllRowVoucher.ToList
                    If InputVoucherForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        VDataGridView1.Rows(e.RowIndex).Cells(SerialNumberColumn.Index).Tag = InputVoucherForm.RowSN
                        VDataGridView1.Rows(e.RowIndex).Cells(QtyColumn.Index).Value = InputVoucherForm.RowSN.Count
                        AllRowSN.AddRange(InputVoucherForm.RowSN)
                        CalculateRow(e.RowIndex)
                        AllRowVoucher = AllRowSN
                        CalculateTotal()
                    End If
                    InputVoucherForm.Dispose()
                End If
            End If
        ElseIf e.ColumnIndex = IsShippingCostApplyToSupplierColumn.Index Then
            If VDataGridView1.CurrentRow Is Nothing Then
                Return
            End If
            VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ElseIf e.ColumnIndex = DescriptionColumn.Index Then
            Dim RemarksForm As New RemarksForm
            If Not VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag Is Nothing Then
                RemarksForm.RemarksMultiTypeTextBox.Text = VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag
            End If
            If RemarksForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                If RemarksForm.RemarksMultiTypeTextBox.Text.Trim <> "" Then
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = RemarksForm.RemarksMultiTypeTextBox.Text
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Note"
                Else
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = Nothing
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                End If
            End If
            RemarksForm.Dispose()
        End If
    End Sub

    Private Sub SupplierMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
    SupplierMultiColumnComboBox.SelectedIndexChanged

    End Sub

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        If BarcodeMultiTypeTextBox.Text.Trim = "" Then
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
        Else
            Dim pno As String = BarcodeMultiTypeTextBox.Text.Trim.Replace(Chr(39), "")
            Dim query As String = DbTable.Product & "." & DbColumns.ProductID & "='" & pno & "' OR " &
                                  DbTable.Product & "." & DbColumns.BarcodeNo & "='" & pno & "'"
            query = SQL.ProductInQuery(query)

            Dim dtproduct As DataTable = SQL.SelectProduct(EnumProductType.AllProducts, False, query, Nothing, Nothing, False)

            If dtproduct.Rows.Count > 0 Then
                Dim lastrow As Int32 = VDataGridView1.Rows.Add
                UpdateRow(lastrow, dtproduct.Rows(0), Nothing)
            End If

            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
        End If
    End Sub

    Private Sub VDataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles VDataGridView1.SelectionChanged
        If VDataGridView1.CurrentRow IsNot Nothing Then
            ShowInfo(VDataGridView1.CurrentRow.Index)
        End If
    End Sub

    Private Sub VDataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError
        e.Cancel = True
    End Sub

    Private Sub AddDPButton_Click(sender As Object, e As EventArgs) Handles AddDPButton.Click
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowSupplierWarning()
        Else
            Dim SupplierDownPayment As SupplierDownPayment =
                BISGlobalFunction.CreateNewSupplierDownPaymentDialog(SupplierMultiColumnComboBox.SelectedValue.ToString)
            If SupplierDownPayment IsNot Nothing Then
                _SelectedDP.Add(SupplierDownPayment.SupplierDownPaymentNo)
                Dim lastrow As Int32 = DPVDataGridView.Rows.Add
                UpdateDPRow(lastrow, SupplierDownPayment)
                CalculateTotal()
            End If
        End If
    End Sub

    Private Sub AddCustomerButton_Click(sender As Object, e As EventArgs) Handles AddCustomerButton.Click
        Dim Supplier As Supplier = BISGlobalFunction.CreateNewSupplierDialog
        If Supplier IsNot Nothing Then
            Binding.BindSupplierToComboBox(SupplierMultiColumnComboBox, "")
            SupplierMultiColumnComboBox.SelectedValue = Supplier.SupplierNo
        End If
    End Sub

    Private Sub VDataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles _
        VDataGridView1.CellValueChanged

        If e.ColumnIndex = IsShippingCostApplyToSupplierColumn.Index Then
            If VDataGridView1.CurrentRow Is Nothing Then
                Return
            Else
                If e.ColumnIndex < 0 Then
                    Return
                End If
                CalculateTotal()
            End If
        End If
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        SaveAndPay(False, True, False)
    End Sub

    Private Sub PurchaseNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles _
        PurchaseNoMultiTypeTextBox.TextChanged

    End Sub

    Private Sub GetClipboardButton_Click(sender As Object, e As EventArgs) Handles GetClipboardButton.Click
        Dim lines() As String = Clipboard.GetText.Split(New Char() {Chr(13), Chr(10)})
        Dim Products As List(Of Product) = (SQL.SelectTable(Of Product)(Nothing))
        Dim ProductUnits As List(Of ZENTAVIO.ProductUnit) = (SQL.SelectTable(Of ZENTAVIO.ProductUnit)(Nothing))

        For lineCounter = 0 To lines.Length - 1
            If lines(lineCounter).Trim <> "" Then
                Dim datafield() As String = lines(lineCounter).Split(New Char() {Chr(9)})

                Dim p As Product = (From p2 In Products
                                    Where p2.ProductID = datafield(0)
                                    Select p2).FirstOrDefault

                If p Is Nothing Then Continue For

                Dim index As Int32 = VDataGridView1.Rows.Add
                With VDataGridView1.Rows(index)
                    .Cells(ProductIDColumn.Index).Value = datafield(0)
                    UpdateRow(index, p, ProductUnits)
                    .Cells(PriceColumn.Index).Value = 0
                    .Cells(DiscountColumn.Index).Value = 0
                    .Cells(ProductIDColumn.Index).Value = datafield(0)
                    If datafield.Length > 1 Then
                        .Cells(ProductNameColumn.Index).Value = p.ProductName
                        If datafield.Length > 2 Then
                            .Cells(QtyColumn.Index).Value = datafield(2)
                            If datafield.Length > 3 Then
                                Dim UnitComboBoxCell As DataGridViewComboBoxCell =
                                        CType(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                                Dim prdUnit As List(Of ZENTAVIO.ProductUnit) =
                                        CType(UnitComboBoxCell.DataSource, List(Of ZENTAVIO.ProductUnit))
                                Dim pu As IEnumerable(Of ProductUnit) = (From u In prdUnit
                                                                         Where u.ProductNo = p.ProductNo And u.UnitName = datafield(3)
                                                                         Select u)
                                If pu.Count = 0 Then
                                    Dim nu As New ZENTAVIO.ProductUnit
                                    nu.ProductNo = p.ProductNo
                                    nu.UnitName = datafield(3)
                                    nu.ConvertionValue = 1

                                    prdUnit.Insert(0, nu)
                                    UnitComboBoxCell.Value = nu.UnitName
                                    UnitComboBoxCell.DataSource = prdUnit
                                Else
                                    UnitComboBoxCell.Value = pu(0).UnitName
                                    UnitComboBoxCell.DataSource = prdUnit
                                End If
                                If datafield.Length > 4 Then
                                    If datafield(4).Trim = "" Then
                                        .Cells(PriceColumn.Index).Value = 0
                                    Else
                                        .Cells(PriceColumn.Index).Value = datafield(4)
                                    End If
                                    If datafield.Length > 5 Then
                                        If datafield(5).Trim = "" Then
                                            .Cells(DiscountColumn.Index).Value = 0
                                        Else
                                            .Cells(DiscountColumn.Index).Value = datafield(5)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
                CalculateRow(index)
                CalculateTotal()
                Erase datafield
            End If
        Next
        Erase lines
    End Sub

End Class
