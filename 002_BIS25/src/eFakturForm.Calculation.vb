' Keeps the totals on this form in step with two grids of documents. Ticking a row's main box or
' one of its category columns leaves at most one category ticked per row, stores that row's
' amounts in per-row arrays, and re-sums those arrays into the summary labels. The first grid
' feeds the export, DPP and PPN labels, and the second grid feeds PajakMasukanDiperhitungkanLabel.
' perhitungan then combines those labels and the text boxes into the balance figures and enables
' the matching options. The shared IsProses flag keeps the handlers from reacting to their own
' cell writes, and kolom1 and kolom must hold one slot per grid row.
Imports ZENTAVIO.AlriVio

Partial Public Class eFakturForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub VDataGridView1_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellValueChanged

        ' Header changes (row index -1) carry no row data to store.
        If e.RowIndex = -1 Then Exit Sub
        ' IsProses is set while this handler writes other cells of the row. Each of those writes
        ' raises CellValueChanged again, and this exit stops the nested call from re-running the
        ' logic and overwriting kolom1.
        If IsProses = True Then Exit Sub

        If e.ColumnIndex = Pajak1ColumnDatagrid1.Index Then

            IsProses = True
            Dim hitung As Boolean = VDataGridView1.Rows(e.RowIndex).Cells(Pajak1ColumnDatagrid1.Index).Value
            ' kolom1 holds, per row, the column index of the one ticked category, or -1 for none.
            ' Ticking the main box on a row with no category picks I1Column by default and counts
            ' the row's DPP as export value.
            If kolom1(e.RowIndex) = -1 And hitung = True Then
                VDataGridView1.Rows(e.RowIndex).Cells(I1Column.Index).Value = hitung
                kolom1(e.RowIndex) = I1Column.Index

                NilaiDatagrid1(VDataGridView1.Rows(e.RowIndex).Cells(DPPolumn.Index).Value, 0, 0, e.RowIndex)

            ElseIf hitung = False Then
                ' Unticking the main box clears every category on the row and zeroes all three of
                ' its stored amounts.
                With VDataGridView1.Rows(e.RowIndex)
                    .Cells(AbaikanColumn.Index).Value = hitung
                    .Cells(I1Column.Index).Value = hitung
                    .Cells(I2Column.Index).Value = hitung
                    .Cells(I3Column.Index).Value = hitung
                    .Cells(II1Column.Index).Value = hitung
                    .Cells(II2Column.Index).Value = hitung
                    .Cells(II3Column.Index).Value = hitung
                    .Cells(II4Column.Index).Value = hitung
                    .Cells(II5Column.Index).Value = hitung
                    .Cells(II6Column.Index).Value = hitung
                    .Cells(II7Column.Index).Value = hitung
                    .Cells(II8Column.Index).Value = hitung
                    .Cells(II9Column.Index).Value = hitung
                End With
                kolom1(e.RowIndex) = -1

                NilaiDatagrid1(0, 0, 0, e.RowIndex)

            End If
            IsProses = False
        Else
            IsProses = True
            Select Case e.ColumnIndex
                ' Columns 15 through 27 are the category boxes; edits in any other column only
                ' fall through to the recalculation.
                Case 15 To 27
                    Dim hitung As Boolean = VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

                    ' Only one category per row stays ticked, so the previously ticked one is
                    ' cleared first; its own change event is swallowed by IsProses.
                    If kolom1(e.RowIndex) <> -1 And kolom1(e.RowIndex) <> e.ColumnIndex Then
                        VDataGridView1.Rows(e.RowIndex).Cells(kolom1(e.RowIndex)).Value = False
                    End If

                    kolom1(e.RowIndex) = e.ColumnIndex
                    ' The main box mirrors the category box, so ticking a category ticks the row
                    ' and unticking it unticks the row.
                    VDataGridView1.Rows(e.RowIndex).Cells(Pajak1ColumnDatagrid1.Index).Value = hitung

                    If hitung = False Then
                        kolom1(e.RowIndex) = -1
                        NilaiDatagrid1(0, 0, 0, e.RowIndex)
                        PajakKeluaranDipungutSendiriLabel.Text = PPNDipungutSendiriLabel.Text
                    Else
                        ' The column range decides where the row's amounts go: 15 stores nothing,
                        ' 16–18 store the DPP as export value, and 19–27 store DPP and PPN as
                        ' self-collected amounts. For example, a row with DPP 1000 and PPN 110
                        ' ticked at column 20 adds 1000 to DPPDipungutSendiriLabel and 110 to
                        ' PPNDipungutSendiriLabel.
                        Select Case e.ColumnIndex
                            Case 15
                                NilaiDatagrid1(0, 0, 0, e.RowIndex)
                                JumlahLebihBayarOlehGroupBox.Enabled = True

                            Case 16 To 18
                                Dim DPP As Integer = VDataGridView1.Rows(e.RowIndex).Cells(DPPolumn.Index).Value
                                NilaiDatagrid1(DPP, 0, 0, e.RowIndex)
                                JumlahLebihBayarOlehGroupBox.Enabled = True
                            Case 19 To 27
                                Dim DPP As Integer = VDataGridView1.Rows(e.RowIndex).Cells(DPPolumn.Index).Value
                                Dim PPN As Integer = VDataGridView1.Rows(e.RowIndex).Cells(PPNColumn.Index).Value
                                NilaiDatagrid1(0, DPP, PPN, e.RowIndex)
                                JumlahLebihBayarOlehGroupBox.Enabled = False
                        End Select
                    End If
            End Select
            IsProses = False
        End If
        ' Both the main tick and the category ticks recalculate.
        perhitungan()
    End Sub

    ''' <summary>
    ''' A checkbox click stays a pending edit until it is committed; committing here makes
    ''' CellValueChanged fire at once rather than when the cell loses focus.
    ''' </summary>
    Private Sub VDataGridView2_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView2.CellContentClick
        If e.ColumnIndex = Pajak1ColumnDatagrid2.Index Then
            If VDataGridView2.CurrentRow Is Nothing Then
                Exit Sub
            End If
            VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub

    Private Sub VDataGridView2_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView2.CellValueChanged

        If e.RowIndex = -1 Then Exit Sub
        If IsProses = True Then Exit Sub

        If e.ColumnIndex = Pajak1ColumnDatagrid2.Index Then
            IsProses = True

            Dim hitung As Boolean = VDataGridView2.Rows(e.RowIndex).Cells(Pajak1ColumnDatagrid2.Index).Value

            ' kolom plays the role of kolom1 for this grid, and the default category
            ' I1ColumnDatagrid2 counts the row's PPN.
            If kolom(e.RowIndex) = -1 And hitung = True Then
                VDataGridView2.Rows(e.RowIndex).Cells(I1ColumnDatagrid2.Index).Value = hitung
                kolom(e.RowIndex) = I1ColumnDatagrid2.Index

                NilaiDatagrid2(VDataGridView2.Rows(e.RowIndex).Cells(PPNColumnDatagrid2.Index).Value, e.RowIndex)

            ElseIf hitung = False Then
                ' Columns 11 through 27 are this grid's category boxes, and all of them are
                ' cleared when the main box is unticked.
                For I As Integer = 11 To 27
                    VDataGridView2.Rows(e.RowIndex).Cells(I).Value = hitung
                Next
                kolom(e.RowIndex) = -1

                NilaiDatagrid2(0, e.RowIndex)

            End If
            IsProses = False
        Else
            IsProses = True
            Select Case e.ColumnIndex
                Case 11 To 27
                    Dim hitung As Boolean = VDataGridView2.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

                    If kolom(e.RowIndex) <> -1 And kolom(e.RowIndex) <> e.ColumnIndex Then
                        VDataGridView2.Rows(e.RowIndex).Cells(kolom(e.RowIndex)).Value = False
                    End If

                    kolom(e.RowIndex) = e.ColumnIndex
                    VDataGridView2.Rows(e.RowIndex).Cells(Pajak1ColumnDatagrid2.Index).Value = hitung

                    If hitung = False Then
                        kolom(e.RowIndex) = -1
                        NilaiDatagrid2(0, e.RowIndex)

                    Else

                        ' Only categories 12–19 count the row's PPN. Categories 11 and 20–27 store
                        ' zero, which removes any earlier amount for the row.
                        Select Case e.ColumnIndex
                            Case 11
                                NilaiDatagrid2(0, e.RowIndex)
                            Case 12 To 19
                                Dim PPN As Integer
                                ' The PPN cell is formatted as a plain number string and then
                                ' converted to Integer for storage.
                                PPN = Format(VDataGridView2.Rows(e.RowIndex).Cells(PPNColumnDatagrid2.Index).Value, "General Number").ToString
                                NilaiDatagrid2(PPN, e.RowIndex)
                            Case 20 To 27
                                NilaiDatagrid2(0, e.RowIndex)
                        End Select
                    End If
            End Select
            IsProses = False
        End If
        perhitungan()
    End Sub

    ''' <summary>
    ''' Commits every dirty cell immediately, so each tick raises CellValueChanged straight away
    ''' rather than on leaving the cell.
    ''' </summary>
    Private Sub VDataGridView2_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles VDataGridView2.CurrentCellDirtyStateChanged
        If VDataGridView2.IsCurrentCellDirty = True Then
            VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub VDataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles VDataGridView1.CurrentCellDirtyStateChanged
        If VDataGridView1.IsCurrentCellDirty = True Then
            VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Reads only label and text box text, so it can run after any change. It relies on
    ''' NilaiDatagrid1 and NilaiDatagrid2 having refreshed their labels first.
    ''' </summary>
    Private Sub perhitungan()

        ' Sums the five DPP labels; Val turns empty text into 0.
        JumlahDPPLabel.Text = (Val(EksporLabel.Text) + Val(DPPDipungutSendiriLabel.Text) + Val(DPPDipungutPEmungutPPNLabel.Text) + Val(DPPTidakDipungutLabel.Text) + Val(DibebaskanDPPLabel.Text)).ToString(MySettings.CurrencyFormat)
        JumlahPPNLabel.Text = FormatNumber(Val(PPNDipungutSendiriLabel.Text) + Val(PPNDipungutPemungutPPNLabel.Text) + Val(PPNTidakDipungutLabel.Text) + Val(DibebaskanPPNLabel.Text), 0)
        ' Total of all deliveries: the DPP total plus the TidakTerutangPPN box.
        JumlahSeluruhPenyerahanLabel.Text = FormatNumber(Val(Format(JumlahDPPLabel.Text, "General Number")) + Val(TidakTerutangPPNMultiTypeTextBox.Text), 0)


        '--------------------------------------------------
        ppnKurangLebihBayar = FormatNumber(-Val(PajakKeluaranDipungutSendiriLabel.Text) + Val(PPNDisetorDimukaMultyTypeTextbox.Text) + Val(PajakMasukanDiperhitungkanLabel.Text), 0)
        ' Adds the amount from the corrected return, with an empty box counted as 0, and shows the
        ' result as an absolute value: a balance of -700 plus 100 gives -600, displayed as 600. It
        ' uses the signed balance, so it must run before the sign flip below.
        ppnKurangBayarKarnaPembetulan = ppnKurangLebihBayar + CDec(If(PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Text = "", "0", PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Text))
        If ppnKurangBayarKarnaPembetulan <= 0 Then ppnKurangBayarKarnaPembetulan *= -1
        PPNKurangBayarKrnaPembetulanLabel.Text = ppnKurangBayarKarnaPembetulan.ToString
        ' The balance is prepaid plus PajakMasukanDiperhitungkan minus
        ' PajakKeluaranDipungutSendiri; with 1000, 0 and 300 it is -700. Zero or negative is shown
        ' as a positive amount with the options disabled. A positive balance (200 out, 500 in
        ' gives 300) enables and checks PPNKurangLebihBayarRadioButton and enables
        ' JumlahLebihBayarOlehGroupBox.
        If ppnKurangLebihBayar <= 0 Then
            ppnKurangLebihBayar = ppnKurangLebihBayar * -1
            PPNKurangLebihBayarRadioButton.Enabled = False
            PPNKurangLebihBayarKrnaPembetulanRadioButton.Enabled = PPNKurangLebihBayarRadioButton.Enabled
            JumlahLebihBayarOlehGroupBox.Enabled = False
        Else
            PPNKurangLebihBayarRadioButton.Enabled = True
            PPNKurangLebihBayarRadioButton.Checked = True
            PPNKurangLebihBayarKrnaPembetulanRadioButton.Enabled = PPNKurangLebihBayarRadioButton.Enabled
            JumlahLebihBayarOlehGroupBox.Enabled = True
        End If
        PPNKurangBayarLabel.Text = ppnKurangLebihBayar
        '--------------------------------------------------


        ppnbmkurangbayar = Val(PPnBMDipungutSendiriLabel.Text) - Val(PPnBMDisetorDimukaTextBox.Text)
        ' This balance is not sign-flipped, so it can show a negative amount.
        PPnBMKurangBayarVLabel.Text = ppnbmkurangbayar.ToString(MySettings.CurrencyFormat)

    End Sub


    ''' <summary>
    ''' Stores one row's three amounts at index e, then re-sums each whole array, so calling again
    ''' with zeros removes the row from every total. e is a row index and must lie within each
    ''' array's bounds.
    ''' </summary>
    Private Sub NilaiDatagrid1(nilaiEkspornya As Integer, nilaiDPPnya As Integer, nilaiPPNnya As Integer, ByRef e As Integer)
        nilaiEkspor(e) = nilaiEkspornya
        nilai1DPP(e) = nilaiDPPnya
        nilai1PPN(e) = nilaiPPNnya

        ' hasil is a shared field reused for the three sums, so it is reset before each loop.
        hasil = 0
        For N = 0 To nilaiEkspor.Length - 1
            hasil = hasil + nilaiEkspor(N)
        Next
        EksporLabel.Text = hasil.ToString

        hasil = 0
        For N = 0 To nilai1DPP.Length - 1
            ' Comparing an Integer with Nothing tests for zero, so only zero entries are skipped
            ' and the sum equals a plain total.
            If nilai1DPP(N) = Nothing Then
            Else
                hasil = hasil + nilai1DPP(N)
            End If

        Next
        DPPDipungutSendiriLabel.Text = hasil.ToString

        hasil = 0
        For N = 0 To nilai1PPN.Length - 1
            hasil = hasil + nilai1PPN(N)
        Next

        PPNDipungutSendiriLabel.Text = hasil.ToString
        ' Keeps PajakKeluaranDipungutSendiriLabel equal to the PPN total, which perhitungan uses
        ' for the balance.
        PajakKeluaranDipungutSendiriLabel.Text = PPNDipungutSendiriLabel.Text
    End Sub

    ''' <summary>
    ''' Same pattern for the second grid: one amount per row in nilaiPajakDiperhitungkan, re-summed
    ''' into PajakMasukanDiperhitungkanLabel.
    ''' </summary>
    Private Sub NilaiDatagrid2(nilaiPajak As Integer, ByRef e As Integer)
        nilaiPajakDiperhitungkan(e) = nilaiPajak

        hasil = 0
        For N = 0 To nilaiPajakDiperhitungkan.Length - 1
            hasil = hasil + nilaiPajakDiperhitungkan(N)
        Next
        PajakMasukanDiperhitungkanLabel.Text = hasil.ToString

    End Sub


    Private Sub TidakTerutangPPNMultiTypeTextBox_TextChanged(sender As Object, e As System.EventArgs) Handles TidakTerutangPPNMultiTypeTextBox.TextChanged
        ' Clearing the box recalculates with the empty value counted as zero.
        perhitungan()
    End Sub

    ''' <summary>
    ''' The prepaid amount enters the balance directly, so each edit recalculates.
    ''' </summary>
    Private Sub PPNDisetorDimukaMultyTypeTextbox_TextChanged(sender As Object, e As System.EventArgs) Handles PPNDisetorDimukaMultyTypeTextbox.TextChanged
        perhitungan()
    End Sub

    Private Sub DikembalikanResitusiRadioButton_CheckedChanged(sender As Object, e As System.EventArgs) Handles DikembalikanResitusiRadioButton.CheckedChanged
        ' The restitution details can only be edited while this option is checked.
        DikembalikanResultGroupBox.Enabled = DikembalikanResitusiRadioButton.Checked
    End Sub

    Private Sub DikompensasikankemasapajakRadioButton_CheckedChanged(sender As Object, e As System.EventArgs) Handles DikompensasikankemasapajakRadioButton.CheckedChanged
        ' The period picker follows this button's own state, so it switches off again when another
        ' option is chosen.
        DikembalikanResultGroupBox.Enabled = False
        DikompensasikanKeMasaPajakDateTimePicker.Enabled = DikompensasikankemasapajakRadioButton.Checked
    End Sub

    Private Sub DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton_CheckedChanged(sender As Object, e As System.EventArgs) Handles DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton.CheckedChanged
        DikembalikanResultGroupBox.Enabled = False
    End Sub

    Private Sub TanggalFakturPajakCheckBox_CheckedChanged(sender As Object, e As System.EventArgs) Handles TanggalFakturPajakCheckBox.CheckedChanged
        ' The from/to date controls are shown only while the box is ticked.
        FromTglFakturPajakLabel.Visible = TanggalFakturPajakCheckBox.Checked
        ToTglFakturPajakLabel.Visible = TanggalFakturPajakCheckBox.Checked
        FromTglFakturPajakDateTimePicker.Visible = TanggalFakturPajakCheckBox.Checked
        ToTglFakturPajakDateTimePicker.Visible = TanggalFakturPajakCheckBox.Checked
    End Sub

    Private Sub TanggalInvoiceCheckBox_CheckedChanged(sender As Object, e As System.EventArgs) Handles TanggalInvoiceCheckBox.CheckedChanged
        FromTglInvoiceLabel.Visible = TanggalInvoiceCheckBox.Checked
        ToTglInvoiceLabel.Visible = TanggalInvoiceCheckBox.Checked
        FromTglInvoiceDateTimePicker.Visible = TanggalInvoiceCheckBox.Checked
        ToTglInvoiceDateTimePicker.Visible = TanggalInvoiceCheckBox.Checked
    End Sub
End Class
