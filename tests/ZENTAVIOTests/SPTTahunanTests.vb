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

    <Fact>
    Public Sub AccountListsKeepRootsWithoutATypeAndTheTypesAccountsWithOne()
        Dim Accounts As New List(Of ZENTAVIO.Account) From {
            New ZENTAVIO.Account With {.AccountNo = "R", .AccountID = "1", .AccountTypeNo = 1},
            New ZENTAVIO.Account With {.AccountNo = "C", .AccountID = "11", .AccountTypeNo = 3, .ParentAccountNo = "R"},
            New ZENTAVIO.Account With {.AccountNo = "D", .AccountID = "12", .AccountTypeNo = 4, .ParentAccountNo = "R"}}
        Assert.Equal({"R"}, SQL.CreateAccountSPTTahunan1771ii(Accounts, 0, Nothing).Select(Function(a) a.AccountNo).ToArray)
        Assert.Equal({"C"}, SQL.CreateAccountSPTTahunan1771ii(Accounts, 3, Nothing).Select(Function(a) a.AccountNo).ToArray)
        Dim OfType = SQL.CreateAccountSPTTahunan1771i(Accounts, 4, Nothing)
        Assert.Equal("D:12:12", OfType(0).AccountNo & ":" & OfType(0).AccountID & ":" & OfType(0).RootID)
        Assert.Equal(3, SQL.CreateAccountSPTTahunan1771i(Accounts, 0, Nothing).Count)
    End Sub
End Class
