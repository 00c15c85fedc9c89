' Recomputes each invoice row's paid amount when discounts, fine discounts, down payments or
' second discounts change, then refreshes the form totals through CalculateTotal. The paid amount
' is always owing minus down payment, first discount and second discount. The CellEndEdit paths
' also subtract the fine discount. Down payments and second discounts are chosen in modal dialogs,
' DPForm and Disc2Form, and each row keeps its chosen lists in the Tag of the DP or Disc2 cell.
' The shared _GlobalDP list holds how much each down payment has left across all rows. A row's
' earlier allocation is given back to that balance before the dialog opens and taken out again on
' OK or cancel, so balances stay consistent only if that order is kept.
Partial Public Class CustomerPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Branches on the edited column. Discount, fine-discount and percentage edits rebuild the
    ''' row's paid amount, and a direct paid-amount edit only needs its value checked before totals
    ''' are refreshed.
    ''' </summary>
    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit

        If e.ColumnIndex = PaidAmountColumn.Index Then 'Jika Masukin Paid Amount
            ' An emptied paid cell exits without recalculating, so the totals keep their previous
            ' values.
            If VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                Exit Sub
            ElseIf IsNumeric(VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                CalculateTotal()
            Else
                ' Non-numeric input is reset to "0" and the totals are refreshed.
                VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
                CalculateTotal()
            End If

        ElseIf e.ColumnIndex = CheckedColumn.Index Then 'Jika Pilih Checkbox
            ' Checkbox changes are committed in CellContentClick, so nothing needs recomputing
            ' here.
            Exit Sub

        ElseIf e.ColumnIndex = DiscountValueColumn.Index Or _
                e.ColumnIndex = FineDiscountColumn.Index Or _
                e.ColumnIndex = Disc2Column.Index Then

            ' The paid amount is rebuilt only when the paid cell already holds a value; otherwise
            ' only CalculateTotal below runs.
            If VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
                If VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value.ToString.Trim <> "" Then
                    'Hitung Ulang Discount Value + DP + Discount 2
                    Dim discvalue As Decimal = 0
                    Dim disc2 As Decimal = 0

                    If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value IsNot Nothing Then
                        If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value.ToString.Trim <> "" Then
                            ' A blank or missing discount cell leaves discvalue at 0.
                            discvalue = CDec(VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value)
                        End If
                    End If

                    If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value IsNot Nothing Then
                        If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value.ToString.Trim <> "" Then
                            disc2 = CDec(VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value)
                        End If
                    End If

                    If VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).Value IsNot Nothing Then
                        If VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).Value.ToString.Trim <> "" Then
                            Dim FineDiscount As Decimal = CDec(VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).Value)
                            ' The fine discount is added into discvalue so the single subtraction
                            ' below removes both discounts.
                            discvalue += FineDiscount
                            'Hitung Ulang % Fine Discount
                            If VDataGridView1.Rows(e.RowIndex).Cells(FineColumn.Index).Value IsNot Nothing Then
                                Dim Fine As Decimal = CDec(VDataGridView1.Rows(e.RowIndex).Cells(FineColumn.Index).Value)
                                If Fine <> 0 Then
                                    ' Percentage is floored, e.g. fine 300 and fine discount 100
                                    ' gives 33.33, stored as 33. A zero fine skips this to avoid
                                    ' dividing by zero and leaves the old percentage.
                                    VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).Value = Math.Floor((FineDiscount / Fine) * 100)
                                End If

                            End If
                        End If
                    Else
                        ' Only a Nothing fine-discount cell clears the percentage; a blank string
                        ' falls through and leaves it as it was.
                        VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).Value = Nothing
                    End If

                    Dim owing As Decimal = CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value)
                    ' Example: owing 1000, DP 200, discount 50 plus fine discount 30, disc2 20
                    ' gives a paid amount of 700.
                    VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = owing - CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value) - discvalue - disc2
                End If
            End If

            ' Runs even when the paid cell was empty, so totals follow every discount edit.
            CalculateTotal()

        ElseIf e.ColumnIndex = FineDiscountPercentageColumn.Index Then
            ' Mirror of the branch above, but here the percentage drives the fine discount amount
            ' instead of the reverse.
            If VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value IsNot Nothing Then
                If VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value.ToString.Trim <> "" Then
                    'Hitung Ulang Total Discount
                    Dim discvalue As Decimal = 0
                    ' Unlike the other cells, disc2 is read through CellDecimal rather than the
                    ' inline Nothing and blank checks.
                    Dim disc2 As Decimal = CellDecimal(VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value)

                    If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value IsNot Nothing Then
                        If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value.ToString.Trim <> "" Then
                            discvalue = CDec(VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value)
                        End If
                    End If

                    If VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).Value IsNot Nothing Then
                        If VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).Value.ToString.Trim <> "" Then
                            Dim FineDiscountPercentage As Decimal = CDec(VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).Value)
                            If VDataGridView1.Rows(e.RowIndex).Cells(FineColumn.Index).Value IsNot Nothing Then
                                ' Despite its name, FineDiscount holds the fine itself from
                                ' FineColumn.
                                Dim FineDiscount As Decimal = CDec(VDataGridView1.Rows(e.RowIndex).Cells(FineColumn.Index).Value)
                                ' The amount is not rounded, so a round trip can drift: fine
                                ' discount 100 on fine 300 becomes 33%, and 33% of 300 gives back
                                ' 99.
                                Dim FineDiscount2 As Decimal = (FineDiscountPercentage / 100) * FineDiscount

                                discvalue += FineDiscount2
                                ' Writes the derived amount back so the amount and percentage
                                ' columns agree.
                                VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).Value = FineDiscount2
                            End If

                        End If
                    Else
                        ' Clearing the percentage clears the fine discount amount, so it no longer
                        ' reduces the paid amount.
                        VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).Value = Nothing
                    End If

                    Dim owing As Decimal = CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value)
                    VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = owing - CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value) - discvalue - disc2

                End If
            End If
            CalculateTotal()

        End If

    End Sub

    ''' <summary>
    ''' Handles clicks on the DP and Disc2 cells, which open selection dialogs, and on the checkbox,
    ''' which is committed at once.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick

        'Down Payment Used
        If e.ColumnIndex = DPColumn.Index Then

            'Buka Form Durdoene Pilih DP
            If _GlobalDP IsNot Nothing Then
                ' The DP dialog opens only for checked rows and only when _GlobalDP has been
                ' loaded.
                If VDataGridView1.Rows(e.RowIndex).Cells(CheckedColumn.Index).Value = True Then
                    If VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Tag IsNot Nothing Then

                        ' This row's earlier allocations are returned to the shared balance before
                        ' the dialog opens, e.g. DPLeft 500 with 200 used here shows 700
                        ' available.
                        Dim CPDDPList As List(Of ZENTAVIO.CustomerPaymentDP) = VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Tag
                        For Each cpddp In CPDDPList
                            Dim FTI = cpddp
                            Dim cdpselect = From c In _GlobalDP Where c.CustomerDownPaymentNo = FTI.CustomerDownPaymentNo
                                            Select c
                            ' Matching is by CustomerDownPaymentNo, and only the first match is
                            ' adjusted.
                            If cdpselect.Count > 0 Then
                                Dim cdp As ZENTAVIO.CustomerDownPayment = cdpselect.ToList(0)
                                cdp.DPLeft = cdp.DPLeft + FTI.DPUsed
                            End If
                        Next
                    End If

                    Dim D As New DPForm
                    D.BrowseType = DPForm.BrowseTypes.CustomerDP

                    D.CustomerDP = _GlobalDP

                    ' The dialog receives the row's previous allocation list as its source.
                    D.CustomerPaymentSource = VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Tag
                    If D.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim TotalDPUsed As Decimal = 0

                        Dim cpddplist As New List(Of ZENTAVIO.CustomerPaymentDP)
                        ' Each checked dialog row with a non-blank, non-zero DPUsed becomes a
                        ' CustomerPaymentDP for this invoice; all other rows are skipped.
                        For Each DProw As DataGridViewRow In D.DPVDataGridView.Rows
                            If DProw.Cells(D.CheckedColumn.Index).Value = True Then
                                Dim cpdoriginal As New ZENTAVIO.CustomerPaymentDP

                                If DProw.Cells(D.DPUsedColumn.Index).Value Is Nothing Then
                                    Continue For
                                ElseIf DProw.Cells(D.DPUsedColumn.Index).Value.ToString.Trim = "" Then
                                    Continue For
                                End If
                                Dim dpUsed As Decimal = CDec(DProw.Cells(D.DPUsedColumn.Index).Value)
                                If dpUsed = 0 Then
                                    Continue For
                                End If


                                cpdoriginal.CustomerDownPaymentNo = DProw.Cells(D.DPNoColumn.Index).Value.ToString
                                Dim cdpselect = From c In _GlobalDP Where c.CustomerDownPaymentNo = cpdoriginal.CustomerDownPaymentNo
                                                Select c
                                ' A down payment number not found in _GlobalDP is dropped and does
                                ' not count toward TotalDPUsed.
                                If cdpselect.Count > 0 Then
                                    Dim cdp As ZENTAVIO.CustomerDownPayment = cdpselect.ToList(0)
                                    ' Deducting here lets later rows' dialogs see the reduced
                                    ' balance.
                                    cdp.DPLeft = cdp.DPLeft - dpUsed

                                    Dim cpd As New ZENTAVIO.CustomerPaymentDP
                                    With cpd
                                        .DPUsed = dpUsed
                                        .SalesNo = VDataGridView1.Rows(e.RowIndex).Cells(InvoiceNoColumn.Index).Value.ToString
                                        .CustomerDownPaymentNo = cdp.CustomerDownPaymentNo
                                    End With
                                    cpddplist.Add(cpd)
                                    TotalDPUsed += dpUsed
                                End If

                            End If

                        Next

                        ' The new list, possibly empty, replaces the Tag and is what the next
                        ' click will give back to _GlobalDP.
                        VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Tag = cpddplist

                        Dim discvalue As Decimal = 0
                        Dim disc2 As Decimal = 0

                        If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value IsNot Nothing Then
                            If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value.ToString.Trim <> "" Then
                                discvalue = CDec(VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value)
                            End If
                        End If

                        If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value IsNot Nothing Then
                            If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value.ToString.Trim <> "" Then
                                disc2 = CDec(VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value)
                            End If
                        End If

                        ' Unlike the CellEndEdit paths, the fine discount is not subtracted here;
                        ' only first discount, second discount and the new DP total are.
                        VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) - TotalDPUsed - discvalue - disc2
                        ' The DP cell shows the total as text in DecimalFormat, and other paths
                        ' read it back with CDec.
                        VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value = TotalDPUsed.ToString(DecimalFormat)
                        CalculateTotal()
                    Else
                        ' On cancel, the amounts given back above are deducted again, so _GlobalDP
                        ' returns to its state before the click and the Tag is kept.
                        If VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Tag IsNot Nothing Then

                            Dim CPDDPList As List(Of ZENTAVIO.CustomerPaymentDP) = VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Tag
                            For Each cpddp In CPDDPList
                                Dim FTI = cpddp
                                Dim cdpselect = From c In _GlobalDP Where c.CustomerDownPaymentNo = FTI.CustomerDownPaymentNo
                                                Select c
                                If cdpselect.Count > 0 Then
                                    Dim cdp As ZENTAVIO.CustomerDownPayment = cdpselect.ToList(0)
                                    cdp.DPLeft = cdp.DPLeft - FTI.DPUsed
                                End If
                            Next
                        End If
                    End If

                    ' The dialog is disposed after either outcome.
                    D.Dispose()
                End If
            End If

        ElseIf e.ColumnIndex = Disc2Column.Index Then
            'Buka Form Disc 2
            If VDataGridView1.CurrentRow Is Nothing Then
                Exit Sub
            Else
                ' The second-discount dialog opens only for checked rows, preloaded with the row's
                ' existing discount list.
                If VDataGridView1.Rows(e.RowIndex).Cells(CheckedColumn.Index).Value = True Then
                    Dim D As New Disc2Form
                    D.DiscType = Disc2Form.DiscTypes.Customer
                    If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Tag IsNot Nothing Then
                        Dim dlist As List(Of ZENTAVIO.CustomerPaymentDiscount) = VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Tag
                        If dlist IsNot Nothing AndAlso dlist.Count > 0 Then
                            D.CustomerPaymentDiscountList.AddRange(dlist)
                        End If
                    End If

                    If D.ShowDialog = DialogResult.OK Then
                        Dim totalDisc As Decimal = 0
                        If D.CustomerPaymentDiscountList.Count > 0 Then
                            ' The total is the sum of each entry's Amount; an empty list leaves it
                            ' at 0.
                            totalDisc = D.CustomerPaymentDiscountList.Sum(Function(cpdd) cpdd.Amount)

                        End If

                        Dim discvalue As Decimal = 0
                        Dim disc2 As Decimal = 0
                        Dim dp As Decimal = 0

                        VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value = totalDisc.ToString(DecimalFormat)
                        ' The Tag takes the dialog's own list, which the next click copies into a
                        ' fresh dialog.
                        VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Tag = D.CustomerPaymentDiscountList

                        If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value IsNot Nothing Then
                            If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value.ToString.Trim <> "" Then
                                discvalue = CDec(VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value)
                            End If
                        End If

                        ' disc2 is reread from the cell just written, so it equals totalDisc after
                        ' the DecimalFormat round trip.
                        If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value IsNot Nothing Then
                            If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value.ToString.Trim <> "" Then
                                disc2 = CDec(VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value)
                            End If
                        End If


                        ' DP is taken from the cell's formatted total, not from the allocation
                        ' list in its Tag.
                        If VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value IsNot Nothing Then
                            If VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value.ToString.Trim <> "" Then
                                dp = CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value)
                            End If
                        End If
                        Dim owing As Decimal = CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value)

                        ' Same owing minus DP, discount and disc2 rule as after a DP selection,
                        ' without the fine discount.
                        VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) - dp - discvalue - disc2

                        CalculateTotal()
                    End If
                    D.Dispose()

                    ' Pushes any pending edit of the current cell into the grid.
                    VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
                End If
            End If

            'Jika Clck Checkbox
        ElseIf e.ColumnIndex = CheckedColumn.Index Then
            'Jika Teu Seleceted Row
            If VDataGridView1.CurrentRow Is Nothing Then
                Exit Sub
                'Jika Klik Checkbox
            Else
                ' Commits the checkbox click at once, so the CheckedColumn value read by the DP
                ' and Disc2 branches reflects it right away.
                VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the whole days from date1 to date2, counted by DateDiff over day boundaries; a date2
    ''' ten days after date1 gives 10, and same-day or earlier dates give 0.
    ''' </summary>
    Private Function GetLewatHari(ByVal date1 As Date, ByVal date2 As Date) As Long
        Dim longdays As Long = DateDiff(Microsoft.VisualBasic.DateInterval.Day, date1, date2)
        If longdays > 0 Then
            Return longdays
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the owing value of every checked row that has an installment number, using that
    ''' row's installment and discount cells.
    ''' </summary>
    Private Sub RecalcSubTotal()
        For Each dgvr As DataGridViewRow In VDataGridView1.Rows
            If dgvr.Cells(SalesInstallmentNoColumn.Index).Value Is Nothing Then Continue For
            ' CBool turns an unset checkbox into False, so such rows are skipped.
            If Not CBool(dgvr.Cells(CheckedColumn.Index).Value) Then Continue For

            Dim SItotal As Decimal = 0
            Dim dis1 As Decimal = 0
            Dim fine As Decimal = 0
            Dim finediscount As Decimal = 0
            Dim dp As Decimal = 0
            Dim disc2 As Decimal = 0

            ' The installment cell's Tag must hold the row's SalesInstallment, since MustPay and
            ' FineLeft are read from it below.
            Dim SI As ZENTAVIO.SalesInstallment = dgvr.Cells(SalesInstallmentNoColumn.Index).Tag
            If dgvr.Cells(AmountColumn.Index).Value IsNot Nothing Then
                SItotal = SI.MustPay
            End If
            If dgvr.Cells(DiscountValueColumn.Index).Value IsNot Nothing Then
                dis1 = CDec(dgvr.Cells(DiscountValueColumn.Index).Value)
            End If
            ' Blank-string cells are not filtered here, so these reads rely on the cells holding
            ' Nothing or a number.
            If dgvr.Cells(FineColumn.Index).Value IsNot Nothing Then
                fine = CDec(dgvr.Cells(FineColumn.Index).Value)
            End If
            If dgvr.Cells(FineDiscountColumn.Index).Value IsNot Nothing Then
                finediscount = CDec(dgvr.Cells(FineDiscountColumn.Index).Value)
            End If
            ' A row Tag holding a CustomerPaymentDetail switches owing to MustPay plus FineLeft
            ' plus that detail's Amount, ignoring the row's discount cells.
            If dgvr.Tag IsNot Nothing Then
                Dim cpd As ZENTAVIO.CustomerPaymentDetail = dgvr.Tag
                dgvr.Cells(OwingColumn.Index).Value = SI.MustPay + SI.FineLeft + cpd.Amount
            Else
                ' Example: MustPay 1000, FineLeft 0, discount 50, fine discount 30 and fine 100
                ' give an owing of 1020.
                dgvr.Cells(OwingColumn.Index).Value = SI.MustPay + SI.FineLeft - dis1 - finediscount + fine
            End If

        Next
    End Sub

End Class
