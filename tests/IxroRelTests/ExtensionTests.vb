Imports System.IO
Imports IxroRel.Extension
Imports Xunit

Public Class ExtensionTests

    Public Class Address
        Public Property City As String
    End Class

    Public Class Person
        Public Property ID As Integer
        Public Property Name As String
        Public Property Home As Address
    End Class

    <Fact>
    Public Sub FolderTreeSerializesAndReadsBack()
        Dim root = Path.Combine(Path.GetTempPath(), "ixro-tree-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(root, "sub", "deeper"))
        File.WriteAllText(Path.Combine(root, "a.txt"), "a")
        File.WriteAllText(Path.Combine(root, "sub", "b.txt"), "b")

        Dim tree As New DirInfo(root, 0)
        Assert.Equal(Path.GetFileName(root), tree.Name)
        Assert.Equal("System.IO.DirectoryInfo_" & root, tree.UniqueID)
        Assert.Equal({"Attributes", "CreationTime"}, tree.Properties.Keys.ToArray())
        Dim files = tree.SubNodes("GetFiles")
        Assert.Equal({"a.txt"}, files.Values.Select(Function(f) CStr(f.Properties("Name"))).ToArray())
        Dim subDir = tree.SubNodes("Directories").Values.Single()
        Assert.Equal(1, subDir.Level)
        Assert.Equal("b.txt", subDir.SubNodes("GetFiles").Values.Single().Name)

        ' The serializer keeps one path per collection: the root, a.txt, sub, b.txt and deeper.
        Dim xml = New HierarchySerializer(Of DirectoryInfo)(tree).Serialize()
        Dim back = HierarchySerializer(Of DirectoryInfo).DeserializeObject(xml)
        Dim nodes = back.Nodes.Cast(Of ST_Node_Serializer)().ToArray()
        Assert.Equal(5, nodes.Length)
        Assert.Equal(GetType(DirInfo).FullName, nodes(0).NodeType)
        Assert.Equal("Attributes;CreationTime;", nodes(0).Properties)
        Assert.Equal("GetFiles;Directories;", nodes(0).ObjectsProps)
        Assert.Equal("Name;CreationTime;", nodes(1).Properties)

        Dim one = ST_Node_Serializer.DeserializeObject(nodes(1).Serialize())
        Assert.Equal(nodes(1).NodeType, one.NodeType)
        Assert.Throws(Of InvalidOperationException)(Function() HierarchySerializer(Of DirectoryInfo).DeserializeObject(nodes(1).Serialize()))
    End Sub

    <Fact>
    Public Sub NodesReadPropertyPaths()
        Dim ann As New Person With {.ID = 42, .Name = "Ann", .Home = New Address With {.City = "Bandung"}}
        Dim node As New ST_Node(Of Person)(ann)
        Assert.Equal("Ann(" & GetType(Person).FullName & "_42)", node.ToString())
        Assert.Equal("Bandung", node.PropertyValue("Home.City"))
        Assert.Equal(7, node.PropertyValue("Home.City.Length"))
        node.AddProperty("Home.City")
        Assert.Throws(Of ArgumentException)(Sub() node.AddProperty("Home.City"))
        Assert.Throws(Of NotImplementedException)(Function() node.PropertyValue("Age"))
        Assert.True(node.ExistSubNodesOrProperties)
    End Sub

    <Fact>
    Public Sub FileNodeIsNamedAndKeyedByItsFile()
        Dim filePath = Path.GetTempFileName()
        Dim node As New FInfo(New FileInfo(filePath))
        Assert.Equal(Path.GetFileName(filePath), node.Name)
        Assert.Equal("System.IO.FileInfo_" & filePath, node.UniqueID)
        File.Delete(filePath)
    End Sub

    <Fact>
    Public Sub HashesKeyNodesByUniqueId()
        Dim nodes = {New ST_Node(Of Person)(New Person With {.ID = 1, .Name = "Ann"}),
                     New ST_Node(Of Person)(New Person With {.ID = 2, .Name = "Budi"})}
        Dim hash As New ST_Hash(Of ST_Node(Of Person), Person)(nodes)
        Assert.Same(nodes(1), hash(GetType(Person).FullName & "_2"))
        Assert.Throws(Of ArgumentException)(Function() New ST_Hash(Of ST_Node(Of Person), Person)({nodes(0), nodes(0)}))

        ' The Hashtable a collection widens to is a copy.
        Dim props As New HashTableAddRecursiveProperties()
        props.Add("k", "v")
        Dim copy As Hashtable = props
        props.Remove("k")
        Assert.Equal("v", copy("k"))
    End Sub
End Class

Public Class ExportTests

    Public Class Row
        Public Property Name As String
        Public Property Qty As Integer
    End Class

    <Fact>
    Public Sub ExportsACollectionThroughItsTemplates()
        CollectionRenderProperties.PathFiles = AppDomain.CurrentDomain.BaseDirectory
        Dim rows As New List(Of Row) From {New Row With {.Name = "Bolt", .Qty = 7}, Nothing, New Row With {.Name = "Nut & <Bolt>", .Qty = 3}}
        Dim csv = Path.Combine(Path.GetTempPath(), "ixro-" & Guid.NewGuid().ToString("N") & ".csv")
        CollectionRenderProperties.ExportTo(Of Row)(rows, ExportToFormat.CSV, csv)
        Assert.Equal("Name,Qty|Bolt,7|Nut & <Bolt>,3", File.ReadAllText(csv).Trim().Replace(vbCrLf, "|").Replace(vbLf, "|"))

        Dim xlsx = Path.ChangeExtension(csv, ".xlsx")
        CollectionRenderProperties.ExportTo(Of Row)(rows, ExportToFormat.Excel2007, xlsx)
        Using book = DocumentFormat.OpenXml.Packaging.SpreadsheetDocument.Open(xlsx, False)
            Dim sheet = book.WorkbookPart.WorksheetParts.Single().Worksheet
            Assert.Equal({"Name", "Qty", "Bolt", "7", "Nut & <Bolt>", "3"}, sheet.Descendants(Of DocumentFormat.OpenXml.Spreadsheet.Text)().Select(Function(t) t.Text).ToArray())
        End Using

        ' A format with no template fails before any file is written.
        Dim html = Path.ChangeExtension(csv, ".html")
        Assert.Throws(Of ArgumentException)(Sub() CollectionRenderProperties.ExportTo(Of Row)(rows, ExportToFormat.HTML, html))
        Assert.False(File.Exists(html))
    End Sub
End Class
