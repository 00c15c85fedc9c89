' Edits one purchase requisition: a header with number, date, description and closed/validated
' flags, plus a grid of product lines. The Status value chosen before showing picks what Load
' fills in. Edit goes through LoadData from the database, View goes through LoadLogData from a
' user log's saved object, and otherwise a fresh number is generated. Grid rows get their product,
' name and unit list from UpdateRow, whether they come from typing, the browse dialog, a barcode
' or clipboard text. Save writes header and details through stored procedures, and Print turns the
' current grid into rows for a report layout file. Closing after any successful save asks the
' requisition list to refresh.
Option Strict Off
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
''' <summary>
''' Callers set Status, and EditedObject for Edit or EditedUserLog for View, before the form loads,
''' because Load reads them once to decide what to show.
''' </summary>
Public Class PurchaseRequisitionForm

    ''' <summary>
    ''' Status drives Load, the window title and Save: Save acts only in Add and Edit, while Load
    ''' treats None like Add by generating a new number.
    ''' </summary>
    Public Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

#Region "Member"
    ''' <summary>
    ''' Used only in View status: Load deserializes its OldObject to show a past state of a
    ''' requisition, then clears _EditedObject.
    ''' </summary>
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Item User Login yang ditampilkan pada form ini.
    '''<remarks></remarks></summary>
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    ''' <summary>
    ''' In Edit status this is the stored requisition; LoadData and Save replace it with a freshly
    ''' read copy, and it is cleared after a save-and-continue.
    ''' </summary>
    Private _EditedObject As PurchaseRequisition
    ''' <summary>
    ''' Item yang ditampilkan pada form ini.
    '''<remarks></remarks></summary>
    Public Property EditedObject() As PurchaseRequisition
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As PurchaseRequisition)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as None. Load and Save read this field directly, so assigning it skips the
    ''' StatusFormChanged event that the Status property raises.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    ''' <summary>
    ''' Menentukan State atau status dari form ini.
    ''' <seealso cref="StatusForm"/>
    '''<remarks></remarks></summary>
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _State is updated, so handlers must read the new value
            ' from the event argument, not from the field.
            If value <> _State Then RaiseEvent StatusFormChanged(Me, value)
            _State = value
        End Set
    End Property

    ''' <summary>
    ''' Filled by AddPriviewFileName with the default purchase requisition template, or the first
    ''' one if none is marked default; Print uses its FileName unless a file name is passed in.
    ''' </summary>
    Private DefaultPRInvoice As InvoiceTemplate = Nothing
    ''' <summary>
    ''' True only while the browse dialog ends the cell edit, so CellEndEdit does not also look the
    ''' typed ID up and overwrite the chosen product.
    ''' </summary>
    Private IsTextButtonClicked As Boolean = False
    ''' <summary>
    ''' True while SplitButton2's drop-down is open; the Preview click handler uses it to leave the
    ''' choice to the template sub-items.
    ''' </summary>
    Private SplitExpand As Boolean = False
    ''' <summary>
    ''' Set by a save-and-continue, so the list is still refreshed when the form is later closed
    ''' with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False
#End Region

#Region "Private Member"
    ''' <summary>
    ''' Applies the theme colour to the buttons. Opacity is a percentage in the settings, so a value
    ''' of 85 becomes 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        AddButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        GetClipboardButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' Resets the form for the next new requisition after save-and-continue. It leaves one blank
    ''' row and hides the order/received columns, which only matter for stored requisitions.
    ''' </summary>
    Private Sub ClearField()
        RequisitionNoMultiTypeTextBox.Text = ""
        RequisitionDateTimePicker.Value = GlobalModule.Now 'Mengatur value menjadi sekarang
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add() 'menambahkan rows baru
        QtyOrderColumn.Visible = False
        QtyReceivedColumn.Visible = False

        ' A new number is generated after the field is blanked, so the user starts from an unused
        ' ID but may still type another.
        RequisitionNoMultiTypeTextBox.Text = GlobalModule.SQL.GenerateID(DbTable.PurchaseRequisition, DbColumns.PurchaseRequisitionID, PrimaryColumns.StrPurchaseRequisitionNo)
        RequisitionNoMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Menampilkan form laporan dengan dokumen yang sudah diload. Apabila report tidak bisa diload akan ditampilkan peringatan.
    ''' </summary>
    Public Overloads Sub Print(ByVal isPreview As Boolean, Optional ByVal PQ As String = Nothing, Optional ByVal InvoiceFileName As String = Nothing)
        ' When the print-log module is enabled, a requisition already printed (TotalPrint > 0) is
        ' refused for a real print; previews are never blocked.
        Dim PrintLogFilter As OtherModuleItemTypes = OtherModuleItemTypes.PurchaseRequisitionPrintLog

        ' The number to print comes from PQ first (Save passes the just-saved number), then from
        ' the edited object. A new unsaved form stays "", the lookup finds nothing and printing
        ' goes ahead.
        Dim PqToPrint As String = ""
        If PQ IsNot Nothing Then
            PqToPrint = PQ
        ElseIf EditedObject IsNot Nothing Then
            PqToPrint = EditedObject.PurchaseRequisitionNo
        End If

        If Not isPreview Then
            If GlobalModule.SQL.HasOtherModule(PrintLogFilter, ObjectTypes.Permanently) Then
                Dim PR = GlobalModule.SQL.SelectObject(Of PurchaseRequisition)(DbColumns.PurchaseRequisitionNo, PqToPrint, "")
                If PR IsNot Nothing Then
                    If PR.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(PR.PurchaseRequisitionID)
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' One print row per grid line, skipping the new-row placeholder. Description, date and the
        ' visible requisition ID are copied onto every row so the report can show header data from
        ' its flat list.
        Dim AllPrintSelling = New List(Of PrintPurchaseRequisitionInvoice)
        For Each dgvr As DataGridViewRow In VDataGridView1.Rows
            If dgvr.IsNewRow Then Continue For

            Dim PrintPurchase = New PrintPurchaseRequisitionInvoice
            PrintPurchase.Description = DescriptionMultiTypeTextBox.Text
            ' Text cells that are Nothing or blank become "" and a blank Qty becomes 0, so the
            ' report never receives null values.
            If dgvr.Cells(ProductNameColumn.Index).Value Is Nothing Then
                PrintPurchase.ProductName = ""
            ElseIf dgvr.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                PrintPurchase.ProductName = ""
            Else
                PrintPurchase.ProductName = dgvr.Cells(ProductNameColumn.Index).Value.ToString()
            End If

            If dgvr.Cells(ProductIDColumn.Index).Value Is Nothing Then
                PrintPurchase.ProductNo = ""
            ElseIf dgvr.Cells(ProductIDColumn.Index).Value.ToString.Trim = "" Then
                PrintPurchase.ProductNo = ""
            Else
                PrintPurchase.ProductNo = dgvr.Cells(ProductIDColumn.Index).Value.ToString()
            End If

            If dgvr.Cells(QtyColumn.Index).Value Is Nothing Then
                PrintPurchase.Qty = 0
            ElseIf dgvr.Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                PrintPurchase.Qty = 0
            Else
                PrintPurchase.Qty = CDec(dgvr.Cells(QtyColumn.Index).Value)
            End If

            If dgvr.Cells(UnitColumn.Index).Value Is Nothing Then
                PrintPurchase.UnitName = ""
            ElseIf dgvr.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                PrintPurchase.UnitName = ""
            Else
                PrintPurchase.UnitName = dgvr.Cells(UnitColumn.Index).Value.ToString()
            End If

            If dgvr.Cells(MemoColumn.Index).Value Is Nothing Then
                PrintPurchase.memo = ""
            ElseIf dgvr.Cells(MemoColumn.Index).Value.ToString.Trim = "" Then
                PrintPurchase.memo = ""
            Else
                PrintPurchase.memo = dgvr.Cells(MemoColumn.Index).Value.ToString()
            End If

            PrintPurchase.RequisitionDate = RequisitionDateTimePicker.Value
            PrintPurchase.PurchaseRequisitionID = RequisitionNoMultiTypeTextBox.Text
            AllPrintSelling.Add(PrintPurchase)
        Next

        ' The template is the default one, overridden by InvoiceFileName from a template sub-item.
        ' ".repx" is added when it appears nowhere in the name, case-insensitively, so "PR01"
        ' becomes "PR01.repx", and the result is joined to the report folder.
        Dim printfile As String = ""
        If DefaultPRInvoice IsNot Nothing Then
            printfile = DefaultPRInvoice.FileName
        End If
        If InvoiceFileName IsNot Nothing Then
            printfile = InvoiceFileName
        End If

        If InStr(printfile, ".repx", CompareMethod.Text) <= 0 Then
            printfile = printfile + ".repx"
        End If
        printfile = String.Concat(BISFramework.MySettings.ReportFolder, "\", printfile)

        ' A missing layout file ends Print with a warning before any report form is created.
        If Not My.Computer.FileSystem.FileExists(printfile) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If

        Dim rptForm As ReportForm
        Dim rpt As DevExpress.XtraReports.UI.XtraReport

        ' Key used to find an already open preview: the edited object's internal number, or the
        ' textbox text when there is no edited object.
        Dim PRID As String = RequisitionNoMultiTypeTextBox.Text
        If Not _EditedObject Is Nothing Then
            PRID = _EditedObject.PurchaseRequisitionNo
        End If

        ' Open ReportForm tabs that are purchase requisition invoices for this same number.
        Dim PreviewChilds = From ctl In My.Application.OpenForms.OfType(Of ReportForm)() Where ctl.IsInvoice AndAlso _
                ctl.InvoiceType = ReportForm.InvoiceTypes.PurchaseRequisition AndAlso ctl.InvoiceNo = PRID

        ' If a matching preview is open, a preview request just brings that tab forward as it is,
        ' without rebuilding it from the current grid.
        If PreviewChilds.Count > 0 Then
            If isPreview Then
                Dim previewForm = PreviewChilds.ToList()(0)
                MainForm.TabControl1.SelectForm(previewForm)
            Else
                ' A real print while a preview is open builds a separate report form, prints it
                ' and disposes it, leaving the open preview untouched.
                rptForm = New ReportForm()
                With rptForm
                    .InvoiceType = ReportForm.InvoiceTypes.PurchaseRequisition
                    .IsInvoice = True
                    .InvoiceNo = PqToPrint
                    .ReportPath = printfile
                    rpt = New DevExpress.XtraReports.UI.XtraReport
                    rpt.LoadLayout(printfile)
                    rpt.DataSource = AllPrintSelling
                    .DocumentViewer1.DocumentSource = rpt
                End With
                If isPreview Then
                    BISGlobalFunction.ShowForm(rptForm, Nothing)
                    BISGlobalFunction.SelectForm(rptForm)
                Else
                    rptForm.PrintReport()
                    rptForm.Dispose()
                End If
            End If
            Exit Sub
        End If
        ' No matching preview is open: load the layout file into a new report, bind it to the
        ' print rows, then show it as a tab for preview or print and dispose it.
        rptForm = New ReportForm()
        With rptForm
            .InvoiceType = ReportForm.InvoiceTypes.PurchaseRequisition
            .IsInvoice = True
            .InvoiceNo = PqToPrint
            .ReportPath = printfile
            rpt = New DevExpress.XtraReports.UI.XtraReport
            rpt.LoadLayout(printfile)
            rpt.DataSource = AllPrintSelling
            .DocumentViewer1.DocumentSource = rpt
        End With
        If isPreview Then
            BISGlobalFunction.ShowForm(rptForm, Nothing)
            BISGlobalFunction.SelectForm(rptForm)
        Else
            rptForm.PrintReport()
            rptForm.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' The form is disposed as soon as it closes, so an instance cannot be shown again.
    ''' </summary>
    Private Sub PurchaseRequisitionForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' Asks the requisition list to refresh when the form closes after a save that returned OK, or
    ''' after any earlier save-and-continue.
    ''' </summary>
    Private Sub PurchaseRequisitionForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then RefreshPurchaseRequisition()
    End Sub

    ''' <summary>
    ''' Kejadian ketika form di-load.
    ''' </summary>
    Private Sub PurchaseRequisitionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The loading/ready status bar messages are skipped while the application is still
        ' initializing.
        If Not IsInitializing() Then GlobalModule.SetStatusLoading()
        SetbuttonBackColor()
        GlobalModule.SetFormIcon(Me)

        ' The validate checkbox is shown and usable only when the Validation module is enabled.
        ValidateCheckBox.Visible = GlobalModule.SQL.HasOtherModule(OtherModuleItemTypes.Validation, ObjectTypes.Permanently)
        ValidateCheckBox.Enabled = ValidateCheckBox.Visible

        ' Print and preview are switched off when the Expired module is present. They are also off
        ' when editing an already validated requisition, unless the
        ' allowprinteditvalidatednotValid module allows it. The empty branch keeps the current
        ' value.
        Dim PrintPermanently As Boolean = True
        If GlobalModule.SQL.HasOtherModule(OtherModuleItemTypes.Expired, ObjectTypes.Permanently) Then
            PrintPermanently = False
        End If

        If (EditedObject Is Nothing OrElse GlobalModule.SQL.HasOtherModule(OtherModuleItemTypes.allowprinteditvalidatednotValid, ObjectTypes.Permanently) OrElse Not _EditedObject.HasValidate) Then

        Else
            PrintPermanently = False
        End If


        PreviewToolStripMenuItem.Enabled = PrintPermanently
        PrintToolStripMenuItem.Enabled = PrintPermanently

        ' Enabling the repostdate module locks the requisition date.
        RequisitionDateTimePicker.Enabled = Not GlobalModule.SQL.HasOtherModule(OtherModuleItemTypes.repostdate, ObjectTypes.Permanently)

        ' Decimal value types make the quantity cells hold numbers, formatted with the
        ' application's DecimalFormat.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        QtyOrderColumn.ValueType = GetType(Decimal)
        QtyOrderColumn.DefaultCellStyle.Format = DecimalFormat
        QtyReceivedColumn.ValueType = GetType(Decimal)
        QtyReceivedColumn.DefaultCellStyle.Format = DecimalFormat

        ' Dispatches on the status set before showing. Edit reloads from the database; View
        ' rebuilds from the log's serialized old object and disables Save and Next; Add and None
        ' get a generated number.
        If _State = StatusForm.Edit Then
            If _EditedObject IsNot Nothing Then
                LoadData(_EditedObject) 'Jika statusnya diedit, form akan menampilkan data yang diedit
            End If
        ElseIf _State = StatusForm.View Then 'dan jika hanya ditampilkan
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim allobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(allobj)
                End If
                ' With no edited object, Print falls back to the textbox number when looking for
                ' an open preview.
                _EditedObject = Nothing

            End If

            SaveButton.Enabled = False
            NextButton.Enabled = False
        Else
            RequisitionNoMultiTypeTextBox.Text = GlobalModule.SQL.GenerateID(DbTable.PurchaseRequisition, DbColumns.PurchaseRequisitionID, PrimaryColumns.StrPurchaseRequisitionNo)
        End If
        ' Runs after the data is loaded so that the Preview menu gets its template list.
        AddPriviewFileName()
        If Not IsInitializing() Then GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Picks the purchase requisition templates from all invoice templates. With more than one,
    ''' each gets a sub-item under Preview whose Name holds its file name. For example, three
    ''' templates and none marked default give DefaultPRInvoice = the first one plus three
    ''' sub-items. With exactly one template there are no sub-items.
    ''' </summary>
    Private Sub AddPriviewFileName()
        Dim DefaultInvoice As List(Of InvoiceTemplate)
        Dim SaleInvoice = GlobalModule.SQL.AllInvoiceTemplate
        If SaleInvoice IsNot Nothing AndAlso SaleInvoice.Count > 0 Then
            DefaultInvoice =
                (From p As InvoiceTemplate In SaleInvoice
                 Where p.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.PurchaseRequisition
                 Select p).ToList
            If DefaultInvoice IsNot Nothing AndAlso DefaultInvoice.Count > 0 Then
                DefaultPRInvoice =
                    (From p As InvoiceTemplate In DefaultInvoice _
                    Where p.IsDefault Select p).FirstOrDefault()
                If DefaultPRInvoice Is Nothing Then DefaultPRInvoice = DefaultInvoice(0)

                If DefaultInvoice.Count > 1 Then
                    Dim menuItem As ToolStripMenuItem
                    For Each inv As InvoiceTemplate In DefaultInvoice
                        menuItem = New ToolStripMenuItem(inv.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                        menuItem.Name = inv.FileName
                        menuItem.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(menuItem)
                    Next
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' The sub-item's Name was set to the template file name, so the preview uses that layout
    ''' instead of the default.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(sender As Object, e As EventArgs)
        Dim tsb As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Print(True, InvoiceFileName:=tsb.Name)
    End Sub

    ''' <summary>
    ''' Menampilkan data permintaan pembelian pada form.
    ''' </summary>
    Private Sub LoadData(ByVal obj As PurchaseRequisition)
        ' The stored procedure returns one mixed list of header, details, products, units and
        ' product details. The header is re-read from it; if none comes back, the form is left as
        ' it was.
        Dim alHead = SQL.SelectLoadDetailUsingSP(EnumSelectStoreProcedure.SelectPurchaseRequisitionLoadDetail, obj.PurchaseRequisitionNo, "")
        obj = alHead.OfType(Of PurchaseRequisition).FirstOrDefault
        If obj IsNot Nothing Then
            _EditedObject = obj
        Else
            Exit Sub
        End If

        ' Saving needs update permission. A validated requisition can be saved only by its
        ' validator (case-insensitive match) or with the allowPrinteditValidatedObjectNotByUser
        ' module; an unvalidated one can be saved freely. Next and Save & Print follow the same
        ' state.
        If SQL.CanUpdate(ModuleItemTypes.PurchaseRequest, ObjectTypes.Permanently) Then
            If obj.HasValidate Then
                If obj.ValidateBy.ToUpper() = SQL.LoginUser.UserName.ToUpper() Then
                    SaveButton.Enabled = True
                Else
                    If GlobalModule.SQL.HasOtherModule(OtherModuleItemTypes.allowPrinteditValidatedObjectNotByUser, ObjectTypes.Permanently) Then
                        SaveButton.Enabled = True
                    Else
                        SaveButton.Enabled = False
                    End If
                End If
            Else
                SaveButton.Enabled = True
            End If
        Else
            SaveButton.Enabled = False
        End If
        NextButton.Enabled = SaveButton.Enabled
        SavePrintToolStripMenuItem.Enabled = SaveButton.Enabled

        InfoLabel.Visible = True
        ' Shows creator and last editor with their times on two lines.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss") &
                         vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        ' The textbox shows the visible ID; the internal PurchaseRequisitionNo stays on
        ' _EditedObject and is used by Save.
        RequisitionNoMultiTypeTextBox.Text = obj.PurchaseRequisitionID
        RequisitionDateTimePicker.Value = obj.RequisitionDate
        DescriptionMultiTypeTextBox.Text = obj.Description
        IsClosedCheckBox.Checked = obj.IsClosed
        ValidateCheckBox.Checked = obj.HasValidate

        ' Stored requisitions show their ordered and received quantities.
        QtyOrderColumn.Visible = True
        QtyReceivedColumn.Visible = True

        ' Each detail becomes a row tagged with its detail object. Lines with anything received
        ' get their product cells made read-only, so their product cannot be changed.
        VDataGridView1.Rows.Clear()
        Dim alDtl = alHead.OfType(Of PurchaseRequisitionDetail).ToList()
        Dim alProduct = alHead.OfType(Of Product).ToList()
        Dim alProductUnit = alHead.OfType(Of ProductUnit).ToList()
        Dim alProductDetail = alHead.OfType(Of ProductDetail).ToList()

        For i As Integer = 0 To alDtl.Count - 1
            Dim dtl = alDtl(i)

            Dim idx As Integer = VDataGridView1.Rows.Add()
            Dim dgvr As DataGridViewRow = VDataGridView1.Rows(idx)
            dgvr.Tag = dtl

            If dtl.QtyReceived > 0 Then dgvr.Cells(ProductIDColumn.Index).ReadOnly = True

            Dim prod = (From p As Product In alProduct Where p.ProductNo = dtl.ProductNo).FirstOrDefault
            ' UpdateRow fills the product cells and unit list from the preloaded lists, then the
            ' stored unit and name overwrite them. If the product is not in the list, UpdateRow
            ' clears the row, and Save later skips it because ProductNo is empty.
            UpdateRow(idx, prod, alProduct, alProductDetail, alProductUnit)
            dgvr.Cells(UnitColumn.Index).Value = dtl.UnitName
            dgvr.Cells(ProductNameColumn.Index).Value = dtl.ProductName
            dgvr.Cells(QtyColumn.Index).Value = dtl.Qty
            dgvr.Cells(QtyOrderColumn.Index).Value = dtl.QtyOrder
            dgvr.Cells(QtyReceivedColumn.Index).Value = dtl.QtyReceived
            If dtl.QtyReceived > 0 Then dgvr.Cells(ProductNoColumn.Index).ReadOnly = True
        Next

    End Sub


    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' Nothing to show when the log held no objects or no requisition header.
        If Allobj Is Nothing OrElse Allobj.Count <= 0 Then Exit Sub

        Dim obj As PurchaseRequisition

        obj = Allobj.OfType(Of PurchaseRequisition).FirstOrDefault
        If obj Is Nothing Then Exit Sub

        ' Next and Save & Print copy SaveButton's current state; Load's View branch disables Save
        ' and Next right after this method returns.
        NextButton.Enabled = SaveButton.Enabled
        SavePrintToolStripMenuItem.Enabled = SaveButton.Enabled

        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss") &
                         vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        RequisitionNoMultiTypeTextBox.Text = obj.PurchaseRequisitionID
        RequisitionDateTimePicker.Value = obj.RequisitionDate
        DescriptionMultiTypeTextBox.Text = obj.Description
        IsClosedCheckBox.Checked = obj.IsClosed
        ValidateCheckBox.Checked = obj.HasValidate

        QtyOrderColumn.Visible = True
        QtyReceivedColumn.Visible = True

        VDataGridView1.Rows.Clear()
        Dim StrWhere = ""
        ' The product numbers of the details are joined into an IN list: "P1" and "P2" give
        ' P1','P2, which the format wraps as ('P1','P2'). With no details the list is IN ('').
        Dim alDtl = Allobj.OfType(Of PurchaseRequisitionDetail).ToList()
        If alDtl IsNot Nothing AndAlso alDtl.Count > 0 Then
            Dim NewList = From p As PurchaseRequisitionDetail In alDtl Select p.ProductNo
            StrWhere = Join(NewList.ToArray(), "','")
        End If

        Dim tmpStr = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.Product, DbColumns.ProductNo, StrWhere)
        Dim tmpStr2 = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductUnit, DbColumns.ProductNo, StrWhere)
        Dim tmpStr3 = String.Format("Select * from {0} Where {1} IN ('{2}'); ", DbTable.ProductDetail, DbColumns.ProductNo, StrWhere)

        ' Three SELECT statements are sent in one call, and the mixed result is split by type, as
        ' LoadData does with its stored procedure output.
        Dim result = SQL.SelectTable(Of Product, ProductUnit, ProductDetail)(tmpStr & tmpStr2 & tmpStr3)
        Dim alProduct = result.OfType(Of Product).ToList()
        Dim alProductUnit = result.OfType(Of ProductUnit).ToList()
        Dim alProductDetail = result.OfType(Of ProductDetail).ToList()

        ' Row filling matches LoadData, with products and units taken from the current tables
        ' instead of the log.
        For i As Integer = 0 To alDtl.Count - 1
            Dim dtl = alDtl(i)

            Dim idx As Integer = VDataGridView1.Rows.Add()
            Dim dgvr As DataGridViewRow = VDataGridView1.Rows(idx)
            dgvr.Tag = dtl
            If dtl.QtyReceived > 0 Then dgvr.Cells(ProductIDColumn.Index).ReadOnly = True

            Dim prod = (From p As Product In alProduct Where p.ProductNo = dtl.ProductNo).FirstOrDefault
            UpdateRow(idx, prod, alProduct, alProductDetail, alProductUnit)
            dgvr.Cells(UnitColumn.Index).Value = dtl.UnitName
            dgvr.Cells(ProductNameColumn.Index).Value = dtl.ProductName
            dgvr.Cells(QtyColumn.Index).Value = dtl.Qty
            dgvr.Cells(QtyOrderColumn.Index).Value = dtl.QtyOrder
            dgvr.Cells(QtyReceivedColumn.Index).Value = dtl.QtyReceived

            If dtl.QtyReceived > 0 Then dgvr.Cells(ProductNoColumn.Index).ReadOnly = True
        Next

    End Sub


    ''' <summary>
    ''' Edit and None both show the "[Ubah]" title; the new status comes from the event argument
    ''' because _State still holds the old value.
    ''' </summary>
    Private Sub PurchaseRequisitionForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Permintaan Pembelian [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Permintaan Pembelian [View]"
        Else
            Me.Text = "Permintaan Pembelian [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Cancel result; FormClosing still refreshes the list if an earlier save-and-continue
    ''' happened.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Public Sub Save(ByVal IsNext As Boolean, ByVal IsPrint As Boolean)
        ' Ending and committing the current cell edit makes the last typed value part of the cell
        ' value before the rows are read.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)

        ' In View or None status Save does nothing and shows no message.
        If _State <> StatusForm.View And _State <> StatusForm.None Then
            If RequisitionNoMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowRequistionNOWarning()
                RequisitionNoMultiTypeTextBox.Focus()
                Exit Sub
            End If
            Dim item = New PurchaseRequisition

            ' In Add, a taken ID lets the user accept a newly generated one or go back and change
            ' it. The internal number is generated separately with GenerateNo, with 10 passed as
            ' its last argument.
            If _State = StatusForm.Add Then
                If GlobalModule.SQL.CheckCode(DbTable.PurchaseRequisition, DbColumns.PurchaseRequisitionID, RequisitionNoMultiTypeTextBox.Text) Then
                    If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                        RequisitionNoMultiTypeTextBox.Text = GlobalModule.SQL.GenerateID(DbTable.PurchaseRequisition, DbColumns.PurchaseRequisitionID, PrimaryColumns.StrPurchaseRequisitionNo)
                    Else
                        RequisitionNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                item.PurchaseRequisitionNo = GlobalModule.SQL.GenerateNo(DbTable.PurchaseRequisition, DbColumns.PurchaseRequisitionNo, PrimaryColumns.StrPurchaseRequisitionNo, 10)
            ElseIf _State = StatusForm.Edit Then
                ' In Edit, the requisition is re-read and updated in place, which keeps fields
                ' this form does not set. If it was deleted meanwhile, the user may re-save it as
                ' new under its old internal number, and CreatedBy/On are then stamped below.
                item.PurchaseRequisitionNo = _EditedObject.PurchaseRequisitionNo
                Dim asobj = SQL.SelectObject(Of PurchaseRequisition)(DbColumns.PurchaseRequisitionNo, _EditedObject.PurchaseRequisitionNo, "")
                If Not asobj Is Nothing Then
                    _EditedObject = asobj
                    item = asobj
                ElseIf MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                    Status = StatusForm.Add
                Else
                    Exit Sub
                End If

                ' Uniqueness is checked only when the ID differs from the stored one ignoring
                ' case, so changing only the letter case passes without a check.
                If _EditedObject.PurchaseRequisitionID.ToUpper() <> RequisitionNoMultiTypeTextBox.Text.ToUpper() Then
                    If GlobalModule.SQL.CheckCode(DbTable.PurchaseRequisition, DbColumns.PurchaseRequisitionID, RequisitionNoMultiTypeTextBox.Text) Then
                        MessageBox.ShowIDHasBeenUsed()
                        RequisitionNoMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If

            End If
            If _State = StatusForm.Add Then
                item.CreatedBy = GlobalModule.SQL.LoginUser.UserName
                item.CreatedOn = GlobalModule.Now()
                If GlobalModule.SQL.LoginUser.BranchNo IsNot Nothing Then item.BranchNo = GlobalModule.SQL.LoginUser.BranchNo
            End If

            item.PurchaseRequisitionID = RequisitionNoMultiTypeTextBox.Text
            item.RequisitionDate = RequisitionDateTimePicker.Value
            item.Description = DescriptionMultiTypeTextBox.Text
            item.UpdateOn = GlobalModule.Now()
            item.UpdateBy = GlobalModule.SQL.LoginUser.UserName
            item.IsClosed = IsClosedCheckBox.Checked
            item.HasValidate = ValidateCheckBox.Checked
            ' Checking Validate stamps the saving user and the current time; unchecking clears
            ' both.
            If item.HasValidate Then
                item.ValidateBy = GlobalModule.SQL.LoginUser.UserName
                item.ValidateOn = GlobalModule.Now()
            Else
                item.ValidateBy = Nothing
                item.ValidateOn = Nothing
            End If

            ' Rows without a ProductNo are skipped. A blank quantity or one ≤ 0 aborts the whole
            ' save before anything is written. Detail numbers count kept rows only: the third kept
            ' line of "PR0001" becomes "PR0001-0003".
            Dim itemDtlList = New List(Of PurchaseRequisitionDetail)
            Dim no As Integer = 0
            For Each dgvr As DataGridViewRow In VDataGridView1.Rows
                Dim itemDtl = New PurchaseRequisitionDetail
                With dgvr
                    If .IsNewRow Then Continue For
                    If .Cells(ProductNoColumn.Index).Value Is Nothing Then
                        Continue For
                    End If

                    If .Cells(QtyColumn.Index).Value Is Nothing Then
                        MessageBox.ShowQtyWarning()
                        Exit Sub
                    End If
                    If .Cells(QtyColumn.Index).Value.ToString = "" Then
                        MessageBox.ShowQtyWarning()
                        Exit Sub
                    End If

                    If CDec(.Cells(QtyColumn.Index).Value) <= 0 Then
                        MessageBox.ShowQtyNegativeWarning()
                        Exit Sub
                    End If


                    no += 1
                    itemDtl.PurchaseRequisitionDetailNo = item.PurchaseRequisitionNo & "-" & no.ToString("0000")
                    itemDtl.PurchaseRequisitionNo = item.PurchaseRequisitionNo

                    itemDtl.ProductNo = .Cells(ProductNoColumn.Index).Value.ToString()
                    itemDtl.Qty = CDec(.Cells(QtyColumn.Index).Value)

                    If .Cells(ProductNameColumn.Index).Value Is Nothing Then
                        itemDtl.ProductName = ""
                    ElseIf .Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                        itemDtl.ProductName = ""
                    Else
                        itemDtl.ProductName = .Cells(ProductNameColumn.Index).Value.ToString()
                    End If

                    ' The unit cell's value is the UnitName, because UpdateRow sets it as the
                    ' combo's ValueMember.
                    Dim cell As DataGridViewComboBoxCell = DirectCast(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                    If cell.Value Is Nothing Then
                        itemDtl.UnitName = ""
                    Else
                        itemDtl.UnitName = cell.Value.ToString()
                    End If

                    ' Ordered and received quantities are written as 0 here, whatever the grid
                    ' showed.
                    itemDtl.QtyOrder = 0
                    itemDtl.QtyReceived = 0

                    If .Cells(MemoColumn.Index).Value Is Nothing Then
                        itemDtl.Description = ""
                    Else
                        itemDtl.Description = .Cells(MemoColumn.Index).Value.ToString()
                    End If

                    itemDtlList.Add(itemDtl)
                End With

            Next

            ' A requisition needs at least one valid line.
            If itemDtlList.Count = 0 Then
                MessageBox.ShowPurchaseRequisitionDetailWarning()
                Exit Sub
            End If

            Dim result As Boolean = False

            ' Add inserts header and lines in one call. Edit first deletes the stored requisition,
            ' then saves the new data, passing the delete's formerror to the save. A failed delete
            ' leaves result False, which shows the save-failed message.
            Dim alHead = New List(Of PurchaseRequisition)
            If _State = StatusForm.Add Then
                result = SQL.SavePurchaseRequisitionWithSP(item, itemDtlList, Nothing, True)
            Else
                Dim formerror As XElement = Nothing
                alHead.Add(_EditedObject)

                If SQL.DeletePurchaseRequisitionWithSP(alHead, formerror, False) Then
                    result = SQL.SavePurchaseRequisitionWithSP(item, itemDtlList, formerror, False)
                End If
            End If

            If result Then
                ' Printing uses the internal number just saved, so Print can find it and apply the
                ' reprint check.
                If IsPrint Then Print(False, PQ:=item.PurchaseRequisitionNo)

                ' Save-and-continue resets the form to a new requisition after the user confirms;
                ' otherwise the form closes with OK, which triggers the list refresh.
                If IsNext Then
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                        Close()
                    End If
                Else
                    DialogResult = Windows.Forms.DialogResult.OK
                    Close()
                End If
            Else
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepts a DataRow from barcode search, a DataRowView or a Product; anything else, including
    ''' Nothing, clears the row. ProductNo is the key that Save reads, and the cell Tag keeps the
    ''' Product.
    ''' </summary>
    Private Sub UpdateRow(ByVal RowIdx As Integer, ByVal obj As Object,
                        ByVal productlist As List(Of Product),
                        ByVal productdet As List(Of ProductDetail),
                        ByVal productUnitList As List(Of ProductUnit))
        Dim prod As Product = Nothing

        If TypeOf obj Is DataRow Then
            prod = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            prod = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            prod = CType(obj, Product)
        End If

        If prod IsNot Nothing Then
            Dim dgvr As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            dgvr.Cells(ProductNoColumn.Index).Value = prod.ProductNo
            dgvr.Cells(ProductIDColumn.Index).Value = prod.ProductID
            dgvr.Cells(ProductIDColumn.Index).Tag = prod
            dgvr.Cells(ProductNameColumn.Index).Value = prod.ProductName

            ' The product's base unit is put first with conversion 1 and selected. For example,
            ' base unit "PCS" with extra units "BOX" and "DUS" gives the list PCS, BOX, DUS with
            ' PCS chosen. Units come from the passed list, or from a query when no list is given.
            If prod.Unit.Trim <> "" Then
                Dim Units As List(Of ProductUnit) = Nothing
                If productUnitList IsNot Nothing Then
                    Units = (From p As ProductUnit In productUnitList Where p.ProductNo = prod.ProductNo).ToList()
                Else
                    Units = SQL.SelectProductUnitByProductNo(prod.ProductNo, "")
                End If

                Dim Unitzz As New ProductUnit
                Unitzz.ConvertionValue = 1
                Unitzz.ProductNo = prod.ProductNo
                Unitzz.UnitName = prod.Unit
                ' The filtered list is a new list made by ToList, so the insert does not change
                ' the caller's shared unit list.
                Units.Insert(0, Unitzz)

                Dim cellProductNo As DataGridViewComboBoxCell = DirectCast(dgvr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                cellProductNo.DisplayMember = DbColumns.UnitName
                cellProductNo.ValueMember = DbColumns.UnitName
                cellProductNo.DataSource = Units
                cellProductNo.Value = prod.Unit
            Else
                ' A product with a blank unit gets a read-only combo holding one three-space
                ' placeholder, and no unit is selected.
                Dim cellProductNo As DataGridViewComboBoxCell = DirectCast(dgvr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                cellProductNo.Value = Nothing
                cellProductNo.ReadOnly = True

                Dim Units As New List(Of ProductUnit)
                Dim UnitNew As New ProductUnit
                UnitNew.ProductNo = prod.ProductNo
                UnitNew.UnitName = Space(3)
                UnitNew.ConvertionValue = 1
                Units.Add(UnitNew)
                cellProductNo.ValueMember = DbColumns.UnitName
                cellProductNo.DisplayMember = DbColumns.UnitName
                cellProductNo.DataSource = Units
            End If
        Else
            ' Clearing the row also unbinds the unit combo, so no unit list from a previous
            ' product remains.
            Dim dgvr As DataGridViewRow = VDataGridView1.Rows(RowIdx)
            dgvr.Cells(ProductNoColumn.Index).Value = Nothing
            dgvr.Cells(ProductIDColumn.Index).Value = Nothing
            dgvr.Cells(ProductIDColumn.Index).Tag = Nothing
            dgvr.Cells(ProductNameColumn.Index).Value = Nothing

            Dim cellProductNo As DataGridViewComboBoxCell = DirectCast(dgvr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
            cellProductNo.Value = Nothing


            cellProductNo = DirectCast(dgvr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)

            cellProductNo.DisplayMember = Nothing
            cellProductNo.ValueMember = Nothing
            cellProductNo.DataSource = Nothing
            cellProductNo.Value = Nothing

        End If

    End Sub


    ''' <summary>
    ''' Handling this event suppresses the grid's default error dialog for invalid cell values, such
    ''' as a unit that is not in the combo list; Cancel is set for the failing operation.
    ''' </summary>
    Private Sub VDataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError
        e.Cancel = True
    End Sub

    Private Sub VDataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
        ' Unit combos become editable with suggest-style autocomplete from their own items, so a
        ' unit can be found by typing.
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim cb As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)

            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    Private Sub VDataGridView1_ButtonClicked(ByVal sender As Object, ByVal e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        ' The ProductID column's button opens a product browser that excludes groups. After OK,
        ' the flag makes CellEndEdit skip its own lookup, and the row is filled from the selected
        ' object.
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim dlg = New BrowseForm()
            dlg.BrowseType = BrowseForm.BrowseTypes.AllProductExcludeGroup
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                IsTextButtonClicked = True
                VDataGridView1.EndEdit()
                IsTextButtonClicked = False
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, dlg.SelectedObject, Nothing, Nothing, Nothing)
                VDataGridView1.NotifyCurrentCellDirty(False)
            End If
            dlg.Dispose()
        End If
    End Sub

    Private Sub VDataGridView1_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        ' Asks for confirmation before a row is deleted, but only when the setting is on.
        If MySettings.ConfirmDeleteRow Then
            If MessageBox.ShowUserDeletingRowWarning() = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub VDataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellEndEdit
        ' A typed ProductID is looked up in upper case once editing ends; blank input is ignored.
        ' An unknown ID clears the row, and a service product is rejected.
        If e.ColumnIndex = ProductIDColumn.Index Then
            If VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value Is Nothing Then
            ElseIf VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim = "" Then
            Else
                If IsTextButtonClicked = False Then
                    Dim prod = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper(), "")
                    If prod Is Nothing OrElse prod.ProductTypeNo <> EnumProductType.Service Then
                        VDataGridView1.NotifyCurrentCellDirty(True)
                        UpdateRow(e.RowIndex, prod, Nothing, Nothing, Nothing)
                        VDataGridView1.NotifyCurrentCellDirty(False)

                    Else
                        VDataGridView1.CurrentRow.Cells(e.ColumnIndex).Value = Nothing
                        ' The row is removed later with BeginInvoke, because it is still inside
                        ' the grid's own end-edit processing at this point.
                        Me.BeginInvoke(New Action(Of DataGridViewRow)(AddressOf VDataGridView1.Rows.Remove), VDataGridView1.CurrentRow)
                    End If
                End If
                IsTextButtonClicked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads an existing requisition whose ID matches the typed number and switches to Edit. If no
    ''' requisition matches, nothing changes: in Add the typed text becomes the new ID, and in Edit
    ''' Save checks it as a rename.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.View Then Exit Sub
        ' In Edit with the same ID (trimmed, ignoring case), reloading is skipped so unsaved grid
        ' changes are kept.
        If _State = StatusForm.Edit AndAlso _EditedObject.PurchaseRequisitionID.ToUpper().Trim() = RequisitionNoMultiTypeTextBox.Text.Trim().ToUpper() Then
        Else
            Dim obj = SQL.SelectObject(Of PurchaseRequisition)(DbColumns.PurchaseRequisitionID, RequisitionNoMultiTypeTextBox.Text.Trim(), "")
            If obj IsNot Nothing Then
                Status = StatusForm.Edit
                _EditedObject = obj
                LoadData(obj)
            End If
        End If
    End Sub

    Private Sub RequisitionNoMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles RequisitionNoMultiTypeTextBox.KeyPress
        ' Enter (character 13) looks the number up at once; leaving the box also does, so both can
        ' run for one entry.
        If e.KeyChar = ChrW(13) Then
            FindData()
        End If
    End Sub

    Private Sub RequisitionNoMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles RequisitionNoMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        ' A blank barcode only resets the box and returns focus to it.
        If BarcodeMultiTypeTextBox.Text.Trim = "" Then
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
            Exit Sub
        End If

        ' Apostrophes are removed before the value is put into the quoted WHERE text, which
        ' matches either the product ID or its barcode.
        Dim BarcodeStr = BarcodeMultiTypeTextBox.Text.Trim.Replace("'", "")

        Dim WhereStr = DbTable.Product & "." & DbColumns.ProductID & "='" & BarcodeStr & "' OR " & DbTable.Product & "." & DbColumns.BarcodeNo & "='" & BarcodeStr & "'"

        WhereStr = GlobalModule.SQL.ProductInQuery(WhereStr)

        ' Only goods and material products are searched. The first match is added as a new row
        ' with no quantity, which Save rejects until one is filled in. The box is cleared whether
        ' or not a product was found.
        Dim productList = SQL.SelectProduct(EnumProductType.GoodsAndMaterial, False, WhereStr, Nothing, Nothing, False)
        If productList.Rows.Count > 0 Then
            Dim rowid As Integer = VDataGridView1.Rows.Add()
            UpdateRow(rowid, productList.Rows(0), Nothing, Nothing, Nothing)
        End If
        BarcodeMultiTypeTextBox.Text = ""
        BarcodeMultiTypeTextBox.Focus()
    End Sub

#End Region

    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        ' While the drop-down is open and template sub-items exist, clicking Preview itself does
        ' nothing and a sub-item picks the layout; otherwise the default template is previewed.
        If SplitExpand Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse PreviewToolStripMenuItem.DropDownItems.Count = 0 Then Print(True)
        Else
            Print(True)
        End If
    End Sub

    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        SplitExpand = True
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        ' A real print: the reprint check applies and an open preview is not reused.
        Print(False)
    End Sub

    Private Sub SavePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SavePrintToolStripMenuItem.Click
        ' Saves, prints with the saved number, then closes with OK.
        Save(False, True)
    End Sub

    Private Sub RequisitionNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles RequisitionNoMultiTypeTextBox.TextChanged

    End Sub

    Private Sub GetClipboardButton_Click(sender As Object, e As EventArgs) Handles GetClipboardButton.Click
        ' Splitting on CR and on LF separately turns CRLF into an empty entry, which the blank
        ' check skips.
        Dim separators() As Char = {ChrW(13), ChrW(10)}
        Dim lines As String() = Windows.Forms.Clipboard.GetText().Split(separators)

        ' Full product, detail and unit tables are loaded once, so lines are matched in memory
        ' instead of one query per line.
        Dim productList = SQL.SelectTable(Of Product)(Nothing)
        Dim ProductDetailList = SQL.SelectTable(Of ProductDetail)(Nothing)
        Dim ProductUnitList = SQL.SelectTable(Of ProductUnit)(Nothing)

        For Each line As String In lines
            If line.Trim() <> "" Then
                ' Tab-separated columns: product ID, a name column (only its presence matters, the
                ' name comes from the product), quantity, unit. For example,
                ' "A01<tab>Widget<tab>5<tab>BOX" adds A01 with quantity 5 in unit BOX. IDs are
                ' matched exactly, and unknown ones are skipped.
                Dim arr = line.Split(New Char() {ChrW(Keys.Tab)})

                Dim prod = (From p As Product In productList Where p.ProductID = arr(0)).FirstOrDefault
                If prod Is Nothing Then Continue For

                Dim rowid As Integer = VDataGridView1.Rows.Add()
                Dim dgvr As DataGridViewRow = VDataGridView1.Rows(rowid)
                dgvr.Cells(ProductIDColumn.Index).Value = arr(0)
                UpdateRow(rowid, prod, productList, ProductDetailList, ProductUnitList)
                ' UpdateRow writes the product's own ID, so the clipboard text is put back into
                ' the ID cell afterwards.
                dgvr.Cells(ProductIDColumn.Index).Value = arr(0)
                If arr.Length > 1 Then
                    dgvr.Cells(ProductNameColumn.Index).Value = prod.ProductName
                    If arr.Length > 2 Then
                        ' The quantity is stored as clipboard text; Save converts it with CDec.
                        dgvr.Cells(QtyColumn.Index).Value = arr(2)
                        If arr.Length > 3 Then
                            Dim cell As DataGridViewComboBoxCell = DirectCast(dgvr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                            ' This is the unit list UpdateRow bound to the combo. A unit not in
                            ' it, compared ignoring case, is added at the top with conversion 1
                            ' and selected. Rebinding the DataSource makes the combo show the
                            ' changed list.
                            Dim ProductUnitListByProduct As List(Of ProductUnit) = cell.DataSource
                            Dim MatchedUnits = From p In ProductUnitListByProduct Where p.UnitName.ToUpper = arr(3).ToUpper()
                            If MatchedUnits.Count = 0 Then
                                Dim NewUnitX As New ProductUnit
                                NewUnitX.ProductNo = prod.ProductNo
                                NewUnitX.UnitName = arr(3)
                                NewUnitX.ConvertionValue = 1
                                ProductUnitListByProduct.Insert(0, NewUnitX)
                                cell.Value = NewUnitX.UnitName
                                cell.DataSource = ProductUnitListByProduct
                            Else
                                cell.Value = MatchedUnits(0).UnitName
                                cell.DataSource = ProductUnitListByProduct
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub
End Class
