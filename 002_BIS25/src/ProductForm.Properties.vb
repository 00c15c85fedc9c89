' Holds the product form's editing state (the edited product, user log, BoM flag, product type and
' add/view/edit status) plus helpers that apply the theme colour, opacity and number formats to
' its controls. Setting Status raises StatusFormChanged only when the value actually differs, and
' the form's own handler then rebuilds the window title from the current product type and that
' status. FormType should therefore be set before Status so the title matches. When CloseButton is
' clicked, the caller gets Cancel as the dialog result, and the form disposes itself once closed.
Partial Public Class ProductForm


    Public Property EditedUserLog() As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property IsFromBoM() As Boolean
        Get
            Return _IsFromBoM
        End Get
        Set(value As Boolean)
            _IsFromBoM = value
        End Set
    End Property

    ''' <summary>
    ''' Backs _Types, which the title handler reads. Changing it alone does not retitle the form
    ''' until Status next changes to a different value.
    ''' </summary>
    Public Property FormType() As ProductTypes
        Get
            Return _Types
        End Get
        Set(value As ProductTypes)
            _Types = value
        End Set
    End Property

    Public Property EditedObject() As ZENTAVIO.Product
        Get
            Return _EditedObject
        End Get
        Set(value As ZENTAVIO.Product)
            _EditedObject = value
        End Set
    End Property


    ''' <summary>
    ''' Each button takes the theme colour read from the default MainForm instance at call time, so
    ''' this must be run again for a later theme change to show here.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        NextButton.BackColor = My.Forms.MainForm.ThemeColor
        SaveButton.BackColor = My.Forms.MainForm.ThemeColor
        CloseButton.BackColor = My.Forms.MainForm.ThemeColor
        AddCategoryButton.BackColor = My.Forms.MainForm.ThemeColor
        AddBrandButton.BackColor = My.Forms.MainForm.ThemeColor
        AddWarehouseButton.BackColor = My.Forms.MainForm.ThemeColor
        BrowseSalesPriceButton.BackColor = My.Forms.MainForm.ThemeColor
        BrowseImageButton.BackColor = My.Forms.MainForm.ThemeColor
        CloseButton.BackColor = My.Forms.MainForm.ThemeColor
        BrowseUnitsButton.BackColor = My.Forms.MainForm.ThemeColor
        NextButton.BackColor = My.Forms.MainForm.ThemeColor
        DeleteButton.BackColor = My.Forms.MainForm.ThemeColor
        SNButton.BackColor = My.Forms.MainForm.ThemeColor
        MultiOBButton.BackColor = My.Forms.MainForm.ThemeColor
        CaptureButton.BackColor = My.Forms.MainForm.ThemeColor
        FormulaEditorButton.BackColor = My.Forms.MainForm.ThemeColor
        BrowseParentButton.BackColor = My.Forms.MainForm.ThemeColor
        SetupButton.BackColor = My.Forms.MainForm.ThemeColor
        SetKombinasiButton.BackColor = My.Forms.MainForm.ThemeColor
        ' Transparancy is treated as a percentage, so a setting of 85 gives an Opacity of 0.85.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100


    End Sub

    ''' <summary>
    ''' All twelve amount and quantity boxes share GlobalModule.DecimalFormat. A change to that
    ''' format reaches this form only when this method is called again.
    ''' </summary>
    Public Sub SetCurrencyFormat()

        MinimumStockMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat
        OpeningBalanceMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat
        OpeningQtyMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat
        OpeningUnitPriceMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat
        QtyMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat
        UnitPriceMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat
        BalanceMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat
        SalesPriceMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat
        SalesOrderPriceMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat
        SalesDiscountMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat
        PercentageCommissionMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat
        CommissionUnitPriceMultiTypeTextBox.FormatString = GlobalModule.DecimalFormat

    End Sub

    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The comparison keeps the event from firing when the same status is reassigned. The
            ' event is raised before _State is updated, so handlers must use the passed value
            ' rather than reading Status.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    ''' <summary>
    ''' Disposing on FormClosed releases the form and its controls as soon as it closes, so a
    ''' caller's reference to it cannot be shown again.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Any status other than Add or View, such as Edit, gets the "[Ubah]" suffix. A product type
    ''' other than the three handled leaves the title unchanged.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If _Types = ProductTypes.Inventory Then
            If e = StatusForm.Add Then
                Me.Text = "Produk Inventory [Baru]"
            ElseIf e = StatusForm.View Then
                Me.Text = "Produk Inventory [View]"
            Else
                Me.Text = "Produk Inventory [Ubah]"
            End If
        ElseIf _Types = ProductTypes.NonInventory Then
            If e = StatusForm.Add Then
                Me.Text = "Produk Non Inventory [Baru]"
            ElseIf e = StatusForm.View Then
                Me.Text = "Produk Non Inventory [View]"
            Else
                Me.Text = "Produk Non Inventory [Ubah]"
            End If
        ElseIf _Types = ProductTypes.Services Then
            If e = StatusForm.Add Then
                Me.Text = "Jasa [Baru]"
            ElseIf e = StatusForm.View Then
                Me.Text = "Jasa [View]"
            Else
                Me.Text = "Jasa [Ubah]"
            End If
        End If


    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Cancel is the result ShowDialog returns to the caller when the form is closed through
        ' this button.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
