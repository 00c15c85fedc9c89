Imports System.IO
Imports Microsoft.SqlServer.TransactSql.ScriptDom
Imports Xunit

''' <summary>A product's pictures: the photo rows the product saves write, one a picture, each fit the ProductPhotos key
''' of the table script.</summary>
Public Class ProductPhotosTests

    <Fact>
    Public Sub EachPictureOfAProductIsARowOfItsOwnUnderTheProductPhotosKey()
        Dim Problems As New List(Of String)
        Dim Script = QueryNames.Parse(File.ReadAllText(Path.Combine(Mappings.Root, "002_BIS25", "src", "My", "Resources", "CreateTableScript.sql")), Problems, "CreateTableScript")
        Assert.Empty(Problems)
        Dim Collector As New ScriptsTests.Collector
        Script.Accept(Collector)
        Dim Photos = Collector.Fragments.OfType(Of CreateTableStatement).Single(Function(T) T.SchemaObjectName.BaseIdentifier.Value = "ProductPhotos")
        Dim Key = Photos.Definition.TableConstraints.OfType(Of UniqueConstraintDefinition).Single(Function(C) C.IsPrimaryKey).
            Columns.Select(Function(C) C.Column.MultiPartIdentifier.Identifiers.Last.Value).ToList
        ' ProductForm and ProductDetailForm write one row a picture, under the product's number.
        Dim Rows = {New ZENTAVIO.ProductPhoto With {.ProductNo = "P1", .FileName = "front.jpg"}, New ZENTAVIO.ProductPhoto With {.ProductNo = "P1", .FileName = "back.jpg"}}
        Dim Keys = Rows.Select(Function(R) String.Join("|", Key.Select(Function(C) CStr(GetType(ZENTAVIO.ProductPhoto).GetProperty(C).GetValue(R))))).Distinct
        Assert.Equal(Rows.Length, Keys.Count)
    End Sub
End Class
