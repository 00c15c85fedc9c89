' Stand-in for DevExpress.XtraReports (XtraReport, its bands, labels, tables, group fields, and
' the pivot grid and chart that a report holds). A report keeps what the code sets: data source,
' data member, filter, page settings, bands and their controls with their bindings. It renders
' nothing of its own: its plain form is the text of its header and footer labels with one line a
' data row (the fields the detail band binds, or every column when it binds none), and CSV of the
' same rows. A layout is saved and loaded as this stand-in's own XML of bands and controls. The
' report designer's controller keeps the report opened in it and shows nothing.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraReports.UI

    Public Enum BandKind
        TopMargin
        ReportHeader
        PageHeader
        GroupHeader
        Detail
        DetailReport
        GroupFooter
        ReportFooter
        PageFooter
        BottomMargin
    End Enum

    Public Enum VerticalAnchorStyles
        None
        Top
        Bottom
        Both
    End Enum

    Public Enum XRColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    ''' <summary>A binding of one property of a control to a field of the report's data.</summary>
    Public Class XRBinding
        Public Sub New(propertyName As String, dataSource As Object, dataMember As String, formatString As String)
            Me.PropertyName = propertyName : Me.DataSource = dataSource : Me.DataMember = dataMember : Me.FormatString = formatString
        End Sub
        Public Property PropertyName As String
        Public Property DataSource As Object
        Public Property DataMember As String
        Public Property FormatString As String

        ''' <summary>The field's value in a row, formatted as the binding says.</summary>
        Public Function Format(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If String.IsNullOrEmpty(FormatString) Then Return Convert.ToString(value)
            Return String.Format(FormatString, value)
        End Function
    End Class

    Public Class XRBindingCollection
        Inherits Collection(Of XRBinding)
        Public Overloads Function Add(propertyName As String, dataSource As Object, dataMember As String) As XRBinding
            Return Add(propertyName, dataSource, dataMember, "")
        End Function
        Public Overloads Function Add(propertyName As String, dataSource As Object, dataMember As String, formatString As String) As XRBinding
            Dim b As New XRBinding(propertyName, dataSource, dataMember, formatString)
            Add(b)
            Return b
        End Function
        Default Public Overloads ReadOnly Property Item(propertyName As String) As XRBinding
            Get
                Return Me.FirstOrDefault(Function(b) b.PropertyName = propertyName)
            End Get
        End Property
    End Class

    Public Class XRControlCollection
        Inherits Collection(Of XRControl)
        Private ReadOnly _owner As XRControl
        Public Sub New(owner As XRControl)
            _owner = owner
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As XRControl)
            MyBase.InsertItem(index, item)
            item.Parent = _owner
        End Sub
        Public Sub AddRange(items As XRControl())
            For Each c In items : Add(c) : Next
        End Sub
    End Class

    ''' <summary>What every report element keeps: name, text, place, size, look and bindings.</summary>
    Public Class XRControl
        Inherits Component
        Private _controls As XRControlCollection
        Public Sub New()
            _controls = New XRControlCollection(Me)
        End Sub
        Public Property Name As String
        Public Overridable Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property CanGrow As Boolean = True
        Public Property LocationF As PointF
        Public Property SizeF As SizeF = New SizeF(100, 23)
        Public Property Font As Font = New Font("Times New Roman", 9.75F)
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Transparent
        Public Property Borders As BorderSide = BorderSide.None
        Public Property TextAlignment As TextAlignment = TextAlignment.TopLeft
        Public Property AnchorVertical As VerticalAnchorStyles
        Public Property OddStyleName As String
        Public Property EvenStyleName As String
        Public Property Parent As XRControl
        Public ReadOnly Property DataBindings As New XRBindingCollection
        Public ReadOnly Property Controls As XRControlCollection
            Get
                Return _controls
            End Get
        End Property

        Public Property Location As Point
            Get
                Return Point.Round(LocationF)
            End Get
            Set(value As Point)
                LocationF = value
            End Set
        End Property
        Public Property Size As Size
            Get
                Return System.Drawing.Size.Round(SizeF)
            End Get
            Set(value As Size)
                SizeF = value
            End Set
        End Property
        Public Property WidthF As Single
            Get
                Return SizeF.Width
            End Get
            Set(value As Single)
                SizeF = New SizeF(value, SizeF.Height)
            End Set
        End Property
        Public Property HeightF As Single
            Get
                Return SizeF.Height
            End Get
            Set(value As Single)
                SizeF = New SizeF(SizeF.Width, value)
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return CInt(WidthF)
            End Get
            Set(value As Integer)
                WidthF = value
            End Set
        End Property
        Public Property Height As Integer
            Get
                Return CInt(HeightF)
            End Get
            Set(value As Integer)
                HeightF = value
            End Set
        End Property

        ''' <summary>The control of that name among this one's controls (and theirs, when deep).</summary>
        Public Function FindControl(name As String, ignoreCase As Boolean) As XRControl
            For Each c In AllControls()
                If String.Compare(c.Name, name, ignoreCase) = 0 Then Return c
            Next
            Return Nothing
        End Function

        Friend Iterator Function AllControls() As IEnumerable(Of XRControl)
            For Each c In Controls
                Yield c
                For Each d In c.AllControls() : Yield d : Next
            Next
        End Function

        ''' <summary>Text of this control for one data row: its binding's value, else its own text.</summary>
        Friend Overridable Function TextFor(row As Func(Of String, Object)) As String
            Dim b = DataBindings("Text")
            If b Is Nothing OrElse row Is Nothing Then Return If(Text, "")
            Return b.Format(row(b.DataMember))
        End Function
    End Class

    Public Class XRLabel
        Inherits XRControl
    End Class

    Public Class XRTableCell
        Inherits XRLabel
    End Class

    Public Class XRTableRow
        Inherits XRControl
        Public ReadOnly Property Cells As XRControlCollection
            Get
                Return Controls
            End Get
        End Property
    End Class

    Public Class XRTable
        Inherits XRControl
        Public ReadOnly Property Rows As XRControlCollection
            Get
                Return Controls
            End Get
        End Property
    End Class

    Public Class GroupField
        Public Sub New()
        End Sub
        Public Sub New(fieldName As String, sortOrder As XRColumnSortOrder)
            Me.FieldName = fieldName : Me.SortOrder = sortOrder
        End Sub
        Public Property FieldName As String
        Public Property SortOrder As XRColumnSortOrder = XRColumnSortOrder.Ascending
    End Class

    ''' <summary>A pivot grid printed in a report: its fields and options, over its own data
    ''' source or else the report's.</summary>
    Public Class XRPivotGrid
        Inherits XRControl
        Implements XtraPivotGrid.IPivotFieldsOwner
        Private _fields As XtraPivotGrid.PivotGridFieldCollection
        Public Sub New()
            _fields = New XtraPivotGrid.PivotGridFieldCollection(Me)
        End Sub
        Public Property DataSource As Object
        Private ReadOnly Property SourceOrReport As Object Implements XtraPivotGrid.IPivotFieldsOwner.DataSource
            Get
                If DataSource IsNot Nothing Then Return DataSource
                Dim p = Parent
                While p IsNot Nothing AndAlso Not TypeOf p Is XtraReport : p = p.Parent : End While
                Return If(p Is Nothing, Nothing, CType(p, XtraReport).DataSource)
            End Get
        End Property
        Public Property DataMember As String = "" Implements XtraPivotGrid.IPivotFieldsOwner.DataMember
        Public ReadOnly Property Fields As XtraPivotGrid.PivotGridFieldCollection
            Get
                Return _fields
            End Get
        End Property
        Public ReadOnly Property OptionsView As New XtraPivotGrid.PivotGridOptionsView
        Public ReadOnly Property OptionsChartDataSource As New XtraPivotGrid.PivotGridOptionsChartDataSource
        Public ReadOnly Property OptionsLayout As New XtraPivotGrid.PivotGridOptionsLayout
        Public Sub RetrieveFields()
            _fields.Retrieve(XtraPivotGrid.PivotArea.FilterArea, True)
        End Sub
        Public Sub RestoreLayoutFromStream(stream As Stream, options As DevExpress.Utils.OptionsLayoutBase)
            _fields.FromXml(XElement.Load(stream), OptionsChartDataSource, OptionsLayout)
        End Sub
        Private Sub FieldsChanged() Implements XtraPivotGrid.IPivotFieldsOwner.FieldsChanged
        End Sub
    End Class

    ''' <summary>A chart printed in a report: its settings and data source.</summary>
    Public Class XRChart
        Inherits XRControl
        Private ReadOnly _settings As New XtraCharts.ChartSettings
        Public Property DataSource As Object
        Public ReadOnly Property Legend As XtraCharts.Legend
            Get
                Return _settings.Legend
            End Get
        End Property
        Public ReadOnly Property PivotGridDataSourceOptions As XtraCharts.PivotGridDataSourceOptions
            Get
                Return _settings.PivotGridDataSourceOptions
            End Get
        End Property
        Public Sub LoadFromStream(stream As Stream)
            _settings.Load(stream)
        End Sub
    End Class

    Public MustInherit Class Band
        Inherits XRControl
        Public MustOverride ReadOnly Property Kind As BandKind
        Public Property RepeatEveryPage As Boolean
    End Class

    Public Class TopMarginBand
        Inherits Band
        Public Overrides ReadOnly Property Kind As BandKind = BandKind.TopMargin
    End Class
    Public Class BottomMarginBand
        Inherits Band
        Public Overrides ReadOnly Property Kind As BandKind = BandKind.BottomMargin
    End Class
    Public Class ReportHeaderBand
        Inherits Band
        Public Overrides ReadOnly Property Kind As BandKind = BandKind.ReportHeader
    End Class
    Public Class ReportFooterBand
        Inherits Band
        Public Overrides ReadOnly Property Kind As BandKind = BandKind.ReportFooter
    End Class
    Public Class PageHeaderBand
        Inherits Band
        Public Overrides ReadOnly Property Kind As BandKind = BandKind.PageHeader
    End Class
    Public Class PageFooterBand
        Inherits Band
        Public Overrides ReadOnly Property Kind As BandKind = BandKind.PageFooter
    End Class
    Public Class DetailBand
        Inherits Band
        Public Overrides ReadOnly Property Kind As BandKind = BandKind.Detail
    End Class
    Public Class GroupHeaderBand
        Inherits Band
        Public Overrides ReadOnly Property Kind As BandKind = BandKind.GroupHeader
        Public ReadOnly Property GroupFields As New Collection(Of GroupField)
    End Class
    Public Class GroupFooterBand
        Inherits Band
        Public Overrides ReadOnly Property Kind As BandKind = BandKind.GroupFooter
    End Class
    Public Class DetailReportBand
        Inherits Band
        Public Overrides ReadOnly Property Kind As BandKind = BandKind.DetailReport
        Public Property DataSource As Object
        Public Property DataMember As String = ""
    End Class

    Public Class BandCollection
        Inherits Collection(Of Band)
        Private ReadOnly _report As XtraReport
        Public Sub New(report As XtraReport)
            _report = report
        End Sub
        ''' <summary>The report's first band of that kind, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(kind As BandKind) As Band
            Get
                Return Me.FirstOrDefault(Function(b) b.Kind = kind)
            End Get
        End Property
        Default Public Overloads ReadOnly Property Item(name As String) As Band
            Get
                Return Me.FirstOrDefault(Function(b) b.Name = name)
            End Get
        End Property
        Protected Overrides Sub InsertItem(index As Integer, item As Band)
            MyBase.InsertItem(index, item)
            item.Parent = _report
        End Sub
        Public Sub AddRange(bands As Band())
            For Each b In bands : Add(b) : Next
        End Sub
    End Class

    Public Class XtraReport
        Inherits XRControl
        Implements IPlainDocument
        Private _bands As BandCollection

        Public Sub New()
            _bands = New BandCollection(Me)
        End Sub

        Public ReadOnly Property Bands As BandCollection
            Get
                Return _bands
            End Get
        End Property
        Public Property DataSource As Object
        Public Property DataMember As String = ""
        Public Property DataSourceSchema As String
        Public Property FilterString As String = ""
        Public Property Landscape As Boolean
        Public Property PaperKind As PaperKind = PaperKind.Letter
        Public Property Margins As New Margins(100, 100, 100, 100)
        Public Property HorizontalContentSplitting As HorizontalContentSplitting

        ''' <summary>Page width in hundredths of an inch, from the paper kind and orientation.</summary>
        Public Property PageWidth As Integer
            Get
                If _pageWidth > 0 Then Return _pageWidth
                Dim s = PaperSize()
                Return If(Landscape, s.Height, s.Width)
            End Get
            Set(value As Integer)
                _pageWidth = value
            End Set
        End Property
        Private _pageWidth As Integer

        Private Function PaperSize() As Size
            Select Case PaperKind
                Case PaperKind.A4 : Return New Size(827, 1169)
                Case PaperKind.A5 : Return New Size(583, 827)
                Case PaperKind.Legal : Return New Size(850, 1400)
                Case Else : Return New Size(850, 1100)
            End Select
        End Function

#Region "Rows and their plain forms"
        ''' <summary>The report's data rows, filtered by FilterString when the source is a table.</summary>
        Public Function GetRows() As IList(Of Func(Of String, Object))
            Return DataRows.Rows(DataSource, DataMember, FilterString)
        End Function

        ''' <summary>The fields a row prints: those the detail band binds, else every field of the source.</summary>
        Public Function GetFieldNames() As IList(Of String)
            Dim detail = Bands(BandKind.Detail)
            Dim names As New List(Of String)
            If detail IsNot Nothing Then
                For Each c In detail.AllControls()
                    Dim b = c.DataBindings("Text")
                    If b IsNot Nothing AndAlso Not names.Contains(b.DataMember) Then names.Add(b.DataMember)
                Next
            End If
            If names.Count > 0 Then Return names
            Return DataRows.Fields(DataSource, DataMember).Select(Function(p) p.Key).ToList()
        End Function

        Private Function FormatField(field As String, row As Func(Of String, Object)) As String
            Dim detail = Bands(BandKind.Detail)
            If detail IsNot Nothing Then
                For Each c In detail.AllControls()
                    Dim b = c.DataBindings("Text")
                    If b IsNot Nothing AndAlso b.DataMember = field Then Return b.Format(row(field))
                Next
            End If
            Dim v = row(field)
            Return If(v Is Nothing OrElse TypeOf v Is DBNull, "", Convert.ToString(v))
        End Function

        Private Function StaticLines(ParamArray kinds As BandKind()) As IEnumerable(Of String)
            Dim lines As New List(Of String)
            For Each band In Bands.Where(Function(b) kinds.Contains(b.Kind))
                Dim texts = band.AllControls().Where(Function(c) c.Visible AndAlso c.DataBindings("Text") Is Nothing AndAlso c.Controls.Count = 0 AndAlso Not String.IsNullOrEmpty(c.Text)).Select(Function(c) c.Text)
                If texts.Any() Then lines.Add(String.Join(vbTab, texts))
            Next
            Return lines
        End Function

        ''' <summary>The report as plain text: header labels, the fields, one tab-separated line a row, footer labels.</summary>
        Public Function ToText() As String Implements IPlainDocument.ToText
            Dim sb As New StringBuilder
            For Each l In StaticLines(BandKind.ReportHeader, BandKind.PageHeader) : sb.AppendLine(l) : Next
            Dim fields = GetFieldNames()
            For Each row In GetRows()
                sb.AppendLine(String.Join(vbTab, fields.Select(Function(f) FormatField(f, row))))
            Next
            For Each l In StaticLines(BandKind.ReportFooter, BandKind.PageFooter) : sb.AppendLine(l) : Next
            Return sb.ToString()
        End Function

        ''' <summary>The report's rows as CSV, with the field names as the first line.</summary>
        Public Function ToCsv() As String
            Dim fields = GetFieldNames()
            Return DataRows.Csv(fields, GetRows().Select(Function(row) fields.Select(Function(f) FormatField(f, row))))
        End Function

        Public Sub ExportToCsv(path As String)
            File.WriteAllText(path, ToCsv(), Encoding.UTF8)
        End Sub
        Public Sub ExportToText(path As String)
            File.WriteAllText(path, ToText(), Encoding.UTF8)
        End Sub
        ''' <summary>Prints the report's text on the default printer.</summary>
        Public Sub Print()
            TextPrinting.Print(ToText(), Name, Landscape)
        End Sub
        Public Sub ShowPreview()
            TextPrinting.ShowPreview(ToText(), Name, Landscape, False)
        End Sub
#End Region

#Region "Layout"
        Public Sub SaveLayoutToXml(path As String)
            LayoutXml.FromReport(Me).Save(path)
        End Sub
        Public Sub SaveLayout(path As String)
            SaveLayoutToXml(path)
        End Sub
        Public Sub LoadLayoutFromXml(path As String)
            LoadLayout(path)
        End Sub
        ''' <summary>Reads a layout this stand-in saved; a file in any other form is left unread.</summary>
        Public Sub LoadLayout(path As String)
            Using s = File.OpenRead(path)
                LoadLayout(s)
            End Using
        End Sub
        Public Sub LoadLayout(stream As Stream)
            Dim doc As XDocument
            Try
                doc = XDocument.Load(stream)
            Catch ex As System.Xml.XmlException
                Return
            End Try
            If doc.Root Is Nothing OrElse doc.Root.Name.LocalName <> LayoutXml.RootName Then Return
            LayoutXml.ToReport(doc.Root, Me)
        End Sub
#End Region
    End Class

    ''' <summary>The stand-in's own layout XML: the report's settings, bands, controls and bindings.</summary>
    Friend Module LayoutXml
        Friend Const RootName As String = "XtraReportLayout"

        Function FromReport(r As XtraReport) As XDocument
            Return New XDocument(New XElement(RootName,
                New XAttribute("Name", If(r.Name, "")), New XAttribute("DataMember", If(r.DataMember, "")),
                New XAttribute("FilterString", If(r.FilterString, "")), New XAttribute("Landscape", r.Landscape),
                New XAttribute("PaperKind", r.PaperKind.ToString()),
                New XAttribute("Margins", String.Join(",", r.Margins.Left, r.Margins.Right, r.Margins.Top, r.Margins.Bottom)),
                r.Bands.Select(AddressOf ControlElement)))
        End Function

        Private Function ControlElement(c As XRControl) As XElement
            Dim e As New XElement("Control", New XAttribute("Type", c.GetType().Name), New XAttribute("Name", If(c.Name, "")),
                New XAttribute("Text", If(c.Text, "")), New XAttribute("Bounds", String.Join(",", c.LocationF.X, c.LocationF.Y, c.WidthF, c.HeightF)),
                New XAttribute("Borders", c.Borders.ToString()), New XAttribute("TextAlignment", c.TextAlignment.ToString()),
                New XAttribute("Visible", c.Visible))
            For Each b In c.DataBindings
                e.Add(New XElement("Binding", New XAttribute("Property", b.PropertyName), New XAttribute("Field", If(b.DataMember, "")), New XAttribute("Format", If(b.FormatString, ""))))
            Next
            If TypeOf c Is GroupHeaderBand Then
                For Each g In CType(c, GroupHeaderBand).GroupFields
                    e.Add(New XElement("GroupField", New XAttribute("Field", g.FieldName), New XAttribute("SortOrder", g.SortOrder.ToString())))
                Next
            End If
            For Each child In c.Controls : e.Add(ControlElement(child)) : Next
            Return e
        End Function

        Sub ToReport(root As XElement, r As XtraReport)
            r.Bands.Clear()
            r.Name = CStr(root.Attribute("Name"))
            r.DataMember = CStr(root.Attribute("DataMember"))
            r.FilterString = CStr(root.Attribute("FilterString"))
            r.Landscape = CBool(root.Attribute("Landscape"))
            r.PaperKind = CType([Enum].Parse(GetType(PaperKind), CStr(root.Attribute("PaperKind"))), PaperKind)
            Dim m = CStr(root.Attribute("Margins")).Split(","c).Select(Function(s) CInt(s)).ToArray()
            r.Margins = New Margins(m(0), m(1), m(2), m(3))
            For Each e In root.Elements("Control")
                r.Bands.Add(CType(ControlFrom(e), Band))
            Next
        End Sub

        Private Function ControlFrom(e As XElement) As XRControl
            Dim t = GetType(XRControl).Assembly.GetType("DevExpress.XtraReports.UI." & CStr(e.Attribute("Type")))
            Dim c = CType(Activator.CreateInstance(t), XRControl)
            c.Name = CStr(e.Attribute("Name"))
            c.Text = CStr(e.Attribute("Text"))
            Dim b = CStr(e.Attribute("Bounds")).Split(","c).Select(Function(s) CSng(s)).ToArray()
            c.LocationF = New PointF(b(0), b(1))
            c.SizeF = New SizeF(b(2), b(3))
            c.Borders = CType([Enum].Parse(GetType(BorderSide), CStr(e.Attribute("Borders"))), BorderSide)
            c.TextAlignment = CType([Enum].Parse(GetType(TextAlignment), CStr(e.Attribute("TextAlignment"))), TextAlignment)
            c.Visible = CBool(e.Attribute("Visible"))
            For Each be In e.Elements("Binding")
                c.DataBindings.Add(CStr(be.Attribute("Property")), Nothing, CStr(be.Attribute("Field")), CStr(be.Attribute("Format")))
            Next
            For Each g In e.Elements("GroupField")
                CType(c, GroupHeaderBand).GroupFields.Add(New GroupField(CStr(g.Attribute("Field")), CType([Enum].Parse(GetType(XRColumnSortOrder), CStr(g.Attribute("SortOrder"))), XRColumnSortOrder)))
            Next
            For Each child In e.Elements("Control") : c.Controls.Add(ControlFrom(child)) : Next
            Return c
        End Function
    End Module

End Namespace

Namespace DevExpress.XtraReports.UserDesigner

    ''' <summary>The report designer's controller. The designer is not rebuilt: opening a report
    ''' keeps it, to be read back, and shows nothing.</summary>
    Public Class XRDesignMdiController
        Inherits Component
        ''' <summary>The panel of the report last opened or created; Nothing before either.</summary>
        Public ReadOnly Property ActiveDesignPanel As XRDesignPanel

        ''' <summary>Opens the layout file in a panel that keeps its file name.</summary>
        Public Sub OpenReport(fileName As String)
            Dim report As New UI.XtraReport
            report.LoadLayout(fileName)
            _ActiveDesignPanel = New XRDesignPanel With {.Report = report, .FileName = fileName}
        End Sub

        ''' <summary>A blank report in a panel with no file yet.</summary>
        Public Sub CreateNewReport()
            _ActiveDesignPanel = New XRDesignPanel With {.Report = New UI.XtraReport, .FileName = ""}
        End Sub
    End Class

    ''' <summary>One report in the designer and the file it was opened from or saved to.</summary>
    Public Class XRDesignPanel
        Public Property Report As UI.XtraReport
        Public Property FileName As String
    End Class

End Namespace
