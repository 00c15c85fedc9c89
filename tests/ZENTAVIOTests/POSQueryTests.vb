Imports Xunit
Imports ZENTAVIO.POSFramework

''' <summary>
''' POSQuery's reading of a swiped card, as the POS screens hand it the reader's text.
''' </summary>
Public Class POSQueryTests

    <Fact>
    Public Sub SwipedCardGivesNameRemarksAndBothNumbers()
        Dim Card = POSQuery.GetCardInfo("%B^BUDI SANTOSO^GOLD?;5123456789012346=2512?")

        Assert.Equal("BUDI SANTOSO", Card.Name)
        Assert.Equal("GOLD", Card.Remarks)
        Assert.Equal("5123456789012346", Card.CardNumber1)
        Assert.Equal("2512", Card.CardNumber2)
        Assert.Equal("5123456789012346", Card.InfoCardNumber)
    End Sub

    <Fact>
    Public Sub CardWithoutSecondNumberFallsBackToItsFirstSixteenDigits()
        Dim Card = POSQuery.GetCardInfo("ID 1234-5678-9012-3456-789")

        Assert.Equal("1234567890123456", Card.CardNumber1)
        Assert.Null(Card.CardNumber2)
    End Sub

    <Fact>
    Public Sub BlankSwipeGivesNoCard()
        Assert.Null(POSQuery.GetCardInfo("   "))
    End Sub

    <Fact>
    Public Sub QRCodeOfASaleWithoutCustomerCarriesTotalAndMerchant()
        Dim SQL As New POSQuery()
        SQL.TheCompanyProfile = New ZENTAVIO.CompanyProfile With {.MerchantID = "M-01"}
        Dim Sale As New ZENTAVIO.POSSales With {.GrandTotal = 1500D}
        Dim Culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        Try
            Assert.Equal("1,500|M-01|||", SQL.ReplaceQRCodeTemplate("@GrandTotal|MerchantID|@KodeMember|@CustomerName|", Sale))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub
End Class
