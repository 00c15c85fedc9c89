Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>A list delete whose single delete takes back stock or a journal takes it back with the same steps before its
''' procedure runs, and keeps it only when the procedure deletes: a refused list is rolled back. Run through DocumentSavesTests'
''' stand-ins, the procedure reporting how many of the list it deleted.</summary>
Public Class ListDeletesTests
    Private Shared Count As Integer

    ''' <summary>The procedure's output count: how many of the list it deleted.</summary>
    Private Shared Sub Deletes(commandParameters As Data.Common.DbParameter())
        If commandParameters Is Nothing Then Return
        For Each P In commandParameters
            If P.Direction = ParameterDirection.Output AndAlso P.DbType = DbType.Int32 Then P.Value = Count
        Next
    End Sub

    ''' <summary>Query.SelectItemTransferOutDetailByItemTransferOutNo, a LINQ to SQL query: the transfer's lines among the rows.</summary>
    Private Shared Function TransferLines(ItemTransferOutNo As String, ByRef __result As List(Of ItemTransferOutDetail)) As Boolean
        __result = PostingTests.Rows.OfType(Of ItemTransferOutDetail).Where(Function(D) D.ItemTransferOutNo = ItemTransferOutNo).ToList
        Return False
    End Function

    ''' <summary>Runs Delete, with every module's delete allowed, once with a procedure that deletes none and once with one
    ''' that deletes the list: each time TakeBack is written before Procedure, and the transaction is committed only when it
    ''' deleted.</summary>
    Private Shared Sub TakesBackAndKeepsItOnlyWhenItDeletes(Fixtures As Object(), Delete As Func(Of AlriVio.Query, Boolean), Procedure As String, TakeBack As Predicate(Of Object))
        Dim Modules = [Enum].GetValues(GetType(AlriVio.Query.ModuleItemTypes)).Cast(Of Integer).Distinct.ToList
        Dim Patches As New Harmony("BIS25Tests.ListDeletes")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "ExecuteNonQuery"), New HarmonyMethod(GetType(ListDeletesTests), NameOf(Deletes)))
            Patches.Patch(AccessTools.Method(GetType(AlriVio.Query), "SelectItemTransferOutDetailByItemTransferOutNo"), New HarmonyMethod(GetType(ListDeletesTests), NameOf(TransferLines)))
            For Each Count In {0, 1}
                ListDeletesTests.Count = Count
                Dim Written = DocumentSavesTests.Run(Fixtures, Function(SQL)
                                                                    SQL.LoginUser = New User With {.UserName = "admin"}
                                                                    SQL.AllModule = Modules.Select(Function(M) New [Module] With {.ModuleNo = M}).ToList
                                                                    SQL.LoginRoleModule = Modules.Select(Function(M) New RoleModule With {.ModuleNo = M, .IsDeleteAllowed = AlriVio.Query.AuthorizeType.Allow}).ToList
                                                                    Return Delete(SQL) = (Count > 0)
                                                                End Function)
                Dim At = Written.IndexOf(Procedure)
                Assert.True(Written.Take(At).Any(Function(o) TakeBack(o)), Procedure & " takes nothing back before it runs")
                Assert.Equal(If(Count > 0, "Commit", "RollBack"), Written.Skip(At).OfType(Of String).Last(Function(s) s = "Commit" OrElse s = "RollBack"))
            Next
        Finally
            Patches.UnpatchAll("BIS25Tests.ListDeletes")
        End Try
    End Sub

    <Fact>
    Public Sub ItemTransfersTakeBackTheirStock()
        Dim Product As New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1, .ProductControlTypeNo = 1}
        Dim StockUpdate As Predicate(Of Object) = Function(o) TypeOf o Is String AndAlso CStr(o).StartsWith("UPDATE " & AlriVio.DbTable.Product & " SET")
        Dim Out As New ItemTransferOut With {.ItemTransferOutNo = "TO1", .ItemTransferOutID = "TO-1", .FromWarehouseNo = "W1"}
        TakesBackAndKeepsItOnlyWhenItDeletes({Out, Product, New ItemTransferOutDetail With {.ItemTransferOutNo = "TO1", .ItemTransferOutDetailNo = "TO1-1", .ProductNo = "P1", .Qty = 2, .ConvertionValue = 1, .TotalQty = 2}},
                                             Function(SQL) SQL.DeleteItemTransferOutWithSP(New List(Of ItemTransferOut) From {Out}, Nothing, True), "MultiDeleteItemTransferOutWithSP", StockUpdate)
        Dim [In] As New ItemTransferIn With {.ItemTransferInNo = "TI1", .ItemTransferInID = "TI-1", .WarehouseNo = "W2"}
        TakesBackAndKeepsItOnlyWhenItDeletes({[In], Out, Product, New ItemTransferInDetail With {.ItemTransferInNo = "TI1", .ItemTransferInDetailNo = "TI1-1", .ItemTransferOutNo = "TO1", .ProductNo = "P1", .Qty = 2, .ConvertionValue = 1, .TotalQty = 2}},
                                             Function(SQL) SQL.DeleteItemTransferInWithSP(New List(Of ItemTransferIn) From {[In]}, Nothing, True), "MultiDeleteItemTransferInWithSP", StockUpdate)
    End Sub

    <Fact>
    Public Sub FixedAssetsRecurringEntriesAndMaterialReleasesTakeBackTheirJournal()
        Dim Journal = Function(RefNo As String) New AccountHistory With {.RefNo = RefNo, .AccountNo = "A1", .Debit = 100}
        Dim Reversed As Predicate(Of Object) = Function(o) TypeOf o Is String AndAlso CStr(o) = AlriVio.DbTable.Account & " " & AlriVio.DbColumns.Balance & " " & AlriVio.DbColumns.AccountNo & " A1 -100"
        Dim Asset As New FixedAsset With {.FixedAssetNo = "FA1", .FixedAssetID = "FA-1"}
        TakesBackAndKeepsItOnlyWhenItDeletes({Asset, Journal("FA1")}, Function(SQL) SQL.DeleteFixedAssetWithSP(New List(Of FixedAsset) From {Asset}, Nothing, True), "MultiDeleteFixedAssetWithSP", Reversed)
        Dim Entry As New Recurring With {.RecurringNo = "RC1"}
        TakesBackAndKeepsItOnlyWhenItDeletes({Entry, Journal("RC1")}, Function(SQL) SQL.DeleteRecurringWithSP(New List(Of Recurring) From {Entry}, Nothing, True), "MultiDeleteRecurringWithSP", Reversed)
        Dim Release As New MaterialRelease With {.MaterialReleaseNo = "MR1", .MaterialReleaseID = "MR-1", .WorkOrderNo = "WO1"}
        Dim Order As New WorkOrder With {.WorkOrderNo = "WO1"}
        TakesBackAndKeepsItOnlyWhenItDeletes({Release, Order, Journal("MR1")}, Function(SQL) SQL.DeleteMaterialReleaseWithSP(New List(Of MaterialRelease) From {Release}, Nothing, Nothing, Nothing, Nothing, True), "MultiDeleteMaterialRelease", Reversed)
    End Sub

    ''' <summary>Job type list: a role that may not delete job types deletes none, its procedure never run; one that may has
    ''' it run.</summary>
    <Fact>
    Public Sub JobTypesAreDeletedOnlyByARoleThatMayDeleteThem()
        Dim Patches As New Harmony("BIS25Tests.ListDeletes")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "ExecuteNonQuery"), New HarmonyMethod(GetType(ListDeletesTests), NameOf(Deletes)))
            Count = 1
            For Each Allowed In {AlriVio.Query.AuthorizeType.Forbidden, AlriVio.Query.AuthorizeType.Allow}
                Dim Written = DocumentSavesTests.Run({}, Function(SQL)
                                                             SQL.LoginUser = New User With {.UserName = "clerk"}
                                                             SQL.AllModule = New List(Of [Module]) From {New [Module] With {.ModuleNo = AlriVio.Query.ModuleItemTypes.JobType}}
                                                             SQL.LoginRoleModule = New List(Of RoleModule) From {New RoleModule With {.ModuleNo = AlriVio.Query.ModuleItemTypes.JobType, .IsDeleteAllowed = Allowed}}
                                                             Return SQL.DeleteJobTypeWithSP(New List(Of JobType) From {New JobType With {.JobTypeNo = 1}}, Nothing, True) = (Allowed = AlriVio.Query.AuthorizeType.Allow)
                                                         End Function)
                Assert.Equal(Allowed = AlriVio.Query.AuthorizeType.Allow, Written.Contains("MultiDeleteJobTypeWithSP"))
            Next
        Finally
            Patches.UnpatchAll("BIS25Tests.ListDeletes")
        End Try
    End Sub
End Class
