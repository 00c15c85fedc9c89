' Prepares the supplier payment form when it opens. It colours the buttons, applies module locks,
' binds supplier and account lists to combo boxes and types the grid columns, then fills the
' fields according to the form's mode. In Edit mode the given payment is loaded. In View mode a
' logged old version is deserialized and saving is turned off. Otherwise a new payment ID is
' generated. Setting Status raises StatusFormChanged, which retitles the form, and closing with OK
' calls RefreshSupplierPayment before the form disposes itself.
Imports System.Math
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.IO
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Report
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Xml
Imports ZENTAVIO.AlriVio.Printing

Partial Public Class SupplierPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property EditedUserLog As UserLog

    Public Property EditedObject As SupplierPayment

    ''' <summary>
    ''' Gives the action buttons MainForm.ThemeColor and takes the form opacity from the
    ''' Transparancy setting as a percentage. VB's / is floating division, so a setting of 80 gives
    ''' 0.8.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor

        BrowseSupplierButton.BackColor = MainForm.ThemeColor

        SplitButton1.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100

        DistributeChequeButton.BackColor = MainForm.ThemeColor

    End Sub

    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _State changes, so handlers that read Status still see
            ' the old mode. Assigning the current value raises nothing.
            If value <> _State Then RaiseEvent StatusFormChanged(Me, value)
            _State = value
        End Set
    End Property

    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a dialog closed with OK calls RefreshSupplierPayment. Cancel or the window's close
        ' box skip it.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshSupplierPayment()
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        ' Every status other than Add, View included, gets the edit caption.
        If e = StatusForm.Add Then
            Me.Text = "Pembayaran Supplier [Baru]"

        Else
            Me.Text = "Pembayaran Supplier [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Resets the form for another payment: a freshly generated ID, no selections, a rate of 1,
    ''' zero totals and empty grids.
    ''' </summary>
    Private Sub ClearField()
        PaymentIDMultiTypeTextBox.Text = ""
        PaymentIDMultiTypeTextBox.Text = GlobalModule.SQL.GenerateID(DbTable.SupplierPayment, DbColumns.SupplierPaymentID, PrimaryColumns.StrSupplierPaymentNo)
        PaymentIDMultiTypeTextBox.Focus()


        SupplierMultiColumnComboBox.SelectedIndex = -1

        BankAccountNoMultiColumnComboBox.SelectedIndex = -1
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

    Private Sub SupplierPaymentQForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The same IsInitializing check at the end pairs this loading status with SetStatusReady.
        If Not IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()

        SetFormIcon(Me)
        DistributeChequeButton.BackgroundImage = GetSysImage(SysFileName.DistributeCheque)
        DistributeChequeButton.BackgroundImageLayout = ImageLayout.Stretch

        ' The LockPreview module turns off both Preview and Print, because Print copies Preview's
        ' Enabled state.
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockPreview)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        PaymentDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockSupplierPaymentDate)

        ' A single SelectTable call returns suppliers and accounts together, and OfType splits
        ' them. The bank combo gets only KasBank accounts, while the realize and discount combos
        ' get AllWithNoParent accounts.
        Dim lsupplier = SQL.SelectTable(Of Supplier, Account)("")
        Binding.BindSupplierToComboBox(SupplierMultiColumnComboBox, lsupplier.OfType(Of Supplier).ToList)

        Binding.BindAccountToComboBox(BankAccountNoMultiColumnComboBox, lsupplier.OfType(Of Account).ToList, EnumAccountType.KasBank)
        Binding.BindAccountToComboBox(RealizeMultiColumnComboBox, lsupplier.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)
        Binding.BindAccountToComboBox(DiscountAccountMultiColumnComboBox, lsupplier.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)

        Binding.BindBranchToComboBox(BranchMultiColumnComboBox)
        ' Only a new payment defaults to the logged-in user's branch.
        If _State = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = SQL.LoginUser.BranchNo
        End If

        ' The branch stays locked unless the AllowChangeBranchInSupplierPayment module is present.
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInSupplierPayment)

        ' Typing the columns as Decimal or Date lets DecimalFormat and DateFormat be applied to
        ' the cell values.
        AmountColumn.ValueType = GetType(Decimal)
        AmountColumn.DefaultCellStyle.Format = DecimalFormat
        DPColumn.ValueType = GetType(Decimal)
        DPColumn.DefaultCellStyle.Format = DecimalFormat
        OwingColumn.ValueType = GetType(Decimal)
        OwingColumn.DefaultCellStyle.Format = DecimalFormat
        PaidAmountColumn.ValueType = GetType(Decimal)
        PaidAmountColumn.DefaultCellStyle.Format = DecimalFormat
        DPUsedColumn.ValueType = GetType(Decimal)
        DPUsedColumn.DefaultCellStyle.Format = DecimalFormat
        Disc2Column.ValueType = GetType(Decimal)
        Disc2Column.DefaultCellStyle.Format = DecimalFormat
        DPLeftColumn.ValueType = GetType(Decimal)
        DPLeftColumn.DefaultCellStyle.Format = DecimalFormat
        DueDateColumn.ValueType = GetType(Date)
        DueDateColumn.DefaultCellStyle.Format = MySettings.DateFormat
        InvoiceDateColumn.ValueType = GetType(Date)
        InvoiceDateColumn.DefaultCellStyle.Format = MySettings.DateFormat
        DiscountDateColumn.ValueType = GetType(Date)
        DiscountDateColumn.DefaultCellStyle.Format = MySettings.DateFormat
        DiscountValueColumn.ValueType = GetType(Decimal)
        DiscountValueColumn.DefaultCellStyle.Format = DecimalFormat


        RateMultiTypeTextBox.Text = "1"
        ' Edit needs EditedObject and View needs EditedUserLog with an OldObject. If either is
        ' missing, the fields stay empty.
        If _State = StatusForm.Edit Then
            If Not EditedObject Is Nothing Then
                LoadData(EditedObject)
            End If
        ElseIf _State = StatusForm.View Then
            If Not EditedUserLog Is Nothing Then
                If Not EditedUserLog.OldObject Is Nothing Then
                    ' Rebuilds the logged payment list from the XML text stored in the log's
                    ' OldObject, using ListType.
                    Dim lSupplierPayments = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(lSupplierPayments)
                End If
            End If

            ' View mode is read-only, so Save, Next and SplitButton1 are disabled.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton1.Enabled = False
        Else
            ' Any state other than Edit or View, such as Add, gets the next payment number here.
            PaymentIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SupplierPayment, DbColumns.SupplierPaymentID, PrimaryColumns.StrSupplierPaymentNo)
        End If

        AddPriviewFileName()

        ' IsFormLoad becomes True only after every field has been filled.
        IsFormLoad = True
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Keeps only the SupplierPayment templates and picks the one marked IsDefault, falling back to
    ''' the first. Nothing is set when no such template exists.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim Templates = SQL.AllInvoiceTemplate
        If Templates IsNot Nothing AndAlso Templates.Count > 0 Then
            Dim PriviewLists = (From dps In Templates _
                                Where dps.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.SupplierPayment _
                                Select dps).ToList
            If PriviewLists IsNot Nothing AndAlso PriviewLists.Count > 0 Then
                DefaultSupplierPaymentInvoice = (From dpu In PriviewLists _
                                                 Where dpu.IsDefault _
                                                 Select dpu).FirstOrDefault

                ' With no template marked IsDefault, the first one becomes the
                ' default. PriviewLists is non-empty here, so the default is never Nothing after
                ' this line.
                If DefaultSupplierPaymentInvoice Is Nothing Then DefaultSupplierPaymentInvoice = PriviewLists(0)
                ' The default is already set by this point, so a submenu is built only when there
                ' are two or more templates. With exactly one, Preview has no dropdown.
                If PriviewLists.Count > 1 OrElse DefaultSupplierPaymentInvoice Is Nothing Then

                    For Each TmpPriviewFile In PriviewLists
                        Dim TmpPreviewToolStrip As New ToolStripMenuItem(TmpPriviewFile.ReportName, Nothing,
                                                                         New EventHandler(AddressOf PreviewPurchaseFileNameClick))

                        ' The template's FileName is stored in the item's Name, where
                        ' PreviewPurchaseFileNameClick reads it back.
                        TmpPreviewToolStrip.Name = TmpPriviewFile.FileName
                        TmpPreviewToolStrip.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(TmpPreviewToolStrip)
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Previews using the template whose file name is held in the clicked item's Name, calling
    ''' Print with True and Nothing.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(sender As Object, e As EventArgs)
        Dim TmpPreview As ToolStripMenuItem = sender
        Print(True, Nothing, TmpPreview.Name)
    End Sub

    ''' <summary>
    ''' Appends a row to VDataGridView1 and fills it through UpdateRow, using the index that
    ''' Rows.Add returns.
    ''' </summary>
    Private Sub AddedToRow(ByVal obj As Object)
        Dim lRow As Integer = VDataGridView1.Rows.Add
        UpdateRow(lRow, obj)
    End Sub

End Class
