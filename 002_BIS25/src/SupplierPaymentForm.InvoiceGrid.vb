' Drives the invoice, purchase-return and down-payment grids of SupplierPaymentForm. Picking a
' supplier in Add mode clears the grids and _GlobalDP. It then loads that supplier's owing
' purchases into VDataGridView1, pending unprocessed returns into VDataGridView2 and down payments
' into _GlobalDP, and refreshes the totals. _GlobalDP is the shared pool of down-payment balances:
' each invoice row keeps its own allocations as a List(Of SupplierPaymentDP) in the DP cell Tag,
' and the DP dialog adds or subtracts those amounts against DPLeft. Each change to DP, discount or
' Disc2 recomputes the row's paid amount as owing minus DP minus both discounts, then calls
' CalculateTotal.
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Partial Public Class SupplierPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub SupplierMultiColumnComboBox_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles SupplierMultiColumnComboBox.SelectedValueChanged
        ' Reloading runs only when _State is StatusForm.Add and IsFormLoad is True, so changing
        ' the supplier in other states leaves the grids as they are.
        If _State = StatusForm.Add AndAlso IsFormLoad Then
            'Clear DataGridView
            VDataGridView1.Rows.Clear()
            DPVDataGridView.Rows.Clear()
            VDataGridView2.Rows.Clear()

            _GlobalDP.Clear()

            ' With no supplier selected, the grids and pool stay empty and no totals are
            ' recalculated.
            If SupplierMultiColumnComboBox.SelectedValue IsNot Nothing Then
                Dim ThisSupplier As Supplier = DirectCast(SupplierMultiColumnComboBox.SelectedItem, Supplier)

                'Update Discount Account
                If ThisSupplier.PurchaseDiscountAccountNo IsNot Nothing Then
                    DiscountAccountMultiColumnComboBox.SelectedValue = ThisSupplier.PurchaseDiscountAccountNo
                End If

                If ThisSupplier.ForeignExchangeAccountNo IsNot Nothing Then
                    RealizeMultiColumnComboBox.SelectedValue = ThisSupplier.ForeignExchangeAccountNo
                End If

                ' One grid row is added per owing purchase, and UpdateRow fills it from the
                ' Purchase at the same index.
                Dim ListPurchase As List(Of Purchase) = SQL.SelectOwingPurchase(ThisSupplier.SupplierNo)
                For i As Integer = 0 To ListPurchase.Count - 1 Step 1
                    Dim RowIdx As Integer = VDataGridView1.Rows.Add
                    Dim ThisRow As DataGridViewRow = VDataGridView1.Rows.Item(RowIdx)
                    Dim ThisPurchase As Purchase = ListPurchase.Item(i)
                    UpdateRow(RowIdx, ThisPurchase)


                Next

                ' Returns are taken only when IsPending is 1 and IsProcess is 0. The supplier
                ' number is spliced into the filter text with each single quote doubled, so a
                ' number such as A'B becomes A''B inside the quoted literal.
                Dim listPurchaseReturn As List(Of PurchaseReturn) = SQL.SelectTable(Of PurchaseReturn)(DbColumns.SupplierNo + "='" + ThisSupplier.SupplierNo.Replace("'", "''") + "' AND " + DbColumns.IsPending + "=1 AND " + DbColumns.IsProcess + "=0", -1, "")
                For i As Integer = 0 To listPurchaseReturn.Count - 1 Step 1
                    Dim thispr As PurchaseReturn = listPurchaseReturn.Item(i)
                    Dim rowIndex As Integer = VDataGridView2.Rows.Add
                    Dim ThisRow As DataGridViewRow = VDataGridView2.Rows.Item(rowIndex)

                    UpdateReturnRow(rowIndex, thispr)
                Next

                ' The filter uses the combo's SelectedValue rather than ThisSupplier.SupplierNo,
                ' with the same quote doubling.
                Dim listsdp As List(Of SupplierDownPayment) = SQL.SelectTable(Of SupplierDownPayment)(DbColumns.SupplierNo + "='" + SupplierMultiColumnComboBox.SelectedValue.ToString.Replace("'", "''") + "'", -1, "")
                _GlobalDP.AddRange(listsdp)

                ' The return total text box is refreshed before CalculateTotal runs.
                CalculateReturn()
                CalculateTotal()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds up the DP used column of DPVDataGridView, skipping the new-row placeholder and blank
    ''' cells; used values of 100, blank and 50 give 150, formatted with GlobalModule.DecimalFormat.
    ''' </summary>
    Private Sub CalculateDP()
        Dim Total As Decimal = 0
        For Each DpRow As DataGridViewRow In DPVDataGridView.Rows
            If DpRow.IsNewRow Then
                Continue For
            End If
            If DpRow.Cells(DPUsedColumn.Index).Value IsNot Nothing Then
                If DpRow.Cells(DPUsedColumn.Index).Value.ToString.Trim <> "" Then
                    Total += CDec(DpRow.Cells(DPUsedColumn.Index).Value)
                End If
            End If
        Next

        DPMultiTypeTextBox.Text = Total.ToString(GlobalModule.DecimalFormat)
    End Sub

    ''' <summary>
    ''' Only ticked return rows count. For example, ticked rows of 300 and 120 plus an unticked row
    ''' of 80 put 420 into TotalReturnMultiTypeTextBox.
    ''' </summary>
    Private Sub CalculateReturn()
        Dim Total As Decimal = 0
        For Each ReturnRow As DataGridViewRow In VDataGridView2.Rows
            If ReturnRow.IsNewRow Then
                Continue For
            End If
            If CBool(ReturnRow.Cells(ReturnDataGridViewCheckBoxColumn.Index).Value) = True Then
                If ReturnRow.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value IsNot Nothing Then
                    If ReturnRow.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value.ToString.Trim <> "" Then
                        Total += CDec(ReturnRow.Cells(TotalReturnVDataGridViewMultiTypeTextBoxColumn.Index).Value)
                    End If
                End If
            End If
        Next

        TotalReturnMultiTypeTextBox.Text = Total.ToString(GlobalModule.DecimalFormat)
    End Sub

#Region "Add Row"
    ''' <summary>
    ''' A Nothing down payment leaves the row untouched. The used cell starts equal to DPLeft, so
    ''' the whole remaining balance is offered by default, and the row Tag keeps the source object.
    ''' </summary>
    Private Sub UpdateDPRow(ByVal RowIdx As Integer, ByVal PurDP As SupplierDownPayment)
        Dim ThisPurchaseDP As SupplierDownPayment
        ThisPurchaseDP = PurDP

        If ThisPurchaseDP IsNot Nothing Then
            Dim ThisRow As DataGridViewRow = DPVDataGridView.Rows(RowIdx)
            ThisRow.Cells(DPIDColumn.Index).Value = ThisPurchaseDP.SupplierDownPaymentID
            ThisRow.Cells(DPNoColumn.Index).Value = ThisPurchaseDP.SupplierDownPaymentNo
            ThisRow.Cells(DPDateColumn.Index).Value = ThisPurchaseDP.DownPaymentDate.ToString(MySettings.DateFormat)
            ThisRow.Cells(DPAmountColumn.Index).Value = ThisPurchaseDP.TotalDP.ToString(GlobalModule.DecimalFormat)
            ThisRow.Cells(DPLeftColumn.Index).Value = ThisPurchaseDP.DPLeft.ToString(GlobalModule.DecimalFormat)
            ThisRow.Cells(DPUsedColumn.Index).Value = ThisPurchaseDP.DPLeft.ToString(GlobalModule.DecimalFormat)
            ThisRow.Tag = ThisPurchaseDP
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Only the paid, discount and Disc2 columns trigger recalculation; the checkbox column returns
    ''' straight away.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        If e.ColumnIndex = PaidAmountColumn.Index Then
            ' An emptied paid cell returns without recalculating, so totals keep their previous
            ' value.
            If VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                Return
            Else
                If IsNumeric(VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                    CalculateTotal()
                Else
                    ' Non-numeric input is overwritten with "0" rather than rejected, and totals
                    ' are still refreshed.
                    VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
                    CalculateTotal()
                End If
            End If
        ElseIf e.ColumnIndex = CheckedColumn.Index Then
            Return
        ElseIf e.ColumnIndex = DiscountValueColumn.Index Or e.ColumnIndex = Disc2Column.Index Then
            ' Paid amount is rebuilt only when it already has a value. Owing 1000, DP 200,
            ' discount 50 and Disc2 30 give 1000 - 200 - 50 - 30 = 720.
            If VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
                If VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value.ToString.Trim <> "" Then
                    Dim D1 As Decimal = 0
                    Dim d2 As Decimal = 0


                    If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value IsNot Nothing Then
                        If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value.ToString.Trim <> "" Then
                            D1 = CDec(VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value)
                        End If
                    End If

                    If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value IsNot Nothing Then
                        If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value.ToString.Trim <> "" Then
                            d2 = CDec(VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value)
                        End If
                    End If

                    Dim OwingAmount As Decimal = CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value)

                    VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = OwingAmount - CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value) - D1 - d2
                End If
            End If

            CalculateTotal()
        End If
    End Sub

    Private Sub VDataGridView1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        ' The DP cell works as a button that opens DPForm, and only ticked invoice rows can open
        ' it.
        If e.ColumnIndex = DPColumn.Index Then
            If _GlobalDP Is Nothing = False Then
                If CBool(VDataGridView1.Rows(e.RowIndex).Cells(CheckedColumn.Index).Value) = True Then
                    ' Before the dialog opens, this row's earlier allocations are added back to
                    ' DPLeft, so the dialog shows each balance as if this invoice had used none of
                    ' it. Example: DPLeft 300 after this row used 200 becomes 500.
                    If VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Tag IsNot Nothing Then
                        Dim SourceALL As List(Of SupplierPaymentDP) = DirectCast(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Tag, List(Of SupplierPaymentDP))

                        For Each SourceDP As SupplierPaymentDP In SourceALL
                            ' Down payments are matched by SupplierDownPaymentNo, and only the
                            ' first match is adjusted.
                            Dim ListDestDP = (From x In _GlobalDP Where x.SupplierDownPaymentNo = SourceDP.SupplierDownPaymentNo Select x)
                            If ListDestDP.Count > 0 Then
                                Dim DestDP As SupplierDownPayment = ListDestDP.ToList(0)
                                DestDP.DPLeft += SourceDP.DPUsed
                            End If
                        Next

                    Else
                    End If

                    Dim DPFormObj As New DPForm
                    DPFormObj.BrowseType = DPForm.BrowseTypes.SupplierDP
                    DPFormObj.SupplierDP = _GlobalDP
                    DPFormObj.SupplierPaymentSource = VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Tag
                    ' The dialog receives the shared pool itself, and the row's current allocation
                    ' list goes in through SupplierPaymentSource.
                    If DPFormObj.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim TotalDP As Decimal = 0

                        Dim SupplierPaymentDPList As New List(Of SupplierPaymentDP)

                        For Each DPRow As DataGridViewRow In DPFormObj.DPVDataGridView.Rows
                            If CBool(DPRow.Cells(DPFormObj.CheckedColumn.Index).Value) = True Then
                                Dim DPNo As String
                                Dim DPUsed As Decimal
                                ' Ticked dialog rows with a blank or zero used amount are skipped,
                                ' so they get no allocation record and DPLeft stays unchanged.
                                If DPRow.Cells(DPFormObj.DPUsedColumn.Index).Value Is Nothing OrElse DPRow.Cells(DPFormObj.DPUsedColumn.Index).Value.ToString.Trim = "" OrElse CDec(DPRow.Cells(DPFormObj.DPUsedColumn.Index).Value) = 0 Then
                                Else
                                    DPNo = DPRow.Cells(DPFormObj.DPNoColumn.Index).Value.ToString
                                    DPUsed = CDec(DPRow.Cells(DPFormObj.DPUsedColumn.Index).Value)

                                    Dim ListDestDP = (From x In _GlobalDP Where x.SupplierDownPaymentNo = DPNo Select x)
                                    If ListDestDP.Count > 0 Then
                                        Dim DestDP As SupplierDownPayment = ListDestDP.ToList(0)
                                        ' Each chosen amount is taken back out of the pool.
                                        ' Continuing the example, picking 150 turns 500 into 350.
                                        DestDP.DPLeft -= DPUsed

                                        Dim ThisPurchaseDP As New SupplierPaymentDP

                                        ThisPurchaseDP.DPUsed = DPUsed
                                        ThisPurchaseDP.PurchaseNo = VDataGridView1.Rows(e.RowIndex).Cells(InvoiceNoColumn.Index).Value.ToString
                                        ThisPurchaseDP.SupplierDownPaymentNo = DestDP.SupplierDownPaymentNo

                                        SupplierPaymentDPList.Add(ThisPurchaseDP)

                                        TotalDP += DPUsed
                                    End If
                                End If
                            End If
                        Next

                        VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Tag = SupplierPaymentDPList

                        Dim D1 As Decimal = 0
                        Dim d2 As Decimal = 0
                        If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value IsNot Nothing Then
                            If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value.ToString.Trim <> "" Then
                                D1 = CDec(VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value)
                            End If
                        End If

                        If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value IsNot Nothing Then
                            If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value.ToString.Trim <> "" Then
                                d2 = CDec(VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value)
                            End If
                        End If

                        ' Paid amount is owing minus the new DP total minus both discounts; blank
                        ' discount cells count as 0.
                        VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) - TotalDP - D1 - d2

                        VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value = TotalDP.ToString(GlobalModule.DecimalFormat)
                        CalculateTotal()
                    Else
                        ' On cancel, the allocations added back before the dialog are subtracted
                        ' again, so DPLeft returns to where it was, 300 in the example.
                        If VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Tag IsNot Nothing Then
                            Dim SourceALL As List(Of SupplierPaymentDP) = DirectCast(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Tag, List(Of SupplierPaymentDP))

                            For Each SourceDP As SupplierPaymentDP In SourceALL
                                Dim ListDestDP = (From x In _GlobalDP Where x.SupplierDownPaymentNo = SourceDP.SupplierDownPaymentNo Select x)
                                If ListDestDP.Count > 0 Then
                                    Dim DestDP As SupplierDownPayment = ListDestDP.ToList(0)
                                    DestDP.DPLeft -= SourceDP.DPUsed
                                End If
                            Next
                        Else
                        End If
                    End If

                    DPFormObj.Dispose()
                End If
            End If
        ElseIf e.ColumnIndex = Disc2Column.Index Then
            'IF Grid Empty then exit()
            If VDataGridView1.CurrentRow Is Nothing Then
                Exit Sub
            Else
                If CBool(VDataGridView1.Rows(e.RowIndex).Cells(CheckedColumn.Index).Value) Then
                Else
                    Exit Sub
                End If
            End If

            Dim Disc2FormObj As New Disc2Form
            Disc2FormObj.DiscType = Disc2Form.DiscTypes.Supplier

            'Fill List with previous row
            If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Tag IsNot Nothing Then
                Dim ListObj As List(Of SupplierPaymentDiscount) = DirectCast(VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Tag, List(Of SupplierPaymentDiscount))
                If ListObj IsNot Nothing AndAlso ListObj.Count > 0 Then
                    Disc2FormObj.SupplierPaymentDiscountList.AddRange(ListObj)
                End If
            End If


            If Disc2FormObj.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim TotalDisc As Decimal = 0
                If Disc2FormObj.SupplierPaymentDiscountList.Count > 0 Then
                    ' An empty list leaves the total at 0, which sets the Disc2 cell to zero.
                    TotalDisc = Disc2FormObj.SupplierPaymentDiscountList.Sum(Function(CLS) CLS.Amount)
                End If

                Dim D1 As Decimal = 0
                Dim D2 As Decimal = 0
                Dim DP As Decimal = 0

                VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value = TotalDisc.ToString(GlobalModule.DecimalFormat)
                VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Tag = Disc2FormObj.SupplierPaymentDiscountList

                If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value IsNot Nothing Then
                    If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value.ToString.Trim <> "" Then
                        D1 = CDec(VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value)
                    End If
                End If

                ' D2 is parsed back from the text just written, so it equals TotalDisc as
                ' formatted.
                If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value IsNot Nothing Then
                    If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value.ToString.Trim <> "" Then
                        D2 = CDec(VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value)
                    End If
                End If

                If VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value IsNot Nothing Then
                    If VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value.ToString.Trim <> "" Then
                        DP = CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value)
                    End If
                End If

                ' Uses the same formula as the DP dialog path, so editing either side keeps the
                ' paid amount consistent.
                VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) - DP - D1 - D2

                CalculateTotal()
            End If
            Disc2FormObj.Dispose()

            ' Pushes the pending cell edit into the grid after the dialog closes.
            VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ElseIf e.ColumnIndex = CheckedColumn.Index Then
            'IF Grid Empty then exit()
            If VDataGridView1.CurrentRow Is Nothing Then
                Exit Sub
            Else
                ' A DataGridView checkbox change stays pending until committed; committing here
                ' makes the tick visible to the CBool checks that later clicks on DP and Disc2
                ' perform.
                VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End If
    End Sub

    Private Sub PaymentDateTimePicker_ValueChanged(sender As System.Object, e As System.EventArgs) Handles PaymentDateTimePicker.ValueChanged
        ' Only in Add mode does a new payment date rerun CalculateTerm and then CalculateTotal.
        If _State = StatusForm.Add Then
            CalculateTerm()
            CalculateTotal()
        End If

    End Sub

    Private Sub ChequeNoMultiTypeTextBox_LostFocus(sender As Object, e As System.EventArgs) Handles ChequeNoMultiTypeTextBox.LostFocus

    End Sub

    Private Sub ChequeNoMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles ChequeNoMultiTypeTextBox.TextChanged

    End Sub

    Private Sub RateMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles RateMultiTypeTextBox.TextChanged

    End Sub
End Class
