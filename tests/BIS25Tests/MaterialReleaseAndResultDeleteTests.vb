Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>Deleting a material release or result takes back its work order's lines and status, those still there, through
''' PostingTests' stand-ins for SQL Server; the work order rows the take-back updates are recorded.</summary>
Public Class MaterialReleaseAndResultDeleteTests
    Private Shared Updated As List(Of Object)

    ''' <summary>SQLFramework.AddUpdateTransactionObject, after PostingTests' stand-in: the row it was handed.</summary>
    Private Shared Sub Record(__args As Object())
        Updated.Add(__args(0))
    End Sub

    ''' <summary>Runs Delete with the stand-ins and gives the work orders and their lines that it updated.</summary>
    Private Shared Function WorkOrderUpdates(Fixtures As Object(), Delete As Func(Of AlriVio.Query, Boolean), RefNo As String) As String
        Updated = New List(Of Object)
        Dim Patches As New Harmony("BIS25Tests.WorkOrderUpdates")
        Try
            Patches.Patch(AccessTools.Method(GetType(IxroRel.AdoNetOOP.SQLFramework), "AddUpdateTransactionObject", {GetType(Object)}), postfix:=New HarmonyMethod(GetType(MaterialReleaseAndResultDeleteTests), NameOf(Record)))
            PostingTests.Post(Fixtures, Delete, RefNo)
        Finally
            Patches.UnpatchAll("BIS25Tests.WorkOrderUpdates")
        End Try
        Return String.Join(", ", Updated.OfType(Of WorkOrder).Select(Function(W) W.WorkOrderNo).Concat(Updated.OfType(Of WorkOrderDetail).Select(Function(D) D.WorkOrderDetailNo)))
    End Function

    ''' <summary>A release whose work order was deleted while the release left it partly taken: the delete goes through, with
    ''' no work order or line to move.</summary>
    <Fact>
    Public Sub ReleaseOfADeletedWorkOrderIsDeleted()
        Dim Release As New MaterialRelease With {.MaterialReleaseNo = "MR1", .MaterialReleaseID = "MR-1", .WorkOrderNo = "WO1", .ReleaseDate = #1/5/2026#}
        Assert.Equal("", WorkOrderUpdates({Release, New Product With {.ProductNo = "P1", .Unit = "PCS", .ProductTypeNo = 1},
                                           New MaterialReleaseDetail With {.MaterialReleaseNo = "MR1", .MaterialReleaseDetailNo = "MR1-1", .WorkOrderDetailNo = "WO1-0001", .ProductNo = "P1", .TotalQty = 2, .WarehouseNo = "W1"}},
                                          Function(SQL) SQL.DeleteMaterialReleaseWithSP(Release, Nothing, Nothing, Nothing, Nothing, False), "MR1"))
    End Sub

    ''' <summary>A result whose work order was edited so that its lines were saved again under new numbers (the old second line
    ''' is now WO1-0001): the delete goes through, the line still under its number and the work order are moved, the gone
    ''' WO1-0002 is skipped.</summary>
    <Fact>
    Public Sub ResultOfAnEditedWorkOrderMovesWhatIsStillThere()
        Dim Result As New MaterialResult With {.MaterialResultNo = "RS1", .MaterialResultID = "RS-1", .WorkOrderNo = "WO1", .ResultDate = #1/5/2026#}
        Assert.Equal("WO1, WO1-0001", WorkOrderUpdates({Result, New Product With {.ProductNo = "P2", .Unit = "PCS", .ProductTypeNo = 1},
                                                        New WorkOrder With {.WorkOrderNo = "WO1"}, New WorkOrderDetail With {.WorkOrderNo = "WO1", .WorkOrderDetailNo = "WO1-0001", .TotalQty = 5},
                                                        New MaterialResultDetail With {.MaterialResultNo = "RS1", .MaterialResultDetailNo = "RS1-1", .WorkOrderDetailNo = "WO1-0001", .ProductNo = "P2", .TotalQty = 1, .WarehouseNo = "W1"},
                                                        New MaterialResultDetail With {.MaterialResultNo = "RS1", .MaterialResultDetailNo = "RS1-2", .WorkOrderDetailNo = "WO1-0002", .ProductNo = "P2", .TotalQty = 1, .WarehouseNo = "W1"}},
                                                       Function(SQL) SQL.DeleteMaterialResultWithSP(Result, Nothing, Nothing, Nothing, False), "RS1"))
    End Sub
End Class
