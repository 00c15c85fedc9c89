' Computes late fines for the checked installment rows of VDataGridView1, fills and locks or
' unlocks their payment cells as rows are ticked or unticked, and keeps the shared down-payment
' balances in _GlobalDP in step with edits to DPVDataGridView. A payment-date change runs
' RecalcDenda on every row and only then CalculateTerm and CalculateTotal, so the totals include
' the new fines. Ticking a row likewise runs RecalcDenda before the paid amount is filled in.
' Down-payment edits rely on CellBeginEdit adding a row's used amount back to DPLeft before
' CellEndEdit subtracts the new amount. The SplitExpand flag, set by the split button's dropdown
' events, decides whether the preview item prints.
Imports ZENTAVIO
Imports BIS.PosControl
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports BIS.SQLServer
Imports BIS.SQLProvider
Imports VBReport
Imports DevExpress.XtraRichEdit
Imports BIS.My.Resources
Imports VBEngine
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors.Mask
Imports IxroRel.General
Imports IxroRel
Imports Vegatech.LicenseManager
Imports System.Xml.XPath

Partial Public Class CustomerPaymentForm
  Inherits DevExpress.XtraEditors.XtraForm

  ''' <summary>
  ''' Recomputes the fine, fine percentage and late-day cells of one row, then calls RecalcSubTotal.
  ''' Rows with no installment number are left untouched and RecalcSubTotal is not called for them.
  ''' Unticked rows return early, so only rows selected for payment carry a fine.
  ''' </summary>
  Public Sub RecalcDenda(ByVal RowIndex As Integer)

    Dim khusus As Boolean = True
    Dim lewatHari As Long
    Dim hari As Integer = 0
    Dim TanggalBayar As Date = PaymentDateTimePicker.Value.Date
    Dim iRow As DataGridViewRow = VDataGridView1.Rows(RowIndex)
    If iRow.Cells(SalesInstallmentNoColumn.Index).Value Is Nothing Then
    Else
      If Not CBool(iRow.Cells(CheckedColumn.Index).Value) Then Return
      ' hari stays 0, so any positive late-day count from GetLewatHari triggers a fine. A due date
      ' on or before the payment date takes the zero branch.
      lewatHari = GetLewatHari(CDate(iRow.Cells(DueDateColumn.Index).Value), TanggalBayar)
      If lewatHari > hari Then
        'Denda Untuk Yang Tidak Berbentuk Angsuran
        iRow.Cells(FinePercentageColumn.Index).Value = PersenDenda
        ' The installment cell's Tag must hold the SalesInstallment for this row, because its
        ' Amount, MustPay and FineLeft drive the fine base.
        Dim mysalesInstallment As SalesInstallment = CType(iRow.Cells(SalesInstallmentNoColumn.Index).Tag, SalesInstallment)
        If True = khusus Then
          Dim FineBase As Decimal = 0
          ' A row Tag holding a CustomerPaymentDetail selects the first rule set below. If that
          ' detail's Amount exceeds the installment Amount, the fine base is the full installment
          ' Amount. Otherwise the base is Amount minus MustPay when MustPay is nonzero, and Amount
          ' alone when it is zero.
          If iRow.Tag IsNot Nothing Then
            Dim cpd As CustomerPaymentDetail = CType(iRow.Tag, CustomerPaymentDetail)
            If cpd.Amount > mysalesInstallment.Amount Then
              FineBase = mysalesInstallment.Amount
            Else
              If mysalesInstallment.MustPay <> 0 Then
                FineBase = mysalesInstallment.Amount - mysalesInstallment.MustPay
              Else
                FineBase = mysalesInstallment.Amount
              End If
            End If
          Else
            ' With no saved detail the base is Amount minus MustPay. When MustPay is zero, the
            ' base is FineLeft.
            If mysalesInstallment.MustPay <> 0 Then
              FineBase = mysalesInstallment.Amount - mysalesInstallment.MustPay
            Else
              FineBase = mysalesInstallment.FineLeft
            End If
          End If
          ' The first late day adds PersenDenda/100 of (MustPay + FineBase − discount), divided by
          ' 30. A blank discount converts to 0 through CDec. The discount only reduces this first
          ' day's increment; later days compound on the running total.
          Dim persendenprata As Double = ((PersenDenda / 100) * Convert.ToDouble(mysalesInstallment.MustPay + FineBase - CDec(iRow.Cells(DiscountValueColumn.Index).Value))) / 30
          Dim sumdenda As Double = Convert.ToDouble(mysalesInstallment.MustPay + FineBase) + (persendenprata)
          Dim startjumlahangsuran As Long = 2
          ' Each further late day adds PersenDenda/100 of the running total divided by 30, which
          ' compounds daily. Take base 1,000,000, PersenDenda 3 and no discount. Day 1 gives
          ' 1,001,000 and day 2 gives 1,002,001, so 2 late days yield a fine of 2001. With 1 late
          ' day the loop from 2 to 1 does not run and the fine is 1000.
          For a As Long = startjumlahangsuran To lewatHari
            sumdenda = sumdenda + ((PersenDenda / 100) * sumdenda / 30)
          Next
          ' Subtracting the base back out leaves only the accrued fine. Flooring drops fractions
          ' of a currency unit.
          iRow.Cells(FineColumn.Index).Value = Math.Floor(sumdenda - mysalesInstallment.MustPay - FineBase)
        Else
          iRow.Cells(FineColumn.Index).Value = Math.Floor(((PersenDenda / 100) * Convert.ToDouble(mysalesInstallment.MustPay - CDec(iRow.Cells(DiscountValueColumn.Index).Value)) / 30) * lewatHari) + mysalesInstallment.FineLeft
        End If
        iRow.Cells(LewatHariColumn.Index).Value = lewatHari
      Else
        ' Rows that are not late have all three fine cells zeroed. That clears a fine left over
        ' from an earlier, later payment date.
        iRow.Cells(FinePercentageColumn.Index).Value = 0
        iRow.Cells(FineColumn.Index).Value = 0

        iRow.Cells(LewatHariColumn.Index).Value = 0

      End If
      RecalcSubTotal()
    End If

  End Sub

  Private Sub PaymentDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PaymentDateTimePicker.ValueChanged
    ' Every row is recomputed, but RecalcDenda leaves unticked and non-installment rows unchanged.
    For a As Integer = 0 To VDataGridView1.Rows.Count - 1
      RecalcDenda(a)
    Next

    ' These run after the loop so the term and totals see the fines just written.
    CalculateTerm()
    CalculateTotal()
  End Sub

  Private Sub ChequeNoMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles ChequeNoMultiTypeTextBox.LostFocus
  End Sub

  Private Sub ChequeNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles ChequeNoMultiTypeTextBox.TextChanged
  End Sub

  Private Sub RateMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles RateMultiTypeTextBox.TextChanged
  End Sub

  ''' <summary>
  ''' Reacts only to the checkbox column. Ticking fills the paid amount and unlocks editing;
  ''' unticking clears the payment and fine cells and restores the owing amount. Both paths end with
  ''' CalculateTotal.
  ''' </summary>
  Private Sub VDataGridView1_CellValueChanged(ByVal sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellValueChanged
    If e.ColumnIndex = CheckedColumn.Index Then
      If VDataGridView1.CurrentRow Is Nothing Then
        Return
      Else
        If e.ColumnIndex < 0 Then
          Return
        End If
      End If

      ' Discount cells that are Nothing or blank count as zero. That keeps the paid-amount
      ' arithmetic below from failing on empty cells.
      Dim totaldisc As Decimal = 0
      Dim totaldisc2 As Decimal = 0
      If Not VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value Is Nothing Then
        If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value.ToString.Trim <> "" Then
          totaldisc = CDec(VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value)
        End If

      End If

      If Not VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value Is Nothing Then
        If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value.ToString.Trim <> "" Then
          totaldisc2 = CDec(VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value)
        End If
      End If

      If CBool(VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) = True Then
        ' An empty paid amount, whether Nothing here or an empty string at the next check, is
        ' always filled with owing minus DP minus both discounts. The fine is recomputed first.
        If VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value Is Nothing Then
          RecalcDenda(e.RowIndex)
          VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) - CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value) - totaldisc - totaldisc2
          VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).ReadOnly = False
          VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).ReadOnly = False
          VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).ReadOnly = False
          ' Fine-discount cells are editable only on installment rows, because only those rows get
          ' a fine from RecalcDenda. Disc2 is unlocked either way.
          If Not VDataGridView1.Rows(e.RowIndex).Cells(SalesInstallmentNoColumn.Index).Value Is Nothing Then
            VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).ReadOnly = False
            VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).ReadOnly = False
            VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).ReadOnly = False
          Else

            VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).ReadOnly = True
            VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).ReadOnly = True
            VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).ReadOnly = False
          End If

          CalculateTotal()
        Else
          If VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value.ToString = "" Then
            RecalcDenda(e.RowIndex)
            VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) - CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value) - totaldisc - totaldisc2
            VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).ReadOnly = False
            VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).ReadOnly = False
            If Not VDataGridView1.Rows(e.RowIndex).Cells(SalesInstallmentNoColumn.Index).Value Is Nothing Then
              VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).ReadOnly = False
              VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).ReadOnly = False
              VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).ReadOnly = False
            Else
              VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).ReadOnly = True
              VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).ReadOnly = True
              VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).ReadOnly = False
            End If
            CalculateTotal()
          Else
            ' When adding a record, any existing paid amount is overwritten with a freshly
            ' computed one.
            If _State = StatusForm.Add Then
              RecalcDenda(e.RowIndex)
              VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) - CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value) - totaldisc - totaldisc2
              VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).ReadOnly = False
              If Not VDataGridView1.Rows(e.RowIndex).Cells(SalesInstallmentNoColumn.Index).Value Is Nothing Then
                VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).ReadOnly = False
                VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).ReadOnly = False
              Else
                VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).ReadOnly = True
                VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).ReadOnly = True

              End If
              CalculateTotal()

            Else
              ' Outside Add state, a nonzero paid amount already on the row is kept. The handler
              ' returns without recomputing the fine or totals.
              If CDec(VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value) <> 0 Then
                Return
              End If
              If CDec(VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value) = 0 Or CDec(VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value) > CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) Then
                RecalcDenda(e.RowIndex)
                ' This branch fills the paid amount as owing minus DP only; unlike the other
                ' branches it does not subtract the two discounts.
                VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) - CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value)
                VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).ReadOnly = False
                If Not VDataGridView1.Rows(e.RowIndex).Cells(SalesInstallmentNoColumn.Index).Value Is Nothing Then
                  VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).ReadOnly = False
                  VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).ReadOnly = False
                Else
                  VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).ReadOnly = True
                  VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).ReadOnly = True

                End If
                CalculateTotal()
              Else

              End If
            End If
          End If
        End If
      Else
        ' Unticking blanks the paid, fine, fine-discount and Disc2 cells, and also clears Disc2's
        ' Tag.
        VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = Nothing
        VDataGridView1.Rows(e.RowIndex).Cells(LewatHariColumn.Index).Value = Nothing
        VDataGridView1.Rows(e.RowIndex).Cells(FinePercentageColumn.Index).Value = Nothing
        VDataGridView1.Rows(e.RowIndex).Cells(FineColumn.Index).Value = Nothing
        VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).Value = Nothing
        VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).Value = Nothing
        VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Tag = Nothing
        VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value = Nothing
        ' The invoice cell's Tag must hold the Sales object. For sales with more than one
        ' installment, the installment cell's Tag must also hold a SalesInstallment.
        Dim oSales As Sales = CType(VDataGridView1.Rows(e.RowIndex).Cells(InvoiceIDColumn.Index).Tag, Sales)
        Dim mySalesInstallment As SalesInstallment
        If oSales.TotalInstallment > 1 Then
          mySalesInstallment = CType(VDataGridView1.Rows(e.RowIndex).Cells(SalesInstallmentNoColumn.Index).Tag, SalesInstallment)
          ' A row with a saved payment detail shows the installment Amount as owing. A new row
          ' shows MustPay plus FineLeft. A single-installment sale shows the sale's MustPay
          ' instead.
          If VDataGridView1.Rows(e.RowIndex).Tag IsNot Nothing Then
            Dim cpd As CustomerPaymentDetail = CType(VDataGridView1.Rows(e.RowIndex).Tag, CustomerPaymentDetail)
            VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value = mySalesInstallment.Amount

          Else
            VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value = mySalesInstallment.MustPay + mySalesInstallment.FineLeft
          End If
        Else
          VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value = oSales.MustPay
        End If
        ' Locking these cells keeps an unticked row from carrying a payment or discount into the
        ' totals.
        VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).ReadOnly = True
        VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountColumn.Index).ReadOnly = True
        VDataGridView1.Rows(e.RowIndex).Cells(FineDiscountPercentageColumn.Index).ReadOnly = True
        VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).ReadOnly = True
        VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).ReadOnly = True
        RecalcDenda(e.RowIndex)
        CalculateTotal()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Before the used amount is edited, adds the row's current used amount back to the matching down
  ''' payment's DPLeft. The end-edit handler can then subtract the new value from the full balance.
  ''' </summary>
  Private Sub DPVDataGridView_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DPVDataGridView.CellBeginEdit
    If e.ColumnIndex = DPUsedColumn.Index Then
      If DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
        Return
      End If
      ' A non-numeric value is reset to "0" with no balance change, since nothing was deducted for
      ' it.
      If Not IsNumeric(DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
        DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
        Return
      End If
      ' Down payments are matched by comparing their numbers as strings. Only the first match is
      ' adjusted.
      Dim QDP = From c In _GlobalDP Where c.CustomerDownPaymentNo.ToString = DPVDataGridView.Rows(e.RowIndex).Cells(DPNoColumn.Index).Value.ToString Select c
      If QDP.Count > 0 Then
        Dim tempDP As ZENTAVIO.CustomerDownPayment = QDP.ToList(0)
        tempDP.DPLeft = tempDP.DPLeft + CDec(DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
      End If
    End If
  End Sub

  Private Sub DPVDataGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DPVDataGridView.CellContentClick
  End Sub

  ''' <summary>
  ''' Requires a customer to be selected, then offers every down-payment number in _GlobalDP in a
  ''' multi-select dialog.
  ''' </summary>
  Private Sub BrowseDPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrowseDPToolStripMenuItem.Click
    If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then
      MessageBox.ShowCustomerWarning()
      Return
    End If
    Dim m As New MultiSelectForm
    m.WhereNo = SupplierMultiColumnComboBox.SelectedValue.ToString
    m.BrowseType = MultiSelectForm.BrowseTypes.SalesDP
    m.Source = (From f As ZENTAVIO.CustomerDownPayment In _GlobalDP Select DPNo = f.CustomerDownPaymentNo.ToString).ToList()

    If m.ShowDialog = Windows.Forms.DialogResult.OK Then
      Dim selectedDPrec As List(Of String) = New List(Of String)
      selectedDPrec.AddRange(m.CheckedObjects.ToArray)
      ' Each checked number gets a new grid row. UpdateDPRow runs before DPLeft is zeroed, so it
      ' receives the entry with its balance intact. Zeroing afterwards records the whole balance
      ' as used, which CellBeginEdit later adds back if the row is edited.
      For a As Integer = 0 To selectedDPrec.Count - 1
        Dim mDPID As String = selectedDPrec(a)
        Dim QDP = From c In _GlobalDP Where c.CustomerDownPaymentNo.ToString = mDPID Select c
        If QDP.Count > 0 Then
          Dim rowindex = DPVDataGridView.Rows.Add
          Dim tempDP As ZENTAVIO.CustomerDownPayment = QDP.ToList(0)

          UpdateDPRow(rowindex, tempDP)
          tempDP.DPLeft = 0
        End If

      Next
      CalculateTotal()

    End If
    ' The dialog is disposed whether it was confirmed or cancelled.
    m.Dispose()
  End Sub

  ''' <summary>
  ''' Commits the return checkbox at once. A DataGridView checkbox does not raise CellValueChanged
  ''' until its edit is committed, so CalculateReturn would otherwise lag behind the click.
  ''' </summary>
  Private Sub VDataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView2.CellContentClick
    If e.ColumnIndex = ReturnDataGridViewCheckBoxColumn.Index Then
      If VDataGridView2.CurrentRow Is Nothing Then
        Return
      Else

      End If
      VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
    Else

    End If
  End Sub

  ''' <summary>
  ''' Subtracts the entered used amount from DPLeft and then recalculates the DP total. For example,
  ''' if DPLeft is 300 and the row used 200, begin-edit restores 500. Entering 350 leaves 150.
  ''' Entering 600 leaves −100.
  ''' </summary>
  Private Sub DPVDataGridView_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DPVDataGridView.CellEndEdit
    If e.ColumnIndex = DPUsedColumn.Index Then
      If DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
        Return
      End If
      If Not IsNumeric(DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
        DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
        Return
      End If
      Dim QDP = From c In _GlobalDP Where c.CustomerDownPaymentNo.ToString = DPVDataGridView.Rows(e.RowIndex).Cells(DPNoColumn.Index).Value.ToString Select c
      If QDP.Count > 0 Then
        Dim tempDP As ZENTAVIO.CustomerDownPayment = QDP.ToList(0)
        Dim sisadp As Decimal = tempDP.DPLeft - CDec(DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        ' An overdrawn balance is still stored as negative, and the cell is reopened for editing.
        ' The next begin-edit adds the entered amount back, so the balance returns to its pre-edit
        ' value before the correction is subtracted.
        If sisadp < 0 Then
          MsgBox("DP sudah melewati sisa " & sisadp.ToString(DecimalFormat), MsgBoxStyle.Critical, MessageboxTitle)
          With tempDP
            .DPLeft = sisadp
          End With
          DPVDataGridView.BeginEdit(True)
        Else
          tempDP.DPLeft = sisadp

        End If

      End If
      CalculateDP()
    End If
  End Sub

  Private Sub VDataGridView2_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView2.CellEndEdit
    If e.ColumnIndex = ReturnDataGridViewCheckBoxColumn.Index Then
      If VDataGridView2.CurrentRow Is Nothing Then
        Return
      Else

      End If
      ' Same commit as on content click, covering edits that end without a click, such as from the
      ' keyboard.
      VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
    Else

    End If
  End Sub

  Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
    ' While the split button's dropdown is open, the click previews only if the preview item has
    ' no sub-items. Otherwise the click is left to those sub-items.
    If SplitExpand Then
      If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
        Print(True, EnumPrintType.CustomerPayment, Nothing, Nothing)
      End If
    Else
      Print(True, EnumPrintType.CustomerPayment, Nothing, Nothing)

    End If
  End Sub

  ''' <summary>
  ''' The flag is cleared as the dropdown closes, so a later direct click on Preview always
  ''' previews.
  ''' </summary>
  Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton1.DropDownClosing
    SplitExpand = False
  End Sub

  Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton1.DropDownOpened
    SplitExpand = True
  End Sub

  Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
    ' Same print type as Preview, with the first Print argument False instead of True.
    Print(False, EnumPrintType.CustomerPayment, Nothing, Nothing)
  End Sub

  Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
    ' The three save entry points differ only in the two flags passed to Save.
    Save(False, True)
  End Sub

  Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
    Save(True, False)
  End Sub

  Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
    Save(False, False)
  End Sub

  ''' <summary>
  ''' Only the return checkbox column triggers CalculateReturn.
  ''' </summary>
  Private Sub VDataGridView2_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView2.CellValueChanged
    If e.ColumnIndex = ReturnDataGridViewCheckBoxColumn.Index Then
      If VDataGridView2.CurrentRow Is Nothing Then
        Return
      Else
        If e.ColumnIndex < 0 Then
          Return
        End If
      End If
      Dim totaldisc As Decimal = 0
      CalculateReturn()

    Else

    End If
  End Sub

  ''' <summary>
  ''' Entering the used-amount cell starts editing at once. BeginEdit(True) selects the existing
  ''' text, and the edit raises CellBeginEdit, which restores the balance.
  ''' </summary>
  Private Sub DPVDataGridView_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DPVDataGridView.CellEnter
    If e.ColumnIndex = DPUsedColumn.Index Then
      DPVDataGridView.BeginEdit(True)
    End If
  End Sub

  Private Sub VDataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
  End Sub

  Private Sub DPVDataGridView_CurrentCellChanged(sender As Object, e As EventArgs) Handles DPVDataGridView.CurrentCellChanged
  End Sub

  Private Sub DPVDataGridView_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DPVDataGridView.EditingControlShowing
  End Sub

End Class
