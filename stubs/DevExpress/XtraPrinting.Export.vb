' Stand-in for the document exports of DevExpress.XtraPrinting, as the grid and the pivot grid use
' them: the rows a view shows, under its column captions, written as one table. Excel 2003 and 2007
' books are written by NPOI, PDF by PDFsharp (in the machine's DejaVu Sans, as Mono has no Windows
' fonts); HTML is a plain table, MHT that HTML in a MIME wrapper and RTF a plain table.
Imports System.IO
Imports System.Net
Imports System.Text
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace DevExpress.XtraPrinting

    Friend Module TableExport
        Private Const FontFile As String = "DejaVuSans.ttf"

        Public Sub Xls(path As String, header As IEnumerable(Of String), lines As IEnumerable(Of IEnumerable(Of String)))
            WriteBook(New HSSFWorkbook, path, header, lines)
        End Sub

        Public Sub Xlsx(path As String, header As IEnumerable(Of String), lines As IEnumerable(Of IEnumerable(Of String)))
            WriteBook(New XSSFWorkbook, path, header, lines)
        End Sub

        Private Sub WriteBook(book As IWorkbook, path As String, header As IEnumerable(Of String), lines As IEnumerable(Of IEnumerable(Of String)))
            Dim sheet = book.CreateSheet("Sheet1")
            Dim rowIndex = 0
            For Each line In {header}.Concat(lines)
                Dim row = sheet.CreateRow(rowIndex)
                Dim cellIndex = 0
                For Each cellText In line
                    row.CreateCell(cellIndex).SetCellValue(cellText)
                    cellIndex += 1
                Next
                rowIndex += 1
            Next
            Using stream = File.Create(path)
                book.Write(stream)
            End Using
            book.Close()
        End Sub

        ''' <summary>The table on A4 pages (landscape when it is wide), the header again on each page;
        ''' the font is shrunk from 9 points so that each column's widest cell fits across.</summary>
        Public Sub Pdf(path As String, header As IEnumerable(Of String), lines As IEnumerable(Of IEnumerable(Of String)))
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New MachineFontResolver
            Dim table = {header}.Concat(lines).Select(Function(l) l.ToArray()).ToList()
            Dim measure = XGraphics.CreateMeasureContext(New XSize(1000, 1000), XGraphicsUnit.Point, XPageDirection.Downwards)
            Dim font As New XFont("DejaVu Sans", 9)
            Dim widths(table(0).Length - 1) As Double
            For Each row In table
                For c = 0 To Math.Min(row.Length, widths.Length) - 1
                    widths(c) = Math.Max(widths(c), measure.MeasureString(If(row(c), ""), font).Width + 6)
                Next
            Next
            Dim doc As New PdfDocument
            Dim landscape = widths.Sum() > 595 - 72
            Dim scale = Math.Min(1, (If(landscape, 842, 595) - 72) / Math.Max(1, widths.Sum()))
            font = New XFont("DejaVu Sans", 9 * scale)
            Dim lineHeight = font.GetHeight() * 1.3
            Dim gfx As XGraphics = Nothing
            Dim y As Double
            For i = 0 To table.Count - 1
                If gfx Is Nothing OrElse y + lineHeight > gfx.PageSize.Height - 36 Then
                    Dim page = doc.AddPage()
                    If landscape Then page.Orientation = PdfSharp.PageOrientation.Landscape
                    gfx = XGraphics.FromPdfPage(page)
                    y = 36
                    If i > 0 Then PdfRow(gfx, table(0), widths, scale, font, y, lineHeight)
                End If
                PdfRow(gfx, table(i), widths, scale, font, y, lineHeight)
            Next
            doc.Save(path)
        End Sub

        Private Sub PdfRow(gfx As XGraphics, row As String(), widths As Double(), scale As Double, font As XFont, ByRef y As Double, lineHeight As Double)
            Dim x As Double = 36
            For c = 0 To Math.Min(row.Length, widths.Length) - 1
                gfx.DrawString(If(row(c), ""), font, XBrushes.Black, x + 3 * scale, y, XStringFormats.TopLeft)
                x += widths(c) * scale
            Next
            gfx.DrawLine(XPens.Gray, 36, y + lineHeight, x, y + lineHeight)
            y += lineHeight
        End Sub

        ''' <summary>Gives PDFsharp the machine's DejaVu Sans (fonts-dejavu-core, which Mono's GDI+ brings
        ''' on Debian) for every font asked for.</summary>
        Private Class MachineFontResolver
            Implements IFontResolver

            Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
                Return New FontResolverInfo(FontFile)
            End Function

            Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
                Return File.ReadAllBytes(Directory.EnumerateFiles("/usr/share/fonts", faceName, SearchOption.AllDirectories).First())
            End Function
        End Class

        Public Function HtmlTable(header As IEnumerable(Of String), lines As IEnumerable(Of IEnumerable(Of String))) As String
            Dim sb As New StringBuilder
            sb.AppendLine("<html><head><meta charset=""utf-8""></head><body><table border=""1"">")
            sb.AppendLine("<tr>" & String.Concat(header.Select(Function(s) "<th>" & WebUtility.HtmlEncode(s) & "</th>")) & "</tr>")
            For Each l In lines
                sb.AppendLine("<tr>" & String.Concat(l.Select(Function(s) "<td>" & WebUtility.HtmlEncode(s) & "</td>")) & "</tr>")
            Next
            sb.AppendLine("</table></body></html>")
            Return sb.ToString()
        End Function

        Public Sub Html(path As String, header As IEnumerable(Of String), lines As IEnumerable(Of IEnumerable(Of String)))
            File.WriteAllText(path, HtmlTable(header, lines), Encoding.UTF8)
        End Sub

        ''' <summary>The HTML table as the one part of a MIME multipart/related message, in base64.</summary>
        Public Sub Mht(path As String, header As IEnumerable(Of String), lines As IEnumerable(Of IEnumerable(Of String)))
            Const Boundary As String = "----=_NextPart_TableExport"
            Dim body = Convert.ToBase64String(Encoding.UTF8.GetBytes(HtmlTable(header, lines)), Base64FormattingOptions.InsertLineBreaks)
            File.WriteAllText(path, "MIME-Version: 1.0" & vbCrLf &
                "Content-Type: multipart/related; boundary=""" & Boundary & """; type=""text/html""" & vbCrLf & vbCrLf &
                "--" & Boundary & vbCrLf &
                "Content-Type: text/html; charset=""utf-8""" & vbCrLf &
                "Content-Transfer-Encoding: base64" & vbCrLf & vbCrLf &
                body & vbCrLf &
                "--" & Boundary & "--" & vbCrLf, Encoding.ASCII)
        End Sub

        ''' <summary>One RTF table row a line, the page's width shared among the columns.</summary>
        Public Sub Rtf(path As String, header As IEnumerable(Of String), lines As IEnumerable(Of IEnumerable(Of String)))
            Dim sb As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\fs18" & vbCrLf)
            For Each line In {header}.Concat(lines)
                Dim cells = line.ToArray()
                sb.Append("\trowd\trgaph60")
                For c = 1 To cells.Length
                    sb.Append("\cellx" & (c * 9000 \ cells.Length))
                Next
                sb.Append("\pard\intbl ")
                For Each cellText In cells
                    sb.Append(RtfText(cellText) & "\cell ")
                Next
                sb.AppendLine("\row")
            Next
            sb.Append("}")
            File.WriteAllText(path, sb.ToString(), Encoding.ASCII)
        End Sub

        Private Function RtfText(cellText As String) As String
            Dim sb As New StringBuilder
            For Each ch In If(cellText, "")
                Dim code = AscW(ch)
                If ch = "\"c OrElse ch = "{"c OrElse ch = "}"c Then
                    sb.Append("\" & ch)
                ElseIf ch = ControlChars.Lf Then
                    sb.Append("\line ")
                ElseIf code > 126 Then
                    sb.Append("\u" & If(code > 32767, code - 65536, code) & "\'3f")
                ElseIf code >= 32 Then
                    sb.Append(ch)
                End If
            Next
            Return sb.ToString()
        End Function
    End Module

End Namespace
