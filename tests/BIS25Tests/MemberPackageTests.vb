Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>Member package job: a member package (a service product with ActiveDays and MaxTicket) sold on an invoice, as
''' SalesForm fills and saves its line, and as "Cek Membership Pelanggan" (Query.ShowCustomerInfoData) looks it up. The SQL the
''' lookup hands to Fill is caught by a Harmony patch, as no SQL Server runs here.</summary>
Public Class MemberPackageTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared Sent As String

    Private Shared Function Caught(cmdText As String, ByRef __result As DataTable) As Boolean
        Sent = cmdText
        __result = New DataTable
        Return False
    End Function

    ''' <summary>Picking a 30-day package of 10 tickets and selling 2: the invoice runs 60 days, and the saved line holds 30 days
    ''' (RecurringValue) and 10 tickets (MaxTicket).</summary>
    <Fact>
    Public Sub APackagePickedOnAnInvoiceCarriesItsDaysAndTicketsToItsLine()
        Using f As New BIS25.SalesForm
            f.CreateControl()
            Dim Grid = CType(GetType(BIS25.SalesForm).GetField("_VDataGridView1", Flags).GetValue(f), DataGridView)
            Dim RowIdx = Grid.Rows.Add()
            Dim Package As New ZENTAVIO.Product With {.ProductNo = "P1", .ProductID = "PKG", .ProductName = "Paket 30 Hari", .Unit = "", .ProductTypeNo = 3,
                                                      .ProductControlTypeNo = 1, .ActiveDays = 30, .MaxTicket = 10, .SalesPrice = 100}
            GetType(BIS25.SalesForm).GetMethod("UpdateRow", Flags).Invoke(f, {RowIdx, Package, Nothing, Nothing, New List(Of ZENTAVIO.ProductUnit), True})
            Grid.Rows(RowIdx).Cells("QtyColumn").Value = 2
            Grid.Rows(RowIdx).Cells("PriceColumn").Value = 100
            GetType(BIS25.SalesForm).GetMethod("CalculateRecurring", Flags).Invoke(f, Nothing)
            Dim Details As New List(Of ZENTAVIO.SalesDetail)
            Dim Arguments As Object() = {New DataGridViewRow() {Grid.Rows(RowIdx)}, New ZENTAVIO.Sales With {.SalesNo = "S1", .SalesDate = #1/5/2026#}, Details, 0,
                                         New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit), New List(Of ZENTAVIO.AlriVio.VoucherInherit), New List(Of ZENTAVIO.SalesDetailCombination)}
            Assert.True(CBool(GetType(BIS25.SalesForm).GetMethod("ConvertRowToObject", Flags).Invoke(f, Arguments)))
            Assert.Equal("60", CType(GetType(BIS25.SalesForm).GetField("_RecurringValueMultiTypeTextBox", Flags).GetValue(f), Control).Text)
            Assert.Equal({30, 10}, {Details.Single.RecurringValue, Details.Single.MaxTicket})
        End Using
    End Sub

    ''' <summary>The member's running packages are looked up among the service products sold to them, the kind that carries
    ''' ActiveDays and MaxTicket.</summary>
    <Fact>
    Public Sub TheMembershipCheckLooksUpThePackagesAmongServiceProducts()
        Dim SQL As New ZENTAVIO.AlriVio.Query(AppDomain.CurrentDomain.BaseDirectory)
        Dim Patches As New Harmony("BIS25Tests.MemberPackage")
        Sent = Nothing
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "Fill", {GetType(CommandType), GetType(String), GetType(Common.DbParameter()), GetType(Boolean)}),
                          New HarmonyMethod(GetType(MemberPackageTests), NameOf(Caught)))
            SQL.ShowCustomerInfoData(New ZENTAVIO.Customer With {.CustomerNo = "C1"}, Nothing)
        Finally
            Patches.UnpatchAll("BIS25Tests.MemberPackage")
        End Try
        Assert.Contains("Sales.CustomerNo='C1' and ProductTypeNo=" & CInt(ZENTAVIO.AlriVio.Query.EnumProductType.Service), Sent)
    End Sub
End Class
