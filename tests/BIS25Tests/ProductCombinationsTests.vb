Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>Editing a product's combinations: a saved combination shows ticked whatever order its values were stored in,
''' and comes back from the form with its stock, quantities and last price.</summary>
Public Class ProductCombinationsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>The rows SQLFramework.SelectTable(Of Attribute, AttributeDetail), which the form's Load reads, gets: colour (red,
    ''' and blue added later) and size (large).</summary>
    Private Shared Function Attributes() As List(Of Object)
        Return New List(Of Object) From {New ZENTAVIO.Attribute With {.AttributeNo = 1}, New ZENTAVIO.Attribute With {.AttributeNo = 2},
            New AttributeDetail With {.AttributeNo = 1, .AttributeDetailNo = 10, .AttributeValue = "Red"},
            New AttributeDetail With {.AttributeNo = 1, .AttributeDetailNo = 30, .AttributeValue = "Blue"},
            New AttributeDetail With {.AttributeNo = 2, .AttributeDetailNo = 20, .AttributeValue = "L"}}
    End Function

    ''' <summary>SQLFramework.Fill, the combinations used by transactions: none.</summary>
    Private Shared Function NoneUsed(ByRef __result As DataTable) As Boolean
        __result = New DataTable
        __result.Columns.Add("CombinationNo", GetType(Long))
        Return False
    End Function

    ''' <summary>Query.GenerateNo(table, column), the next combination number.</summary>
    Private Shared Function NextNo(ByRef __result As Long) As Boolean
        __result = 100
        Return False
    End Function

    <Fact>
    Public Sub SavedCombinationStaysTickedAndKeepsItsStock()
        ProductEditTests.ProgramSQL()
        Dim Patches As New Harmony("BIS25Tests.ProductCombinations")
        Try
            SyncTests.Reading(Patches, Attributes())
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill"), New HarmonyMethod(GetType(ProductCombinationsTests), NameOf(NoneUsed)))
            Patches.Patch(AccessTools.Method(GetType(AlriVio.Query), "GenerateNo", {GetType(String), GetType(String)}), New HarmonyMethod(GetType(ProductCombinationsTests), NameOf(NextNo)))
            ' Red-L, saved as combination 7 with its size row stored first, holding 5 in stock last sold at 9.
            Using f As New BIS25.ProductCombinationForm With {
                .Objects = New List(Of ProductCombinationDetail) From {New ProductCombinationDetail With {.CombinationNo = 7, .AttributeNo = 2, .AttributeDetailNo = 20},
                                                                       New ProductCombinationDetail With {.CombinationNo = 7, .AttributeNo = 1, .AttributeDetailNo = 10}},
                .ProductCombination = New List(Of ProductCombination) From {New ProductCombination With {.CombinationNo = 7, .Qty = 5, .QtySO = 2, .LastSalesPrice = 9}}}
                GetType(BIS25.ProductCombinationForm).GetMethod("CategoryForm_Load", Flags).Invoke(f, {f, EventArgs.Empty})
                GetType(BIS25.ProductCombinationForm).GetMethod("Save", Flags).Invoke(f, Nothing)
                Dim Saved = Assert.Single(f.ProductCombination)
                Assert.Equal({7L, 5D, 2D, 9D}, {Saved.CombinationNo, Saved.Qty, Saved.QtySO, Saved.LastSalesPrice})
                Assert.Equal({10, 20}, f.Objects.Select(Function(D) D.AttributeDetailNo).OrderBy(Function(N) N))
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.ProductCombinations")
        End Try
    End Sub

    ''' <summary>New combinations, when the generated number and the one after it are already taken by loaded
    ''' combinations, each get a free number of their own instead of all merging into one.</summary>
    <Fact>
    Public Sub NewCombinationsGetFreeNumbersOfTheirOwn()
        ProductEditTests.ProgramSQL()
        Dim Patches As New Harmony("BIS25Tests.ProductCombinations")
        Try
            SyncTests.Reading(Patches, Attributes())
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill"), New HarmonyMethod(GetType(ProductCombinationsTests), NameOf(NoneUsed)))
            Patches.Patch(AccessTools.Method(GetType(AlriVio.Query), "GenerateNo", {GetType(String), GetType(String)}), New HarmonyMethod(GetType(ProductCombinationsTests), NameOf(NextNo)))
            ' Red is saved as combination 100 and Blue as 101; Red-L, Blue-L and L are ticked as new ones.
            Using f As New BIS25.ProductCombinationForm With {
                .Objects = New List(Of ProductCombinationDetail) From {New ProductCombinationDetail With {.CombinationNo = 100, .AttributeNo = 1, .AttributeDetailNo = 10},
                                                                       New ProductCombinationDetail With {.CombinationNo = 101, .AttributeNo = 1, .AttributeDetailNo = 30}},
                .ProductCombination = New List(Of ProductCombination) From {New ProductCombination With {.CombinationNo = 100}, New ProductCombination With {.CombinationNo = 101}}}
                GetType(BIS25.ProductCombinationForm).GetMethod("CategoryForm_Load", Flags).Invoke(f, {f, EventArgs.Empty})
                Dim Grid = CType(GetType(BIS25.ProductCombinationForm).GetProperty("DataGridView1", Flags).GetValue(f), Windows.Forms.DataGridView)
                For Each Row As Windows.Forms.DataGridViewRow In Grid.Rows
                    Row.Cells("CheckBoxColumnColumn").Value = True
                Next
                GetType(BIS25.ProductCombinationForm).GetMethod("Save", Flags).Invoke(f, Nothing)
                Assert.Equal({100L, 101L, 102L, 103L, 104L}, f.ProductCombination.Select(Function(C) C.CombinationNo).OrderBy(Function(N) N))
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.ProductCombinations")
        End Try
    End Sub

    ''' <summary>The product form's stock by combination, made from details grouped by combination number: each label
    ''' shows the values of its own combination.</summary>
    <Fact>
    Public Sub EachCombinationIsShownWithItsOwnValues()
        ProductEditTests.ProgramSQL()
        Dim Patches As New Harmony("BIS25Tests.ProductCombinations")
        Try
            ' SelectTable(Of AttributeDetail), a LINQ to SQL query: the attribute values.
            PostingTests.Rows = Attributes()
            Patches.Patch(AccessTools.Method(AccessTools.TypeByName("System.Data.Linq.SqlClient.SqlProvider"), "System.Data.Linq.Provider.IProvider.Execute"), New HarmonyMethod(GetType(PostingTests), NameOf(PostingTests.Linq)))
            Using f As New BIS25.ProductForm
                f.SetSaldoKombinasi(New List(Of ProductCombinationDetail) From {New ProductCombinationDetail With {.CombinationNo = 7, .AttributeNo = 1, .AttributeDetailNo = 10},
                                                                                New ProductCombinationDetail With {.CombinationNo = 7, .AttributeNo = 2, .AttributeDetailNo = 20},
                                                                                New ProductCombinationDetail With {.CombinationNo = 8, .AttributeNo = 1, .AttributeDetailNo = 30},
                                                                                New ProductCombinationDetail With {.CombinationNo = 8, .AttributeNo = 2, .AttributeDetailNo = 20}},
                                    New List(Of ProductCombination) From {New ProductCombination With {.CombinationNo = 7, .Qty = 5}, New ProductCombination With {.CombinationNo = 8, .Qty = 3}})
                Dim Panel = CType(GetType(BIS25.ProductForm).GetProperty("KombinasiPanel", Flags).GetValue(f), Windows.Forms.Control)
                Assert.Equal({"Red - L", "Blue - L"}, Panel.Controls.OfType(Of Windows.Forms.Label).Select(Function(L) L.Text))
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.ProductCombinations")
        End Try
    End Sub
End Class
