' Sets up the purchase entry form when it opens and reacts to changes in its mode. Before the form
' is shown, callers set Status and, depending on the mode, EditedObject, EditedUserLog or
' Supplier, because the Load handler reads the backing fields to choose its path. Load fetches
' every lookup list in one query and binds the combo boxes and grid columns from that result. It
' enables controls according to module permissions, then fills the form from an existing purchase,
' from a logged snapshot, or with a new purchase number. Setting Status raises StatusFormChanged,
' which updates the window caption, and closing with OK calls RefreshPurchase.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.DbColumns
Imports ZENTAVIO.AlriVio.PrimaryColumns
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control
Imports IxroRel.UI

Partial Public Class PurchaseForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "DATA STRUCTURE"

    ''' <summary>
    ''' Audit log entry shown when Status is View; only its OldObject is read during Load.
    ''' </summary>
    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    ''' <summary>
    ''' Purchase being edited; Load reads it for the supplier preselection, the validated-print lock
    ''' and LoadData in Edit mode.
    ''' </summary>
    Public Property EditedObject As Purchase
        Get
            Return _EditedObject
        End Get
        Set(value As Purchase)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Supplier to preselect; it is applied only when Status is neither Edit nor View.
    ''' </summary>
    Public Property Supplier As Supplier
        Get
            Return _Supplier
        End Get
        Set(value As Supplier)
            _Supplier = value
        End Set
    End Property

#End Region

#Region "FORM HANDLER"

    ''' <summary>
    ''' Paints the action buttons with the main form's theme color and sets opacity from the
    ''' Transparancy setting as a percentage, e.g. 85 gives 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()

        SaveButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        PaidButton.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        AddDPButton.BackColor = MainForm.ThemeColor
        AddCustomerButton.BackColor = MainForm.ThemeColor
        GetClipboardButton.BackColor = MainForm.ThemeColor

        Me.Opacity = MySettings.Transparancy / 100
    End Sub

#End Region

#Region "INTERFACE"

    ''' <summary>
    ''' StatusFormChanged fires before _State is updated, so a handler that reads Status still sees
    ''' the old mode and must use the passed value; assigning the current mode again raises nothing.
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get

        Set(ByVal Value As StatusForm)
            If Value <> _State Then
                RaiseEvent StatusFormChanged(Me, Value)
            End If
            _State = Value
        End Set
    End Property

    ''' <summary>
    ''' Disposes the form as soon as it closes, so a closed instance cannot be shown again.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The purchase list is refreshed only when the dialog closes with OK; CloseButton sets Cancel,
    ''' so cancelling skips the refresh.
    ''' </summary>
    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshPurchase()
        End If
    End Sub

    ''' <summary>
    ''' Resets every field to a blank new-purchase state and asks SQL.GenerateID for a fresh
    ''' purchase number; SelectedValue -1 clears a combo's selection.
    ''' </summary>
    Private Sub ClearField()
        AddCustomerButton.Enabled = True
        PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Purchase, DbColumns.PurchaseID, StrPurchaseNo)
        InvoiceNoMultiTypeTextBox.Text = ""
        SupplierMultiColumnComboBox.SelectedValue = -1
        CurrencyMultiColumnComboBox.Text = ""
        RateMultiTypeTextBox.Text = "1"
        APAccountMultiColumnComboBox.SelectedValue = -1
        IsTaxableCheckBox.Checked = False
        PurchaseDateTimePicker.Value = Now()
        TermsMultiColumnComboBox.Text = ""
        FOBMultiColumnComboBox.Text = ""
        ShipViaMultiColumnComboBox.Text = ""
        ShipDateDateTimePicker.Value = Now()
        OtherAccountNoMultiColumnComboBox.SelectedValue = -1
        DPMultiTypeTextBox.Text = "0"
        TotalExpenseMultiTypeTextBox.Text = "0"
        RealizeAccountMultiColumnComboBox.SelectedValue = -1
        SubTotalMultiTypeTextBox.Text = "0"
        DiscountMultiTypeTextBox.Text = "0"
        DiscountValueMultiTypeTextBox.Text = "0"
        TaxMultiTypeTextBox.Text = "0"
        TaxValueMultiTypeTextBox.Text = "0"
        GrandTotalMultiTypeTextBox.Text = "0"
        DescriptionMultiTypeTextBox.Text = ""
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
        DPVDataGridView.Rows.Clear()
        DPVDataGridView.Rows.Add()
        ExpenseVDataGridView.Rows.Clear()
        ExpenseVDataGridView.Rows.Add()
        PurchaseNoMultiTypeTextBox.Focus()

        QtyReturnColumn.Visible = False

        DPVDataGridView.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Binding, permissions and column formats are applied before any data is loaded, so LoadData
    ''' and LoadLogData write into combos and grids that are already configured.
    ''' </summary>
    Private Sub PurchaseForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' One query returns all eight lookup types mixed together, and each combo picks out its
        ' own type with OfType.
        Dim objectList = SQL.SelectTable(Of Supplier, Currency, Term, ShippingType, Shipment, Salesman, Account, Warehouse)("")

        ' The validate checkbox is shown and enabled only when the AllowValidatePurchase module is
        ' present.
        ValidateCheckBox.Visible = SQL.HasOtherModule(OtherModuleItemTypes.AllowValidatePurchase, ObjectTypes.Module)
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible

        ' Despite its name, this flag controls only the Preview and Print menus; it starts true
        ' and either lock below can clear it.
        Dim IsDescriptionEditable As Boolean = True
        If SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, ObjectTypes.Module) Then
            IsDescriptionEditable = False
        End If
        If EditedObject IsNot Nothing Then
            If Not SQL.HasOtherModule(OtherModuleItemTypes.BolehPreviewPrintDataYangSudahValidasi, ObjectTypes.Module) Then
                ' A validated purchase cannot be previewed or printed without
                ' BolehPreviewPrintDataYangSudahValidasi. LockPreview blocks this for every purchase.
                If _EditedObject.HasValidate Then IsDescriptionEditable = False
            End If
        End If
        PreviewToolStripMenuItem.Enabled = IsDescriptionEditable
        PrintToolStripMenuItem.Enabled = IsDescriptionEditable
        PurchaseDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockPurchaseDate, ObjectTypes.Module)

        ' Preselects the edited purchase's supplier, or passes an empty string for a new purchase.
        Binding.BindSupplierToComboBox(SupplierMultiColumnComboBox, objectList.OfType(Of Supplier)().ToList, If(_EditedObject IsNot Nothing, _EditedObject.SupplierNo, ""))
        Binding.BindCurrencyToComboBox(CurrencyMultiColumnComboBox, objectList.OfType(Of Currency)().ToList)
        Binding.BindTermsToComboBox(TermsMultiColumnComboBox, objectList.OfType(Of Term)().ToList)
        Binding.BindShippingTypeToComboBox(FOBMultiColumnComboBox, objectList.OfType(Of ShippingType)().ToList)
        Binding.BindShipmentToComboBox(ShipViaMultiColumnComboBox, objectList.OfType(Of Shipment)().ToList)

        ' The payable account combo lists only AkunHutang accounts, while the other, realize and
        ' freight combos use AllWithNoParent.
        Binding.BindAccountToComboBox(APAccountMultiColumnComboBox, objectList.OfType(Of Account)().ToList, EnumAccountType.AkunHutang)
        Binding.BindAccountToComboBox(OtherAccountNoMultiColumnComboBox, objectList.OfType(Of Account)().ToList, EnumAccountType.AllWithNoParent)
        Binding.BindAccountToComboBox(RealizeAccountMultiColumnComboBox, objectList.OfType(Of Account)().ToList, EnumAccountType.AllWithNoParent)
        Binding.BindAccountToComboBox(FreightMultiColumnComboBox, objectList.OfType(Of Account)().ToList, EnumAccountType.AllWithNoParent)

        Binding.BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)
        ' A new purchase defaults to the logged-in user's branch; changing it needs
        ' AllowChangeBranchInPurchase.
        If (_State = StatusForm.Add) Then
            BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        End If
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInPurchase, ObjectTypes.Module)

        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = objectList.OfType(Of Warehouse)().ToList

        ' Typing these columns as Decimal or Date lets DefaultCellStyle.Format apply, because
        ' format strings affect only typed values, not text.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        QtyReturnColumn.ValueType = GetType(Decimal)
        QtyReturnColumn.DefaultCellStyle.Format = DecimalFormat
        DPAmountColumn.ValueType = GetType(Decimal)
        DPAmountColumn.DefaultCellStyle.Format = DecimalFormat
        DPUsedColumn.ValueType = GetType(Decimal)
        DPUsedColumn.DefaultCellStyle.Format = DecimalFormat
        DPLeftColumn.ValueType = GetType(Decimal)
        DPLeftColumn.DefaultCellStyle.Format = DecimalFormat
        ExpenseAmountColumn.ValueType = GetType(Decimal)
        ExpenseAmountColumn.DefaultCellStyle.Format = DecimalFormat
        DPDateColumn.ValueType = GetType(Date)
        DPDateColumn.DefaultCellStyle.Format = MySettings.DateFormat
        WeightColumn.ValueType = GetType(Decimal)
        WeightColumn.DefaultCellStyle.Format = DecimalFormat
        PriceColumn.ValueType = GetType(Decimal)
        PriceColumn.DefaultCellStyle.Format = DecimalFormat
        ShippingCostColumn.ValueType = GetType(Decimal)
        ShippingCostColumn.DefaultCellStyle.Format = DecimalFormat
        TotalShippingCostColumn.ValueType = GetType(Decimal)
        TotalShippingCostColumn.DefaultCellStyle.Format = DecimalFormat
        SubTotalColumn.ValueType = GetType(Decimal)
        SubTotalColumn.DefaultCellStyle.Format = DecimalFormat

        ' These defaults run before LoadData, so in Edit mode the loaded purchase can overwrite
        ' them.
        TermsMultiColumnComboBox.SelectedIndex = 0
        RateMultiTypeTextBox.Text = "1"


        ' Edit loads the stored purchase, View shows a logged snapshot read-only, and any other
        ' status is treated as a new purchase.
        If _State = StatusForm.Edit Then
            If _EditedObject IsNot Nothing Then
                LoadData(_EditedObject)
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' The log's OldObject text is deserialized with ListType and shown through
                    ' LoadLogData rather than LoadData.
                    Dim oldData = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(oldData)
                End If
            End If

            ' View mode disables saving and paying; PaidButton is set again further down, but it
            ' stays disabled in View.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            PaidButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False

        Else
            If _Supplier IsNot Nothing Then
                SupplierMultiColumnComboBox.SelectedValue = _Supplier.SupplierNo
            End If
            ' A new purchase gets its number from the same GenerateID call that ClearField uses.
            PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Purchase, DbColumns.PurchaseID, StrPurchaseNo)
        End If

        ' This assignment is the final state of PaidButton: it needs the PembayaranCash module and
        ' any status other than View.
        PaidButton.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.PembayaranCash, ObjectTypes.Module) AndAlso _State <> StatusForm.View


        AddPriviewFileName()

        ' SetStatusLoading and SetStatusReady are both skipped while IsInitializing is true, so
        ' they always run as a pair.
        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Chooses DefaultPurchaseInvoice from the Purchase-type templates, using the first one flagged
    ''' IsDefault, or else the first in the list. A choice submenu under Preview is built only when
    ''' more than one template exists. For example, three templates with none flagged default to the
    ''' first and add three menu items.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim billTemplate = SQL.AllInvoiceTemplate
        If billTemplate IsNot Nothing AndAlso billTemplate.Count > 0 Then
            Dim purchaseInvoiceList = billTemplate.Where(Function(row) row.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Purchase).Select(Function(row) row).ToList
            If purchaseInvoiceList IsNot Nothing AndAlso purchaseInvoiceList.Count > 0 Then
                DefaultPurchaseInvoice = purchaseInvoiceList.Where(Function(row) row.IsDefault = True).Select(Function(row) row).FirstOrDefault
                If DefaultPurchaseInvoice Is Nothing Then
                    DefaultPurchaseInvoice = purchaseInvoiceList(0)
                End If

                If purchaseInvoiceList.Count > 1 Then

                    Dim menu As ToolStripMenuItem

                    For Each row In purchaseInvoiceList
                        menu = New ToolStripMenuItem(row.ReportName, Nothing, New EventHandler(AddressOf PreviewPurchaseFileNameClick))
                        ' The item's Name holds the template FileName, which the click handler
                        ' passes to Print.
                        menu.Name = row.FileName
                        menu.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(menu)
                    Next
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shared by every template submenu item; the sender identifies which template was chosen.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(sender As Object, e As EventArgs)
        Dim menu As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Print(True, Nothing, menu.Name)
    End Sub


    ''' <summary>
    ''' Does nothing for a new purchase. For an existing one, the supplier cannot be changed once
    ''' purchase return details or supplier payment details reference it, or once the DP grid has
    ''' any row.
    ''' </summary>
    Private Sub SetSupplierVisibility()
        If Not EditedObject Is Nothing Then
            ' Both lookups count rows by PurchaseNo, so any count above zero locks the supplier
            ' controls.
            Dim purchaseReturn = SQL.SelectRecord("COUNT", DbTable.PurchaseReturnDetail, "*", DbColumns.PurchaseNo, EditedObject.PurchaseNo)
            Dim invoped = SQL.SelectRecord("COUNT", DbTable.SupplierPaymentDetail, "*", DbColumns.PurchaseNo, EditedObject.PurchaseNo)

            If purchaseReturn > 0 Or invoped > 0 Or DPVDataGridView.Rows.Count > 0 Then
                SupplierMultiColumnComboBox.Enabled = False
                AddCustomerButton.Enabled = False
                BrowseSupplierButton.Enabled = False
            Else
                SupplierMultiColumnComboBox.Enabled = True
                AddCustomerButton.Enabled = True
                BrowseSupplierButton.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The caption follows the mode passed in the event; any mode other than Add or View is shown
    ''' as Ubah.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Pembelian [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Pembelian [View]"
        Else
            Me.Text = "Pembelian [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Closing with Cancel avoids the refresh in the FormClosing handler, and FormClosed then
    ''' disposes the form.
    ''' </summary>
    Private Sub CloseButton_Click(sender As System.Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

End Class
