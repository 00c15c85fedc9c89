' Exports a collection of objects or a DataTable to a file. It renders a StringTemplate picked by
' export format, then wraps the text in a Word or Excel package or writes it as it is. Every
' ExportTo overload reduces its input to a list of ExportProps (column name, display name,
' optional format). That list drives a node tree: a header node whose Properties map names to
' display names, holding under sub-node "A" one child node per item or row with formatted string
' values. The template receives the tree as ItemToDisplay and the current time as DateCreated. For
' objects, reflected getters are cached per type name in shared module fields, so
' InitializeProperties must run before either cache is read.
Imports Antlr
Imports Antlr.StringTemplate
Imports System.Data

Namespace Extension
Public Module CollectionRenderProperties
    ''' <summary>
    ''' Getter methods per type FullName, then per property name. They are shared by all calls and
    ''' filled only by InitializeProperties.
    ''' </summary>
    Private methods As Dictionary(Of String, Dictionary(Of String, System.Reflection.MethodInfo))
    ''' <summary>
    ''' Property names per type FullName, in the order GetProperties returned them.
    ''' PropsFromObject(Type) builds its default columns from this list.
    ''' </summary>
    Private nameprops As Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Fills both caches once per type name; a second call for the same type returns at once. Only
    ''' public instance properties with a getter and no index parameters are kept, so an indexer
    ''' such as Item(i) is skipped.
    ''' </summary>
    Private Sub InitializeProperties(ByVal t As System.Type)
        If methods Is Nothing Then
            methods = New Dictionary(Of String, Dictionary(Of String, System.Reflection.MethodInfo))()
            nameprops = New Dictionary(Of String, List(Of String))()
        End If
        If methods.ContainsKey(t.FullName) Then
            Return
        Else
            Dim d = New Dictionary(Of String, System.Reflection.MethodInfo)()
            Dim prop = New List(Of String)
            For Each p As System.Reflection.PropertyInfo In t.GetProperties(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                If p.GetGetMethod Is Nothing Then
                    Continue For
                End If
                If p.GetGetMethod.GetParameters.Length > 0 Then
                    Continue For
                End If
                prop.Add(p.Name)
                d.Add(p.Name, p.GetGetMethod)
            Next
            methods.Add(t.FullName, d)
            nameprops.Add(t.FullName, prop)
        End If
    End Sub
    ''' <summary>
    ''' Picks the getters from the declared T, not from each item's runtime type. The columns are
    ''' therefore those of T, even when the items are derived types.
    ''' </summary>
    Public Sub ExportTo(Of T As Class)(ByVal col As IEnumerable(Of T), ByVal exp As ExportToFormat, ByVal FileName As String)
        ExportTo(DirectCast(col, IEnumerable), GetType(T), exp, FileName)
    End Sub
    ''' <summary>
    ''' Turns every cached property of the type into a column whose display name is its property
    ''' name, with no format. Throws KeyNotFoundException if InitializeProperties has not run for
    ''' the type.
    ''' </summary>
    Private Function PropsFromObject(ByVal type As Type) As List(Of ExportProps)
        Dim props As New List(Of ExportProps)()
        For Each name In nameprops(type.FullName)
            Dim e = New ExportProps()
            e.NameProp = name
            e.DisplayNameProp = name
            props.Add(e)
        Next
        Return props
    End Function
    Public Sub ExportTo(ByVal col As IEnumerable, ByVal type As Type, ByVal exp As ExportToFormat, ByVal FileName As String)
        ' Must come before PropsFromObject, which reads nameprops.
        InitializeProperties(type)
        ExportTo(col, type, PropsFromObject(type), exp, FileName)
    End Sub
    ''' <summary>
    ''' Builds a one-sheet .xlsx. The rendered template text is taken as the complete worksheet XML,
    ''' and the workbook XML is written by hand to point at it.
    ''' </summary>
    Private Sub CreateExcel2007(ByVal Sheet1Text As String, ByVal DestinationFile As String)
        Using Spreadsheet As DocumentFormat.OpenXml.Packaging.SpreadsheetDocument = DocumentFormat.OpenXml.Packaging.SpreadsheetDocument.Create(DestinationFile, DocumentFormat.OpenXml.SpreadsheetDocumentType.Workbook)
            Dim workbookpart As DocumentFormat.OpenXml.Packaging.WorkbookPart = Spreadsheet.AddWorkbookPart()
            Dim worksheetpart As DocumentFormat.OpenXml.Packaging.WorksheetPart = workbookpart.AddNewPart(Of DocumentFormat.OpenXml.Packaging.WorksheetPart)()
            ' The worksheet part has to exist before GetIdOfPart can return the relationship id
            ' that the sheet element refers to.
            WriteToPart(worksheetpart, Sheet1Text)
            WriteToPart(workbookpart, String.Format("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""{1}"" sheetId=""1"" r:id=""{0}"" /></sheets></workbook>", workbookpart.GetIdOfPart(worksheetpart), "Sheet1"))
            Spreadsheet.Close()
        End Using
    End Sub
    Private Function Node(ByVal col As IEnumerable, ByVal type As Type, ByVal properties As List(Of ExportProps)) As INode
        ' Passing Nothing for both names skips the reflective Name and ID lookups in ST_Node, so
        ' Name and UniqueID are set by hand below.
        Dim n As INode = New ST_Node(Of Fake)(New Fake, Nothing, Nothing)
        n.Name = "Collection"
        n.UniqueID = n.Name
        Dim p As ExportProps
        InitializeProperties(type)
        ' Getters are looked up by column name. A column whose NameProp is not a readable property
        ' of type throws KeyNotFoundException when the first non-null item is processed.
        Dim dic = methods(type.FullName)
        Dim c As HashTableAddRecursiveObjects = New HashTableAddRecursiveObjects()
        For Each p In properties
            ' The header node maps each column name to its display name, which templates can use
            ' as column titles.
            n.Properties.Add(p.NameProp, p.DisplayNameProp)
        Next
        Dim i As Integer = 0
        For Each o In col
            ' Null items are dropped and do not use up a key number.
            If o Is Nothing Then
                Continue For
            End If
            Dim itemNode = GenReflectNode.CreateExporter(o, Nothing, Nothing)
            For Each p In properties
                ' The getter is invoked on the item, so each item must be of type or derived from
                ' it.
                Dim k = dic(p.NameProp).Invoke(o, Nothing)
                If k IsNot Nothing Then
                    Dim value As String = Nothing
                    If p.Format IsNot Nothing Then
                        ' The column format becomes a composite format item. For example, Format
                        ' "N2" with the value 3.5 gives "{0:N2}", which renders as 3.50 in the
                        ' current culture.
                        value = String.Format("{0:" & p.Format & "}", k)
                    Else
                        value = k.ToString()
                    End If
                    itemNode.Properties.Add(p.NameProp, value)
                Else
                    ' Null values are stored as empty strings, so every item node holds every
                    ' column.
                    itemNode.Properties.Add(p.NameProp, "")
                End If
            Next
            ' Keys run K1, K2 and so on. For the first item, Increment sets i to 1 and returns 1;
            ' i - 1 is then 0, so Max gives 1.
            c.Add("K" & Math.Max(Threading.Interlocked.Increment(i), i - 1), itemNode)

        Next
        ' Templates reach the items through sub-node "A" of the returned node.
        n.SubNodes.Add("A", c)
        Return n
    End Function

    ''' <summary>
    ''' Base folder for the templates. When it is empty, the relative path templates\Collection is
    ''' used as is.
    ''' </summary>
    Public Property PathFiles As String

    ''' <summary>
    ''' Builds a fresh template group on every read. Strings and dates are rendered through the
    ''' Advanced renderers, so templates can pass a format name.
    ''' </summary>
    Private ReadOnly Property stgCollection As StringTemplateGroup
        Get
            Dim path = "templates\Collection"
            If Not String.IsNullOrEmpty(PathFiles) Then
                path = IO.Path.Combine(PathFiles, path)
            End If
            Dim stg = New StringTemplateGroup("Collection", path)
            stg.RegisterAttributeRenderer(GetType(String), New AdvancedStringRenderer())
            stg.RegisterAttributeRenderer(GetType(Date), New AdvancedDateTimeRenderer())
            Return stg
        End Get
    End Property
    Private Sub CreateFilePDF(ByVal ItextSharpXML As String, ByVal FileName As String)
    End Sub
    ''' <summary>
    ''' Writes the text as UTF-8 bytes at the start of the part's stream; GetBytes adds no
    ''' byte-order mark.
    ''' </summary>
    Private Sub WriteToPart(oxp As DocumentFormat.OpenXml.Packaging.OpenXmlPart, Text As String)
        Using stream = oxp.GetStream()
            Dim data As Byte() = (New System.Text.UTF8Encoding()).GetBytes(Text)
            stream.Write(data, 0, data.Length)
        End Using
    End Sub

    ''' <summary>
    ''' Builds a .docx whose main document part is the rendered template text, so the template must
    ''' produce complete WordprocessingML.
    ''' </summary>
    Private Sub CreateWord2007(ByVal Text As String, ByVal FileName As String)
        Using package As DocumentFormat.OpenXml.Packaging.WordprocessingDocument = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Create(FileName, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            Dim maindocumentpart As DocumentFormat.OpenXml.Packaging.MainDocumentPart = package.AddMainDocumentPart()
            WriteToPart(maindocumentpart, Text)
            package.Close()
        End Using
    End Sub
    ''' <summary>
    ''' Renders the text first, then picks the container. Formats with no Open XML package are
    ''' written as plain text files, overwriting any existing file.
    ''' </summary>
    Public Sub ExportTo(ByVal col As IEnumerable, ByVal type As Type, ByVal properties As List(Of ExportProps), ByVal exp As ExportToFormat, ByVal FileName As String)
        InitializeProperties(type)
        Dim text = Template2String(col, type, properties, exp)
        Select Case exp
            Case ExportToFormat.PDFtextSharpXML
                CreateFilePDF(text, FileName)
                Return
            Case ExportToFormat.Word2007
                CreateWord2007(text, FileName)
                Return
            Case ExportToFormat.Excel2007
                CreateExcel2007(text, FileName)
                Return
            Case Else
                IO.File.WriteAllText(FileName, text)
        End Select
    End Sub
#Region "DataTable"
    ''' <summary>
    ''' Columns default to all DataTable columns in column order, shown under their column names.
    ''' </summary>
    Public Sub ExportTo(ByVal dt As DataTable, ByVal exp As ExportToFormat, ByVal FileName As String)
        ExportTo(dt, PropsFromObject(dt), exp, FileName)
    End Sub
    ''' <summary>
    ''' Crea las propiedades de las columnas
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PropsFromObject(ByVal dt As DataTable) As List(Of ExportProps)
        Dim props As New List(Of ExportProps)()
        For Each column As DataColumn In dt.Columns

            Dim e = New ExportProps() With {.NameProp = column.ColumnName, .DisplayNameProp = column.ColumnName}
            props.Add(e)
        Next
        Return props
    End Function
    ''' <summary>
    ''' Same dispatch as the collection overload, but the text comes from the DataTable rendering
    ''' path.
    ''' </summary>
    Public Sub ExportTo(ByVal dt As DataTable, ByVal properties As List(Of ExportProps), ByVal exp As ExportToFormat, ByVal FileName As String)
        Dim text = DataTable2String(dt, properties, exp)
        Select Case exp
            Case ExportToFormat.PDFtextSharpXML
                CreateFilePDF(text, FileName)
                Return
            Case ExportToFormat.Word2007
                CreateWord2007(text, FileName)
                Return
            Case ExportToFormat.Excel2007
                CreateExcel2007(text, FileName)
                Return
            Case Else
                IO.File.WriteAllText(FileName, text)
        End Select
    End Sub
    ''' <summary>
    ''' The template name is the enum name of the export format, with PDFtextSharpXML mapped to the
    ''' itextSharpXML template. For example, Word2007 uses the template named Word2007.
    ''' </summary>
    Private Function Template2String(ByVal col As IEnumerable, ByVal type As Type, ByVal properties As List(Of ExportProps), ByVal exp As ExportToFormat) As String
        Dim filetype As String = Nothing
        Select Case exp
            Case ExportToFormat.PDFtextSharpXML
                filetype = ExportToFormat.itextSharpXML.ToString()
            Case Else
                filetype = exp.ToString()
        End Select
        Dim ic = stgCollection.GetInstanceOf(filetype)
        ' DateCreated is set when rendering starts, not when the file is written.
        ic.SetAttribute("DateCreated", Date.Now)
        Dim n As INode = Node(col, type, properties)
        ic.SetAttribute("ItemToDisplay", n)
        Return ic.ToString()
    End Function
    ''' <summary>
    ''' Mirrors Template2String, but builds the node tree from table rows instead of objects.
    ''' </summary>
    Private Function DataTable2String(ByVal dt As DataTable, ByVal properties As List(Of ExportProps), ByVal exp As ExportToFormat) As String
        Dim filetype As String = Nothing
        Select Case exp
            Case ExportToFormat.PDFtextSharpXML
                filetype = ExportToFormat.itextSharpXML.ToString()
            Case Else
                filetype = exp.ToString()
        End Select
        Dim ic = stgCollection.GetInstanceOf(filetype)
        ic.SetAttribute("DateCreated", Date.Now)
        Dim n As INode = NodeFromDataTable(dt, properties)
        ic.SetAttribute("ItemToDisplay", n)
        Return ic.ToString()
    End Function
    Private Function NodeFromDataTable(ByVal dt As DataTable, ByVal properties As List(Of ExportProps)) As INode
        Dim n As INode = New ST_Node(Of Fake)(New Fake, Nothing, Nothing)
        n.Name = "DataTable"
        n.UniqueID = n.Name
        Dim p As ExportProps
        Dim c As HashTableAddRecursiveObjects = New HashTableAddRecursiveObjects()
        For Each p In properties
            n.Properties.Add(p.NameProp, p.DisplayNameProp)
        Next
        Dim i As Integer = 0
        For Each row As DataRow In dt.Rows
            ' Wraps the DataRow with no Name or ID lookup. Its values come from the columns below,
            ' not from reflection.
            Dim itemNode As INode = New ST_Node(Of DataRow)(row, Nothing, Nothing)
            For Each p In properties
                ' Reading by column name throws ArgumentException when NameProp is not a column of
                ' the table.
                Dim k As Object = row(p.NameProp)
                ' DBNull counts as missing and renders as an empty string, the same as Nothing.
                If k IsNot Nothing AndAlso k IsNot DBNull.Value Then
                    Dim value As String = Nothing
                    If p.Format IsNot Nothing Then
                        value = String.Format("{0:" & p.Format & "}", k)
                    Else
                        value = k.ToString()
                    End If
                    itemNode.Properties.Add(p.NameProp, value)
                Else
                    itemNode.Properties.Add(p.NameProp, "")
                End If
            Next
            ' Row keys start at K0, whereas the collection path starts at K1.
            c.Add("K" & i, itemNode)
            i += 1
        Next
        n.SubNodes.Add("A", c)
        Return n
    End Function

#End Region

End Module
End Namespace
