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

    ''' <summary>
    ''' The paid-invoice profit reports (AdvanceReportForm's ProfitLossJournalLunasAVG and ProfitLossLunasFIFO) build both
    ''' halves of their UNION from the program's QueryList.xml, each with the profile joined at its own text mark.
    ''' </summary>
    <Fact>
    Public Sub PaidInvoiceProfitReportsJoinTheProfileToBothHalves()
        Dim Folder As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until IO.File.Exists(IO.Path.Combine(Folder.FullName, "002_BIS25", "src", "QueryList.xml"))
            Folder = Folder.Parent
        Loop
        Dim Reports As New ReportQuery(IO.Path.Combine(Folder.FullName, "002_BIS25", "src"))
        Reports.CreateLabaRugiFakturLunasAVGReport(Nothing, Nothing, True)
        Dim AVG = Reports.CommandText
        Reports.CreateLabaRugiFakturLunasFIFOReport(Nothing, Nothing, True)
        For Each Half In Split(AVG, " UNION ").Concat(Split(Reports.CommandText, " UNION "))
            Assert.Contains("," & Profile & ".*", Half)
            Assert.Contains(" Cross Join " & Profile, Half)
        Next
    End Sub

    ''' <summary>The Query the reports run on, showing the text of the last command it ran (no server here: no rows).</summary>
    Private Class ReportQuery
        Inherits Query
        Public Sub New(Folder As String)
            MyBase.New(Folder)
        End Sub
        Public ReadOnly Property CommandText As String
            Get
                Return _SQLCmd.CommandText
            End Get
        End Property
    End Class
End Class
