' Turns a work order's grids into printable reports: a formula sheet built from material and
' expense rows, and a material slip built from material rows only. Both methods follow the same
' path. Each grid row becomes one PrintWorkOrderFormula record that also repeats the header values
' from the form and from the current row of ResultVDataGridView. The method then picks a .repx
' layout from the report folder, checks that it exists, and looks for an open ReportForm with the
' same number and report type. A preview reuses that tab if it finds one, while printing always
' builds a temporary form and disposes of it.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Global
Imports ZENTAVIO.AlriVio.GlobalSetting
Imports IxroRel
Imports IxroRel.Control

Partial Public Class WorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Produces one flat record list with all material rows first and then all expense rows, so the
    ''' report sees them in that order. The Type field tells the two kinds apart. Invoicefilename,
    ''' when given, replaces the default layout name, and IsPreview chooses between showing a tab
    ''' and printing at once.
    ''' </summary>
    Private Sub PrintWOFormula(ByVal IsPreview As Boolean, Optional ByVal Invoicefilename As String = Nothing)
        Dim TabList As IEnumerable(Of ReportForm)
        Dim lstReportObject As New List(Of PrintWorkOrderFormula)
        Dim ReportPath As String = ""
        Dim i As Integer
        If MaterialVDataGridView.Rows.Count > 0 Then
            For i = 0 To MaterialVDataGridView.Rows.Count - 1
                ' The grid's blank input row at the bottom is skipped, so it never turns into an
                ' empty report line.
                If MaterialVDataGridView.Rows(i).IsNewRow Then Continue For
                Dim ro As New PrintWorkOrderFormula
                'header
                ro.Type = "Material"
                ro.WorkOrderNo = WorkOrderNoMultiTypeTextBox.Text
                ro.StartDate = StartDateTimePicker.Value
                ro.ExpectedDate = ExpectedDateTimePicker.Value
                ' Every record copies its header fields from ResultVDataGridView.CurrentRow, so
                ' that grid must have a current row when this runs. Each field is set only if the
                ' cell is non-null and not just whitespace. Otherwise the property keeps the
                ' default value of PrintWorkOrderFormula.
                If ResultVDataGridView.CurrentRow.Cells(WorkOrderTitleColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WorkOrderTitleColumn.Index).Value.ToString.Trim <> "" Then
                    ro.Job = ResultVDataGridView.CurrentRow.Cells(WorkOrderTitleColumn.Index).Value.ToString
                End If
                If ResultVDataGridView.CurrentRow.Cells(WoDetProductIDColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WoDetProductIDColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ResultProductNo = ResultVDataGridView.CurrentRow.Cells(WoDetProductIDColumn.Index).Value.ToString
                End If
                If ResultVDataGridView.CurrentRow.Cells(WoDetProductNameColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WoDetProductNameColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ResultProductName = ResultVDataGridView.CurrentRow.Cells(WoDetProductNameColumn.Index).Value.ToString
                End If
                If ResultVDataGridView.CurrentRow.Cells(WoDetQtyColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WoDetQtyColumn.Index).Value.ToString.Trim <> "" Then
                    ' CDec converts using the current culture, and a cell holding non-numeric text
                    ' raises an InvalidCastException, which stops the whole print.
                    ro.ResultQty = CDec(ResultVDataGridView.CurrentRow.Cells(WoDetQtyColumn.Index).Value)
                End If
                If ResultVDataGridView.CurrentRow.Cells(WoDetUnitColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WoDetUnitColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ResultUnitName = ResultVDataGridView.CurrentRow.Cells(WoDetUnitColumn.Index).Value.ToString
                End If
                'detail
                If MaterialVDataGridView.Rows(i).Cells(ProductIDColumn.Index).Value IsNot Nothing AndAlso MaterialVDataGridView.Rows(i).Cells(ProductIDColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ProductNo = MaterialVDataGridView.Rows(i).Cells(ProductIDColumn.Index).Value.ToString
                End If
                If MaterialVDataGridView.Rows(i).Cells(ProductNameColumn.Index).Value IsNot Nothing AndAlso MaterialVDataGridView.Rows(i).Cells(ProductNameColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ProductName = MaterialVDataGridView.Rows(i).Cells(ProductNameColumn.Index).Value.ToString
                End If
                If MaterialVDataGridView.Rows(i).Cells(QtyColumn.Index).Value IsNot Nothing AndAlso MaterialVDataGridView.Rows(i).Cells(QtyColumn.Index).Value.ToString.Trim <> "" Then
                    ro.Qty = CDec(MaterialVDataGridView.Rows(i).Cells(QtyColumn.Index).Value)
                End If
                If MaterialVDataGridView.Rows(i).Cells(UnitColumn.Index).Value IsNot Nothing AndAlso MaterialVDataGridView.Rows(i).Cells(UnitColumn.Index).Value.ToString.Trim <> "" Then
                    ro.UnitName = MaterialVDataGridView.Rows(i).Cells(UnitColumn.Index).Value.ToString
                End If
                'footer
                ro.Description = DescriptionMultiTypeTextBox.Text
                ' One record is added for each material row, so five material rows give five
                ' records, each repeating the same header and footer.
                lstReportObject.Add(ro)
            Next
        End If

        ' Expense rows reuse the product fields. The cost ID goes into ProductNo, the cost name
        ' into ProductName and the hours into Qty, so one layout can lay out both kinds with the
        ' same fields.
        If ExpenseVDataGridView.Rows.Count > 0 Then
            For i = 0 To ExpenseVDataGridView.Rows.Count - 1
                If ExpenseVDataGridView.Rows(i).IsNewRow Then Continue For
                Dim ro As New PrintWorkOrderFormula
                'header
                ro.Type = "Biaya"
                ro.WorkOrderNo = WorkOrderNoMultiTypeTextBox.Text
                ro.StartDate = StartDateTimePicker.Value
                ro.ExpectedDate = ExpectedDateTimePicker.Value
                If ResultVDataGridView.CurrentRow.Cells(WorkOrderTitleColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WorkOrderTitleColumn.Index).Value.ToString.Trim <> "" Then
                    ro.Job = ResultVDataGridView.CurrentRow.Cells(WorkOrderTitleColumn.Index).Value.ToString
                End If
                If ResultVDataGridView.CurrentRow.Cells(WoDetProductIDColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WoDetProductIDColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ResultProductNo = ResultVDataGridView.CurrentRow.Cells(WoDetProductIDColumn.Index).Value.ToString
                End If
                If ResultVDataGridView.CurrentRow.Cells(WoDetProductNameColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WoDetProductNameColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ResultProductName = ResultVDataGridView.CurrentRow.Cells(WoDetProductNameColumn.Index).Value.ToString
                End If
                If ResultVDataGridView.CurrentRow.Cells(WoDetQtyColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WoDetQtyColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ResultQty = CDec(ResultVDataGridView.CurrentRow.Cells(WoDetQtyColumn.Index).Value)
                End If
                If ResultVDataGridView.CurrentRow.Cells(WoDetUnitColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WoDetUnitColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ResultUnitName = ResultVDataGridView.CurrentRow.Cells(WoDetUnitColumn.Index).Value.ToString
                End If
                'detail
                If ExpenseVDataGridView.Rows(i).Cells(ConvertionCostIDColumn.Index).Value IsNot Nothing AndAlso ExpenseVDataGridView.Rows(i).Cells(ConvertionCostIDColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ProductNo = ExpenseVDataGridView.Rows(i).Cells(ConvertionCostIDColumn.Index).Value.ToString
                End If
                If ExpenseVDataGridView.Rows(i).Cells(ConvertionCostNameColumn.Index).Value IsNot Nothing AndAlso ExpenseVDataGridView.Rows(i).Cells(ConvertionCostNameColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ProductName = ExpenseVDataGridView.Rows(i).Cells(ConvertionCostNameColumn.Index).Value.ToString
                End If
                If ExpenseVDataGridView.Rows(i).Cells(HourColumn.Index).Value IsNot Nothing AndAlso ExpenseVDataGridView.Rows(i).Cells(HourColumn.Index).Value.ToString.Trim <> "" Then
                    ' For example, an hours cell of 3 gives Qty = 3 with UnitName "Jam" on the
                    ' next line.
                    ro.Qty = CDec(ExpenseVDataGridView.Rows(i).Cells(HourColumn.Index).Value)
                End If
                ' The unit is fixed for every expense row and does not come from the grid.
                ro.UnitName = "Jam"
                'footer
                ro.Description = DescriptionMultiTypeTextBox.Text
                lstReportObject.Add(ro)
            Next
        End If

        ' The layout name comes from DefaultWOFormulaInvoice when that object exists. A
        ' non-Nothing Invoicefilename argument then overrides it.
        Dim ReportFilename As String = ""
        If Not DefaultWOFormulaInvoice Is Nothing Then
            ReportFilename = DefaultWOFormulaInvoice.FileName
        End If
        If Not Invoicefilename Is Nothing Then
            ReportFilename = Invoicefilename
        End If
        ' InStr with CompareMethod.Text ignores case and matches anywhere in the name. "WOFormula"
        ' becomes "WOFormula.repx", while "wo.REPX" is left unchanged.
        If InStr(ReportFilename, ".repx", CompareMethod.Text) <= 0 Then ReportFilename = ReportFilename & ".repx"

        ' The path is the report folder, a backslash and the file name. If the file is missing,
        ' the user sees a warning and the method returns before any form is created.
        ReportPath = MySettings.ReportFolder & "\" & ReportFilename
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If

        ' This number is the key for finding open tabs. It is the edited object's WorkOrderID when
        ' one exists, and otherwise whatever is typed in the work order number box.
        Dim No As String = WorkOrderNoMultiTypeTextBox.Text
        If _EditedObject IsNot Nothing Then No = _EditedObject.WorkOrderID

        ' The match uses IsInvoice, InvoiceNo and InvoiceType. Only an open formula sheet report
        ' with this number counts.
        TabList = (From OpenReportForm In My.Application.OpenForms.OfType(Of ReportForm)() Where OpenReportForm.IsInvoice AndAlso OpenReportForm.InvoiceNo = No AndAlso OpenReportForm.InvoiceType = ReportForm.InvoiceTypes.WorkOrderFormula)
        ' TabList is a deferred query, so Count here and ToList below each enumerate the open
        ' forms again.
        If TabList.Count > 0 Then
            If IsPreview Then
                ' The existing tab is just brought forward and its report is not rebuilt. Grid
                ' edits made since that tab opened do not appear until it is closed and previewed
                ' again.
                Dim frm As ReportForm = TabList.ToList()(0)

                MainForm.TabControl1.SelectForm(frm)
            Else
                ' This branch is reached only when IsPreview is False, so the inner If always
                ' takes the print path. An open preview tab does not stop a new printout.
                Dim frm As New ReportForm
                frm.InvoiceType = ReportForm.InvoiceTypes.WorkOrderFormula
                frm.IsInvoice = True
                frm.InvoiceNo = No
                frm.ReportPath = ReportPath

                ' LoadLayout reads the saved .repx design. The record list then becomes the data
                ' source, which gives one detail band per record.
                Dim Report As New DevExpress.XtraReports.UI.XtraReport
                Report.LoadLayout(ReportPath)

                Report.DataSource = lstReportObject

                ' The viewer needs the report as its DocumentSource before PrintReport can send
                ' the pages out.
                frm.DocumentViewer1.DocumentSource = Report
                If IsPreview Then
                    ShowForm(frm, Nothing)
                    SelectForm(frm)
                Else
                    ' The form is only a carrier for printing. It is disposed right away and never
                    ' shown.
                    frm.PrintReport()
                    frm.Dispose()
                End If
            End If
        Else
            ' When no matching tab exists, a new form is tagged with IsInvoice, InvoiceNo and
            ' InvoiceType. These are the fields the query above matches on, so the next preview of
            ' this work order finds this tab.
            Dim frm As New ReportForm
            frm.InvoiceType = ReportForm.InvoiceTypes.WorkOrderFormula
            frm.IsInvoice = True
            frm.InvoiceNo = No
            frm.ReportPath = ReportPath

            Dim Report As New DevExpress.XtraReports.UI.XtraReport
            Report.LoadLayout(ReportPath)

            Report.DataSource = lstReportObject

            frm.DocumentViewer1.DocumentSource = Report
            If IsPreview Then
                ' ShowForm adds the form to the main window and SelectForm brings it forward.
                ' Printing instead prints right away and disposes of the form.
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                frm.PrintReport()
                frm.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds records from material rows only and leaves Type unset. It adds person in charge,
    ''' department and taken quantity to each record. It uses DefaultWOMaterialInvoice and the
    ''' MaterialSlip type, so a slip tab and a formula tab for the same work order are kept apart.
    ''' </summary>
    Private Sub PrintMaterialSlip(ByVal IsPreview As Boolean, Optional ByVal InvoiceFileName As String = Nothing)
        Dim TabList As IEnumerable(Of ReportForm)
        Dim ReportPath As String = ""
        Dim lstReportObject As New List(Of PrintWorkOrderFormula)
        Dim i As Integer
        If MaterialVDataGridView.Rows.Count > 0 Then
            For i = 0 To MaterialVDataGridView.Rows.Count - 1
                ' Skips the grid's blank input row in the same way as the formula report.
                If MaterialVDataGridView.Rows(i).IsNewRow Then Continue For
                Dim ro As New PrintWorkOrderFormula
                'header
                ro.WorkOrderNo = WorkOrderNoMultiTypeTextBox.Text
                ro.StartDate = StartDateTimePicker.Value
                ro.ExpectedDate = ExpectedDateTimePicker.Value
                ' Person in charge and department are header values, copied unchanged into every
                ' material record.
                ro.PersonInCharge = PersonInChargeMultiTypeTextBox.Text
                ' The department is the combo box's displayed text, not its selected value.
                ro.ProductionDepartemen = ProductionDepartmentMultiColumnComboBox.Text
                ' Here too a current row in ResultVDataGridView is required. Blank or null cells
                ' leave the matching result fields at their defaults.
                If ResultVDataGridView.CurrentRow.Cells(WorkOrderTitleColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WorkOrderTitleColumn.Index).Value.ToString.Trim <> "" Then
                    ro.Job = ResultVDataGridView.CurrentRow.Cells(WorkOrderTitleColumn.Index).Value.ToString
                End If
                If ResultVDataGridView.CurrentRow.Cells(WoDetProductIDColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WoDetProductIDColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ResultProductNo = ResultVDataGridView.CurrentRow.Cells(WoDetProductIDColumn.Index).Value.ToString
                End If
                If ResultVDataGridView.CurrentRow.Cells(WoDetProductNameColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WoDetProductNameColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ResultProductName = ResultVDataGridView.CurrentRow.Cells(WoDetProductNameColumn.Index).Value.ToString
                End If
                If ResultVDataGridView.CurrentRow.Cells(WoDetQtyColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WoDetQtyColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ResultQty = CDec(ResultVDataGridView.CurrentRow.Cells(WoDetQtyColumn.Index).Value)
                End If
                If ResultVDataGridView.CurrentRow.Cells(WoDetUnitColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.CurrentRow.Cells(WoDetUnitColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ResultUnitName = ResultVDataGridView.CurrentRow.Cells(WoDetUnitColumn.Index).Value.ToString
                End If
                'detail
                If MaterialVDataGridView.Rows(i).Cells(ProductIDColumn.Index).Value IsNot Nothing AndAlso MaterialVDataGridView.Rows(i).Cells(ProductIDColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ProductNo = MaterialVDataGridView.Rows(i).Cells(ProductIDColumn.Index).Value.ToString
                End If
                If MaterialVDataGridView.Rows(i).Cells(ProductNameColumn.Index).Value IsNot Nothing AndAlso MaterialVDataGridView.Rows(i).Cells(ProductNameColumn.Index).Value.ToString.Trim <> "" Then
                    ro.ProductName = MaterialVDataGridView.Rows(i).Cells(ProductNameColumn.Index).Value.ToString
                End If
                If MaterialVDataGridView.Rows(i).Cells(QtyColumn.Index).Value IsNot Nothing AndAlso MaterialVDataGridView.Rows(i).Cells(QtyColumn.Index).Value.ToString.Trim <> "" Then
                    ro.Qty = CDec(MaterialVDataGridView.Rows(i).Cells(QtyColumn.Index).Value)
                End If
                If MaterialVDataGridView.Rows(i).Cells(UnitColumn.Index).Value IsNot Nothing AndAlso MaterialVDataGridView.Rows(i).Cells(UnitColumn.Index).Value.ToString.Trim <> "" Then
                    ro.UnitName = MaterialVDataGridView.Rows(i).Cells(UnitColumn.Index).Value.ToString
                End If
                If MaterialVDataGridView.Rows(i).Cells(QtyTakenColumn.Index).Value IsNot Nothing AndAlso MaterialVDataGridView.Rows(i).Cells(QtyTakenColumn.Index).Value.ToString.Trim <> "" Then
                    ' The taken quantity appears only on this slip. A blank cell leaves QtyTaken
                    ' at its default, and non-numeric text makes CDec throw.
                    ro.QtyTaken = CDec(MaterialVDataGridView.Rows(i).Cells(QtyTakenColumn.Index).Value)
                End If
                'footer
                ro.Description = DescriptionMultiTypeTextBox.Text
                ' One record is added for each material row. Expense rows play no part in the
                ' slip.
                lstReportObject.Add(ro)
            Next
        End If

        Dim ReportFilename As String = ""
        ' The default slip layout comes from DefaultWOMaterialInvoice, and a non-Nothing
        ' InvoiceFileName overrides it.
        If Not DefaultWOMaterialInvoice Is Nothing Then
            ReportFilename = DefaultWOMaterialInvoice.FileName
        End If
        If Not InvoiceFileName Is Nothing Then
            ReportFilename = InvoiceFileName
        End If
        ' Adds ".repx" only when it does not already appear somewhere in the name, ignoring case.
        If InStr(ReportFilename, ".repx", CompareMethod.Text) <= 0 Then ReportFilename = ReportFilename & ".repx"

        ReportPath = MySettings.ReportFolder & "\" & ReportFilename
        ' A missing layout file shows the same warning as the formula report and ends the method
        ' without building a form.
        If Not My.Computer.FileSystem.FileExists(ReportPath) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If

        ' The tab key is the edited object's WorkOrderID when one exists, and otherwise the typed
        ' work order number.
        Dim No As String = WorkOrderNoMultiTypeTextBox.Text
        If _EditedObject IsNot Nothing Then No = _EditedObject.WorkOrderID

        ' The match uses IsInvoice, InvoiceNo and InvoiceType. Only an open material slip report
        ' with this number counts.
        TabList = (From OpenReportForm In My.Application.OpenForms.OfType(Of ReportForm)() Where OpenReportForm.IsInvoice AndAlso OpenReportForm.InvoiceNo = No AndAlso OpenReportForm.InvoiceType = ReportForm.InvoiceTypes.MaterialSlip)
        If TabList.Count > 0 Then
            If IsPreview Then
                ' The first matching slip tab is reselected as it stands, without reloading its
                ' data.
                Dim frm As ReportForm = TabList.ToList()(0)

                MainForm.TabControl1.SelectForm(frm)
            Else
                ' Reached only when IsPreview is False, so this always prints a new copy, even if
                ' a preview tab is already open.
                Dim frm As New ReportForm
                frm.InvoiceType = ReportForm.InvoiceTypes.MaterialSlip
                frm.IsInvoice = True
                frm.InvoiceNo = No
                frm.ReportPath = ReportPath

                ' Loads the slip layout and binds the material records, one per non-blank material
                ' row.
                Dim Report As New DevExpress.XtraReports.UI.XtraReport
                Report.LoadLayout(ReportPath)

                Report.DataSource = lstReportObject

                frm.DocumentViewer1.DocumentSource = Report
                If IsPreview Then
                    ShowForm(frm, Nothing)
                    SelectForm(frm)
                Else
                    ' The temporary form is disposed right after printing and never shown.
                    frm.PrintReport()
                    frm.Dispose()
                End If
            End If
        Else
            ' Tagging the new form with MaterialSlip and this number lets a later preview find and
            ' reuse it instead of opening a second tab.
            Dim frm As New ReportForm
            frm.InvoiceType = ReportForm.InvoiceTypes.MaterialSlip
            frm.IsInvoice = True
            frm.InvoiceNo = No
            frm.ReportPath = ReportPath

            Dim Report As New DevExpress.XtraReports.UI.XtraReport
            Report.LoadLayout(ReportPath)

            Report.DataSource = lstReportObject

            frm.DocumentViewer1.DocumentSource = Report
            If IsPreview Then
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                frm.PrintReport()
                frm.Dispose()
            End If
        End If
    End Sub
End Class
