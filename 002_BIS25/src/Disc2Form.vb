' A dialog that edits a list of payment discounts, each pairing an account number with an amount,
' in either customer or supplier mode as chosen by DiscType. DiscType and the matching list must
' be set before the form loads, because Load reads them once to fill the grid. Add and Delete
' change the list and the grid together, so the list exposed by the property holds every edit as
' it happens. The OK and Close buttons only set DialogResult. AllAccount, taken from the combo
' box's data source at load, is used only to show account names in the grid.
Imports IxroRel
Imports IxroRel.LogUtil
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports BIS.MT110
Imports BIS.MT210

Public Class Disc2Form
    Public Enum DiscTypes As Byte
        Supplier
        Customer
    End Enum
    ''' <summary>
    ''' Defaults to Customer. Load, Add and Delete each read this value to decide which of the two
    ''' lists they use.
    ''' </summary>
    Private _DiscType As DiscTypes = DiscTypes.Customer
    Public Property DiscType() As DiscTypes
        Get
            Return _DiscType
        End Get
        Set(value As DiscTypes)
            _DiscType = value
        End Set
    End Property

    ''' <summary>
    ''' Returned by reference, so code outside the form can fill the list before showing the form
    ''' and read the edits afterwards. Being read-only stops the list from being replaced, but not
    ''' its items from being changed.
    ''' </summary>
    Private _CustomerDiscountList As List(Of CustomerPaymentDiscount) = New List(Of CustomerPaymentDiscount)
    Public ReadOnly Property CustomerPaymentDiscountList As List(Of CustomerPaymentDiscount)
        Get
            Return _CustomerDiscountList
        End Get
    End Property

    Private _SupplierDiscountList As List(Of SupplierPaymentDiscount) = New List(Of SupplierPaymentDiscount)
    Public ReadOnly Property SupplierPaymentDiscountList As List(Of SupplierPaymentDiscount)
        Get
            Return _SupplierDiscountList
        End Get
    End Property

    Sub SetbuttonBackColor()
        OKButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        DeleteButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor

        ' The setting is divided by 100 to fit Opacity's 0 to 1 range, so for example 85 gives
        ' 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' Filled in Load. Both AddDiscToRow overloads query it, so rows can only be added after Load
    ''' has run.
    ''' </summary>
    Private AllAccount As List(Of Account) = Nothing
    ''' <summary>
    ''' Appends one grid row. The name cell is filled only when the discount's account number is
    ''' found in AllAccount; otherwise it stays blank while the amount and number are still shown.
    ''' </summary>
    Private Sub AddDiscToRow(ByVal disc As CustomerPaymentDiscount)
        Dim index = DPVDataGridView.Rows.Add()

        Dim akun = From p In AllAccount
                   Where p.AccountNo = disc.DiscountAccountNo
                   Select p

        If akun.Count > 0 Then
            DPVDataGridView.Rows(index).Cells(AccountNameColumn.Index).Value = akun.ToList(0).AccountName
        End If

        DPVDataGridView.Rows(index).Cells(AmountColumn.Index).Value = disc.Amount

        DPVDataGridView.Rows(index).Cells(AccountNoColumn.Index).Value = disc.DiscountAccountNo
    End Sub

    ''' <summary>
    ''' Same as the customer overload, writing into the same grid columns.
    ''' </summary>
    Private Sub AddDiscToRow(ByVal disc As SupplierPaymentDiscount)
        Dim index = DPVDataGridView.Rows.Add()

        Dim akun = From p In AllAccount
                   Where p.AccountNo = disc.DiscountAccountNo
                   Select p

        If akun.Count > 0 Then
            DPVDataGridView.Rows(index).Cells(AccountNameColumn.Index).Value = akun.ToList(0).AccountName
        End If

        DPVDataGridView.Rows(index).Cells(AmountColumn.Index).Value = disc.Amount

        DPVDataGridView.Rows(index).Cells(AccountNoColumn.Index).Value = disc.DiscountAccountNo
    End Sub

    Private Sub Disc2Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting both the minimum and maximum to the current size stops the form from being
        ' resized.
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size

        If IsInitializing = False Then
            SetStatusLoading()
        End If

        SetFormIcon(Me)
        ' Only accounts of type Laporan_Laba_Rugi are bound, so AllAccount holds just those. A
        ' discount whose account is of another type shows no name.
        Binding.BindAccountToComboBox(AccountNoMultiColumnComboBox, EnumAccountType.Laporan_Laba_Rugi)
        AllAccount = AccountNoMultiColumnComboBox.DataSource

        SetbuttonBackColor()

        AmountColumn.ValueType = GetType(Decimal)
        AmountColumn.DefaultCellStyle.Format = DecimalFormat

        ' Only the list that matches the mode is shown; the other list is left untouched.
        If _DiscType = DiscTypes.Customer Then
            For i = 0 To _CustomerDiscountList.Count - 1
                AddDiscToRow(_CustomerDiscountList(i))
            Next
        ElseIf _DiscType = DiscTypes.Supplier Then
            For i = 0 To _SupplierDiscountList.Count - 1
                AddDiscToRow(_SupplierDiscountList(i))
            Next
        End If

        If IsInitializing = False Then
            SetStatusReady()
        End If

    End Sub
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        If MsgBox("Are you sure?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.Yes Then
            Dim i As Integer = 0
            ' The index only advances when a row is kept, because removing row i shifts the next
            ' row down into slot i. For example, if rows 0 and 1 are both checked, row 0 is
            ' removed, the old row 1 becomes row 0 and is checked next.
            Do While i < DPVDataGridView.Rows.Count
                Dim row As DataGridViewRow = DPVDataGridView.Rows(i)
                ' A checkbox cell that was never touched holds Nothing, so it is tested before
                ' CBool.
                If row.Cells(CheckBoxColumn.Index).Value IsNot Nothing AndAlso CBool(row.Cells(CheckBoxColumn.Index).Value) = True Then
                    If (DiscType = DiscTypes.Customer) Then
                        ' The match is by account number. Add keeps account numbers unique within
                        ' each list, so the first match is the only one. The grid row is removed
                        ' even if no list entry matched.
                        Dim disc = From p In _CustomerDiscountList
                                  Where p.DiscountAccountNo = row.Cells(AccountNoColumn.Index).Value.ToString
                                  Select p

                        If disc.Count > 0 Then
                            _CustomerDiscountList.Remove(disc.ToList(0))
                        End If
                    ElseIf (DiscType = DiscTypes.Supplier) Then
                        Dim disc = From p In _SupplierDiscountList
                                Where p.DiscountAccountNo = row.Cells(AccountNoColumn.Index).Value.ToString
                                Select p

                        If disc.Count > 0 Then
                            _SupplierDiscountList.Remove(disc.ToList(0))
                        End If
                    End If

                    DPVDataGridView.Rows.Remove(row)
                Else
                    i += 1
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Add and Delete have already changed the lists, so cancelling only reports the result through
    ''' DialogResult.
    ''' </summary>
    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        ' The inputs are checked in order: an account must be selected, then the amount must be
        ' non-blank, then it must be greater than zero.
        If AccountNoMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowAccountNameNotFoundWarning()
        ElseIf HPMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowAmountWarning()
        ElseIf HPMultiTypeTextBox.TextToDecimal <= 0 Then
            MessageBox.ShowAmountWarning()
        Else
            If _DiscType = DiscTypes.Customer Then
                ' Each account number may appear only once per list, and Delete relies on this
                ' when it looks up entries by number.
                Dim discType = From p In _CustomerDiscountList
                              Where p.DiscountAccountNo = AccountNoMultiColumnComboBox.SelectedValue.ToString Select p

                If discType.Count > 0 Then
                    MessageBox.ShowAccountAlreadyUsed()
                    Exit Sub
                End If

                Dim disc = New CustomerPaymentDiscount With {
                .Amount = HPMultiTypeTextBox.TextToDecimal,
                .DiscountAccountNo = AccountNoMultiColumnComboBox.SelectedValue.ToString}

                _CustomerDiscountList.Add(disc)
                AddDiscToRow(disc)
            ElseIf _DiscType = DiscTypes.Supplier Then
                Dim discType = From p In _SupplierDiscountList
                              Where p.DiscountAccountNo = AccountNoMultiColumnComboBox.SelectedValue.ToString Select p

                If discType.Count > 0 Then
                    MessageBox.ShowAccountAlreadyUsed()
                    Exit Sub
                End If

                Dim disc = New SupplierPaymentDiscount With {
                .Amount = HPMultiTypeTextBox.TextToDecimal,
                .DiscountAccountNo = AccountNoMultiColumnComboBox.SelectedValue.ToString}

                _SupplierDiscountList.Add(disc)
                AddDiscToRow(disc)
            End If

            ' The inputs are cleared and focus goes back to the account box, ready for the next
            ' entry.
            AccountNoMultiColumnComboBox.SelectedIndex = -1
            HPMultiTypeTextBox.Text = ""
            AccountNoMultiColumnComboBox.Focus()
        End If
    End Sub

    Private Sub CheckAllCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckAllCheckBox.CheckedChanged
        If DPVDataGridView.RowCount > 0 Then
            For i = 0 To DPVDataGridView.Rows.Count - 1
                DPVDataGridView.Rows(i).Cells(CheckBoxColumn.Index).Value = CheckAllCheckBox.Checked
            Next
            ' Commits any checkbox edit still in progress, so Delete reads the new values rather
            ' than stale ones.
            DPVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
End Class
