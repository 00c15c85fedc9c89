Imports System.Data.Linq
Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>The product import (ImportForm) as the product tabs open it, the form made as the program makes it; what it reads
''' from SQL Server is kept, and no custom column is found.</summary>
Public Class ProductImportTests
    Private Shared Asked As List(Of String)

    ''' <summary>DataContext.ExecuteMethodCall, which each SelectTable hands its query and values to: both are kept, and no row
    ''' comes back.</summary>
    Private Shared Function Query(methodInfo As MethodInfo, parameters As Object(), ByRef __result As IExecuteResult) As Boolean
        Asked.Add(CStr(parameters(0)) & " " & String.Join(",", CType(parameters(1), Object())))
        __result = New PostingTests.Result(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(methodInfo.GetGenericArguments()(0))))
        Return False
    End Function


    ''' <summary>Opens the import in Status and gives the fields of its mapping grid; Asked holds what it read.</summary>
    Private Shared Function Open(Status As BIS25.ImportForm.StatusForm) As List(Of String)
        Dim Patches As New Harmony("BIS25Tests.ProductImport")
        Asked = New List(Of String)
        Try
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(ProductImportTests), NameOf(Query)))
            Using f As New BIS25.ImportForm
                f.Status = Status
                Assert.Empty(POSSalesFormTests.Messages(f, "ImportForm_Load", Nothing, EventArgs.Empty))
                Return Part(Of DataGridView)(f, "MappingDataGridView").Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells("DefinitionColumnNameColumn").Value)).ToList
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.ProductImport")
        End Try
    End Function

    ''' <summary>The inventory product import opens: its custom columns are read as the rows whose SourceNo is the inventory
    ''' products' source (35), not as the first 35 rows of a bare condition.</summary>
    <Fact>
    Public Sub InventoryImportReadsItsCustomColumnsBySource()
        Open(BIS25.ImportForm.StatusForm.InventoryProduct)
        Assert.Contains("Select * From " & ZENTAVIO.AlriVio.DbTable.ColumnReference & "  Where " & ZENTAVIO.AlriVio.DbColumns.SourceNo & "={0} 35", Asked)
    End Sub

    ''' <summary>The non-inventory product tab's import maps the product fields, as the inventory one does, with the custom
    ''' columns of the non-inventory products' source (38).</summary>
    <Fact>
    Public Sub NonInventoryImportMapsTheProductFields()
        Assert.Equal({"Kode Produk", "Nama Produk", "Harga", "Unit", "Gudang"}, Open(BIS25.ImportForm.StatusForm.NonInventory))
        Assert.Contains("Select * From " & ZENTAVIO.AlriVio.DbTable.ColumnReference & "  Where " & ZENTAVIO.AlriVio.DbColumns.SourceNo & "={0} 38", Asked)
    End Sub
End Class
