' Loading and resetting of the purchase order form: on load it applies theme colours, turns
' controls on or off from the module checks in SQL.HasOtherModule, fetches the lookup lists in one
' query and binds them to the combo boxes and grid column, then fills the form by state. Edit
' loads the edited purchase order, View loads the snapshot stored in the user log and blocks
' saving, and any other state gets a freshly generated number. The Status property raises
' StatusFormChanged, whose handler sets the caption. Closing with OK refreshes the purchase order,
' and every close disposes the form.
#Region "Imports"

Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.Query
Imports DevExpress.XtraReports.Design
Imports DevExpress.XtraEditors
Imports IxroRel
Imports IxroRel.Control
Imports DevExpress.Office.Utils
Imports System.IO
Imports Path = System.IO.Path
Imports IxroRel.AdoNetOOP

#End Region

Partial Public Class PurchaseOrderForm
  Inherits DevExpress.XtraEditors.XtraForm

#Region "Properties"

#Region "Designer Hided"

#End Region

#Region "Model Binding"

  ''' <summary>
  ''' Log entry whose OldObject holds the serialized snapshot shown when the form opens in View
  ''' state.
  ''' </summary>
  Public Property EditedUserLog As UserLog
    Get
      Return _EditedUserLog
    End Get
    Set(value As UserLog)
      _EditedUserLog = value
    End Set
  End Property
  Public Property EditedObject As PurchaseOrder
    Get
      Return _EditedObject
    End Get
    Set(value As PurchaseOrder)
      _EditedObject = value
    End Set
  End Property

  ''' <summary>
  ''' Paints the action buttons with the main form's theme colour and maps the percentage setting to
  ''' Opacity, so 80 becomes 0.8.
  ''' </summary>
  Sub SetbuttonBackColor()
    SaveButton.BackColor = MainForm.ThemeColor
    CloseButton.BackColor = MainForm.ThemeColor
    SplitButton1.BackColor = MainForm.ThemeColor
    SplitButton2.BackColor = MainForm.ThemeColor
    NextButton.BackColor = MainForm.ThemeColor
    AddButton.BackColor = MainForm.ThemeColor
    BrowseSupplierButton.BackColor = MainForm.ThemeColor
    AddCustomerButton.BackColor = MainForm.ThemeColor
    GetClipboardButton.BackColor = MainForm.ThemeColor
    Opacity = MySettings.Transparancy / 100

  End Sub

#End Region

#Region "State Handler"

  Property Status As StatusForm
    Get
      Return _State
    End Get
    Set(value As StatusForm)
      ' The event is raised before _State is updated, so handlers must read the new state from
      ' their argument rather than from _State. Setting the same value again raises nothing.
      If value <> _State Then
        RaiseEvent StatusFormChanged(Me, value)
      End If
      _State = value
    End Set
  End Property

#End Region

#End Region

  Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    Dispose()
  End Sub

  Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Only an OK result refreshes the purchase order; CloseButton sets Cancel, so cancelling skips
    ' the refresh.
    If DialogResult = System.Windows.Forms.DialogResult.OK Then
      RefreshPurchaseOrder()
    End If

  End Sub

#Region "Method"

#Region "Clear Field"

  ''' <summary>
  ''' Resets the header to blanks, the amounts to "0" and the rate to "1". It leaves the grid with
  ''' one empty row, generates the next purchase number and focuses that field ready for a new
  ''' entry.
  ''' </summary>
  Private Sub ClearField()
    InfoLabel.Visible = False
    InfoLabel.Text = ""
    
    AddCustomerButton.Enabled = True
    PurchaseNoMultiTypeTextBox.Text = ""
    SupplierMultiColumnComboBox.Text = ""
    CurrencyMultiColumnComboBox.Text = ""
    RateMultiTypeTextBox.Text = "1"
    ShipToMultiTypeTextBox.Text = ""
    ClosePOCheckBox.Checked = False
    
    IsTaxableCheckBox.Checked = False
    PurchaseDateTimePicker.Value = Now
    TermsMultiColumnComboBox.Text = ""
    FOBMultiColumnComboBox.Text = ""
    ShipViaMultiColumnComboBox.Text = ""
    ExpectedDateDateDateTimePicker.Value = Now
    SubTotalMultiTypeTextBox.Text = "0"
    DiscountMultiTypeTextBox.Text = "0"
    DiscountValueMultiTypeTextBox.Text = "0"
    TaxMultiTypeTextBox.Text = "0"
    TaxValueMultiTypeTextBox.Text = "0"
    FreightMultiTypeTextBox.Text = "0"
    GrandTotalMultiTypeTextBox.Text = "0"
    DescriptionMultiTypeTextBox.Text = ""
    VDataGridView1.Rows.Clear()
    VDataGridView1.Rows.Add()
    PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(ZENTAVIO.AlriVio.DbTable.PurchaseOrder, ZENTAVIO.AlriVio.DbColumns.PurchaseOrderID, PrimaryColumns.StrPurchaseOrderNo)
    PurchaseNoMultiTypeTextBox.Focus()
  End Sub

#End Region

#End Region

#Region "Events"

  Private Sub PurchaseOrderForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    If IsInitializing = False Then

      SetStatusLoading()
    End If


    SetbuttonBackColor()
    SetFormIcon(Me)

    ValidateCheckBox.Visible = SQL.HasOtherModule(OtherModuleItemTypes.AllowValidatePurchaseOrder, ZENTAVIO.AlriVio.Query.ObjectTypes.OtherModule)
    ValidateCheckBox.Enabled = ValidateCheckBox.Visible
    ' Preview and print start enabled. The LockPreview module turns them off, and so does editing
    ' a validated order unless the module allowing preview of validated data is present.
    Dim b As Boolean = True
    If SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, ZENTAVIO.AlriVio.Query.ObjectTypes.OtherModule) Then
      b = False
    End If

    If EditedObject IsNot Nothing Then
      If SQL.HasOtherModule(OtherModuleItemTypes.BolehPreviewPrintDataYangSudahValidasi, ZENTAVIO.AlriVio.Query.ObjectTypes.OtherModule) = False Then
        If _EditedObject.HasValidate = True Then
          b = False
        End If
      End If
    End If

    PreviewToolStripMenuItem.Enabled = b
    PrintToolStripMenuItem.Enabled = b

    ' The date stays editable only while the LockPurchaseOrderDate module is absent.
    PurchaseDateTimePicker.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.LockPurchaseOrderDate, ZENTAVIO.AlriVio.Query.ObjectTypes.OtherModule) = False

    ' One query returns rows of all six lookup types. Each binding below takes its own type out of
    ' the mixed list with OfType.
    Dim AllARF As List(Of Object) = SQL.SelectTable(Of Supplier, Currency, Term, ShippingType, Shipment, Warehouse)("")

    BindSupplierToComboBox(Me.SupplierMultiColumnComboBox, AllARF.OfType(Of Supplier).ToList, "")
    BindCurrencyToComboBox(Me.CurrencyMultiColumnComboBox, AllARF.OfType(Of Currency).ToList)
    BindTermsToComboBox(Me.TermsMultiColumnComboBox, AllARF.OfType(Of Term).ToList)
    BindShippingTypeToComboBox(Me.FOBMultiColumnComboBox, AllARF.OfType(Of ShippingType).ToList)
    BindShipmentToComboBox(Me.ShipViaMultiColumnComboBox, AllARF.OfType(Of Shipment).ToList)
    BindBranchToComboBox(Me.BranchMultiColumnComboBox, Nothing)

    ' New orders default to the logged-in user's branch. Edit and View keep whatever their loaded
    ' data selects.
    If _State = StatusForm.Add Then
      BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
    End If
    
    BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInPurchaseOrder, ZENTAVIO.AlriVio.Query.ObjectTypes.OtherModule)
    WarehouseColumn.DisplayMember = DbColumns.WarehouseName
    WarehouseColumn.ValueMember = DbColumns.WarehouseNo
    WarehouseColumn.DataSource = AllARF.OfType(Of Warehouse).ToList

    ' Typing these columns as Decimal makes DecimalFormat apply and keeps the cell values numeric
    ' for the total calculations.
    QtyColumn.ValueType = GetType(Decimal)
    QtyColumn.DefaultCellStyle.Format = DecimalFormat
    QtyReceivedColumn.ValueType = GetType(Decimal)
    QtyReceivedColumn.DefaultCellStyle.Format = DecimalFormat
    PriceColumn.ValueType = GetType(Decimal)
    PriceColumn.DefaultCellStyle.Format = DecimalFormat
    SubTotalColumn.ValueType = GetType(Decimal)
    SubTotalColumn.DefaultCellStyle.Format = DecimalFormat

    ' These defaults are set before LoadData, so in Edit state the loaded order can override them.
    TermsMultiColumnComboBox.SelectedIndex = 0
    RateMultiTypeTextBox.Text = "1"
    If _State = StatusForm.Edit Then
      If _EditedObject IsNot Nothing Then
        LoadData(_EditedObject)
      End If
    ElseIf _State = StatusForm.View Then
      If _EditedUserLog IsNot Nothing Then
        If _EditedUserLog.OldObject IsNot Nothing Then
          ' The log stores the old object as XML, which is turned back into objects of ListType
          ' before being shown.
          Dim o As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
          LoadlogData(o)
        End If
        ' Clearing the edited object keeps the view tied to the logged snapshot only.
        _EditedObject = Nothing
      End If
      SaveButton.Enabled = False
      NextButton.Enabled = SaveButton.Enabled
      SplitButton2.Enabled = False
    Else
      PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(ZENTAVIO.AlriVio.DbTable.PurchaseOrder, ZENTAVIO.AlriVio.DbColumns.PurchaseOrderID, PrimaryColumns.StrPurchaseOrderNo)

    End If
    ' Fills the preview submenu from the purchase order templates.
    AddPriviewFileName()
    ClosePOCheckBox.Visible = SQL.HasOtherModule(_allowClosePOOtherModule, ZENTAVIO.AlriVio.Query.ObjectTypes.OtherModule)
    ' SetStatusLoading runs both at the start and at the end of loading when the form is not
    ' initializing.
    If IsInitializing = False Then

      SetStatusLoading()
    End If
  End Sub

  ''' <summary>
  ''' Chooses DefaultPOInvoice as the first template marked IsDefault, or else the first purchase
  ''' order template. With three templates and none marked default, the first is used and three
  ''' submenu items are added. A single template adds no submenu.
  ''' </summary>
  Private Sub AddPriviewFileName()
    Dim L = SQL.AllInvoiceTemplate
    If L IsNot Nothing AndAlso L.Count > 0 Then
      Dim AllPurchaseOrder As List(Of InvoiceTemplate) = (From t1 As InvoiceTemplate In L
                               Where t1.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.PurchaseOrder Select t1).ToList
      If AllPurchaseOrder IsNot Nothing AndAlso AllPurchaseOrder.Count > 0 Then
        DefaultPOInvoice = (From ReportTemplate As InvoiceTemplate In AllPurchaseOrder
                                    Where ReportTemplate.IsDefault Select ReportTemplate).FirstOrDefault
        If DefaultPOInvoice Is Nothing Then DefaultPOInvoice = AllPurchaseOrder(0)
        If AllPurchaseOrder.Count > 1 Then
          For Each rt As InvoiceTemplate In AllPurchaseOrder
            Dim t As New ToolStripMenuItem(rt.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
            ' The item's Name carries the template file name, which PreviewPurchaseFileNameClick
            ' reads back to choose the report.
            t.Name = rt.FileName
            t.BackColor = MainForm.ThemeColor
            PreviewToolStripMenuItem.DropDownItems.Add(t)
          Next
        End If
      End If
    End If
  End Sub

  Private Sub PreviewPurchaseFileNameClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
    ' Previews, rather than prints, using the template file named by the clicked item.
    Call Print(True, Nothing, ts.Name)
  End Sub

  Private Sub PurchaseOrderForm_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

  End Sub

  Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
    ' Any state other than Add or View, including Edit, gets the "Ubah" caption.
    If e = StatusForm.Add Then
      Me.Text = "PO [Baru]"
    ElseIf e = StatusForm.View Then
      Me.Text = "PO [View]"
    Else
      Me.Text = "PO [Ubah]"
    End If
  End Sub

  Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub
#End Region

End Class
