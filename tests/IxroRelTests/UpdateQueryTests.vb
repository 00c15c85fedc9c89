Imports IxroRel.AdoNetOOP
Imports Xunit

''' <summary>
''' The UPDATE that AddUpdateQuery builds, read from its command once the execute has failed on a
''' connection that is not open.
''' </summary>
Public Class UpdateQueryTests
    Inherits SQLFramework

    Public Sub New()
        MyBase.New(DatabaseTypes.SQLServer, "")
    End Sub

    Private Function Built(Update As Action) As String
        Assert.ThrowsAny(Of InvalidOperationException)(Update)
        Return _SQLCmd.CommandText
    End Function

    <Fact>
    Public Sub TextWhereValueSetsTheValueAndNamedSourceColumnCopiesAColumn()
        Assert.Equal("UPDATE SalesDetails SET COGSPrice=@Value WHERE SalesDetailNo=@WhereValue",
                     Built(Sub() AddUpdateQuery("SalesDetails", "COGSPrice", "SalesDetailNo", "SL00000001-0001", 12.5D)))
        Assert.Equal("UPDATE SalesDownPayments SET DPUsed=DPInput WHERE CustomerDownPaymentNo=@WhereValue",
                     Built(Sub() AddUpdateQuery("SalesDownPayments", "DPUsed", SourceColumn:="DPInput", "CustomerDownPaymentNo", "CD00000001")))
    End Sub
End Class
