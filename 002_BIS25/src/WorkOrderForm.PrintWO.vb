' Builds the work order's print and preview menus from the stored report templates, then renders
' the work order through a DevExpress report layout. AddPriviewFileName sorts templates into three
' groups by type: work order, formula and material slip. For each group it stores a default
' template in a form field and, when the group has several templates, adds one submenu item per
' template. Each item's Name holds the template file name, which its click handler passes to
' PrintWO, PrintWOFormula or PrintMaterialSlip. PrintWO builds a flat list from the form's
' controls and either shows a ReportForm tab or prints it directly.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio, ZENTAVIO.AlriVio.Query, IxroRel.AdoNetOOP, ZENTAVIO.AlriVio.DbColumns
Imports DevExpress.XtraReports.UI, ZENTAVIO.Reporting
Imports System.Data.SqlClient
Imports IxroRel.Assembly.Transaction
Imports DevExpress.XtraEditors, System.ComponentModel, System.Collections.Generic
Imports ZENTAVIO.AlriVio.Interfacing

Partial Public Class WorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Properties"
    Public Property EditedUserLog As UserLog
    ''' <summary>
    ''' Gets or sets edited object.
    ''' </summary>
    Public Property EditedObject As WorkOrder

    ''' <summary>
    ''' The event is raised before _State is updated, so handlers that read Status still see the old
    ''' value. Setting the same value again raises nothing.
    ''' </summary>
    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
#End Region

#Region "Preview Variable"


    Private Sub AddPriviewFileName()
        Dim SaleInvoice = GlobalModule.SQL.AllInvoiceTemplate
        ' With no templates at all the method stops here, and the three default template fields
        ' keep whatever they held before.
        If (SaleInvoice Is Nothing OrElse SaleInvoice.Count <= 0) Then Exit Sub
        Dim WOColection = SaleInvoice.Where(Function(i) i.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.WorkOrder).Select(Function(i) i).ToList()
        'menambahkan preview filename
        If (WOColection IsNot Nothing AndAlso WOColection.Count > 0) Then
            DefaultWOInvoice = WOColection.Where(Function(g) g.IsDefault = True).Select(Function(g) g).FirstOrDefault
            ' When no template of this type is flagged IsDefault, the first one in the list
            ' becomes the default. The default is therefore never Nothing past this line, so the
            ' next test only passes when the group has more than one template.
            If (DefaultWOInvoice Is Nothing) Then DefaultWOInvoice = WOColection(0)
            If ((WOColection.Count > 1) OrElse (DefaultWOInvoice Is Nothing)) Then
                For Each InvoiceTemplate In WOColection
                    ' The template's file name is stored in the item's Name, not in its Text,
                    ' because the click handlers read Name to choose the layout.
                    Dim PreviewFilename As New ToolStripMenuItem(InvoiceTemplate.ReportName, Nothing, AddressOf PreviewPurchaseFileNameClick)
                    PreviewFilename.Name = InvoiceTemplate.FileName
                    PreviewFilename.BackColor = MainForm.ThemeColor
                    WOToolStripMenuItem.DropDownItems.Add(PreviewFilename)
                Next
            End If
        End If

        'Menambahkan Prview Formula
        WOColection = SaleInvoice.Where(Function(i) i.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.WorkOrderFormula).Select(Function(i) i).ToList()
        'menambahkan preview filename
        If (WOColection IsNot Nothing AndAlso WOColection.Count > 0) Then
            ' Same selection rule as the work order group: the flagged default wins, otherwise the
            ' first formula template is used.
            DefaultWOFormulaInvoice = WOColection.Where(Function(g) g.IsDefault = True).Select(Function(g) g).FirstOrDefault
            If (DefaultWOFormulaInvoice Is Nothing) Then DefaultWOFormulaInvoice = WOColection(0)
            If ((WOColection.Count > 1) OrElse (DefaultWOFormulaInvoice Is Nothing)) Then
                For Each InvoiceTemplate In WOColection
                    Dim PreviewFilename As New ToolStripMenuItem(InvoiceTemplate.ReportName, Nothing, AddressOf PreviewWOFromulaFileNameClick)
                    PreviewFilename.Name = InvoiceTemplate.FileName
                    PreviewFilename.BackColor = MainForm.ThemeColor
                    WOFToolStripMenuItem.DropDownItems.Add(PreviewFilename)
                Next
            End If
        End If


        'Menambahkan Material Slip
        WOColection = SaleInvoice.Where(Function(i) i.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.WorkOrderMaterial).Select(Function(i) i).ToList()
        'menambahkan preview filename
        If (WOColection IsNot Nothing AndAlso WOColection.Count > 0) Then
            ' Same selection rule again for material slip templates. The items added below call
            ' PreviewWOMaterialFileNameClick.
            DefaultWOMaterialInvoice = WOColection.Where(Function(g) g.IsDefault = True).Select(Function(g) g).FirstOrDefault
            If (DefaultWOMaterialInvoice Is Nothing) Then DefaultWOMaterialInvoice = WOColection(0)
            If ((WOColection.Count > 1) OrElse (DefaultWOMaterialInvoice Is Nothing)) Then
                For Each InvoiceTemplate In WOColection
                    Dim PreviewFilename As New ToolStripMenuItem(InvoiceTemplate.ReportName, Nothing, AddressOf PreviewWOMaterialFileNameClick)
                    PreviewFilename.Name = InvoiceTemplate.FileName
                    PreviewFilename.BackColor = MainForm.ThemeColor
                    MaterialSlipToolStripMenuItem.DropDownItems.Add(PreviewFilename)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Always previews, so the reprint check in PrintWO is skipped. It passes Nothing as the work
    ''' order number, so the number comes from EditedObject when one is set.
    ''' </summary>
    Private Sub PreviewPurchaseFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim PreviewFilename = DirectCast(sender, ToolStripMenuItem)
        PrintWO(True, Nothing, PreviewFilename.Name)
    End Sub

    Private Sub PreviewWOFromulaFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim PreviewFilename = DirectCast(sender, ToolStripMenuItem)
        PrintWOFormula(True, PreviewFilename.Name)
    End Sub

    Private Sub PreviewWOMaterialFileNameClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim PreviewFilename = DirectCast(sender, ToolStripMenuItem)
        PrintMaterialSlip(True, PreviewFilename.Name)
    End Sub

#End Region

#Region "Work Order Form Function"

    ''' <summary>
    ''' isPreview True shows the report in a tab, and False sends it straight to the printer. The
    ''' WorkOrder argument is used only when EditedObject is Nothing. InvoiceFileName, when given,
    ''' overrides the default template.
    ''' </summary>
    Public Sub PrintWO(ByVal isPreview As Boolean, Optional ByVal WorkOrder As String = "", Optional ByVal InvoiceFileName As String = Nothing)
        Dim WorkOrderNo = WorkOrder
        If EditedObject IsNot Nothing Then WorkOrderNo = EditedObject.WorkOrderNo
        If Not isPreview Then
                ' With this module active, a real print of a work order whose stored TotalPrint is
                ' above zero is refused and the method exits. If the lookup finds no record,
                ' printing goes ahead.
                If GlobalModule.SQL.HasOtherModule(OtherModuleItemTypes.Print_Without_Opearator_Authorize, ObjectTypes.Form) = True Then
                    Dim dt = DirectCast(GlobalModule.SQL, SQLFramework).SelectObject(Of WorkOrder)(DbColumns.WorkOrderNo, WorkOrderNo, "")
                    If dt IsNot Nothing Then
                        If dt.TotalPrint > 0 Then
                            MessageBox.ShowDonotHaveReprintSalesAuthorize(dt.WorkOrderID)
                            Exit Sub
                        End If
                    End If
                End If

        End If

        ' One PrintWorkOrder is built per grid row, skipping the grid's new-row placeholder.
        ' Header values such as number, dates, person in charge, department and description are
        ' copied onto every row, so the layout binds to a single flat list. An empty grid gives an
        ' empty list, and the report is still produced.
        Dim WOLists As New List(Of PrintWorkOrder)
        For i As Integer = 0 To ResultVDataGridView.Rows.Count - 1
            If ResultVDataGridView.Rows(i).IsNewRow Then Continue For
            Dim WorkOrder2 = New PrintWorkOrder
            WorkOrder2.WorkOrderNo = WorkOrderNoMultiTypeTextBox.Text
            WorkOrder2.StartDate = StartDateTimePicker.Value
            WorkOrder2.ExpectedDate = ExpectedDateTimePicker.Value
            If PersonInChargeMultiTypeTextBox.Text IsNot Nothing AndAlso PersonInChargeMultiTypeTextBox.Text.Trim <> "" Then WorkOrder2.PersonInCharge = PersonInChargeMultiTypeTextBox.Text
            If ProductionDepartmentMultiColumnComboBox.Text IsNot Nothing AndAlso ProductionDepartmentMultiColumnComboBox.Text <> "" Then WorkOrder2.ProductionDepartemen = ProductionDepartmentMultiColumnComboBox.Text
            If ResultVDataGridView.Rows(i).Cells(WoDetProductIDColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.Rows(i).Cells(WoDetProductIDColumn.Index).Value.ToString <> "" Then WorkOrder2.ResultProductNo = ResultVDataGridView.Rows(i).Cells(WoDetProductIDColumn.Index).Value.ToString
            If ResultVDataGridView.Rows(i).Cells(WoDetProductNameColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.Rows(i).Cells(WoDetProductNameColumn.Index).Value.ToString <> "" Then WorkOrder2.ResultProductName = ResultVDataGridView.Rows(i).Cells(WoDetProductNameColumn.Index).Value.ToString
            ' A blank quantity cell becomes 0. Other blank cells leave their property at its
            ' default.
            If ResultVDataGridView.Rows(i).Cells(WoDetQtyColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.Rows(i).Cells(WoDetQtyColumn.Index).Value.ToString <> "" Then WorkOrder2.ResultQty = CType(ResultVDataGridView.Rows(i).Cells(WoDetQtyColumn.Index).Value, Decimal) Else WorkOrder2.ResultQty = 0
            If ResultVDataGridView.Rows(i).Cells(WoDetUnitColumn.Index).Value IsNot Nothing AndAlso ResultVDataGridView.Rows(i).Cells(WoDetUnitColumn.Index).Value.ToString <> "" Then WorkOrder2.ResultUnitName = ResultVDataGridView.Rows(i).Cells(WoDetUnitColumn.Index).Value.ToString

            WorkOrder2.Description = DescriptionMultiTypeTextBox.Text

            WOLists.Add(WorkOrder2)
        Next

        ' An explicit InvoiceFileName takes priority over DefaultWOInvoice. ".repx" is appended
        ' only when the name lacks it, compared without case. For example, "Layout1" resolves to
        ' ReportFolder\Layout1.repx, while "Layout1.REPX" is kept as is.
        Dim g As String = ""
        If (DefaultWOInvoice IsNot Nothing) Then g = DefaultWOInvoice.FileName
        If InvoiceFileName IsNot Nothing Then g = InvoiceFileName
        If InStr(g, ".repx", CompareMethod.Text) <= 0 Then g &= ".repx"
        g = (MySettings.ReportFolder) & "\" & g
        ' A missing layout file stops the method with a warning before any report form is created.
        If (My.Computer.FileSystem.FileExists((g)) = False) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If

        Dim MyReportingId As String = WorkOrderNoMultiTypeTextBox.Text
        If EditedObject IsNot Nothing Then MyReportingId = EditedObject.WorkOrderNo
        ' Finds report tabs already open for this same work order number, so a preview does not
        ' open duplicate tabs.
        Dim openedWOFReportForms = My.Application.OpenForms.OfType(Of ReportForm)().Where(Function(n) n.InvoiceType = ReportForm.InvoiceTypes.WorkOrder AndAlso n.InvoiceNo = MyReportingId)
        If (openedWOFReportForms.Count > 0) Then
            If isPreview Then
                ' The existing tab is brought to the front as it is, so edits made in this form
                ' since it opened are not shown until that tab is closed.
                Dim openedWOFReportForm = openedWOFReportForms.ToList()(0)
                MainForm.TabControl1.SelectForm(openedWOFReportForm)
            Else
                ' A tab is already open but this call is a real print. A separate form is built
                ' and printed, and the open tab is left untouched.
                Dim RForm = New ReportForm()
                RForm.InvoiceType = ReportForm.InvoiceTypes.WorkOrder
                RForm.IsInvoice = True
                RForm.InvoiceNo = WorkOrderNo
                RForm.ReportPath = g
                Dim salesRpt As New DevExpress.XtraReports.UI.XtraReport
                salesRpt.LoadLayout(g)
                salesRpt.DataSource = WOLists
                RForm.DocumentViewer1.DocumentSource = salesRpt

                If isPreview Then
                    BISGlobalFunction.ShowForm(RForm, Nothing)
                    BISGlobalFunction.SelectForm(RForm)
                Else
                    ' The form is never shown on this path, so it is disposed straight after
                    ' printing.
                    RForm.PrintReport()
                    RForm.Dispose()
                End If

            End If
        Else
            ' No tab is open for this work order. The new form is either shown and selected as a
            ' tab, or printed and then disposed.
            Dim RForm = New ReportForm()
            RForm.InvoiceType = ReportForm.InvoiceTypes.WorkOrder
            RForm.IsInvoice = True
            RForm.InvoiceNo = MyReportingId
            RForm.ReportPath = g
            Dim salesRpt As New DevExpress.XtraReports.UI.XtraReport
            salesRpt.LoadLayout(g)
            salesRpt.DataSource = WOLists
            RForm.DocumentViewer1.DocumentSource = salesRpt

            If isPreview Then
                BISGlobalFunction.ShowForm(RForm, Nothing)
                BISGlobalFunction.SelectForm(RForm)
            Else
                RForm.PrintReport()
                RForm.Dispose()
            End If

        End If

    End Sub

#End Region
End Class
