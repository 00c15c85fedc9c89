' Handles the grid and button events of the supplier payment form. Ticking an invoice in
' VDataGridView1 fills its paid amount and unlocks it for editing, while CalculateTotal,
' CalculateDP and CalculateReturn refresh the totals. Down payments picked into DPVDataGridView
' stay linked to their cached entry in _GlobalDP by down payment number. Their DPLeft is given
' back when a used amount starts being edited or its row is deleted, and taken out again when the
' edit ends. The three total boxes feed the remainder box, and the payment ID box can load a saved
' payment.
Imports DevExpress.XtraEditors
Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.Printing
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Partial Public Class SupplierPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Property"
#End Region

#Region "Method"
#Region "DataGridView"

    ''' <summary>
    ''' Acts only on the tick column. The amount to pay is the owing amount less the down payment,
    ''' the discount value and the second discount, with a blank discount counted as 0. For example,
    ''' owing 1000, DP 200, discount 50 and disc2 30 give 720.
    ''' </summary>
    Private Sub VDataGridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellValueChanged
        If e.ColumnIndex = CheckedColumn.Index Then
            If VDataGridView1.CurrentRow Is Nothing Then Exit Sub
            If e.ColumnIndex < 0 Then Exit Sub
            ' Both discounts stay 0 unless their cells hold non-blank text.
            Dim discvalue As Decimal = 0
            Dim disc2 As Decimal = 0
            If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value IsNot Nothing Then
                If VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value.ToString.Trim <> "" Then
                    discvalue = VDataGridView1.Rows(e.RowIndex).Cells(DiscountValueColumn.Index).Value
                End If
            End If
            If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value IsNot Nothing Then
                If VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value.ToString.Trim <> "" Then
                    disc2 = VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value
                End If
            End If

            ' The ticked value itself decides the branch: ticking fills or keeps the paid amount,
            ' and unticking clears the row.
            If CBool(VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                ' A paid amount of Nothing and one of empty text get the same fill.
                If VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value Is Nothing Then
                    VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = _
                        CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) - _
                        CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value) - _
                        discvalue - _
                        disc2
                    VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).ReadOnly = False
                    VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).ReadOnly = False
                    CalculateTotal()
                Else
                    If VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value.ToString = "" Then
                        VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = _
                        CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) - _
                        CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value) - _
                        discvalue - _
                        disc2
                        VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).ReadOnly = False
                        VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).ReadOnly = False
                        CalculateTotal()
                    Else
                        ' When adding a new payment, an existing paid amount is always replaced by
                        ' the computed one.
                        If _State = StatusForm.Add Then
                            VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = _
                            CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) - _
                            CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value) - _
                            discvalue - _
                            disc2
                            VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).ReadOnly = False
                            VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).ReadOnly = False
                            CalculateTotal()
                        Else
                            ' When editing or viewing, a non-zero paid amount the user already
                            ' entered is kept as it is.
                            If CDec(VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value) <> 0 Then
                                Exit Sub
                            End If
                            ' Only a zero amount gets this far. It is refilled with owing minus DP
                            ' only, without either discount, so owing 1000 and DP 200 give 800.
                            If CDec(VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value) = 0 Or CDec(VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value) > CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) Then
                                VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = _
                                    CDec(VDataGridView1.Rows(e.RowIndex).Cells(OwingColumn.Index).Value) - _
                                    CDec(VDataGridView1.Rows(e.RowIndex).Cells(DPColumn.Index).Value)
                                VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).ReadOnly = False
                                VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).ReadOnly = False
                                CalculateTotal()
                            End If
                        End If
                    End If
                End If
            Else
                ' Unticking clears the second discount's value and Tag and the paid amount, then
                ' locks both cells so an unticked row adds nothing to the total.
                VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Tag = Nothing
                VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).Value = Nothing
                VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).Value = Nothing
                VDataGridView1.Rows(e.RowIndex).Cells(PaidAmountColumn.Index).ReadOnly = True
                VDataGridView1.Rows(e.RowIndex).Cells(Disc2Column.Index).ReadOnly = True
                CalculateTotal()
            End If
        End If
    End Sub
    Private Sub VDataGridView1_EditingControlShowing(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing

    End Sub

#End Region

#Region "DP List Handler"

    ''' <summary>
    ''' Runs before a used amount is edited and puts the cell's current amount back into the cached
    ''' DPLeft. CellEndEdit then subtracts the new amount, so DPLeft always matches what the grid
    ''' uses.
    ''' </summary>
    Private Sub DPVDataGridView_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DPVDataGridView.CellBeginEdit
        If e.ColumnIndex = DPUsedColumn.Index Then

            ' An empty cell has nothing to give back.
            If DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                Exit Sub
            End If
            If IsNumeric(DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then

                'kembalikan sisa yang lama
                Dim DPList = From p In _GlobalDP
                       Where p.SupplierDownPaymentNo = DPVDataGridView.Rows(e.RowIndex).Cells("DPNoColumn").Value
                       Select p

                ' The grid row is matched to its cache entry by down payment number, and only the
                ' first match is used. If no entry matches, nothing is given back.
                If DPList.Count > 0 Then
                    Dim dp As SupplierDownPayment = DPList.ToList(0)
                    dp.DPLeft += DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

                End If
            Else

                ' Non-numeric text is replaced with "0" before editing begins.
                DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
            End If

        End If
    End Sub

    Private Sub DPVDataGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DPVDataGridView.CellContentClick

    End Sub

    ''' <summary>
    ''' Needs a selected supplier and shows the multi-select dialog for that supplier, offering
    ''' every down payment number in _GlobalDP.
    ''' </summary>
    Private Sub BrowseDPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseDPToolStripMenuItem.Click
        If SupplierMultiColumnComboBox.SelectedValue Is Nothing Then MessageBox.ShowSupplierWarning() : Exit Sub
        Using f As New MultiSelectForm
            f.WhereNo = SupplierMultiColumnComboBox.SelectedValue.ToString
            f.BrowseType = MultiSelectForm.BrowseTypes.PurchaseDP
            f.Source = (From p In _GlobalDP _
                        Select p.SupplierDownPaymentNo).ToList
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim listselected As New List(Of String)
                listselected.AddRange(f.CheckedObjects.ToArray)

                ' Each checked number that exists in _GlobalDP gets a new grid row, filled by
                ' UpdateDPRow. Nothing checks whether that number is already in the grid, so
                ' picking it again adds a second row.
                For i As Integer = 0 To listselected.Count - 1
                    Dim j As Integer
                    Dim DPNo As String = listselected(i)
                    Dim DPList = From p In _GlobalDP Where p.SupplierDownPaymentNo = DPNo Select p
                    If DPList.Count > 0 Then
                        j = DPVDataGridView.Rows.Add
                        Dim dp As SupplierDownPayment = DPList.ToList(0)
                        UpdateDPRow(j, dp)
                        ' The cached DPLeft is zeroed once the row is filled. Later edits of this
                        ' row's used amount give back and take out from that figure.
                        dp.DPLeft = 0
                    End If
                Next
                CalculateTotal()
            End If
        End Using

    End Sub
#End Region

#Region "Purchase Return"

    ''' <summary>
    ''' A checkbox cell keeps its new value uncommitted until the cell is left. Committing on click
    ''' makes CellValueChanged, and so the return total, react at once.
    ''' </summary>
    Private Sub VDataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView2.CellContentClick
        If e.ColumnIndex = ReturnDataGridViewCheckBoxColumn.Index Then
            If VDataGridView2.CurrentRow Is Nothing Then Exit Sub
            VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

#Region "DP List"

    ''' <summary>
    ''' Takes the newly entered used amount out of the cached DPLeft, then recalculates the down
    ''' payment total.
    ''' </summary>
    Private Sub DPVDataGridView_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DPVDataGridView.CellEndEdit
        If e.ColumnIndex = DPUsedColumn.Index Then

            If DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                Exit Sub
            End If
            'kembalikan sisa baru
            If IsNumeric(DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then

                Dim DPList = From p In _GlobalDP Where p.SupplierDownPaymentNo = DPVDataGridView.Rows(e.RowIndex).Cells("DPNoColumn").Value Select p
                If DPList.Count > 0 Then
                    Dim dp As SupplierDownPayment = DPList.ToList(0)
                    ' Remainder after this row's use. For example, DPLeft 100 with 150 entered
                    ' gives Sisa -50: the warning shows -50, DPLeft takes out the entered amount,
                    ' and the editor is reopened (giving it back) so the amount gets entered again.
                    Dim Sisa As Decimal = dp.DPLeft - DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                    ' When the entry exceeds what remains, the negative remainder is still stored,
                    ' and reopening the editor fires CellBeginEdit, which adds the entry back.
                    If Sisa < 0 Then
                        MsgBox("DP sudah melewati sisa " + Sisa.ToString(DecimalFormat), MsgBoxStyle.Critical, MessageboxTitle)
                        With dp
                            .DPLeft = Sisa
                            DPVDataGridView.BeginEdit(True)
                        End With
                    Else
                        dp.DPLeft = Sisa
                    End If
                End If
                ' Runs for every numeric entry, including one that overdrew DPLeft.
                CalculateDP()
            Else
                DPVDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
            End If

        End If
    End Sub
#End Region

    Private Sub VDataGridView2_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView2.CellEndEdit
        If e.ColumnIndex = ReturnDataGridViewCheckBoxColumn.Index Then
            If VDataGridView2.CurrentRow Is Nothing Then Exit Sub
            VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Recalculates the return total whenever the changed column's index matches CheckedColumn's
    ''' index.
    ''' </summary>
    Private Sub VDataGridView2_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView2.CellValueChanged
        If e.ColumnIndex = CheckedColumn.Index Then
            If VDataGridView2.CurrentRow Is Nothing Then Exit Sub
            If e.ColumnIndex < 0 Then Exit Sub
            Dim Value As Decimal = 0
            CalculateReturn()

        End If
    End Sub

    ''' <summary>
    ''' Entering the used-amount cell opens its editor straight away, which also runs the give-back
    ''' in CellBeginEdit.
    ''' </summary>
    Private Sub DPVDataGridView_CellEnter(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DPVDataGridView.CellEnter
        If e.ColumnIndex = DPUsedColumn.Index Then
            DPVDataGridView.BeginEdit(True)
        End If
    End Sub

    Private Sub DPVDataGridView_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DPVDataGridView.CurrentCellChanged

    End Sub

    Private Sub DPVDataGridView_EditingControlShowing(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DPVDataGridView.EditingControlShowing

    End Sub

#End Region


#End Region

    Private Sub DPVDataGridView_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DPVDataGridView.KeyPress

    End Sub

    ''' <summary>
    ''' SplitExpand is true only while the split button's drop-down is open. In that state, a
    ''' preview item that has sub-items does nothing when clicked, so opening its submenu starts no
    ''' preview.
    ''' </summary>
    Private Sub PreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewToolStripMenuItem.Click
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems IsNot Nothing AndAlso PreviewToolStripMenuItem.DropDownItems.Count <> 0 Then Exit Sub
            Print(True)
        Else
            Print(True)
        End If
    End Sub

    ''' <summary>
    ''' This and the next handler are attached to SplitButton1 and keep SplitExpand in step with its
    ''' drop-down.
    ''' </summary>
    Private Sub SplitButton2_DropDownClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles SplitButton1.DropDownClosing
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitButton1.DropDownOpened
        SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Print(False)
    End Sub

    ''' <summary>
    ''' The three save buttons differ only in the arguments they pass to Save: (False, True) here,
    ''' True for Next, and none for plain Save.
    ''' </summary>
    Private Sub SavePrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePrintToolStripMenuItem.Click
        Save(False, True)
    End Sub


    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' The remainder is total payment minus down payment minus returns, with any blank box counted
    ''' as 0. For example, 1000 - 300 - 100 gives 600, shown in DecimalFormat.
    ''' </summary>
    Private Sub CalcSisa()
        Dim TPayment As Decimal = 0
        Dim DP As Decimal = 0
        Dim TReturn As Decimal = 0
        If TotalPaymentMultiTypeTextBox.Text.Trim <> "" Then TPayment = TotalPaymentMultiTypeTextBox.TextToDecimal
        If TotalReturnMultiTypeTextBox.Text.Trim <> "" Then TReturn = TotalReturnMultiTypeTextBox.TextToDecimal
        If DPMultiTypeTextBox.Text.Trim <> "" Then DP = DPMultiTypeTextBox.TextToDecimal
        Dim Sisa As Decimal = TPayment - DP - TReturn
        SisaMultiTypeTextBox.Text = Sisa.ToString(DecimalFormat)
    End Sub
    ''' <summary>
    ''' Any of the three total boxes changing recomputes the remainder, so it follows whichever
    ''' total was refreshed last.
    ''' </summary>
    Private Sub TotalPaymentMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TotalPaymentMultiTypeTextBox.TextChanged
        CalcSisa()
    End Sub
    Private Sub TotalReturnMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TotalReturnMultiTypeTextBox.TextChanged
        CalcSisa()
    End Sub
    Private Sub DPMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DPMultiTypeTextBox.TextChanged
        CalcSisa()
    End Sub

#Region "Find Data"
    ''' <summary>
    ''' Loads a saved payment whose ID matches the typed text. If none is found, the form keeps its
    ''' current state and data.
    ''' </summary>
    Private Sub FindData()
        ' Skips the lookup when the payment being edited already has this ID, compared without
        ' case or outer spaces. This stops Enter followed by LostFocus from reloading it twice.
        If _State = StatusForm.Edit AndAlso _EditedObject.SupplierPaymentID.ToUpper.Trim = PaymentIDMultiTypeTextBox.Text.Trim.ToUpper Then Exit Sub
        ' A form showing a user log entry in View state is never replaced by a lookup.
        If _State = StatusForm.View AndAlso _EditedUserLog IsNot Nothing Then Exit Sub
        Dim FoundObj As SupplierPayment = SQL.SelectObject(Of SupplierPayment)(DbColumns.SupplierPaymentID, PaymentIDMultiTypeTextBox.Text)
        If FoundObj IsNot Nothing Then
            ' Status is set before _EditedObject and LoadData, so LoadData runs with the form
            ' already in Edit state.
            Status = StatusForm.Edit
            _EditedObject = FoundObj
            LoadData(FoundObj)
        End If
    End Sub

    Private Sub PaymentIDMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PaymentIDMultiTypeTextBox.KeyPress
        ' Chr(13) is the Enter key.
        If e.KeyChar = Chr(13) Then FindData()
    End Sub
    Private Sub PaymentIDMultiTypeTextBox_LostFocus(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles PaymentIDMultiTypeTextBox.LostFocus
        FindData()

    End Sub


    Private Sub PaymentIDMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaymentIDMultiTypeTextBox.TextChanged

    End Sub
#End Region

    ''' <summary>
    ''' A row the user deletes gives its used amount back to the matching cached DPLeft, undoing
    ''' what CellEndEdit took out.
    ''' </summary>
    Private Sub DPVDataGridView_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DPVDataGridView.UserDeletedRow
        Dim DPList = From p In _GlobalDP _
                                   Where p.SupplierDownPaymentNo = e.Row.Cells("DPNoColumn").Value _
                                   Select p
        If DPList.Count > 0 Then
            Dim dp As SupplierDownPayment = DPList.ToList(0)
            With dp
                .DPLeft += e.Row.Cells(DPUsedColumn.Index).Value

            End With

        End If
    End Sub
    ''' <summary>
    ''' Spreads the cheque amount over ticked invoices from top to bottom, paying each one in full
    ''' until the amount runs out. Nothing happens when there is no cheque number and the cheque
    ''' date is unchecked.
    ''' </summary>
    Public Sub DistributeChequeAmount()
        If ChequeNoMultiTypeTextBox.Text.Trim = "" AndAlso ChequeDateDateTimePicker.Checked = False Then Exit Sub
        Dim amount As Decimal = 0
        ' A blank amount counts as 0, which sets each ticked row's paid amount to 0.
        If ChequeAmountMultiTypeTextBox.Text.Trim <> "" Then amount = ChequeAmountMultiTypeTextBox.TextToDecimal
        For i As Integer = 0 To VDataGridView1.Rows.Count - 1
            Dim row As DataGridViewRow = VDataGridView1.Rows(i)
            If CBool(row.Cells(CheckedColumn.Index).Value) = True Then
                If row.Cells(OwingColumn.Index).Value IsNot Nothing Then
                    ' Rows with a negative owing amount, and rows whose owing cell is empty, are
                    ' skipped and keep their paid amount.
                    If CDec(row.Cells(OwingColumn.Index).Value) < 0 Then Continue For
                    ' Once the amount is used up, each later ticked row gets 0. For example, a
                    ' 1500 cheque over owing amounts 1000, 800 and 400 pays 1000, 500 and 0.
                    If CDec(row.Cells(OwingColumn.Index).Value) >= amount Then
                        row.Cells(PaidAmountColumn.Index).Value = amount
                        amount = 0
                    Else
                        amount = amount - CDec(row.Cells(OwingColumn.Index).Value)
                        row.Cells(PaidAmountColumn.Index).Value = CDec(row.Cells(OwingColumn.Index).Value)
                    End If
                End If
            End If
        Next

    End Sub

    Private Sub DistributeChequeButton_Click(sender As Object, e As EventArgs) Handles DistributeChequeButton.Click
        DistributeChequeAmount()
    End Sub

End Class
