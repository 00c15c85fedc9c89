' Stand-in for DevExpress.XtraPrinting (border, alignment and page-splitting settings, and the
' document viewer). Printing here is plain: a document is printed or previewed as its text, in
' lines, through System.Drawing.Printing; the viewer shows that text, read-only. The rows of a data
' source, as the report and the pivot grid read them, are read here too.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Text
Imports System.Windows.Forms

Namespace DevExpress.XtraPrinting

    <Flags>
    Public Enum BorderSide
        None = 0
        Left = 1
        Top = 2
        Right = 4
        Bottom = 8
        All = 15
    End Enum

    Public Enum TextAlignment
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        MiddleCenter
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
        TopJustify
        MiddleJustify
        BottomJustify
    End Enum

    Public Enum HorizontalContentSplitting
        Exact
        Smart
    End Enum

    ''' <summary>A document that has a plain text form: a report, a rich-edit document.</summary>
    Friend Interface IPlainDocument
        Function ToText() As String
    End Interface

    ''' <summary>Reads the rows and fields of a data source (a table, view, data set, binding source
    ''' or list of objects), and writes rows as CSV.</summary>
    Friend Module DataRows
        Private Function Resolve(source As Object, member As String) As Object
            If TypeOf source Is DataSet Then
                Dim ds = CType(source, DataSet)
                If Not String.IsNullOrEmpty(member) AndAlso ds.Tables.Contains(member) Then Return ds.Tables(member)
                Return If(ds.Tables.Count > 0, ds.Tables(0), Nothing)
            End If
            If TypeOf source Is BindingSource Then Return CType(source, BindingSource).List
            Return source
        End Function

        Private Function Getter(o As Object) As Func(Of String, Object)
            If TypeOf o Is DataRowView Then
                Dim r = CType(o, DataRowView)
                Return Function(f) If(r.Row.Table.Columns.Contains(f), r(f), Nothing)
            End If
            If TypeOf o Is DataRow Then
                Dim r = CType(o, DataRow)
                Return Function(f) If(r.Table.Columns.Contains(f), r(f), Nothing)
            End If
            Return Function(f)
                       Dim p = TypeDescriptor.GetProperties(o).Find(f, True)
                       Return If(p Is Nothing, Nothing, p.GetValue(o))
                   End Function
        End Function

        ''' <summary>One value getter a row; a table's rows are filtered by the filter string.</summary>
        Public Function Rows(source As Object, member As String, filter As String) As IList(Of Func(Of String, Object))
            Dim src = Resolve(source, member)
            If TypeOf src Is DataTable Then
                Dim view As New DataView(CType(src, DataTable))
                If Not String.IsNullOrEmpty(filter) Then view.RowFilter = filter
                src = view
            End If
            If src Is Nothing Then Return New List(Of Func(Of String, Object))
            If TypeOf src Is IEnumerable AndAlso Not TypeOf src Is String Then
                Return CType(src, IEnumerable).Cast(Of Object)().Select(AddressOf Getter).ToList()
            End If
            Return New List(Of Func(Of String, Object)) From {Getter(src)}
        End Function

        ''' <summary>The source's fields and their types, in order.</summary>
        Public Function Fields(source As Object, member As String) As IList(Of KeyValuePair(Of String, Type))
            Dim src = Resolve(source, member)
            If TypeOf src Is DataView Then src = CType(src, DataView).Table
            Dim list As New List(Of KeyValuePair(Of String, Type))
            If TypeOf src Is DataTable Then
                For Each c As DataColumn In CType(src, DataTable).Columns : list.Add(New KeyValuePair(Of String, Type)(c.ColumnName, c.DataType)) : Next
                Return list
            End If
            Dim props As PropertyDescriptorCollection = Nothing
            If TypeOf src Is ITypedList Then
                props = CType(src, ITypedList).GetItemProperties(Nothing)
            ElseIf TypeOf src Is IEnumerable AndAlso Not TypeOf src Is String Then
                Dim first = CType(src, IEnumerable).Cast(Of Object)().FirstOrDefault()
                If first IsNot Nothing Then props = TypeDescriptor.GetProperties(first)
            ElseIf src IsNot Nothing Then
                props = TypeDescriptor.GetProperties(src)
            End If
            If props IsNot Nothing Then
                For Each p As PropertyDescriptor In props : list.Add(New KeyValuePair(Of String, Type)(p.Name, p.PropertyType)) : Next
            End If
            Return list
        End Function

        Public Function Csv(header As IEnumerable(Of String), lines As IEnumerable(Of IEnumerable(Of String))) As String
            Dim sb As New StringBuilder
            sb.AppendLine(String.Join(",", header.Select(AddressOf CsvField)))
            For Each l In lines : sb.AppendLine(String.Join(",", l.Select(AddressOf CsvField))) : Next
            Return sb.ToString()
        End Function

        Private Function CsvField(s As String) As String
            If s Is Nothing Then Return ""
            If s.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return s
            Return """" & s.Replace("""", """""") & """"
        End Function
    End Module

    ''' <summary>Prints or previews text, a page at a time, in the control font.</summary>
    Friend Module TextPrinting
        Private Function CreateDocument(text As String, title As String, landscape As Boolean) As PrintDocument
            Dim doc As New PrintDocument
            doc.DocumentName = If(title, "")
            doc.DefaultPageSettings.Landscape = landscape
            Dim lines = text.Replace(vbCrLf, vbLf).Split(ControlChars.Lf)
            Dim nextLine = 0
            AddHandler doc.BeginPrint, Sub() nextLine = 0
            AddHandler doc.PrintPage,
                Sub(sender, e)
                    Dim font = Control.DefaultFont
                    Dim y As Single = e.MarginBounds.Top
                    Dim h = font.GetHeight(e.Graphics)
                    While nextLine < lines.Length AndAlso y + h <= e.MarginBounds.Bottom
                        e.Graphics.DrawString(lines(nextLine), font, Brushes.Black, e.MarginBounds.Left, y)
                        y += h
                        nextLine += 1
                    End While
                    e.HasMorePages = nextLine < lines.Length
                End Sub
            Return doc
        End Function

        Sub Print(text As String, title As String, landscape As Boolean)
            CreateDocument(text, title, landscape).Print()
        End Sub

        Sub ShowPreview(text As String, title As String, landscape As Boolean, modal As Boolean)
            Dim dlg As New PrintPreviewDialog With {.Document = CreateDocument(text, title, landscape), .Text = If(title, "")}
            If modal Then dlg.ShowDialog() Else dlg.Show()
        End Sub
    End Module

End Namespace

Namespace DevExpress.XtraPrinting.Preview

    ''' <summary>Shows its document's plain text, read-only, and prints it.</summary>
    Public Class DocumentViewer
        Inherits TextBox
        Private _source As Object

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = ScrollBars.Both
            WordWrap = False
            Font = New Font(FontFamily.GenericMonospace, 9)
        End Sub

        Public Property DocumentSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                _source = value
                RefreshText()
            End Set
        End Property

        Private Sub RefreshText()
            Dim doc = TryCast(_source, IPlainDocument)
            Text = If(doc Is Nothing, "", doc.ToText().Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
        End Sub

        ''' <summary>Reads the document's text again, after its data has changed.</summary>
        Public Overrides Sub Refresh()
            RefreshText()
            MyBase.Refresh()
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            If Visible Then RefreshText()
            MyBase.OnVisibleChanged(e)
        End Sub

        ''' <summary>Prints the text the viewer shows.</summary>
        Public Sub Print()
            RefreshText()
            TextPrinting.Print(Text, Name, False)
        End Sub
    End Class

End Namespace
