Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>
''' The annual tax return's correction and fixed-asset lists, built from the accounts and assets.
''' </summary>
Public Class SPTTahunanTests
    Private ReadOnly SQL As New Query()

    <Fact>
    Public Sub CorrectionAndAssetListsCarryEachNumberWithItsName()
        Dim Koreksi = SQL.CreateKoreksiFiskal(New List(Of ZENTAVIO.Account) From {
            New ZENTAVIO.Account With {.AccountNo = "A1", .AccountName = "Kas"},
            New ZENTAVIO.Account With {.AccountNo = "A2", .AccountName = "Bank"}})
        Assert.Equal({"A1:Kas", "A2:Bank"}, Koreksi.Select(Function(k) k.AccountNo & ":" & k.AccountName).ToArray)

        Dim Aktiva = SQL.CreateAktivaTetap(New List(Of ZENTAVIO.FixedAsset) From {
            New ZENTAVIO.FixedAsset With {.FixedAssetNo = "F1", .FixedAssetName = "Gedung", .Total = 500}})
        Assert.Equal("F1:Gedung:0", Aktiva(0).FixedAssetNo & ":" & Aktiva(0).FixedAssetName & ":" & Aktiva(0).Total)
    End Sub
End Class
