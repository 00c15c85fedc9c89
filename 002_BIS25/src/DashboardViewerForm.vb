' Builds a sales dashboard in code when the form loads and shows it in the form's viewer. The load
' handler reads the dashboard period setting, turns it into an optional start-date filter, and
' binds the filtered sales rows to a single object data source. Each create function then attaches
' one item (grid, line chart, gauges, range filter) to that source. The items are finally arranged
' into a two-level layout.
Imports DevExpress.DataAccess.ObjectBinding
Imports DevExpress.DashboardCommon
Imports DevExpress.DataAccess
Imports ZENTAVIO.AlriVio

Public Class DashboardViewerForm 
    ''' <summary>
    ''' Draws one line per product category across sales dates. The dates are kept ungrouped, so
    ''' each distinct date is its own argument point.
    ''' </summary>
    Private Function createChart(ByVal ObjDashboard As Dashboard) As DashboardItem
        Dim chart As ChartDashboardItem = New ChartDashboardItem()
        chart.Name = "Sales by Product Category"
        ' Every create function reads DataSources(0), so the source must already be in the
        ' dashboard before they run.
        chart.DataSource = ObjDashboard.DataSources(0)
        Dim dateDimension As Dimension = New Dimension(DbColumns.SalesDate, DateTimeGroupInterval.None)
        Dim categoryDimension As Dimension = New Dimension(DbColumns.CategoryName)
        Dim revenueMeasure As Measure = New Measure(DbColumns.GrandTotal)

        revenueMeasure.Name = " "
        ' The pane must exist before the next lines, because the series is added through
        ' Panes.Item(0).
        chart.Panes.Add(New ChartPane())

        Dim mySeries As SimpleSeries = New SimpleSeries()
        mySeries.Value = revenueMeasure
        mySeries.SeriesType = SimpleSeriesType.Line
        chart.Panes.Item(0).Series.Add(mySeries)
        chart.SeriesDimensions.Add(categoryDimension)
        chart.Arguments.Add(dateDimension)
        Return chart
    End Function

    Private Function createGrid(ByVal ObjDashboard As Dashboard) As DashboardItem
        Dim grid As GridDashboardItem = New GridDashboardItem()
        grid.Name = "Sales by State"
        grid.DataSource = ObjDashboard.DataSources(0)

        Dim stateGridColumn As GridDimensionColumn = New GridDimensionColumn(New Dimension(DbColumns.BranchName))
        stateGridColumn.Name = "State"
        ' Both measure columns sum the same grand total. This one renders it as a bar and the next
        ' as a number, so each branch row shows the amount both ways.
        Dim salesGridColumn1 As GridMeasureColumn = New GridMeasureColumn(New Measure(DbColumns.GrandTotal, SummaryType.Sum))
        salesGridColumn1.DisplayMode = GridMeasureColumnDisplayMode.Bar
        salesGridColumn1.Name = "Sales"
        Dim salesGridColumn2 As GridMeasureColumn = New GridMeasureColumn(New Measure(DbColumns.GrandTotal, SummaryType.Sum))
        salesGridColumn2.DisplayMode = GridMeasureColumnDisplayMode.Value
        salesGridColumn2.Name = "Sales"
        grid.Columns.Add(stateGridColumn)
        grid.Columns.Add(salesGridColumn1)
        grid.Columns.Add(salesGridColumn2)
        Return grid
    End Function

    ''' <summary>
    ''' Adds one gauge per product category, each showing that category's grand total as its actual
    ''' value.
    ''' </summary>
    Private Function createGauge(ByVal ObjDashboard As Dashboard) As GaugeDashboardItem
        Dim pie As GaugeDashboardItem = New GaugeDashboardItem()
        pie.Name = "Sales vs Target by Product Category"
        pie.DataSource = ObjDashboard.DataSources(0)

        Dim categoryDimension As Dimension = New Dimension(DbColumns.CategoryName)
        Dim revenueMeasure As Measure = New Measure(DbColumns.GrandTotal)
        Dim gauge As Gauge = New Gauge()
        gauge.ActualValue = revenueMeasure
        pie.Gauges.Add(gauge)
        pie.SeriesDimensions.Add(categoryDimension)
        Return pie
    End Function


    Private Function createRangeFilter(ByVal ObjDashboard As Dashboard) As RangeFilterDashboardItem
        Dim rangeFilter As RangeFilterDashboardItem = New RangeFilterDashboardItem()
        rangeFilter.DataSource = ObjDashboard.DataSources(0)
        ' Grouping by month and year gives one point per month on the range filter's line.
        Dim dateDimension As Dimension = New Dimension(DbColumns.SalesDate, DateTimeGroupInterval.MonthYear)
        Dim revenueMeasure As Measure = New Measure(DbColumns.GrandTotal)
        Dim series As SimpleSeries = New SimpleSeries()
        series.Value = revenueMeasure
        series.SeriesType = SimpleSeriesType.Line
        rangeFilter.Series.Add(series)
        rangeFilter.Argument = dateDimension
        Return rangeFilter
    End Function


    Private Sub DashboardViewerForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dashboard As Dashboard = New Dashboard()
        Dim source As DashboardObjectDataSource = New DashboardObjectDataSource()
        Dim chart As DashboardItem, grid As DashboardItem = Nothing, pie As GaugeDashboardItem = Nothing, rangeFilter As RangeFilterDashboardItem = Nothing
        ' condition stays empty unless a period setting produces a start date before today, in
        ' which case every sales row is loaded.
        Dim calendarDate As Date, condition As String = "", Settings() As ZENTAVIO.Setting
        calendarDate = Now()
        Settings = (From p In SQL.AllSettings Where p.SettingNo = EnumSettings.PeriodeDashboard).ToArray
        If Settings IsNot Nothing AndAlso Settings.Count > 0 Then
            ' Tahun starts at the first of January of the previous year. Bulan and Periode step
            ' back one month or one year and then add a day. For example, on the 15th, Bulan
            ' starts on the 16th of the previous month.
            If CInt(Settings(0).SettingValue) = EnumDashboardPeriode.Tahun Then
                calendarDate = calendarDate.Date
                calendarDate = New Date(calendarDate.Year - 1, 1, 1)
            ElseIf CInt(Settings(0).SettingValue) = EnumDashboardPeriode.Bulan Then
                calendarDate = calendarDate.Date
                calendarDate = calendarDate.AddMonths(-1)
                calendarDate = calendarDate.Date
                calendarDate = calendarDate.AddDays(1)
            ElseIf CInt(Settings(0).SettingValue) = EnumDashboardPeriode.Periode Then
                calendarDate = calendarDate.Date
                calendarDate = calendarDate.AddYears(-1)
                calendarDate = calendarDate.Date
                calendarDate = calendarDate.AddDays(1)
            End If
            ' A setting value that matches no case leaves calendarDate at today, so no WHERE
            ' clause is built.
            If calendarDate.Date <> Now().Date Then
                condition = " WHERE " & DbTable.Sales & "." & DbColumns.SalesDate & " >= '" & calendarDate.ToString("yyyy-MM-dd") & "'"
            End If
        End If

        ' The sales rows are fetched once here. All four items share this one data source.
        source.DataSource = SQL.SelectInherit(EnumSelectInheritType.DashboardSales, condition, False)

        dashboard.DataSources.Add(source)
        grid = createGrid(dashboard)
        chart = createChart(dashboard)
        pie = createGauge(dashboard)
        rangeFilter = createRangeFilter(dashboard)
        dashboard.Items.AddRange(New DashboardItem() {grid, chart, pie, rangeFilter})

        ' Items keep the AddRange order, so Items(0) to Items(3) are the grid, the chart, the
        ' gauge item and the range filter.
        Dim chartLayoutItem As DashboardLayoutItem = New DashboardLayoutItem(dashboard.Items(0))
        Dim gridLayoutItem As DashboardLayoutItem = New DashboardLayoutItem(dashboard.Items(1))
        Dim pieLayoutItem As DashboardLayoutItem = New DashboardLayoutItem(dashboard.Items(2))
        ' The range filter gets weight 20 against the group's 80, so it takes about a fifth of the
        ' width.
        Dim rangeFilterLayoutItem As DashboardLayoutItem = New DashboardLayoutItem(dashboard.Items(3), 20)
        ' The grid, chart and gauges are stacked top to bottom. The outer group places this stack
        ' beside the range filter.
        Dim layoutGroup1 As DashboardLayoutGroup = New DashboardLayoutGroup(DashboardLayoutGroupOrientation.Vertical, 80, New DashboardLayoutNode() {chartLayoutItem, gridLayoutItem, pieLayoutItem})
        Dim layoutGroup2 As DashboardLayoutGroup = New DashboardLayoutGroup(DashboardLayoutGroupOrientation.Horizontal, 80, New DashboardLayoutNode() {layoutGroup1, rangeFilterLayoutItem})
        dashboard.LayoutRoot = layoutGroup2
        DashboardViewer1.Dashboard = dashboard
    End Sub
End Class
