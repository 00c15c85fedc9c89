' Stand-in for DevExpress.XtraCharts (ChartControl, its legend, diagram, axes, series template and
' view types). A chart renderer is not rebuilt: the control keeps its data source and every
' setting as set, saves and loads those settings as this stand-in's own XML, and draws nothing
' but its background. ExportToImage writes that picture of the control; the other exports write
' nothing.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports DevExpress.Utils

Namespace DevExpress.XtraCharts

    ''' <summary>The kinds of series view the stand-in names, in its own order.</summary>
    Public Enum ViewType
        Bar
        StackedBar
        FullStackedBar
        SideBySideStackedBar
        SideBySideFullStackedBar
        Pie
        Doughnut
        NestedDoughnut
        Funnel
        Point
        Bubble
        Line
        StackedLine
        FullStackedLine
        StepLine
        Spline
        ScatterLine
        SwiftPlot
        Area
        StepArea
        SplineArea
        StackedArea
        StackedStepArea
        StackedSplineArea
        FullStackedArea
        FullStackedStepArea
        FullStackedSplineArea
        RangeArea
        Stock
        CandleStick
        SideBySideRangeBar
        RangeBar
        SideBySideGantt
        Gantt
        PolarPoint
        PolarLine
        PolarArea
        PolarRangeArea
        RadarPoint
        RadarLine
        RadarArea
        RadarRangeArea
        Bar3D
        StackedBar3D
        FullStackedBar3D
        ManhattanBar
        Pie3D
        Doughnut3D
        Funnel3D
        Line3D
    End Enum

    Public Enum LegendDirection
        TopToBottom
        BottomToTop
        LeftToRight
        RightToLeft
    End Enum

    Public Class Legend
        Public Property Name As String = ""
        Public Property Direction As LegendDirection = LegendDirection.TopToBottom
        Public Property MaxHorizontalPercentage As Double = 100
        Public Property EquallySpacedItems As Boolean = True
    End Class

    Public Class AxisLabel
        Public Property TextPattern As String = ""
    End Class

    Public Class Axis
        Public ReadOnly Property Label As New AxisLabel
    End Class

    Public Class Diagram
    End Class

    Public Class XYDiagram
        Inherits Diagram
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Series
        Public Property View As ViewType = ViewType.Bar
        Public Property LabelsVisibility As DefaultBoolean = DefaultBoolean.Default
        Public Sub ChangeView(view As ViewType)
            Me.View = view
        End Sub
    End Class

    Public Class PivotGridDataSourceOptions
        Public Property MaxAllowedSeriesCount As Integer = 10
    End Class

    ''' <summary>What a chart keeps, shared by the control and the report's chart.</summary>
    Public Class ChartSettings
        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property Diagram As New XYDiagram
        Public ReadOnly Property SeriesTemplate As New Series
        Public ReadOnly Property PivotGridDataSourceOptions As New PivotGridDataSourceOptions
        Public Property CrosshairEnabled As DefaultBoolean = DefaultBoolean.Default
        Public Property Series As Series() = {}

        Public Sub Save(stream As Stream)
            Dim x As New XElement("ChartLayout",
                New XElement("Legend", New XAttribute("Name", Legend.Name), New XAttribute("Direction", Legend.Direction.ToString()),
                    New XAttribute("MaxHorizontalPercentage", Legend.MaxHorizontalPercentage), New XAttribute("EquallySpacedItems", Legend.EquallySpacedItems)),
                New XElement("Axes", New XAttribute("X", Diagram.AxisX.Label.TextPattern), New XAttribute("Y", Diagram.AxisY.Label.TextPattern)),
                New XElement("SeriesTemplate", New XAttribute("View", SeriesTemplate.View.ToString()), New XAttribute("LabelsVisibility", SeriesTemplate.LabelsVisibility.ToString())),
                New XElement("Options", New XAttribute("MaxAllowedSeriesCount", PivotGridDataSourceOptions.MaxAllowedSeriesCount), New XAttribute("CrosshairEnabled", CrosshairEnabled.ToString())))
            x.Save(stream)
        End Sub

        Public Sub Load(stream As Stream)
            Dim x = XElement.Load(stream)
            Dim l = x.Element("Legend"), a = x.Element("Axes"), t = x.Element("SeriesTemplate"), o = x.Element("Options")
            Legend.Name = CStr(l.Attribute("Name"))
            Legend.Direction = CType([Enum].Parse(GetType(LegendDirection), CStr(l.Attribute("Direction"))), LegendDirection)
            Legend.MaxHorizontalPercentage = CDbl(l.Attribute("MaxHorizontalPercentage"))
            Legend.EquallySpacedItems = CBool(l.Attribute("EquallySpacedItems"))
            Diagram.AxisX.Label.TextPattern = CStr(a.Attribute("X"))
            Diagram.AxisY.Label.TextPattern = CStr(a.Attribute("Y"))
            SeriesTemplate.View = CType([Enum].Parse(GetType(ViewType), CStr(t.Attribute("View"))), ViewType)
            SeriesTemplate.LabelsVisibility = CType([Enum].Parse(GetType(DefaultBoolean), CStr(t.Attribute("LabelsVisibility"))), DefaultBoolean)
            PivotGridDataSourceOptions.MaxAllowedSeriesCount = CInt(o.Attribute("MaxAllowedSeriesCount"))
            CrosshairEnabled = CType([Enum].Parse(GetType(DefaultBoolean), CStr(o.Attribute("CrosshairEnabled"))), DefaultBoolean)
        End Sub
    End Class

    Public Class ChartControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _settings As New ChartSettings

        Public Property DataSource As Object
        ''' <summary>The chart's own data bindings setting; the designer clears it.</summary>
        Public Shadows Property DataBindings As Object
        Public ReadOnly Property Legend As Legend
            Get
                Return _settings.Legend
            End Get
        End Property
        Public ReadOnly Property Diagram As Diagram
            Get
                Return _settings.Diagram
            End Get
        End Property
        Public ReadOnly Property SeriesTemplate As Series
            Get
                Return _settings.SeriesTemplate
            End Get
        End Property
        Public ReadOnly Property PivotGridDataSourceOptions As PivotGridDataSourceOptions
            Get
                Return _settings.PivotGridDataSourceOptions
            End Get
        End Property
        Public Property CrosshairEnabled As DefaultBoolean
            Get
                Return _settings.CrosshairEnabled
            End Get
            Set(value As DefaultBoolean)
                _settings.CrosshairEnabled = value
            End Set
        End Property
        Public Property SeriesSerializable As Series()
            Get
                Return _settings.Series
            End Get
            Set(value As Series())
                _settings.Series = value
            End Set
        End Property

        Public Sub SaveToStream(stream As Stream)
            _settings.Save(stream)
        End Sub
        Public Sub LoadFromStream(stream As Stream)
            _settings.Load(stream)
        End Sub

        ''' <summary>Writes the control as it is drawn.</summary>
        Public Sub ExportToImage(path As String, format As ImageFormat)
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                bmp.Save(path, format)
            End Using
        End Sub
        ' The stand-in draws no chart, so it writes no HTML, PDF, RTF, spreadsheet or MHT document.
        Public Sub ExportToHtml(path As String)
        End Sub
        Public Sub ExportToPdf(path As String)
        End Sub
        Public Sub ExportToRtf(path As String)
        End Sub
        Public Sub ExportToXls(path As String)
        End Sub
        Public Sub ExportToXlsx(path As String)
        End Sub
        Public Sub ExportToMht(path As String)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
