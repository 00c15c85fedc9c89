Imports HarmonyLib
Imports IxroRel.AdoNetOOP
Imports Xunit

''' <summary>
''' The commands that AddUpdateQuery and the Execute methods build, read from the command once the
''' execute has failed on a connection that is not open.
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

    ''' <summary>SQLFramework.Open: the connection stays closed, so the command's execute fails.</summary>
    Private Shared Function Skip() As Boolean
        Return False
    End Function

    <Fact>
    Public Sub TextWhereValueSetsTheValueAndNamedSourceColumnCopiesAColumn()
        Assert.Equal("UPDATE SalesDetails SET COGSPrice=@Value WHERE SalesDetailNo=@WhereValue",
                     Built(Sub() AddUpdateQuery("SalesDetails", "COGSPrice", "SalesDetailNo", "SL00000001-0001", 12.5D)))
        Assert.Equal("UPDATE SalesDownPayments SET DPUsed=DPInput WHERE CustomerDownPaymentNo=@WhereValue",
                     Built(Sub() AddUpdateQuery("SalesDownPayments", "DPUsed", SourceColumn:="DPInput", "CustomerDownPaymentNo", "CD00000001")))
    End Sub

    <Fact>
    Public Sub ReaderRunsWithItsParametersAndCommandType()
        Dim Patches As New Harmony("IxroRelTests.Reader")
        Try
            Patches.Patch(AccessTools.Method(GetType(SQLFramework), "Open"), New HarmonyMethod(GetType(UpdateQueryTests), NameOf(Skip)))
            Built(Sub() ExecuteReader(CommandType.StoredProcedure, "GetSales", {New SqlClient.SqlParameter("@ID", 7)}))
            Assert.Equal(CommandType.StoredProcedure, _SQLCmd.CommandType)
            Assert.Equal(1, _SQLCmd.Parameters.Count)

            ' Keeping the parameters does not keep the command from running.
            Built(Sub() ExecuteNonQuery(CommandType.Text, "DELETE FROM Sales WHERE ID=@ID", {New SqlClient.SqlParameter("@ID", 7)}, False))
            Built(Sub() ExecuteScalar(CommandType.Text, "SELECT Total FROM Sales WHERE ID=@ID", {New SqlClient.SqlParameter("@ID", 7)}, False))
        Finally
            Patches.UnpatchAll("IxroRelTests.Reader")
        End Try
    End Sub
End Class
