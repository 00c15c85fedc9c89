' Saves a report definition built from the form's live pivot grid or grid view, and manages the
' menus and options that shape it. Save first stores the on-screen control layout as XML. It then
' calls GetXMLStringFromLayout to build a printable XtraReport layout, either as a pivot plus
' chart or as grid columns turned into report bands. Both are passed to the SQL layer, as a new
' record in Add mode or as a delete-then-save in Edit mode. The shared state is _State,
' IsPivotCheckBox and the temp report file names, which GetXMLStringFromLayout reads and then
' deletes.
#Region "Imports"

Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraReports.UI
Imports System.Xml.Serialization

#End Region

Partial Public Class AdvanceReportForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Declaration"

#End Region

#Region "Directory Initial"

    ''' <summary>
    ''' Extends only column-header menus. Date, Integer, Decimal and Byte columns get a format item,
    ''' unbound expression columns get a remove item, and every column gets a rename item. For
    ''' example, an unbound String column gets remove and rename but no format.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs)
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not menu.Column Is Nothing Then
                If menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If

                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))

            End If
        End If
    End Sub

    ''' <summary>
    ''' Routes the pivot grid's menu event into the same handler that GridView1 uses.
    ''' </summary>
    Private Sub PivotGridControl1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles PivotGridControl1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

#End Region

#Region "Saving"

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save()
    End Sub

    Private Sub Save()

        ' A name that is empty or only whitespace stops the save before any folder, database or
        ' layout work is done.
        If ReportNameMultiTypeTextBox.Text.Trim = "" Then
            ShowReportNameIsEmptywarning()
            Exit Sub
        End If

        If Not My.Computer.FileSystem.DirectoryExists(AdvanceReportFolder) Then
            My.Computer.FileSystem.CreateDirectory(AdvanceReportFolder)
        End If

        Dim _NewObject As New AdvanceReport

        ' In Add mode the record gets a fresh number from SQL.GenerateNo and the current QueryID.
        ' In Edit mode the stored row is reloaded by its number and cloned, so fields not set
        ' below keep their stored values.
        If _State = StatusForm.Add Then
            _NewObject.AdvanceReportNo = CInt(SQL.GenerateNo(DbTable.AdvanceReport, DbColumns.AdvanceReportNo))
            _NewObject.QueryID = QueryID

        ElseIf _State = StatusForm.Edit Then
            Dim vList = SQL.SelectTable(Of AdvanceReport)(DbColumns.AdvanceReportNo, CObj(_EditedObject.AdvanceReportNo), "")
            ' If the lookup returns Nothing or no rows, the condition is false. _NewObject then
            ' stays the empty instance built above and _EditedObject is left unchanged.
            If vList?.Count > 0 Then
                _EditedObject = vList(0)
                _NewObject = CType(Objects.Reflection.Clone(vList(0)), AdvanceReport)
            End If
        End If

        _NewObject.AdvanceReportName = ReportNameMultiTypeTextBox.Text
        _NewObject.IsPivot = IsPivotCheckBox.Checked
        ' AdvanceReportXML holds the interactive control's own layout, pivot or grid depending on
        ' the check box. The printable report layout is stored separately below.
        If _NewObject.IsPivot Then
            Using memoryStream As New IO.MemoryStream
                PivotGridControl1.SaveLayoutToStream(memoryStream)
                ' Writing leaves the stream position at its end, so it is rewound before reading
                ' the text back. XElement.Parse throws if that text is not well-formed XML.
                memoryStream.Seek(0, IO.SeekOrigin.Begin)
                Dim strmRdr As New IO.StreamReader(memoryStream)
                Dim filestr As String = strmRdr.ReadToEnd()
                _NewObject.AdvanceReportXML = XElement.Parse(filestr)
                strmRdr.Close()
                memoryStream.Close()
                strmRdr.Dispose()
                memoryStream.Dispose()
            End Using
        Else
            Using memoryStream As New IO.MemoryStream
                ' Makes the saved grid layout include all option settings, not only the column
                ' arrangement.
                GridView1.OptionsLayout.StoreAllOptions = True
                GridView1.SaveLayoutToStream(memoryStream)
                memoryStream.Seek(0, IO.SeekOrigin.Begin)
                Dim strmRdr As New IO.StreamReader(memoryStream)
                Dim filestr As String = strmRdr.ReadToEnd()
                _NewObject.AdvanceReportXML = XElement.Parse(filestr)
                strmRdr.Close()
                memoryStream.Close()
                strmRdr.Dispose()
                memoryStream.Dispose()
            End Using
        End If

        ' Only one of PivotFile or ReportFile is filled on each save, matching the current pivot
        ' mode.
        Dim xmlString As String = GetXMLStringFromLayout()
        If _NewObject.IsPivot Then
            _NewObject.PivotFile = XElement.Parse(xmlString)
        Else
            _NewObject.ReportFile = XElement.Parse(xmlString)
        End If

        _NewObject.IsShowChartLabel = ShowChartPoinLabelCheckBox.Checked

        ' Index -1 means no chart type is chosen, which is stored as Nothing. Otherwise the
        ' selected item, which the selection handler below treats as a ViewType value, is stored
        ' as its integer.
        If ChartTypeMultiColumnComboBox.SelectedIndex = -1 Then
            _NewObject.ChartTypeNo = Nothing
        Else
            _NewObject.ChartTypeNo = CType(ChartTypeMultiColumnComboBox.SelectedItem, Integer)
        End If

        Dim result As Boolean = False
        ' In Add mode the record is saved directly. In Edit mode the stored record is deleted
        ' first, and the XElement that the delete hands back is passed into the save.
        If _State = StatusForm.Add Then
            result = SQL.SaveAdvanceReport(_NewObject, Nothing, True, True)
        ElseIf _State = StatusForm.Edit Then
            Dim resultSave As Boolean = False
            Dim resultXml As XElement = Nothing
            ' The save is attempted only if the delete succeeds, so result becomes True only when
            ' both steps succeed.
            If SQL.DeleteAdvanceReport(_EditedObject, resultXml, False) Then
                resultSave = SQL.SaveAdvanceReport(_NewObject, resultXml, False, True)
            End If

            If resultSave Then
                result = True
            End If
        End If

        ' On success the form closes with DialogResult OK. On failure it stays open with the
        ' user's entries intact.
        If result Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ShowSaveFailed()
        End If
    End Sub

    ''' <summary>
    ''' Builds the printable layout and returns it as XML text. It starts from the temp report file
    ''' if one exists, otherwise from DefaultTemplate, then fills it for pivot or grid mode. The
    ''' result round-trips through TempXMLReportName, and if that read fails the message is shown
    ''' and Nothing is returned.
    ''' </summary>
    Private Function GetXMLStringFromLayout() As String
        Dim crep As New DevExpress.XtraReports.UI.XtraReport
        Dim layoutSaved As Boolean = False

        crep.DataSource = PivotGridControl1.DataSource
        ' For a DataTable source, the report's DataMember is the table name, and DataSourceSchema
        ' gets the table's XML schema, written to memory and read back as text.
        If TypeOf PivotGridControl1.DataSource Is DataTable Then
            crep.DataMember = CType(PivotGridControl1.DataSource, DataTable).TableName

            Using memoryStream As New IO.MemoryStream
                CType(PivotGridControl1.DataSource, DataTable).WriteXmlSchema(memoryStream)
                memoryStream.Seek(0, IO.SeekOrigin.Begin)
                Dim strmRdr As New IO.StreamReader(memoryStream)
                Dim filestr As String = strmRdr.ReadToEnd()
                crep.DataSourceSchema = filestr
                strmRdr.Close()
                strmRdr.Close()
                memoryStream.Close()
                memoryStream.Dispose()
            End Using
        End If

        Dim ReportFileToLoad As String = ""

        If IsPivotCheckBox.Checked Then
            ReportFileToLoad = TempPivotReportName
        Else
            ReportFileToLoad = TempReportName
        End If

        ' layoutSaved records whether the starting layout came from the file. Only in that case
        ' are the title and company labels refreshed below.
        If IO.File.Exists(ReportFileToLoad) Then
            layoutSaved = True
            crep.LoadLayout(ReportFileToLoad)

        Else
            DefaultTemplate(crep)

        End If

        If layoutSaved Then
            Dim label2 = CType(crep.FindControl(ReportTitleLabelName, False), DevExpress.XtraReports.UI.XRLabel)
            If Not label2 Is Nothing Then label2.Text = ReportNameMultiTypeTextBox.Text

            Dim label = CType(crep.FindControl(ReportCompanyLabelName, False), DevExpress.XtraReports.UI.XRLabel)
            If Not label Is Nothing Then
                ' The company label keeps its loaded text when no company profile is available.
                If Not SQL.TheCompanyProfile Is Nothing Then
                    label.Text = SQL.TheCompanyProfile.CompanyName
                End If
            End If
        End If
        ' Pivot mode places an XRPivotGrid named XPPivotGenerate and an XRChart named
        ' XPChartGenerate in the Detail band.
        If IsPivotCheckBox.Checked Then
            If TypeOf PivotGridControl1.DataSource Is DataTable Then
                crep.DataMember = CType(PivotGridControl1.DataSource, DataTable).TableName
            End If

            Dim pivot As New XRPivotGrid
            pivot.LocationF = New PointF(10.0F, 0.0F)
            pivot.Name = "XPPivotGenerate"

            pivot.RetrieveFields()
            ' In Edit mode an existing pivot with that name, searched for in nested controls too,
            ' replaces the new one, so its placement in the loaded layout is kept. Otherwise the
            ' new pivot goes into the Detail band, which is created if it is missing.
            If _State = StatusForm.Edit Then
                Dim pivot2 = CType(crep.FindControl("XPPivotGenerate", True), XRPivotGrid)
                If Not pivot2 Is Nothing Then
                    pivot = pivot2

                Else
                    If crep.Bands(BandKind.Detail) Is Nothing Then
                        crep.Bands.Add(New DevExpress.XtraReports.UI.DetailBand)
                    End If

                    crep.Bands(BandKind.Detail).Controls.Add(pivot)

                End If
            Else
                ' In Add mode the header and detail controls from the loaded layout or template
                ' are cleared before the new pivot is added. This keeps them from showing
                ' alongside it.
                If Not crep.Bands(BandKind.ReportHeader) Is Nothing Then
                    crep.Bands(BandKind.ReportHeader).Controls.Clear()
                End If

                If Not crep.Bands(BandKind.Detail) Is Nothing Then
                    crep.Bands(BandKind.Detail).Controls.Clear()
                End If

                If crep.Bands(BandKind.Detail) Is Nothing Then
                    crep.Bands.Add(New DevExpress.XtraReports.UI.DetailBand)
                End If

                crep.Bands(BandKind.Detail).Controls.Add(pivot)

            End If

            ' Copies the on-screen pivot's full layout into the report pivot through a stream,
            ' then hides column, filter and data headers in the printed pivot.
            Using memoryStream As New IO.MemoryStream
                PivotGridControl1.SaveLayoutToStream(memoryStream)
                memoryStream.Seek(0, IO.SeekOrigin.Begin)
                pivot.RestoreLayoutFromStream(memoryStream, DevExpress.Utils.OptionsLayoutBase.FullLayout)
                pivot.OptionsView.ShowColumnHeaders = False
                pivot.OptionsView.ShowFilterHeaders = False
                pivot.OptionsView.ShowDataHeaders = False
                memoryStream.Close()
                memoryStream.Dispose()
            End Using

            Dim xChart As New XRChart

            xChart.Name = "XPChartGenerate"

            ' In Edit mode an existing chart is reused and unbound before its settings are
            ' reloaded. A chart added here in Edit mode keeps its default position.
            If _State = StatusForm.Edit Then
                Dim xChart2 = CType(crep.FindControl("XPChartGenerate", True), XRChart)
                If Not xChart2 Is Nothing Then
                    xChart = xChart2
                    xChart.DataSource = Nothing
                Else
                    crep.Bands(BandKind.Detail).Controls.Add(xChart)
                End If
            Else
                ' A new chart sits directly below the pivot and spans the printable width minus
                ' 10. For example, a page width of 850 with margins of 100 and 100 gives 850 - 200
                ' - 10 = 640.
                xChart.LocationF = New PointF(10.0F, pivot.HeightF)
                xChart.WidthF = crep.PageWidth - (crep.Margins.Left + crep.Margins.Right) - 10
                crep.Bands(BandKind.Detail).Controls.Add(xChart)
            End If

            Using memoryStream As New IO.MemoryStream
                ChartControl1.SaveToStream(memoryStream)
                memoryStream.Seek(0, IO.SeekOrigin.Begin)
                ' LoadFromStream replaces the chart's settings with those of ChartControl1, so the
                ' report pivot is bound as DataSource only afterwards.
                xChart.LoadFromStream(memoryStream)
                xChart.DataSource = pivot
                memoryStream.Close()
                memoryStream.Dispose()
            End Using

            ' Set after loading so these values are not replaced by the copied chart settings.
            xChart.PivotGridDataSourceOptions.MaxAllowedSeriesCount = 0

            xChart.Legend.Direction = DevExpress.XtraCharts.LegendDirection.TopToBottom

        Else

            ' Grid mode resets the bands before rebuilding them. The Detail band is ensured, a
            ' DetailReport band is removed and Detail controls are cleared.
            If crep.Bands(BandKind.Detail) Is Nothing Then
                crep.Bands.Add(New DevExpress.XtraReports.UI.DetailBand)
            End If

            If Not crep.Bands(BandKind.DetailReport) Is Nothing Then
                Dim detailReportBand = crep.Bands(BandKind.DetailReport)
                crep.Bands.Remove(detailReportBand)
            End If

            crep.Bands(BandKind.Detail).Controls.Clear()
            ' Bands(GroupHeader) returns one band at a time, so the loop repeats until no group
            ' header is left. This keeps groups from an earlier layout from adding to those
            ' created by ConvertGridviewToXtraReport.
            While Not crep.Bands(BandKind.GroupHeader) Is Nothing
                Dim groupBand = crep.Bands(BandKind.GroupHeader)
                crep.Bands.Remove(groupBand)
            End While

            ConvertGridviewToXtraReport(crep, GridView1)
        End If

        crep.SaveLayoutToXml(TempXMLReportName)

        Dim XmlString As String = Nothing
        Try
            Using sr As New IO.StreamReader(TempXMLReportName)
                XmlString = sr.ReadToEnd()
                sr.Close()
                sr.Dispose()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Both temp files are deleted after use. A later call therefore falls back to
        ' DefaultTemplate unless the report file exists again.
        Try
            If IO.File.Exists(ReportFileToLoad) Then IO.File.Delete(ReportFileToLoad)

            If IO.File.Exists(TempXMLReportName) Then IO.File.Delete(TempXMLReportName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return XmlString
    End Function

#End Region

#Region "Report Form"

    ''' <summary>
    ''' Opens the unbound-column dialog modally with both views. Type tells it which one to work on,
    ''' following the pivot check box, and the form is disposed once the dialog closes.
    ''' </summary>
    Private Sub UnboundColumnButton_Click(sender As Object, e As EventArgs) Handles UnboundColumnButton.Click
        Dim form As New UnboundColumnForm
        form.PivotGrid = PivotGridControl1
        form.Gridview = GridView1

        If IsPivotCheckBox.Checked Then
            form.Type = UnboundColumnForm.EnumType.Pivot
        Else
            form.Type = UnboundColumnForm.EnumType.Gridview
        End If

        form.ShowDialog()
        form.Dispose()
    End Sub

    Private Sub ShowChartPoinLabelCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ShowChartPoinLabelCheckBox.CheckedChanged
        ' Point labels and the crosshair are switched in opposite directions, so only one of them
        ' is enabled at a time.
        ChartControl1.SeriesTemplate.LabelsVisibility = If(ShowChartPoinLabelCheckBox.Checked, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
        ChartControl1.CrosshairEnabled = If(ShowChartPoinLabelCheckBox.Checked, DevExpress.Utils.DefaultBoolean.False, DevExpress.Utils.DefaultBoolean.True)
    End Sub

    ''' <summary>
    ''' The chart draws every series from its template, so the chosen type is set there. The axis
    ''' formats belong to the XY diagram of bar, line and area types, and are applied again on it.
    ''' </summary>
    Private Sub ChartTypeMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ChartTypeMultiColumnComboBox.SelectedIndexChanged
        If ChartTypeMultiColumnComboBox.SelectedIndex = -1 Then Return
        ChartControl1.SeriesTemplate.ChangeView(CType(ChartTypeMultiColumnComboBox.SelectedItem, DevExpress.XtraCharts.ViewType))
        If TypeOf ChartControl1.Diagram Is DevExpress.XtraCharts.XYDiagram Then FormatChartAxis(ChartControl1)
    End Sub

    Private Sub ChartSeriesFromColumnCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ChartSeriesFromColumnCheckBox.CheckedChanged
        ' This and the next three handlers change what the pivot grid provides to the chart:
        ' series by columns or rows, selected cells only, and row or column grand totals.
        PivotGridControl1.OptionsChartDataSource.ProvideDataByColumns = ChartSeriesFromColumnCheckBox.Checked
    End Sub

    Private Sub SelectionOnlyCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles SelectionOnlyCheckBox.CheckedChanged
        PivotGridControl1.OptionsChartDataSource.SelectionOnly = SelectionOnlyCheckBox.Checked
    End Sub

    Private Sub ChartRowGrandTotalCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ChartRowGrandTotalCheckBox.CheckedChanged
        PivotGridControl1.OptionsChartDataSource.ProvideRowGrandTotals = ChartRowGrandTotalCheckBox.Checked
    End Sub

    Private Sub ChartColumnGrandTotalCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ChartColumnGrandTotalCheckBox.CheckedChanged
        PivotGridControl1.OptionsChartDataSource.ProvideColumnGrandTotals = ChartColumnGrandTotalCheckBox.Checked
    End Sub

    Private Sub IsPivotCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles IsPivotCheckBox.CheckedChanged
        ' Pivot mode shows the split container and the chart and pivot print groups and hides the
        ' grid panel. Grid mode does the reverse.
        GridviewPanel.Visible = Not IsPivotCheckBox.Checked
        SplitContainer1.Visible = IsPivotCheckBox.Checked
        ChartGroupBox.Visible = IsPivotCheckBox.Checked
        PivotPrintGroupBox.Visible = IsPivotCheckBox.Checked
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

#End Region

#Region "Conversion"

    ''' <summary>
    ''' Convert Gridview To XtraReport, only for printing purpose
    ''' </summary>
    ''' <param name="crep"></param>
    ''' <param name="gv"></param>
    ''' <remarks></remarks>
    Private Sub ConvertGridviewToXtraReport(ByVal crep As DevExpress.XtraReports.UI.XtraReport, ByVal gv As DevExpress.XtraGrid.Views.Grid.GridView)
        Dim TotalWidth As Integer
        Dim AllColumns As New List(Of DevExpress.XtraGrid.Columns.GridColumn)

        ' Unlike the pivot path, a DataTable source gets an empty DataMember here. The grid's
        ' active filter is copied so the report shows the same rows.
        crep.DataSource = gv.DataSource
        If TypeOf gv.DataSource Is DataTable Then
            crep.DataMember = ""
        End If

        crep.FilterString = gv.ActiveFilterString

        ' Only visible, ungrouped columns become report columns, because grouped columns are
        ' printed through group header bands instead.
        For i As Integer = 0 To gv.Columns.Count - 1
            If gv.Columns(i).Visible AndAlso gv.Columns(i).GroupIndex < 0 Then
                AllColumns.Add(gv.Columns(i))
            End If
        Next

        TotalWidth = 0

        ' Sorting by VisibleIndex gives the report the same column order as the screen.
        AllColumns = AllColumns.OrderBy(Function(x) x.VisibleIndex).ToList()

        ' TotalWidth starts at 0 and goes through InitTables before the group bands receive it as
        ' their label width.
        InitTables(crep, AllColumns, TotalWidth)

        ' Groups are inserted from the last group index down to the first, and each call adds one
        ' group header band.
        For i As Integer = gv.GroupCount - 1 To 0 Step -1
            InsertGroupBand(crep, gv.GroupedColumns(i), i, TotalWidth)
        Next
    End Sub

    ''' <summary>
    ''' Each group header is 25 high and repeats on every page. It holds one label bound to the
    ''' group's field, indented 20 per level, so level 2 starts at x = 10 + 2 * 20 = 50.
    ''' </summary>
    Private Sub InsertGroupBand(ByVal crep As DevExpress.XtraReports.UI.XtraReport, ByVal gridColumn As DevExpress.XtraGrid.Columns.GridColumn, ByVal i As Integer, ByVal Width As Integer)

        Dim GroupHeader1 As New DevExpress.XtraReports.UI.GroupHeaderBand
        GroupHeader1.Height = 25
        GroupHeader1.RepeatEveryPage = True

        Dim TextBox1 As New DevExpress.XtraReports.UI.XRLabel

        Dim gField As DevExpress.XtraReports.UI.GroupField

        Dim DisplayFormatCustomString As String
        DisplayFormatCustomString = ""

        ' A display format is wrapped as a composite format. For example, "n2" becomes "{0:n2}",
        ' while a missing or blank format leaves the binding unformatted.
        If Not gridColumn.DisplayFormat.FormatString Is Nothing AndAlso gridColumn.DisplayFormat.FormatString.Trim <> "" Then
            DisplayFormatCustomString = "{0:" & gridColumn.DisplayFormat.FormatString & "}"

        End If

        TextBox1.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Right _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom) _
                    Or DevExpress.XtraPrinting.BorderSide.Left), DevExpress.XtraPrinting.BorderSide)
        TextBox1.DataBindings.Add("Text", Nothing, gridColumn.FieldName, DisplayFormatCustomString)

        TextBox1.Size = New System.Drawing.Size(Width, 25)
        TextBox1.Location = New System.Drawing.Point(10 + (i * 20), 0)

        GroupHeader1.Controls.Add(TextBox1)

        ' Ascending maps to an ascending group field. Every other sort order, including none,
        ' yields a descending group field.
        If gridColumn.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending Then
            gField = New DevExpress.XtraReports.UI.GroupField(gridColumn.FieldName, DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)
        Else
            gField = New DevExpress.XtraReports.UI.GroupField(gridColumn.FieldName, DevExpress.XtraReports.UI.XRColumnSortOrder.Descending)
        End If
        GroupHeader1.GroupFields.Add(gField)

        crep.Bands.Add(GroupHeader1)

    End Sub

#End Region

End Class
