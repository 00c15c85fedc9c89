' Sets up and manages a delivery order entry form: loading applies theme colors, turns controls on
' or off from permission checks, binds lookup lists, then fills the form according to its status.
' In Edit status it loads the edited delivery order, in View status it rebuilds data from a user
' log entry and disables saving, and otherwise it generates a new delivery order number. Grid rows
' are built by LoadDetail, and child rows point to their master row through ParentColumn, which
' lets UpdateChildRow and DeleteChildRow find them by reference. Closing with an OK result
' refreshes delivery orders, and the form is disposed once it has closed.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.MySettings
Imports DevExpress.XtraReports.UI
Imports BIS.GlobalModule
Imports DevExpress.XtraPrinting.Preview
Imports IxroRel

Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports ZENTAVIO.AlriVio.Query
Imports System.Xml.Linq

Partial Public Class DeliveryOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Used only in View status, where its OldObject is read as serialized XML and deserialized
    ''' into the objects shown on the form.
    ''' </summary>
    Public Property EditedUserLog As ZENTAVIO.UserLog
    ''' <summary>
    ''' The delivery order loaded in Edit status; its CustomerNo preselects the customer, and its
    ''' HasValidate flag can block preview and print.
    ''' </summary>
    Public Property EditedObject As ZENTAVIO.DeliveryOrder

    ''' <summary>
    ''' Opacity treats the stored transparency setting as a percentage, so a setting of 85 gives an
    ''' opacity of 0.85.
    ''' </summary>
    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor
        InsertClipboardButton.BackColor = MainForm.ThemeColor

        Opacity = MySettings.Transparancy / 100
    End Sub


    ''' <summary>
    ''' The event is raised before _State is assigned, so handlers get the new value from the
    ''' argument while _State still holds the old one; assigning the current value raises nothing.
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            If (value <> _State) Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set

    End Property

    ''' <summary>
    ''' The form is disposed as soon as it closes, so a closed instance cannot be shown again.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed


        Dispose()

    End Sub

    ''' <summary>
    ''' Only an OK result triggers the refresh; CloseButton sets Cancel, so closing through it skips
    ''' the refresh.
    ''' </summary>
    Private Sub CustomerForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        If DialogResult = Windows.Forms.DialogResult.OK Then

            RefreshDeliveryOrder()

        End If


    End Sub


    ''' <summary>
    ''' Prepares the form for a fresh entry by generating a new number, clearing the header fields,
    ''' hiding the invoiced and returned quantity columns and leaving exactly one empty grid row.
    ''' </summary>
    Private Sub ClearField()
        PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.DeliveryOrder, DbColumns.DeliveryOrderID, PrimaryColumns.StrDeliveryOrderNo)

        PurchaseDateTimePicker.Value = Now
        SupplierMultiColumnComboBox.Text = ""

        FOBMultiColumnComboBox.Text = ""
        ShipViaMultiColumnComboBox.Text = ""

        ShipDateDateTimePicker.Value = Now
        DescriptionMultiTypeTextBox.Text = ""
        VDataGridView1.Rows.Clear()

        QtyInvoicedColumn.Visible = False
        QtyReturnColumn.Visible = False

        VDataGridView1.Rows.Add()


        PurchaseNoMultiTypeTextBox.Focus()

    End Sub


    Private Sub WarehouseTransferForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The loading and ready status calls are skipped while IsInitializing is set.
        If IsInitializing = False Then
            SetStatusLoading()
        End If


        SetbuttonBackColor()

        SetFormIcon(Me)



        ' The validate checkbox is shown and enabled only when the validate permission exists, so
        ' a hidden checkbox is never enabled.
        ValidateCheckBox.Visible = SQL.HasOtherModule(OtherModuleItemTypes.AllowValidateDO, ObjectTypes.Permission)
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible

        ' CanAdd controls only the Preview and Print menu items. It becomes False when the
        ' LockPreview permission exists, or when the edited order is validated and the user lacks
        ' permission to preview validated data.
        Dim CanAdd As Boolean
        CanAdd = True


        If SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, ObjectTypes.Permission) = True Then

            CanAdd = False

        Else


        End If

        If EditedObject IsNot Nothing AndAlso SQL.HasOtherModule(OtherModuleItemTypes.BolehPreviewPrintDataYangSudahValidasi, ObjectTypes.Permission) = False AndAlso _EditedObject.HasValidate Then
            CanAdd = False
        End If


        PreviewToolStripMenuItem.Enabled = CanAdd
        PrintToolStripMenuItem.Enabled = CanAdd

        PurchaseDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockDeliveryOrderDate, ObjectTypes.Permission)


        Dim tlist As List(Of Object)
        ' A single query returns customers, shipping types, shipments and warehouses in one mixed
        ' list, which OfType then splits per type for each binding.
        tlist = SQL.SelectTable(Of Customer, ShippingType, Shipment, Warehouse)("")

        ' The edited order's customer is preselected; in Add status an empty string is passed.
        Binding.BindCustomerToComboBox(SupplierMultiColumnComboBox, tlist.OfType(Of Customer)().ToList, If(_EditedObject IsNot Nothing, _EditedObject.CustomerNo, ""))

        Binding.BindShippingTypeToComboBox(FOBMultiColumnComboBox, tlist.OfType(Of ShippingType)().ToList)
        Binding.BindShipmentToComboBox(ShipViaMultiColumnComboBox, tlist.OfType(Of Shipment)().ToList)

        Binding.BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)

        ' This reads _State directly, so Status must be set before the form loads for the branch
        ' to default to the logged-in user's branch.
        If _State = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = CInt(SQL.LoginUser.BranchNo)
        End If

        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInDeliveryOrder, ObjectTypes.Permission)


        ' Setting Decimal value types lets the numeric DecimalFormat apply to these quantity
        ' cells.
        QtyInvoicedColumn.ValueType = GetType(Decimal)
        QtyInvoicedColumn.DefaultCellStyle.Format = GlobalModule.DecimalFormat

        QtyReturnColumn.ValueType = GetType(Decimal)
        QtyReturnColumn.DefaultCellStyle.Format = GlobalModule.DecimalFormat

        ' Warehouse cells store the WarehouseNo and display the warehouse name, which is why
        ' LoadDetail and UpdateChildRow write warehouse numbers into them.
        WarehouseColumn.DisplayMember = ZENTAVIO.AlriVio.DbColumns.WarehouseName
        WarehouseColumn.ValueMember = ZENTAVIO.AlriVio.DbColumns.WarehouseNo
        WarehouseColumn.DataSource = tlist.OfType(Of Warehouse)().ToList

        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = GlobalModule.DecimalFormat

        ' In Edit status with no EditedObject, nothing is loaded and the fields keep their
        ' designer values.
        If _State = StatusForm.Edit Then
            If _EditedObject IsNot Nothing Then
                Call LoadData(_EditedObject)

            End If
        ElseIf _State = StatusForm.View Then


            If Not _EditedUserLog Is Nothing Then

                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim GenObject As List(Of Object)
                    GenObject = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    Call LoadlogData(GenObject)
                End If

            End If


            ' View status is read-only: saving, Next and the second split button are disabled.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False

        Else
            ' Any status other than Edit or View, such as Add, gets a newly generated delivery
            ' order number.
            PurchaseNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.DeliveryOrder, DbColumns.DeliveryOrderID, PrimaryColumns.StrDeliveryOrderNo)
        End If

        AddPriviewFileName()

        If IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Picks DefaultDOInvoice from the delivery order templates: the first one flagged IsDefault,
    ''' or else the first in the list. A submenu item is added under Preview for each template only
    ''' when there is more than one. For example, with three templates where the second is flagged,
    ''' the second becomes the default and three items are added; with a single template no items
    ''' are added.
    ''' </summary>
    Private Sub AddPriviewFileName()

        Dim AllTemplate As List(Of InvoiceTemplate)
        AllTemplate = SQL.AllInvoiceTemplate

        If AllTemplate IsNot Nothing AndAlso AllTemplate.Count > 0 Then
            Dim datatemplate As List(Of InvoiceTemplate) = (From line In AllTemplate Where line.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.DeliveryOrder Select line).ToList

            If datatemplate IsNot Nothing AndAlso datatemplate.Count > 0 Then

                DefaultDOInvoice = (From line In datatemplate Where line.IsDefault Select line).FirstOrDefault

                ' If no template is flagged as default, the first delivery order template is used
                ' instead.
                If DefaultDOInvoice Is Nothing Then DefaultDOInvoice = datatemplate(0)

                If datatemplate.Count > 1 OrElse DefaultDOInvoice Is Nothing Then

                    Dim Ite As ToolStripMenuItem

                    For Each InfoTemp As InvoiceTemplate In datatemplate

                        Ite = New ToolStripMenuItem(InfoTemp.ReportName, Nothing, AddressOf Me.PreviewPurchaseFileNameClick)
                        ' The item's Name carries the template file name, which
                        ' PreviewPurchaseFileNameClick reads back.
                        Ite.Name = InfoTemp.FileName

                        Ite.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(Ite)

                    Next


                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Sends the clicked template's file name, taken from the item Name, to Print as its third
    ''' argument, together with True and Nothing.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(sender As System.Object, e As System.EventArgs)

        Dim mitm As ToolStripMenuItem = sender


        Print(True, Nothing, mitm.Name)


    End Sub

    ''' <summary>
    ''' Appends a grid row for one stored detail. It looks up the product, applies row visibility
    ''' for non-parent rows, and lets UpdateRow fill the product columns, then overwrites the
    ''' quantities, unit, warehouse and order links with the stored values. The detail object is
    ''' kept in Row.Tag. Serial or expiry tracking data, or combination data, is attached to the
    ''' serial number cell's Tag. The row is returned so callers can link child rows to it.
    ''' </summary>
    Private Overloads Function LoadDetail(ByVal sd As DeliveryOrderDetail, ByVal dtcomb As DataTable, ByVal SNList As List(Of ProductSerialNumberInherit), IsParent As Boolean, productlist As List(Of Product), productdet As List(Of ProductDetail), productunit As List(Of ProductUnit)) As DataGridViewRow

        Dim lastrow As Integer = VDataGridView1.Rows.Add()
        Dim RowGrid As DataGridViewRow = VDataGridView1.Rows(lastrow)

        Dim p As Product

        p = SQL.SelectObject(Of Product)(DbColumns.ProductNo, sd.ProductNo, "")

        If IsParent = False Then

            SetRowVisibility(p, RowGrid)

        End If


        UpdateRow(lastrow, p, productlist, productdet, productunit, False)


        If sd.DeliveryOrderNo IsNot Nothing Then
            ' Records each delivery order number in _SelectedPO only once, however many detail
            ' rows share it.
            Dim So As IEnumerable(Of String) = (From item In _SelectedPO Where item = sd.DeliveryOrderNo).Select(Function(x) x)
            If So.Count = 0 Then _SelectedPO.Add(sd.DeliveryOrderNo)
        End If


        RowGrid.Cells(PurchaseOrderNoColumn.Index).Value = sd.SalesOrderNo
        RowGrid.Cells(PurchaseOrderDetailNoColumn.Index).Value = sd.SalesOrderDetailNo
        RowGrid.Cells(ProductNameColumn.Index).Value = sd.ProductName
        RowGrid.Cells(UnitColumn.Index).Value = sd.UnitName
        RowGrid.Cells(QtyColumn.Index).Value = sd.Qty
        RowGrid.Cells(DetailNoColumn.Index).Value = sd.DeliveryOrderDetailNo

        RowGrid.Cells(WarehouseColumn.Index).Value = sd.WarehouseNo
        RowGrid.Cells(QtyInvoicedColumn.Index).Value = sd.QtyInvoice
        RowGrid.Cells(QtyReturnColumn.Index).Value = sd.QtyReturn

        ' POIDColumn is filled only when the sales order number is non-blank and the sales order
        ' is found.
        If sd.SalesOrderNo IsNot Nothing AndAlso sd.SalesOrderNo.Trim <> "" Then
            Dim s As SalesOrder
            s = SQL.SelectObject(Of SalesOrder)(DbColumns.SalesOrderNo, sd.SalesOrderNo, "")
            If s IsNot Nothing Then
                RowGrid.Cells(POIDColumn.Index).Value = s.SalesOrderID
            End If

        End If
        RowGrid.Tag = sd


        If p.ProductControlTypeNo = EnumProductControlType.ExpControl Or p.ProductControlTypeNo = EnumProductControlType.SNControl Then

            Dim GenCollection As List(Of ProductSerialNumberInherit)
            ' Only serial or expiry records whose RefNo equals this detail's number belong to the
            ' row; they are also gathered into AllRowSN across all rows.
            GenCollection = (From line In SNList Where line.RefNo = sd.DeliveryOrderDetailNo
            Select line).ToList


            RowGrid.Cells(SerialNumberColumn.Index).Tag = GenCollection

            If GenCollection IsNot Nothing Then
                AllRowSN.AddRange(GenCollection)
            End If

        ElseIf p.ProductControlTypeNo = EnumProductControlType.Combination Then
            ' Builds a quoted filter on the detail-number column, so a detail number of DOD1
            ' selects rows where that column equals 'DOD1'. The Length check is needed because
            ' CopyToDataTable throws on an empty sequence.
            Dim rows() As DataRow = dtcomb.Select(DbColumns.DeliveryOrderDetailNo & "='" & sd.DeliveryOrderDetailNo & "'")
            If rows.Length > 0 Then
                RowGrid.Cells(SerialNumberColumn.Index).Tag = rows.CopyToDataTable
            End If
            rows = Nothing
        End If

        Return RowGrid
    End Function

    ''' <summary>
    ''' Removes every row whose ParentColumn holds this exact row object and keeps the master row
    ''' itself. The index advances only when no row is removed, because a removal shifts the
    ''' following rows up. For rows M, C1, C2, X where C1 and C2 are children of M: M is skipped, C1
    ''' is removed, C2 moves to index 1 and is removed, X is kept, and the loop ends.
    ''' </summary>
    Private Sub DeleteChildRow(ByVal re As DataGridViewRow)

        Dim re2 As DataGridViewRow = re
        Dim GoRow As Integer = 0
        Do While True
            If GoRow > VDataGridView1.Rows.Count - 1 Then
                Exit Sub
            End If
            Dim RowGrid As DataGridViewRow = VDataGridView1.Rows(GoRow)


            If RowGrid Is re2 Then
                GoRow += 1
            Else

                If RowGrid.Cells(ParentColumn.Index).Value Is re2 Then

                    VDataGridView1.Rows.Remove(RowGrid)


                Else
                    GoRow += 1
                End If
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Each child row's quantity is the component quantity per unit times the master quantity (a
    ''' ProductDetail Qty of 2 with a master Qty of 5 gives 10), and the child takes the master's
    ''' warehouse. Children without a ProductDetail are left unchanged.
    ''' </summary>
    Private Sub UpdateChildRow(RowIdx As Integer)


        Dim Masterrow As DataGridViewRow = VDataGridView1.Rows(RowIdx)

        For Each RowGrid As DataGridViewRow In VDataGridView1.Rows


            If RowGrid Is Masterrow Then

                Continue For

            End If
            If RowGrid.Cells(ParentColumn.Index).Value Is Masterrow Then

                If RowGrid.Cells(ProductDetailColumn.Index).Value IsNot Nothing Then

                    Dim sr As ProductDetail = RowGrid.Cells(ProductDetailColumn.Index).Value


                    RowGrid.Cells(QtyColumn.Index).Value = sr.Qty * CDec(Masterrow.Cells(QtyColumn.Index).Value)
                    RowGrid.Cells(WarehouseColumn.Index).Value = Masterrow.Cells(WarehouseColumn.Index).Value

                End If

            End If

        Next


    End Sub


    ''' <summary>
    ''' Marks a component row as read-only and links it to its master by storing the master row
    ''' object in ParentColumn, which UpdateChildRow and DeleteChildRow compare by reference.
    ''' </summary>
    Private Sub SetReadonly(ByVal row As DataGridViewRow, ByVal MasterRow As DataGridViewRow, ByVal detailGrp As List(Of ProductDetail))
        row.Cells(ProductIDColumn.Index).ReadOnly = True

        row.Cells(ParentColumn.Index).Value = MasterRow
        row.Cells(ProductIDColumn.Index).ReadOnly = True

        row.Cells(QtyColumn.Index).ReadOnly = True
        row.Cells(PriceColumn.Index).ReadOnly = True
        row.Cells(UnitColumn.Index).ReadOnly = True
        row.Cells(WarehouseColumn.Index).ReadOnly = True

        row.Cells(QtyColumn.Index).ReadOnly = True

        row.Cells(ProductIDColumn.Index).Style.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The row's product number is matched against the ProductDetail list's ItemNo, and the
        ' first match becomes the row's component definition used by UpdateChildRow.
        Dim tgr As IEnumerable(Of ZENTAVIO.ProductDetail) = (From line In detailGrp Where line.ItemNo = CType(row.Cells(ProductNoColumn.Index).Value, String) Select line)
        ' When no ProductDetail matches, the cell keeps its previous value, and a child with no
        ' ProductDetail is skipped by UpdateChildRow.
        If tgr.Count > 0 Then
            row.Cells(ProductDetailColumn.Index).Value = tgr.ToList(0)
        End If
    End Sub

    ''' <summary>
    ''' The caption follows the status; any status other than Add or View, such as Edit, shows the
    ''' edit caption.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As System.Object, ByVal e As DeliveryOrderForm.StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then

            Me.Text = "DO [Baru]"

        ElseIf e = StatusForm.View Then

            Me.Text = "DO [View]"
        Else
            Me.Text = "DO [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        ' Setting Cancel before closing makes FormClosing skip RefreshDeliveryOrder.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
