' Stand-in for DevExpress.DashboardCommon (the dashboard model: data sources, items, dimensions,
' measures, series, gauges, layout) and DevExpress.DashboardWin.DashboardViewer. The model keeps
' what the code builds. The viewer is not a renderer: it shows each item of its dashboard, in
' layout order, as a titled box that names the item's data source, dimensions and measures.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevExpress.DashboardCommon

    Public Enum DateTimeGroupInterval
        Year
        Quarter
        Month
        Day
        None
        MonthYear
    End Enum

    Public Enum SummaryType
        Sum
        Count
        Average
        Min
        Max
    End Enum

    Public Enum SimpleSeriesType
        Bar
        Line
        Area
        Point
    End Enum

    Public Enum GridMeasureColumnDisplayMode
        Value
        Bar
    End Enum

    Public Enum DashboardLayoutGroupOrientation
        Horizontal
        Vertical
    End Enum

    Public Class DashboardObjectDataSource
        Public Property DataSource As Object
    End Class

    Public Class Dimension
        Public Sub New(dataMember As String)
            Me.New(dataMember, DateTimeGroupInterval.Year)
        End Sub
        Public Sub New(dataMember As String, groupInterval As DateTimeGroupInterval)
            Me.DataMember = dataMember : Me.DateTimeGroupInterval = groupInterval
        End Sub
        Public Property DataMember As String
        Public Property DateTimeGroupInterval As DateTimeGroupInterval
        Public Overrides Function ToString() As String
            Return DataMember
        End Function
    End Class

    Public Class Measure
        Public Sub New(dataMember As String)
            Me.New(dataMember, SummaryType.Sum)
        End Sub
        Public Sub New(dataMember As String, summaryType As SummaryType)
            Me.DataMember = dataMember : Me.SummaryType = summaryType
        End Sub
        Public Property DataMember As String
        Public Property SummaryType As SummaryType
        Public Property Name As String
        Public Overrides Function ToString() As String
            Return SummaryType.ToString() & "(" & DataMember & ")"
        End Function
    End Class

    Public Class SimpleSeries
        Public Property Value As Measure
        Public Property SeriesType As SimpleSeriesType
    End Class

    Public Class ChartPane
        Public ReadOnly Property Series As New Collection(Of SimpleSeries)
    End Class

    Public Class Gauge
        Public Property ActualValue As Measure
    End Class

    Public MustInherit Class GridColumnBase
        Public Property Name As String
    End Class

    Public Class GridDimensionColumn
        Inherits GridColumnBase
        Public Sub New(dimension As Dimension)
            Me.Dimension = dimension
        End Sub
        Public ReadOnly Property Dimension As Dimension
    End Class

    Public Class GridMeasureColumn
        Inherits GridColumnBase
        Public Sub New(measure As Measure)
            Me.Measure = measure
        End Sub
        Public ReadOnly Property Measure As Measure
        Public Property DisplayMode As GridMeasureColumnDisplayMode
    End Class

    ''' <summary>An item: its name, data source, and the dimensions and measures it is built on.</summary>
    Public MustInherit Class DashboardItem
        Public Property Name As String = ""
        Public Property DataSource As DashboardObjectDataSource
        Friend MustOverride Function Dimensions() As IEnumerable(Of Dimension)
        Friend MustOverride Function Measures() As IEnumerable(Of Measure)
    End Class

    Public Class ChartDashboardItem
        Inherits DashboardItem
        Public ReadOnly Property Panes As New Collection(Of ChartPane)
        Public ReadOnly Property SeriesDimensions As New Collection(Of Dimension)
        Public ReadOnly Property Arguments As New Collection(Of Dimension)
        Friend Overrides Function Dimensions() As IEnumerable(Of Dimension)
            Return Arguments.Concat(SeriesDimensions)
        End Function
        Friend Overrides Function Measures() As IEnumerable(Of Measure)
            Return Panes.SelectMany(Function(p) p.Series).Select(Function(s) s.Value)
        End Function
    End Class

    Public Class GridDashboardItem
        Inherits DashboardItem
        Public ReadOnly Property Columns As New Collection(Of GridColumnBase)
        Friend Overrides Function Dimensions() As IEnumerable(Of Dimension)
            Return Columns.OfType(Of GridDimensionColumn).Select(Function(c) c.Dimension)
        End Function
        Friend Overrides Function Measures() As IEnumerable(Of Measure)
            Return Columns.OfType(Of GridMeasureColumn).Select(Function(c) c.Measure)
        End Function
    End Class

    Public Class GaugeDashboardItem
        Inherits DashboardItem
        Public ReadOnly Property Gauges As New Collection(Of Gauge)
        Public ReadOnly Property SeriesDimensions As New Collection(Of Dimension)
        Friend Overrides Function Dimensions() As IEnumerable(Of Dimension)
            Return SeriesDimensions
        End Function
        Friend Overrides Function Measures() As IEnumerable(Of Measure)
            Return Gauges.Select(Function(g) g.ActualValue)
        End Function
    End Class

    Public Class RangeFilterDashboardItem
        Inherits DashboardItem
        Public ReadOnly Property Series As New Collection(Of SimpleSeries)
        Public Property Argument As Dimension
        Friend Overrides Function Dimensions() As IEnumerable(Of Dimension)
            Return If(Argument Is Nothing, {}, {Argument})
        End Function
        Friend Overrides Function Measures() As IEnumerable(Of Measure)
            Return Series.Select(Function(s) s.Value)
        End Function
    End Class

    Public MustInherit Class DashboardLayoutNode
        Public Property Weight As Double = 1
    End Class

    Public Class DashboardLayoutItem
        Inherits DashboardLayoutNode
        Public Sub New(item As DashboardItem)
            Me.DashboardItem = item
        End Sub
        Public Sub New(item As DashboardItem, weight As Double)
            Me.DashboardItem = item : Me.Weight = weight
        End Sub
        Public ReadOnly Property DashboardItem As DashboardItem
    End Class

    Public Class DashboardLayoutGroup
        Inherits DashboardLayoutNode
        Public Sub New(orientation As DashboardLayoutGroupOrientation, weight As Double, nodes As DashboardLayoutNode())
            Me.Orientation = orientation : Me.Weight = weight : Me.ChildNodes.AddRange(nodes)
        End Sub
        Public ReadOnly Property Orientation As DashboardLayoutGroupOrientation
        Public ReadOnly Property ChildNodes As New List(Of DashboardLayoutNode)
    End Class

    Public Class DashboardItemCollection
        Inherits Collection(Of DashboardItem)
        Public Sub AddRange(items As DashboardItem())
            For Each i In items : Add(i) : Next
        End Sub
    End Class

    Public Class Dashboard
        Public ReadOnly Property DataSources As New Collection(Of DashboardObjectDataSource)
        Public ReadOnly Property Items As New DashboardItemCollection
        Public Property LayoutRoot As DashboardLayoutGroup

        ''' <summary>The items in layout order, then any item the layout leaves out.</summary>
        Friend Function ItemsInLayoutOrder() As List(Of DashboardItem)
            Dim ordered As New List(Of DashboardItem)
            Dim walk As Action(Of DashboardLayoutNode) = Nothing
            walk = Sub(n)
                       If TypeOf n Is DashboardLayoutItem Then
                           ordered.Add(CType(n, DashboardLayoutItem).DashboardItem)
                       ElseIf TypeOf n Is DashboardLayoutGroup Then
                           CType(n, DashboardLayoutGroup).ChildNodes.ForEach(walk)
                       End If
                   End Sub
            If LayoutRoot IsNot Nothing Then walk(LayoutRoot)
            ordered.AddRange(Items.Where(Function(i) Not ordered.Contains(i)))
            Return ordered
        End Function
    End Class

End Namespace

Namespace DevExpress.DashboardWin

    ''' <summary>Shows each item of its dashboard as a box naming what the item is built on.</summary>
    Public Class DashboardViewer
        Inherits FlowLayoutPanel
        Implements ISupportInitialize

        Private _dashboard As DashboardCommon.Dashboard

        Public Sub New()
            AutoScroll = True
        End Sub
        Public Sub New(container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Public Property CustomDBSchemaProviderEx As Object

        Public Property Dashboard As DashboardCommon.Dashboard
            Get
                Return _dashboard
            End Get
            Set(value As DashboardCommon.Dashboard)
                _dashboard = value
                Controls.Clear()
                If value Is Nothing Then Return
                For Each item In value.ItemsInLayoutOrder()
                    Dim source = If(item.DataSource Is Nothing, -1, value.DataSources.IndexOf(item.DataSource))
                    Dim box As New GroupBox With {.Text = If(item.Name <> "", item.Name, item.GetType().Name), .Size = New Size(320, 110)}
                    box.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text =
                        "Data source: " & If(source < 0, "-", CStr(source + 1)) & vbCrLf &
                        "Dimensions: " & String.Join(", ", item.Dimensions()) & vbCrLf &
                        "Measures: " & String.Join(", ", item.Measures())})
                    Controls.Add(box)
                Next
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
