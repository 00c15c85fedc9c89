' Builds the form's context menus, printed reports and toolbar actions over a pivot grid and a
' plain grid view, with IsPivotCheckBox choosing which view each action uses. Pivot menu items
' carry their target field in Tag, and the remove handlers read it back from there. Print chooses
' a report layout in this order: the temp layout file, then the edited object's stored XML, then
' DefaultTemplate. It then refreshes the header labels and inserts either a pivot and chart or the
' converted grid. The finished layout is saved back to that temp file, so the next Print starts
' from it, and ReportForm receives the same path.
#Region "Option"
Option Explicit On
Option Strict On
Option Infer Off
#End Region

#Region "Namespace"
Imports System.Data.Linq
Imports DevExpress.XtraCharts
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports ZENTAVIO.AlriVio
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports IxroRel.Control
Imports IxroRel.Data
Imports ZENTAVIO.AlriVio.License
Imports CalcEngine
Imports BISFramework
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils.MVVM
Imports System.IO
Imports DevExpress.Charts.Native
Imports ZENTAVIO
Imports DevExpress.XtraCharts.Designer
Imports GarvaRia
#End Region

Partial Public Class AdvanceReportForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Variable"

    ' Component

#End Region

#Region "PivotGridControlFunction"

    ''' <summary>
    ''' Adds Format, Rename and Remove items to the pivot popup menu. The three hit areas are
    ''' checked in order: value cell, header field, then headers area, and only the first non-null
    ''' one is used. When a value cell or headers area has no Field, the method exits without adding
    ''' anything and does not fall back to a later area.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraPivotGrid.PopupMenuShowingEventArgs)
        Dim Menu As DXPopupMenu = e.Menu
        Dim SelectedInfo As PivotGridHitInfo = e.HitInfo

        If Menu IsNot Nothing AndAlso SelectedInfo IsNot Nothing Then
            ' add our DXMenuItem to the default grid Menu Item collection 
            If SelectedInfo.ValueInfo IsNot Nothing Then
                If SelectedInfo.ValueInfo.Field Is Nothing Then Exit Sub

                ' Bound fields offer Format only for DateTime, Int32, Decimal and Byte data.
                ' Unbound expression fields are judged by UnboundType instead, where Decimal,
                ' Integer and DateTime qualify. Rename is always added, and Remove is added only
                ' for unbound expression fields.
                If Not IsFieldUnboundExpression(CType(SelectedInfo.ValueInfo.Field, PivotGridField)) Then
                    If SelectedInfo.ValueInfo.Field.DataType Is GetType(System.DateTime) Or SelectedInfo.ValueInfo.Field.DataType Is GetType(System.Int32) Or SelectedInfo.ValueInfo.Field.DataType Is GetType(System.Decimal) Or SelectedInfo.ValueInfo.Field.DataType Is GetType(System.Byte) Then e.Menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, CType(SelectedInfo.ValueInfo.Field, PivotGridField)))
                Else
                    If CType(SelectedInfo.ValueInfo.Field, PivotGridField).UnboundType = DevExpress.Data.UnboundColumnType.Decimal Or CType(SelectedInfo.ValueInfo.Field, PivotGridField).UnboundType = DevExpress.Data.UnboundColumnType.Integer Or CType(SelectedInfo.ValueInfo.Field, PivotGridField).UnboundType = DevExpress.Data.UnboundColumnType.DateTime Then e.Menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, CType(SelectedInfo.ValueInfo.Field, PivotGridField)))
                End If

                e.Menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, CType(SelectedInfo.ValueInfo.Field, PivotGridField)))
                If IsFieldUnboundExpression(CType(SelectedInfo.ValueInfo.Field, PivotGridField)) Then e.Menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, CType(SelectedInfo.ValueInfo.Field, PivotGridField)))


            ElseIf SelectedInfo.HeaderField IsNot Nothing Then
                If Not IsFieldUnboundExpression(SelectedInfo.HeaderField) Then
                    If SelectedInfo.HeaderField.DataType Is GetType(System.DateTime) Or SelectedInfo.HeaderField.DataType Is GetType(System.Int32) Or SelectedInfo.HeaderField.DataType Is GetType(System.Decimal) Or SelectedInfo.HeaderField.DataType Is GetType(System.Byte) Then e.Menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, CType(SelectedInfo.HeaderField, PivotGridField)))
                Else
                    If CType(SelectedInfo.HeaderField, PivotGridField).UnboundType = DevExpress.Data.UnboundColumnType.Decimal Or CType(SelectedInfo.HeaderField, PivotGridField).UnboundType = DevExpress.Data.UnboundColumnType.Integer Or CType(SelectedInfo.HeaderField, PivotGridField).UnboundType = DevExpress.Data.UnboundColumnType.DateTime Then e.Menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, SelectedInfo.HeaderField))
                End If

                e.Menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, SelectedInfo.HeaderField))
                If IsFieldUnboundExpression(CType(SelectedInfo.HeaderField, PivotGridField)) Then e.Menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, CType(SelectedInfo.HeaderField, PivotGridField)))
            ElseIf SelectedInfo.HeadersAreaInfo IsNot Nothing Then
                If SelectedInfo.HeadersAreaInfo.Field Is Nothing Then Exit Sub

                If Not IsFieldUnboundExpression(CType(SelectedInfo.HeadersAreaInfo.Field, PivotGridField)) Then
                    If SelectedInfo.HeadersAreaInfo.Field.DataType Is GetType(System.DateTime) Or SelectedInfo.HeadersAreaInfo.Field.DataType Is GetType(System.Int32) Or SelectedInfo.HeadersAreaInfo.Field.DataType Is GetType(System.Decimal) Or SelectedInfo.HeadersAreaInfo.Field.DataType Is GetType(System.Byte) Then e.Menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, CType(SelectedInfo.HeadersAreaInfo.Field, PivotGridField)))
                Else
                    If CType(SelectedInfo.HeadersAreaInfo.Field, PivotGridField).UnboundType = DevExpress.Data.UnboundColumnType.Decimal Or CType(SelectedInfo.HeadersAreaInfo.Field, PivotGridField).UnboundType = DevExpress.Data.UnboundColumnType.Integer Or CType(SelectedInfo.HeadersAreaInfo.Field, PivotGridField).UnboundType = DevExpress.Data.UnboundColumnType.DateTime Then e.Menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, CType(SelectedInfo.HeadersAreaInfo.Field, PivotGridField)))
                End If

                e.Menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, SelectedInfo.HeadersAreaInfo.Field))
                If IsFieldUnboundExpression(CType(SelectedInfo.HeadersAreaInfo.Field, PivotGridField)) Then e.Menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, CType(SelectedInfo.HeadersAreaInfo.Field, PivotGridField)))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the pivot field stored in the clicked menu item's Tag. Tag must hold a
    ''' PivotGridField or Nothing, because CType throws InvalidCastException for any other type.
    ''' </summary>
    Private Sub RemoveFieldPivot(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim PivotGridField1 As PivotGridField = CType(MenuItem.Tag, PivotGridField)
            If Not PivotGridField1 Is Nothing Then
                PivotGridControl1.Fields.Remove(PivotGridField1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Grid counterpart of RemoveFieldPivot: the menu item's Tag must hold a GridColumn of
    ''' GridView1 or Nothing.
    ''' </summary>
    Private Sub RemoveField(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim MenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim GridColumn1 As GridColumn = CType(MenuItem.Tag, GridColumn)
            If Not GridColumn1 Is Nothing Then
                GridView1.Columns.Remove(GridColumn1)
            End If
        End If
    End Sub

#End Region

#Region "PrintReport"

    ''' <summary>
    ''' Fills the report header band with title, company and period labels, each 650 by 20. The band
    ''' is reused if present and created otherwise. Labels are stacked by adding the previous
    ''' label's height to its Y. For example, a title at Y 0 puts the company label at 20 and the
    ''' period label at 40.
    ''' </summary>
    Private Sub DefaultTemplate(ByVal Crep As XtraReport)
        Dim rb As DevExpress.XtraReports.UI.Band
        ' Check existence 
        If Crep.Bands(BandKind.ReportHeader) Is Nothing Then
            rb = New DevExpress.XtraReports.UI.ReportHeaderBand
            Crep.Bands.Add(rb)
        Else
            rb = Crep.Bands(DevExpress.XtraReports.UI.BandKind.ReportHeader)
        End If
        rb.HeightF = 0.0!
        Dim ReportTitleLabel As New DevExpress.XtraReports.UI.XRLabel
        Dim UnderLineLabel As DevExpress.XtraReports.UI.XRLabel
        With ReportTitleLabel
            .Name = ReportTitleLabelName
            .Text = ReportNameMultiTypeTextBox.Text
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
            ' Font 
            .Font = New System.Drawing.Font(.Font.FontFamily, 24.0!, System.Drawing.FontStyle.Bold)
            .SizeF = New System.Drawing.SizeF(New System.Drawing.Point(650, 20))
        End With
        ' UnderLineLabel refers to the same label object as the title, so the company label is
        ' positioned from the title's location and height.
        UnderLineLabel = ReportTitleLabel
        rb.Controls.Add(UnderLineLabel)


        '2. Company Name 
        If Not SQL.TheCompanyProfile Is Nothing Then
            Dim CompanyNameLabel As New DevExpress.XtraReports.UI.XRLabel
            With CompanyNameLabel
                .Name = ReportCompanyLabelName
                .Text = SQL.TheCompanyProfile.CompanyName
                .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
                ' Font 
                .Font = New System.Drawing.Font(.Font.FontFamily, 18.0!, System.Drawing.FontStyle.Bold)
                .SizeF = New System.Drawing.SizeF(New System.Drawing.Point(650, 20))
                .LocationF = New System.Drawing.PointF(0.0!, UnderLineLabel.LocationF.Y + UnderLineLabel.SizeF.Height)
            End With
            rb.Controls.Add(CompanyNameLabel)

            Dim PeriodeString As String = Nothing
            If FromDate IsNot Nothing AndAlso Todate IsNot Nothing Then PeriodeString = CType(FromDate, Date).ToString(ZENTAVIO.AlriVio.MySettings.DateFormat) + "  s/d  " + CType(Todate, Date).ToString(ZENTAVIO.AlriVio.MySettings.DateFormat)

            Dim PeriodeLabel As New DevExpress.XtraReports.UI.XRLabel
            With PeriodeLabel
                .Name = PeriodeLabelName
                .Text = PeriodeString
                .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
                ' Font 
                .Font = New System.Drawing.Font(.Font.FontFamily, 9.0!, System.Drawing.FontStyle.Bold)
                .SizeF = New System.Drawing.SizeF(New System.Drawing.Point(650, 20))
                .LocationF = New System.Drawing.PointF(0.0!, CompanyNameLabel.LocationF.Y + CompanyNameLabel.SizeF.Height)
            End With
            rb.Controls.Add(PeriodeLabel)

        End If

    End Sub

    ''' <summary>
    ''' Builds the print report from the current view and opens it in ReportForm. Fn is both the
    ''' layout that is loaded and the file the finished layout is written to.
    ''' </summary>
    Public Sub Print()
        Dim rep As New DevExpress.XtraReports.UI.XtraReport
        rep.DataSource = PivotGridControl1.DataSource
        Dim ReportCreated As Boolean = False
        Dim Fn As String = ""

        If TypeOf PivotGridControl1.DataSource Is DataTable Then
            ' Binds the report to the pivot's DataTable by table name and stores the table's XML
            ' schema as DataSourceSchema. The stream is rewound before reading, because after
            ' WriteXmlSchema its position is at the end and ReadToEnd would return an empty
            ' string.
            rep.DataMember = CType(PivotGridControl1.DataSource, DataTable).TableName
            'Add the schema
            Using stream As New MemoryStream()
                CType(PivotGridControl1.DataSource, DataTable).WriteXmlSchema(stream)
                stream.Seek(0, SeekOrigin.Begin)
                Dim reader As New StreamReader(stream)
                Dim str As String = reader.ReadToEnd
                rep.DataSourceSchema = str
                reader.Close()
                reader.Close()
                stream.Close()
                stream.Dispose()
            End Using
        End If

        ' Pivot and grid layouts use separate temp files, so switching the checkbox never loads a
        ' layout built for the other mode.
        If IsPivotCheckBox.Checked Then
            Fn = TempPivotReportName
        Else
            Fn = TempReportName
        End If
        ' A new install has no AdvanceReport folder until Save or this makes it.
        My.Computer.FileSystem.CreateDirectory(AdvanceReportFolder)

        ' A temp file left by an earlier Print takes precedence over the edited object's stored
        ' layout. The stored layout is read only when there is no temp file and the form is
        ' editing.
        If File.Exists(Fn) Then
            rep.LoadLayout(Fn)
            ReportCreated = True
        Else
            If _State = StatusForm.Edit Then

                ' The stored layout text is written to a scratch file and loaded from that path,
                ' then deleted. File.Create truncates the file, so the empty file left when
                ' nothing is stored is overwritten on the next run.
                Dim s As String = GlobalModule.AdvanceReportFolder + "TempXMLReport.xml"

                Dim fs As FileStream = File.Create(s)

                If IsPivotCheckBox.Checked Then
                    If Not _EditedObject.PivotFile Is Nothing Then
                        ' Add text to the file.
                        Dim info As Byte() = New System.Text.UTF8Encoding(True).GetBytes(_EditedObject.PivotFile.ToString)
                        fs.Write(info, 0, info.Length)
                        fs.Close()
                        rep.LoadLayoutFromXml(s)
                        File.Delete(s)
                        ReportCreated = True
                    Else
                        fs.Close()
                    End If
                Else
                    If Not _EditedObject.ReportFile Is Nothing Then
                        ' Add text to the file.
                        Dim info As Byte() = New System.Text.UTF8Encoding(True).GetBytes(_EditedObject.ReportFile.ToString)
                        fs.Write(info, 0, info.Length)
                        fs.Close()
                        rep.LoadLayoutFromXml(s)
                        File.Delete(s)
                        ReportCreated = True
                    Else
                        fs.Close()
                    End If
                End If

                ' The default header is built only when no layout could be loaded, so a loaded
                ' layout keeps its own header.
                If Not ReportCreated Then
                    DefaultTemplate(rep)
                End If
            Else
                DefaultTemplate(rep)
            End If
        End If

        ' For a loaded layout, label text is refreshed by control name, and labels with other
        ' names keep their saved text. The period label is looked up only inside the company-label
        ' branch, so a layout without a company label keeps its old period text.
        If ReportCreated Then
            Dim lab As DevExpress.XtraReports.UI.XRLabel
            lab = CType(rep.FindControl(ReportTitleLabelName, False), DevExpress.XtraReports.UI.XRLabel)
            If Not lab Is Nothing Then
                lab.Text = ReportNameMultiTypeTextBox.Text
            End If

            lab = CType(rep.FindControl(ReportCompanyLabelName, False), DevExpress.XtraReports.UI.XRLabel)
            If Not lab Is Nothing Then
                If Not SQL.TheCompanyProfile Is Nothing Then
                    lab.Text = SQL.TheCompanyProfile.CompanyName
                End If

                lab = CType(rep.FindControl(PeriodeLabelName, False), DevExpress.XtraReports.UI.XRLabel)
                If lab IsNot Nothing AndAlso FromDate IsNot Nothing AndAlso Todate IsNot Nothing Then
                    lab.Text = CDate(FromDate).ToString(ZENTAVIO.AlriVio.MySettings.DateFormat) + "  s/d  " + CDate(Todate).ToString(ZENTAVIO.AlriVio.MySettings.DateFormat)
                End If
            End If

        End If

        '##################PivotGrid
        If IsPivotCheckBox.Checked Then


            'Create Report

            If TypeOf PivotGridControl1.DataSource Is DataTable Then
                ' The table name is applied again after any layout load, so the report binds to
                ' the current table.
                rep.DataMember = CType(PivotGridControl1.DataSource, DataTable).TableName
            End If

            ' XPPivotGenerate is the name Print searches for in a loaded layout, which lets a
            ' saved pivot position and size be reused rather than duplicated.
            Dim XPPivotControl As New XRPivotGrid()
            XPPivotControl.LocationF = New PointF(10.0F, 0.0F)
            XPPivotControl.Name = "XPPivotGenerate"
            XPPivotControl.RetrieveFields()

            ' With a loaded layout, an existing pivot control is reused, or a new one is added to
            ' the Detail band. Without a loaded layout, page footer and Detail controls are
            ' cleared first, so the band contains only the generated content.
            If ReportCreated Then
                Dim FindXRPivotGrid As XRPivotGrid = CType(rep.FindControl("XPPivotGenerate", True), XRPivotGrid)
                If Not FindXRPivotGrid Is Nothing Then
                    XPPivotControl = FindXRPivotGrid
                Else
                    If rep.Bands(BandKind.Detail) Is Nothing Then rep.Bands.Add(New DetailBand)
                    rep.Bands(BandKind.Detail).Controls.Add(XPPivotControl)
                End If
            Else
                If Not rep.Bands(BandKind.PageFooter) Is Nothing Then
                    rep.Bands(BandKind.PageFooter).Controls.Clear()
                End If

                If Not rep.Bands(BandKind.Detail) Is Nothing Then
                    rep.Bands(BandKind.Detail).Controls.Clear()
                End If

                If rep.Bands(BandKind.Detail) Is Nothing Then rep.Bands.Add(New DetailBand)
                rep.Bands(BandKind.Detail).Controls.Add(XPPivotControl)
            End If

            ' Copies the on-screen pivot's full layout (fields, areas, filters) into the report
            ' pivot through a rewound memory stream. Column, filter and data headers are then
            ' hidden for printing.
            Using Ms As New MemoryStream()
                PivotGridControl1.SaveLayoutToStream(Ms)
                Ms.Seek(0, SeekOrigin.Begin)
                XPPivotControl.RestoreLayoutFromStream(Ms, OptionsLayoutBase.FullLayout)
                XPPivotControl.OptionsView.ShowColumnHeaders = False
                XPPivotControl.OptionsView.ShowFilterHeaders = False
                XPPivotControl.OptionsView.ShowDataHeaders = False
                Ms.Close()
                Ms.Dispose()
            End Using

            ' The chart follows the same find-or-create rule under the name XPChartGenerate. A new
            ' chart is placed below the pivot at Y equal to the pivot's height. Its width is the
            ' page width minus both margins minus 10; for example, 850 - (100 + 100) - 10 = 640.
            Dim XPChartControl As XRChart

            XPChartControl = New XRChart
            XPChartControl.Name = "XPChartGenerate"
            If ReportCreated Then
                Dim FindXRChart As XRChart = CType(rep.FindControl("XPChartGenerate", True), XRChart)
                If Not FindXRChart Is Nothing Then
                    XPChartControl = FindXRChart
                    ' A reused chart's data source is cleared before the on-screen chart's layout
                    ' is loaded over it.
                    XPChartControl.DataSource = Nothing
                Else
                    XPChartControl.LocationF = New PointF(10.0F, XPPivotControl.HeightF)
                    XPChartControl.WidthF = CSng(rep.PageWidth - (rep.Margins.Left + rep.Margins.Right) - 10)
                    rep.Bands(BandKind.Detail).Controls.Add(XPChartControl)
                End If
            Else
                XPChartControl.LocationF = New PointF(10.0F, XPPivotControl.HeightF)
                XPChartControl.WidthF = CSng(rep.PageWidth - (rep.Margins.Left + rep.Margins.Right) - 10)
                rep.Bands(BandKind.Detail).Controls.Add(XPChartControl)
            End If


            ' The chart's appearance and series setup come from ChartControl1. The chart is then
            ' bound to the report pivot, so it plots the printed pivot data rather than the
            ' on-screen control.
            Using Ms As New MemoryStream()
                ChartControl1.SaveToStream(Ms)
                Ms.Seek(0, SeekOrigin.Begin)
                XPChartControl.LoadFromStream(Ms)
                XPChartControl.DataSource = XPPivotControl
                Ms.Close()
                Ms.Dispose()
            End Using

            ' A MaxAllowedSeriesCount of 0 removes the limit on series generated from pivot data.
            XPChartControl.PivotGridDataSourceOptions.MaxAllowedSeriesCount = 0

            XPChartControl.Legend.Direction = LegendDirection.TopToBottom

            ' The radio buttons only toggle visibility, so both controls stay in the layout file
            ' either way. If no radio button is checked, the visibility from the loaded layout or
            ' the defaults is kept.
            If PivotAndChartRadioButton.Checked Then
                XPChartControl.Visible = True
                XPPivotControl.Visible = True

            ElseIf ChartRadioButton.Checked Then
                XPChartControl.Visible = True
                XPPivotControl.Visible = False

            ElseIf PivotRadioButton.Checked Then
                XPChartControl.Visible = False
                XPPivotControl.Visible = True
            End If

        Else

            ' Grid mode strips band content before the grid is converted. The loop keeps removing
            ' the first GroupHeader band until none is left, which covers layouts with several
            ' group levels. The Detail controls and the ReportFooter band are then cleared, so
            ' leftover content from an earlier run is not duplicated.
            If rep.Bands(BandKind.Detail) Is Nothing Then rep.Bands.Add(New DetailBand)
            While Not rep.Bands(BandKind.GroupHeader) Is Nothing
                Dim RemovedBand As Band
                RemovedBand = rep.Bands(BandKind.GroupHeader)
                rep.Bands.Remove(RemovedBand)
            End While
            rep.Bands(BandKind.Detail).Controls.Clear()
            If Not rep.Bands(BandKind.ReportFooter) Is Nothing Then
                Dim RemovedBand As Band
                RemovedBand = rep.Bands(BandKind.ReportFooter)
                rep.Bands.Remove(RemovedBand)
            End If

            ConvertGridviewToXtraReport(rep, GridView1)

        End If

        ' Saving to Fn lets the next Print take the File.Exists branch. The report then shown is
        ' the one reloaded from that file, so it matches what a later Print will load.
        rep.SaveLayout(Fn)
        rep.LoadLayout(Fn)
        ' These are shared static defaults, so every pivot field without its own format now shows
        ' decimals and totals as N2. For example, 1234.5 becomes 1,234.50 under an en-US culture.
        PivotGridFieldBase.DefaultDecimalFormat.FormatType = FormatType.Numeric
        PivotGridFieldBase.DefaultDecimalFormat.FormatString = "N2"
        PivotGridFieldBase.DefaultTotalFormat.FormatType = FormatType.Numeric
        PivotGridFieldBase.DefaultTotalFormat.FormatString = "N2"

        ' ReportForm receives the document together with Fn, so it can work with the same layout
        ' file.
        Dim Form As New ReportForm
        Form.DocumentViewer1.DocumentSource = rep
        Form.IsAdvance = True
        Form.ReportPath = Fn
        ShowForm(Form, Nothing)
        SelectForm(Form)
    End Sub

#End Region

#Region "Filter"

    ''' <summary>
    ''' QuickFilter currently only clears the main status text through SetInfo.
    ''' </summary>
    Public Sub QuickFilter()
        SetInfo()
    End Sub

#End Region

#Region "Selection Of GridView"

    Public Sub SelectAll()
    End Sub

#End Region

#Region "Export"

    ''' <summary>
    ''' Exports whichever view IsPivotCheckBox selects, matching the mode Print uses.
    ''' </summary>
    Private Sub Export()
        If IsPivotCheckBox.Checked Then
            BISGlobalFunction.Save(PivotGridControl1, True)
        Else
            BISGlobalFunction.Save(GridView1, True)
        End If
    End Sub

#End Region

#Region "Set Info & Footers"

    ''' <summary>
    ''' Clears the shared status label on MainForm.
    ''' </summary>
    Public Sub SetInfo()
        MainForm.InfoToolStripStatusLabel.Text = ""
    End Sub

#End Region

#Region "Toolstrip Event"

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Export()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Reloads the data from the current form state.
    ''' </summary>
    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshData()
    End Sub

    Private Sub ToDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshData()
    End Sub

#End Region

#Region "Find"

    ''' <summary>
    ''' Filters on every keystroke unless the PressEnterToSearch setting is on.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then Filter()
    End Sub

#End Region

End Class
