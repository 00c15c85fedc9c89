' Builds a purchase-return invoice from this form's grid and header controls and either previews
' it in a report tab or sends it to the printer, using a DevExpress report layout file from
' ReportFolder. Print turns each grid row into one PrintPurchaseReturnInvoice record and binds the
' list to the loaded layout. When printing for real, the print-control module can block a return
' that was already printed. After a real print, PrintSerialNumber reuses the same ReportForm to
' print serial numbers as a separate report when PrintReturBeliSNTerpisah is set, and only then is
' the form disposed.
Imports ZENTAVIO.AlriVio
Imports BIS25.BISGlobalFunction
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio.DbColumns
Imports ZENTAVIO.AlriVio.MySettings


Partial Public Class PurchaseReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Print Report"

    ''' <summary>
    ''' PurchaseReturn, when given, sets the return number in place of the edited object's number,
    ''' and InvoiceFileName, when given, replaces the default template name.
    ''' </summary>
    Public Sub Print(ByVal isPreview As Boolean, Optional ByVal PurchaseReturn As String = Nothing, Optional ByVal InvoiceFileName As String = Nothing)

        Dim PurchaseReturnNumber As String = ""
        ' The number comes from the argument first, then from the edited object; if neither exists
        ' it stays empty.
        If PurchaseReturn IsNot Nothing Then PurchaseReturnNumber = PurchaseReturn Else If _EditedObject IsNot Nothing Then PurchaseReturnNumber = _EditedObject.PurchaseReturnNo


        If Not isPreview Then
            ' The reprint guard runs only for real printing, so previews are never blocked. A
            ' stored TotalPrint above 0 means the return was printed before, so the authorization
            ' message is shown and nothing is printed.
            If SQL.HasOtherModule(OtherModuleItemTypes.PrintControl, ObjectTypes.BISForm) Then
                ' If no saved return matches the number, the guard is skipped and printing goes
                ' ahead.
                Dim TheAppPurchaseReturn As ZENTAVIO.PurchaseReturn = SQL.SelectObject(Of ZENTAVIO.PurchaseReturn)(PurchaseReturnNo, PurchaseReturnNumber, "")
                If TheAppPurchaseReturn IsNot Nothing Then
                    If TheAppPurchaseReturn.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(TheAppPurchaseReturn.PurchaseReturnID)
                        Exit Sub
                    End If
                End If
            End If

        End If


        Dim listInvoice As New List(Of PrintPurchaseReturnInvoice)
        ' Every grid row except the new-row placeholder becomes one record. Header values such as
        ' totals, tax, supplier and date are copied onto each record so the layout can read them
        ' from any row.
        For Each RowItem As DataGridViewRow In VDataGridView1.Rows
            If RowItem.IsNewRow() Then Continue For


            Dim NewItem As New PrintPurchaseReturnInvoice

            NewItem.RowIndex = RowItem.Index

            NewItem.GrandTotal = GrandTotalMultiTypeTextBox.TextToDecimal

            ' An empty cell or blank text gives 0. Other values go through CDec, which throws on
            ' text that is not numeric.
            If RowItem.Cells(PriceColumn.Index).Value Is Nothing Then
                NewItem.Price = 0
            ElseIf RowItem.Cells(PriceColumn.Index).Value.ToString.Trim = "" Then
                NewItem.Price = 0
            Else
                NewItem.Price = CDec(RowItem.Cells(PriceColumn.Index).Value)
            End If

            If RowItem.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                If TypeOf (RowItem.Cells(SerialNumberColumn.Index).Tag) Is List(Of ProductSerialNumberInherit) Then
                    Dim ListOfSerialNumber As List(Of ProductSerialNumberInherit) = CType(RowItem.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList

                    ' Serial numbers go into the row record only when they are not printed as a
                    ' separate report. Each ID is followed by three spaces, so two IDs A1 and B2
                    ' give "A1   B2   ".
                    If PrintReturBeliSNTerpisah = False Then

                        For Each ItemSerialNumber As ProductSerialNumberInherit In ListOfSerialNumber
                            NewItem.SerialNumber = NewItem.SerialNumber & DirectCast(ItemSerialNumber, ZENTAVIO.ProductSerialNumber).ProductSerialNumberID & "   "
                        Next

                    End If

                End If

            End If


            If RowItem.Cells(SubTotalColumn.Index).Value Is Nothing Then
                NewItem.ItemsSubtotal = 0
            ElseIf RowItem.Cells(SubTotalColumn.Index).Value.ToString.Trim = "" Then
                NewItem.ItemsSubtotal = 0
            Else
                NewItem.ItemsSubtotal = CDec(RowItem.Cells(SubTotalColumn.Index).Value)
            End If
            NewItem.Description = DescriptionMultiTypeTextBox.Text

            If RowItem.Cells(ProductNameColumn.Index).Value Is Nothing Then
                NewItem.ProductName = ""
            ElseIf RowItem.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                NewItem.ProductName = ""
            Else
                NewItem.ProductName = RowItem.Cells(ProductNameColumn.Index).Value.ToString
            End If

            NewItem.SupplierName = SupplierMultiColumnComboBox.Text
            If RowItem.Cells(ProductIDColumn.Index).Value Is Nothing Then
                NewItem.ProductNo = ""
            ElseIf RowItem.Cells(ProductIDColumn.Index).Value.ToString.Trim = "" Then
                NewItem.ProductNo = ""
            Else
                NewItem.ProductNo = RowItem.Cells(ProductIDColumn.Index).Value.ToString
            End If

            If TaxMultiTypeTextBox.Text.Trim = "" Then
                NewItem.Tax = 0
            Else
                NewItem.Tax = TaxMultiTypeTextBox.TextToDecimal
            End If

            If TaxValueMultiTypeTextBox.Text.Trim = "" Then
                NewItem.TaxValue = 0
            Else
                NewItem.TaxValue = TaxValueMultiTypeTextBox.TextToDecimal
            End If


            If RowItem.Cells(QtyColumn.Index).Value Is Nothing Then
                NewItem.Qty = 0
            ElseIf RowItem.Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                NewItem.Qty = 0
            Else
                NewItem.Qty = CDec(RowItem.Cells(QtyColumn.Index).Value)
            End If

            If RowItem.Cells(UnitColumn.Index).Value Is Nothing Then
                NewItem.UnitName = ""
            ElseIf RowItem.Cells(UnitColumn.Index).Value.ToString.Trim = "" Then
                NewItem.UnitName = ""
            Else
                NewItem.UnitName = RowItem.Cells(UnitColumn.Index).Value.ToString
            End If

            ' CBool of an empty cell gives False, so a row without a value is printed as "F".
            If CBool(RowItem.Cells(IsTaxableColumn.Index).Value) = False Then
                NewItem.IsTax = "F"
            Else
                NewItem.IsTax = "T"
            End If

            NewItem.Subtotal = SubTotalMultiTypeTextBox.TextToDecimal

            NewItem.PurchaseReturnDate = TransferDateTimePicker.Value

            NewItem.PurchaseReturnID = AdjustmentNoMultiTypeTextBox.Text
            NewItem.CurrencyConvertion = RateMultiTypeTextBox.TextToDecimal

            ' Without a company profile, the company fields keep their default values.
            If SQL.TheCompanyProfile IsNot Nothing Then
                NewItem.CompanyName = SQL.TheCompanyProfile.CompanyName
                NewItem.CompanyPhoneNumber1 = SQL.TheCompanyProfile.FirstPhoneNumber
                NewItem.CompanyAddress = SQL.TheCompanyProfile.Address
                NewItem.Fax = SQL.TheCompanyProfile.FirstFaxNumber
            End If

            listInvoice.Add(NewItem)
        Next


        Dim SelectedTemplateName As String = ""
        ' The template name is the default invoice's file name, overridden by InvoiceFileName; it
        ' stays empty if neither is set.
        If DefaultPurchaseReturnInvoice IsNot Nothing Then SelectedTemplateName = DefaultPurchaseReturnInvoice.FileName
        If InvoiceFileName IsNot Nothing Then SelectedTemplateName = InvoiceFileName

        ' The InStr test ignores case, so "Retur" becomes "Retur.repx" while "Retur.REPX" is left
        ' as it is. The name is then placed under ReportFolder.
        If InStr(SelectedTemplateName, ".repx", CompareMethod.Text) <= 0 Then
            SelectedTemplateName = SelectedTemplateName & ".repx"
        End If

        SelectedTemplateName = ReportFolder & "\" & SelectedTemplateName
        ' A missing layout file stops the method with a message, before any report form is
        ' created.
        If My.Computer.FileSystem.FileExists(SelectedTemplateName) = False Then
            MsgBox("Laporan tidak ditemukan", MsgBoxStyle.Critical, MessageboxTitle)
            Exit Sub
        End If


        ' This number is the key for finding an invoice tab that is already open for the same
        ' return.
        Dim tempPurchaseID As String = AdjustmentNoMultiTypeTextBox.Text
        If Not _EditedObject Is Nothing Then tempPurchaseID = _EditedObject.PurchaseReturnNo

        Dim SearchPurchaseReturnInvoice = My.Application.OpenForms.OfType(Of ReportForm).Where(Function(x) x.InvoiceType = ReportForm.InvoiceTypes.PurchaseReturn AndAlso x.IsInvoice = True AndAlso x.InvoiceNo = tempPurchaseID)
        ' When previewing a return whose tab is already open, that tab is brought to the front
        ' instead of being rebuilt, so it keeps the data it was built with. Real printing always
        ' builds a new form.
        If SearchPurchaseReturnInvoice.Count > 0 Then
            If isPreview Then
                Dim ExistReportForm As ReportForm = SearchPurchaseReturnInvoice.ToList.Item(0)
                MainForm.TabControl1.SelectForm(ExistReportForm)
            Else
                Dim ReportFormInstance As New ReportForm
                ReportFormInstance.InvoiceType = ReportForm.InvoiceTypes.PurchaseReturn
                ReportFormInstance.IsInvoice = True
                ReportFormInstance.InvoiceNo = PurchaseReturnNumber
                ReportFormInstance.ReportPath = SelectedTemplateName

                ' The layout is loaded first and the record list is bound afterwards. The report
                ' is then attached to the form's document viewer, which PrintReport uses.
                Dim PurchaseReturnInvoice As New DevExpress.XtraReports.UI.XtraReport
                PurchaseReturnInvoice.LoadLayout(SelectedTemplateName)
                PurchaseReturnInvoice.DataSource = listInvoice
                ReportFormInstance.DocumentViewer1.DocumentSource = PurchaseReturnInvoice

                If isPreview Then
                    ShowForm(ReportFormInstance, Nothing)
                    SelectForm(ReportFormInstance)
                Else
                    ' The form is disposed only after PrintSerialNumber, because that method
                    ' reuses it to print the serial-number report.
                    ReportFormInstance.PrintReport()
                    PrintSerialNumber(ReportFormInstance, PrintReturBeliSNTerpisah)
                    ReportFormInstance.Dispose()
                End If
            End If

        Else
            ' No matching tab is open, so a new report form is always built here.
            Dim ReportFormInstance As New ReportForm
            ReportFormInstance.InvoiceType = ReportForm.InvoiceTypes.PurchaseReturn
            ReportFormInstance.IsInvoice = True
            ReportFormInstance.InvoiceNo = PurchaseReturnNumber
            ReportFormInstance.ReportPath = SelectedTemplateName

            Dim PurchaseReturnInvoice As New DevExpress.XtraReports.UI.XtraReport
            PurchaseReturnInvoice.LoadLayout(SelectedTemplateName)
            PurchaseReturnInvoice.DataSource = listInvoice
            ReportFormInstance.DocumentViewer1.DocumentSource = PurchaseReturnInvoice

            ' A preview shows the new form as a tab and selects it. A real print sends it to the
            ' printer and disposes it after the optional serial-number report.
            If isPreview Then
                ShowForm(ReportFormInstance, Nothing)
                SelectForm(ReportFormInstance)
            Else
                ReportFormInstance.PrintReport()
                PrintSerialNumber(ReportFormInstance, PrintReturBeliSNTerpisah)
                ReportFormInstance.Dispose()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Does nothing unless IsPrintSN is True. Otherwise it switches the given form to the
    ''' PurchaseReturnSN type and replaces its document with the serial-number layout before
    ''' printing again.
    ''' </summary>
    Private Sub PrintSerialNumber(ByVal frm As ReportForm, ByVal IsPrintSN As Boolean)
        If IsPrintSN = False Then Exit Sub


        Dim listInvoice As New List(Of PrintPurchaseReturnInvoice)
        frm.InvoiceType = ReportForm.InvoiceTypes.PurchaseReturnSN
        frm.IsInvoice = True

        Dim PosPurchase As New DevExpress.XtraReports.UI.XtraReport

        Dim tempTemplateName As String = ""
        ' The layout always ends up as SNInvoice.repx in ReportFolder. If that file is absent, a
        ' warning is shown and only the main invoice will have been printed.
        If My.Computer.FileSystem.FileExists(tempTemplateName) = False Then
            tempTemplateName = ReportFolder & "\" & "SNInvoice.repx"
            If My.Computer.FileSystem.FileExists(tempTemplateName) = False Then
                MessageBox.ShowReportNotFindWarning()
                Exit Sub
            End If
        End If

        frm.ReportPath = tempTemplateName
        PosPurchase.LoadLayout(tempTemplateName)


        frm.DocumentViewer1.DocumentSource = PosPurchase

        ' Each non-placeholder row yields a record holding just the product name and its serial
        ' numbers, in the same three-space-separated form that Print uses.
        For Each Row As DataGridViewRow In VDataGridView1.Rows
            If Row.IsNewRow() Then Continue For
            Dim tempInvoiceAdjustment As New PrintPurchaseReturnInvoice
            If Row.Cells(ProductNameColumn.Index).Value Is Nothing Then
                tempInvoiceAdjustment.ProductName = ""
            ElseIf Row.Cells(ProductNameColumn.Index).Value.ToString.Trim = "" Then
                tempInvoiceAdjustment.ProductName = ""
            Else
                tempInvoiceAdjustment.ProductName = Row.Cells(ProductNameColumn.Index).Value.ToString
            End If

            If Row.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                ' Here the Tag is cast directly to List(Of ProductSerialNumberInherit), and each
                ' element is then cast to ZENTAVIO.ProductSerialNumber.
                Dim ListSerialNumber As List(Of ProductSerialNumberInherit) = CType(Row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit)).ToList
                If IsPrintSN Then
                    For Each ItemSerialNumber As ProductSerialNumberInherit In ListSerialNumber
                        tempInvoiceAdjustment.SerialNumber = tempInvoiceAdjustment.SerialNumber & DirectCast(ItemSerialNumber, ZENTAVIO.ProductSerialNumber).ProductSerialNumberID & "   "
                    Next
                End If
            End If

            listInvoice.Add(tempInvoiceAdjustment)
        Next

        ' The list is bound after the report is attached to the viewer, so the records are in
        ' place when PrintReport runs.
        PosPurchase.DataSource = listInvoice

        frm.PrintReport()
    End Sub

#End Region

End Class
