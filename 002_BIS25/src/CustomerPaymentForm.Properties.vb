' Holds the edited payment and user log in backing fields, tracks the form's mode through Status,
' and keeps the caption in step with that mode through the StatusFormChanged event.
' SetbuttonBackColor applies the main form's theme colour and the saved transparency setting.
' Closing with an OK result refreshes the payment data, and once closed the form disposes itself.
' ClearField resets the inputs and grids for a new entry and fills in a newly generated payment
' number.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel

Partial Public Class CustomerPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property EditedUserLog As UserLog
        Get
            EditedUserLog = _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject As CustomerPayment
        Get
            EditedObject = _EditedObject
        End Get
        Set(value As CustomerPayment)
            _EditedObject = value
        End Set
    End Property

    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        Dim transparency As Integer = ZENTAVIO.AlriVio.MySettings.Transparancy

        ' VB's / operator returns a Double, so the setting is read as a percentage: a setting of
        ' 80 gives an Opacity of 0.8.
        Dim opacityValue = transparency / 100

        Me.Opacity = opacityValue
        DistributeChequeButton.BackColor = MainForm.ThemeColor
    End Sub


    Public Property Status As StatusForm
        Get
            Status = _State
        End Get
        Set(value As StatusForm)
            ' The event fires only on a real change and before _State is updated, so a handler
            ' that reads Status still sees the previous mode.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value

        End Set
    End Property

    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing


        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshCustomerPayment()
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Pelunasan Customer [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Pelunasan Customer [View]"
        Else
            Me.Text = "Pelunasan Customer [Ubah]"

        End If
    End Sub


    Private Sub ClearField()
        PaymentIDMultiTypeTextBox.Text = ""

        PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.CustomerPayment, DbColumns.CustomerPaymentID, PrimaryColumns.StrCustomerPaymentNo)

        PaymentIDMultiTypeTextBox.Focus()

        SupplierMultiColumnComboBox.SelectedIndex = -1

        BankAccountNoMultiColumnComboBox.SelectedIndex = -1
        CollectorNoMultiColumnComboBox.SelectedIndex = -1

        ' A rate of 1 and totals of 0 are the starting values for a new payment.
        RateMultiTypeTextBox.Text = "1"
        ChequeAmountMultiTypeTextBox.Text = ""


        RealizeMultiColumnComboBox.SelectedIndex = -1
        DiscountAccountMultiColumnComboBox.SelectedIndex = -1

        TotalPaymentMultiTypeTextBox.Text = "0"
        DPMultiTypeTextBox.Text = "0"
        TotalReturnMultiTypeTextBox.Text = "0"


        VDataGridView1.Rows.Clear()
        DPVDataGridView.Rows.Clear()
        VDataGridView2.Rows.Clear()

    End Sub


End Class
