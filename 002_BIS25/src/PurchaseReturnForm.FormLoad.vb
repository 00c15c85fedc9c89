' Sets up the purchase return window. On Load it reads warehouses, suppliers and accounts in one
' query and binds them to the combo boxes and the grid. It then applies module permissions to the
' branch, validation, date, preview and print controls, and fills the form according to Status:
' Edit loads EditedObject, View rebuilds a logged old object and disables saving, and any other
' state gets a fresh return number. Changing Status raises StatusFormChanged, which retitles the
' window. Closing with OK refreshes purchase returns.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Partial Public Class PurchaseReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property EditedUserLog As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject As ZENTAVIO.PurchaseReturn
        Get
            Return _EditedObject
        End Get
        Set(value As ZENTAVIO.PurchaseReturn)
            _EditedObject = value
        End Set
    End Property

    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        GetClipboardButton.BackColor = MainForm.ThemeColor
        ' Transparancy is a percentage, so a setting of 85 gives an Opacity of 0.85.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(value As StatusForm)
            ' The event is raised only on a real change and before _State is assigned, so a
            ' handler that reads Status still sees the old value and must use the passed argument.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)

            End If
            _State = value
        End Set
    End Property

    Private Sub CustomerForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means a closed instance cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only an OK result triggers the refresh; CloseButton sets Cancel, so closing through it
        ' skips the refresh.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshPurchaseReturn()
        End If
    End Sub

    Private Sub ClearField()
        ' Resets the form for a new entry: a new generated number, rate 1 and zero totals.
        AdjustmentNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.PurchaseReturn, DbColumns.PurchaseReturnID, PrimaryColumns.StrPurchaseReturnNo)
        SupplierMultiColumnComboBox.SelectedValue = -1
        RateMultiTypeTextBox.Text = "1"
        TransferDateTimePicker.Value = GlobalModule.Now
        APAccountMultiColumnComboBox.SelectedIndex = -1
        DescriptionMultiTypeTextBox.Text = ""
        IsTaxableCheckBox.Checked = False

        SubTotalMultiTypeTextBox.Text = "0"
        TaxMultiTypeTextBox.Text = "0"
        TaxValueMultiTypeTextBox.Text = "0"
        GrandTotalMultiTypeTextBox.Text = "0"

        ' Clearing and then adding one row leaves a single blank row for input.
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
        AdjustmentNoMultiTypeTextBox.Focus()
    End Sub

    Private Sub PurchaseReturnForm_GiveFeedback(sender As Object, e As System.Windows.Forms.GiveFeedbackEventArgs) Handles Me.GiveFeedback

    End Sub

    Private Sub PurchaseReturnForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then
            GlobalModule.SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Warehouses, suppliers and accounts come back in one mixed list and are separated later
        ' with OfType.
        Dim AllObj = SQL.SelectTable(Of Warehouse, Supplier, Account)("")

        ' When adding, the supplier to preselect is passed as an empty string.
        BindSupplierToComboBox(SupplierMultiColumnComboBox, AllObj.OfType(Of Supplier).ToList, If(_EditedObject IsNot Nothing, _EditedObject.SupplierNo, ""))
        BindAccountToComboBox(APAccountMultiColumnComboBox, AllObj.OfType(Of Account).ToList, EnumAccountType.AllWithNoParent)


        BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)

        ' The login user's branch is preselected only in Add state.
        If _State = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        End If
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInPurchaseReturn, Query.ObjectTypes.OtherModule)

        ValidateCheckBox.Visible = SQL.HasOtherModule(OtherModuleItemTypes.AllowValidatePurchaseReturn, Query.ObjectTypes.OtherModule)
        ' The checkbox can be used only when it is shown.
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible

        ' CanAdd controls only the preview and print items; the LockPreview module turns both off.
        Dim CanAdd As Boolean = True
        If SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, Query.ObjectTypes.OtherModule) Then
            CanAdd = False
        End If

        ' Preview and print are also disabled when editing a validated return, unless
        ' BolehPreviewPrintDataYangSudahValidasi is present.
        If EditedObject IsNot Nothing AndAlso Not SQL.HasOtherModule(OtherModuleItemTypes.BolehPreviewPrintDataYangSudahValidasi, Query.ObjectTypes.OtherModule) AndAlso _EditedObject.HasValidate Then
            CanAdd = False
        End If
        PreviewToolStripMenuItem.Enabled = CanAdd
        PrintToolStripMenuItem.Enabled = CanAdd

        ' The LockPurchaseReturnDate module freezes the return date.
        TransferDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockPurchaseReturnDate, Query.ObjectTypes.OtherModule)
        ' The warehouse column shows WarehouseName and stores WarehouseNo in the cell.
        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        WarehouseColumn.DataSource = AllObj.OfType(Of Warehouse).ToList

        ' Typing these columns as Decimal lets DecimalFormat apply; string cell values would show
        ' unformatted.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        PriceColumn.ValueType = GetType(Decimal)
        PriceColumn.DefaultCellStyle.Format = DecimalFormat
        SubTotalColumn.ValueType = GetType(Decimal)
        SubTotalColumn.DefaultCellStyle.Format = DecimalFormat
        ' The rate defaults to 1 here, before LoadData can overwrite it.
        RateMultiTypeTextBox.Text = "1"

        ' In Edit with no EditedObject the fields stay blank and no number is generated.
        If _State = StatusForm.Edit Then
            If EditedObject IsNot Nothing Then
                Me.LoadData(_EditedObject)
            End If
        ElseIf _State = StatusForm.View Then
            If EditedUserLog IsNot Nothing Then
                If EditedUserLog.OldObject IsNot Nothing Then
                    ' The log's OldObject text is XML, deserialized as ListType and shown through
                    ' LoadLogData; without a log the form stays empty but still read-only.
                    Dim _List = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(_List)

                End If
            End If
            SaveButton.Enabled = False
            ' NextButton follows SaveButton, so both are off in View.
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else
            AdjustmentNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.PurchaseReturn, DbColumns.PurchaseReturnID, PrimaryColumns.StrPurchaseReturnNo)
        End If

        ' Template items are added after the permission checks, so they may sit under a disabled
        ' Preview item.
        AddPriviewFileName()
        If Not Me.IsInitializing Then
            GlobalModule.SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Chooses the default purchase return template and, when there is more than one, adds one
    ''' preview submenu item for each template.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim AllInvoice = SQL.AllInvoiceTemplate
        If AllInvoice IsNot Nothing AndAlso AllInvoice.Count > 0 Then
            ' Only purchase return templates are offered. The IsDefault one is preferred, and
            ' the first in the list is used when none is flagged.
            Dim PurchaseInvoice = AllInvoice.Where(Function(i) i.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.PurchaseReturn).ToList
            If PurchaseInvoice IsNot Nothing AndAlso PurchaseInvoice.Count > 0 Then
                DefaultPurchaseReturnInvoice = PurchaseInvoice.Where(Function(i) i.IsDefault).FirstOrDefault
                If DefaultPurchaseReturnInvoice Is Nothing Then
                    DefaultPurchaseReturnInvoice = PurchaseInvoice(0)
                End If
                ' With a single template no submenu is built, and only
                ' DefaultPurchaseReturnInvoice is set.
                If PurchaseInvoice.Count > 1 Then
                    For Each p In PurchaseInvoice
                        Dim tsitem = New ToolStripMenuItem(p.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        ' The template file name is kept in Name so the click handler can read it
                        ' back from the sender.
                        tsitem.Name = p.FileName
                        tsitem.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(tsitem)
                    Next
                End If
            End If

        End If
    End Sub

    Private Sub PreviewPurchaseFileNameClick(sender As Object, e As EventArgs)
        Dim tsi = DirectCast(sender, ToolStripMenuItem)
        ' The clicked item's Name carries the template file name into Print.
        Print(True, Nothing, tsi.Name)
    End Sub
    ''' <summary>
    ''' Stores in the row's serial-number cell Tag the serial numbers whose detail rows point at
    ''' this return detail. Flattening the group join works as an inner join, so a detail with no
    ''' matching serial adds nothing; for example, two details with RefDetailNo 5 and only one
    ''' matching serial give a one-item list.
    ''' </summary>
    Private Sub UpdateSN(RowIdx As Integer, obj As PurchaseReturnDetail, ByVal AllSN As List(Of ProductSerialNumber), ByVal AllSNDetail As List(Of ProductSerialNumberDetail))
        Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        row.Cells(SerialNumberColumn.Index).Tag = (From sn In AllSNDetail
                                                    Group Join asn In AllSN On sn.ProductSerialNumberNo Equals asn.ProductSerialNumberNo Into Group
                                                    From g In Group
                                                   Where sn.RefDetailNo = obj.PurchaseReturnDetailNo
                                                  Select g).ToList

    End Sub

    ''' <summary>
    ''' Same lookup as the other overload, but matched on ReceiptDetailNo for rows taken from a
    ''' received item.
    ''' </summary>
    Private Sub UpdateSN(RowIdx As Integer, obj As ReceivedItemDetail, ByVal AllSN As List(Of ProductSerialNumber), ByVal AllSNDetail As List(Of ProductSerialNumberDetail))
        Dim row As DataGridViewRow = VDataGridView1.Rows(RowIdx)
        row.Cells(SerialNumberColumn.Index).Tag = (From sn In AllSNDetail
                                                    Group Join asn In AllSN On sn.ProductSerialNumberNo Equals asn.ProductSerialNumberNo Into Group
                                                    From g In Group
                                                   Where sn.RefDetailNo = obj.ReceiptDetailNo
                                                  Select g).ToList

    End Sub


    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        ' Any state other than Add or View gets the "[Ubah]" title.
        If e = StatusForm.Add Then
            Me.Text = "Retur Beli [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Retur Beli [View]"
        Else
            Me.Text = "Retur Beli [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        ' Setting Cancel keeps FormClosing from refreshing purchase returns.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
