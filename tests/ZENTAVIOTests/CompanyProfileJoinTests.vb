Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>
''' How the report queries get the company profile's columns (Query.CrossJoinCompanyProfile on a
''' query text), as the tax and stock reports call it.
''' </summary>
Public Class CompanyProfileJoinTests
    Private ReadOnly SQL As New Query()
    Private ReadOnly Profile As String = DbTable.CompanyProfile

    <Fact>
    Public Sub TaxReportQueryIsWrappedWholeAndCrossJoined()
        Dim Union = "select a from T union select b from U"
        Dim Result = SQL.CrossJoinCompanyProfile(Union, "", Nothing, "", Query.EnumSelectInheritType.PajakMasukanView)
        Assert.Equal(" Select * From ( " & Union & " ) as d " & " Cross Join " & Profile, Result)
    End Sub

    <Fact>
    Public Sub ProfileColumnsGoBeforeTheMarkAndTheJoinAfterTheSource()
        Dim Result = SQL.CrossJoinCompanyProfile("Select a From T", " From", Nothing)
        Assert.Equal("Select a," & Profile & ".* From T Cross Join " & Profile, Result)
    End Sub

    <Fact>
    Public Sub QueryWithoutTheMarkIsLeftAsItIs()
        Assert.Equal("Select a From T", SQL.CrossJoinCompanyProfile("Select a From T", "ExpiredDate", 10, " WHERE a=1"))
    End Sub
End Class
