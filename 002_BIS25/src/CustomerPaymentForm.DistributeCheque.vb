' Keeps the remaining-balance box in step with the payment, down payment and return boxes. Looks
' up a stored payment by its ID and switches the form into edit mode when one is found. Puts a
' down payment's used amount back when its grid row is deleted. Spreads a cheque amount over the
' checked invoice rows. Several event handlers here are empty.
Imports System.Data.SqlClient
Imports ZENTAVIO
Imports BISFramework.Classes
Imports IxroRel.GridViewHandler
Imports DevExpress.XtraPrinting
Imports IxroRel.Control
Imports IxroRel.Classes.ExportToExcel

Partial Public Class CustomerPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub DPVDataGridView_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DPVDataGridView.KeyPress

    End Sub

    Private Sub CustomerPaymentForm_Leave(sender As Object, e As EventArgs) Handles Me.Leave

    End Sub


    ''' <summary>
    ''' Count &lt;&gt; Nothing compares against the Integer default of 0. So with SplitExpand set
    ''' and preview items present, this click prints nothing. Every other case prints the
    ''' installment directly.
    ''' </summary>
    Private Sub InstallmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InstallmentToolStripMenuItem.Click
        If SplitExpand = True Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing = False AndAlso _
            PreviewToolStripMenuItem.DropDownItems.Count <> Nothing Then

                ' Its clicked from DropDown
            Else
                ' Directly clicked Installment
                Print(True, EnumPrintType.Installment, Nothing, Nothing)
            End If
        Else

            ' From DropDown
            Print(True, EnumPrintType.Installment, Nothing, Nothing)

        End If
    End Sub


    Private Sub SisaMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles SisaMultiTypeTextBox.TextChanged

    End Sub


    ''' <summary>
    ''' A blank box counts as zero. The result is payment minus down payment minus return, so 1,000
    ''' - 300 - 200 gives 500. Nothing stops the result from going negative.
    ''' </summary>
    Private Sub CalcSisa()

        Dim TotalDP As Decimal
        Dim TotalPayment As Decimal
        Dim TotaReturn As Decimal
        TotalPayment = 0
        TotalDP = 0
        TotaReturn = 0

        If TotalPaymentMultiTypeTextBox.Text.Trim <> "" Then
            TotalPayment = TotalPaymentMultiTypeTextBox.TextToDecimal
        End If

        If TotalReturnMultiTypeTextBox.Text.Trim <> "" Then
            TotaReturn = TotalReturnMultiTypeTextBox.TextToDecimal
        End If

        If DPMultiTypeTextBox.Text.Trim <> "" Then
            TotalDP = DPMultiTypeTextBox.TextToDecimal
        End If

        Dim TotalSisa As Decimal
        TotalSisa = TotalPayment - TotalDP - TotaReturn

        SisaMultiTypeTextBox.Text = TotalSisa.ToString(DecimalFormat)

    End Sub

    ''' <summary>
    ''' All three amount boxes call CalcSisa, so editing any one of them refreshes the remaining
    ''' balance at once.
    ''' </summary>
    Private Sub TotalReturnMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles TotalReturnMultiTypeTextBox.TextChanged
        CalcSisa()
    End Sub

    Private Sub DPMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles DPMultiTypeTextBox.TextChanged
        CalcSisa()
    End Sub

    Private Sub TotalPaymentMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles TotalPaymentMultiTypeTextBox.TextChanged
        CalcSisa()
    End Sub

    ''' <summary>
    ''' Returns early when the payment already loaded for editing has the same ID as the box,
    ''' compared trimmed and case-insensitively. It also returns early in view mode while a user log
    ''' is shown. If no payment matches, the form stays as it is.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.CustomerPaymentID.ToUpper.Trim = PaymentIDMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog Is Nothing = False Then
                Exit Sub
            End If
        End If

        Dim mObj As CustomerPayment = SQL.SelectObject(Of CustomerPayment)(ZENTAVIO.AlriVio.DbColumns.CustomerPaymentID, PaymentIDMultiTypeTextBox.Text, "")

        If mObj Is Nothing = False Then

            ' Status switches to Edit before _EditedObject is assigned, so a repeat call with the
            ' same ID hits the early exit above.
            Status = StatusForm.Edit
            _EditedObject = mObj
            LoadData(mObj)

        End If
    End Sub

    ''' <summary>
    ''' Enter and losing focus can both fire for one entry. The edit-mode check in FindData stops
    ''' the second call from reloading.
    ''' </summary>
    Private Sub PaymentIDMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PaymentIDMultiTypeTextBox.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            FindData()
        End If
    End Sub


    Private Sub PaymentIDMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles PaymentIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub PaymentIDMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles PaymentIDMultiTypeTextBox.TextChanged

    End Sub

    Private Sub DPVDataGridView_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DPVDataGridView.UserDeletedRow
        ' Finds the down payment by the number shown in the deleted row and takes the first match.
        Dim DPSelected = _GlobalDP.Where(Function(p) p.CustomerDownPaymentNo Is Nothing = False AndAlso p.CustomerDownPaymentNo = e.Row.Cells(DPNoColumn.Index).Value).Select(Function(p) p)
        If DPSelected.Count > 0 Then
            Dim dpselectedList = DPSelected.ToList
            Dim cdp = dpselectedList(0)
            ' The amount this row consumed goes back to the down payment. For example, 200 left
            ' plus 300 used gives 500 available again.
            cdp.DPLeft += e.Row.Cells(DPUsedColumn.Index).Value
        End If
    End Sub


    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

    End Sub

    Public Sub DistributeChequeAmount()

        ' Runs only if a cheque number is entered or the cheque date is checked.
        If ChequeNoMultiTypeTextBox.Text.Trim = "" AndAlso ChequeDateDateTimePicker.Checked = False Then
            Exit Sub
        End If

        Dim curChequeAmount As Decimal = 0
        If ChequeAmountMultiTypeTextBox.Text.Trim <> "" Then
            curChequeAmount = ChequeAmountMultiTypeTextBox.TextToDecimal
        End If

        ' Walks the rows top to bottom. Unchecked rows, rows with an empty owing cell and rows
        ' with a negative owing are left untouched.
        For i As Integer = 0 To VDataGridView1.Rows.Count - 1
            Dim row As DataGridViewRow = VDataGridView1.Rows(i)
            If row.Cells(CheckedColumn.Index).Value Then
                If row.Cells(OwingColumn.Index).Value Is Nothing = False Then
                    If CDec(row.Cells(OwingColumn.Index).Value) < 0 Then
                        Continue For
                    End If
                    ' Each checked row gets the smaller of its owing and what is left of the
                    ' cheque. A 1,000 cheque over rows owing 600 and 700 pays 600, then 400. Any
                    ' later checked rows are set to 0.
                    If CDec(row.Cells(OwingColumn.Index).Value) >= curChequeAmount Then
                        row.Cells(PaidAmountColumn.Index).Value = curChequeAmount
                        curChequeAmount = 0
                    Else
                        curChequeAmount = curChequeAmount - CType(row.Cells(OwingColumn.Index).Value, Decimal)
                        row.Cells(PaidAmountColumn.Index).Value = CType(row.Cells(OwingColumn.Index).Value, Decimal)
                    End If
                End If
            End If
        Next

    End Sub


    ''' <summary>
    ''' DistributeChequeAmount is public, so code outside this button can run the same distribution.
    ''' </summary>
    Private Sub DistributeChequeButton_Click(sender As Object, e As EventArgs) Handles DistributeChequeButton.Click

        DistributeChequeAmount()

    End Sub


End Class
