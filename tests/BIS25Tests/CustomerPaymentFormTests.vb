Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>A customer payment's invoice row, as CustomerPaymentForm recomputes it when a cell of the row is edited.</summary>
Public Class CustomerPaymentFormTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>Owing 1000, down payment 200, term discount 50, extra discount 30 and a fine of 100 of which 20 % is let off:
    ''' the row pays 1000 - 200 - 50 - 20 - 30 = 700 once the fine discount's percentage is typed.</summary>
    <Fact>
    Public Sub FineDiscountPercentageLeavesTheExtraDiscountOffThePaidAmount()
        Using f As New BIS25.CustomerPaymentForm
            Dim Grid = CType(f.GetType().GetProperty("VDataGridView1", Flags).GetValue(f), DataGridView)
            Dim Row = Grid.Rows(Grid.Rows.Add())
            Row.Cells("OwingColumn").Value = 1000D
            Row.Cells("DPColumn").Value = 200D
            Row.Cells("DiscountValueColumn").Value = 50D
            Row.Cells("Disc2Column").Value = 30D
            Row.Cells("FineColumn").Value = 100D
            Row.Cells("FineDiscountPercentageColumn").Value = 20D
            Row.Cells("PaidAmountColumn").Value = 1000D
            GetType(DataGridView).GetMethod("OnCellEndEdit", Flags).Invoke(Grid, {New DataGridViewCellEventArgs(Grid.Columns("FineDiscountPercentageColumn").Index, Row.Index)})
            Assert.Equal(700D, CDec(Row.Cells("PaidAmountColumn").Value))
        End Using
    End Sub

    ''' <summary>A down payment of which 500 is left, taken whole into the payment, then its used amount typed down to 300:
    ''' the 200 not used stays left on the down payment, found by its number and not by the amount typed.</summary>
    <Fact>
    Public Sub EditedDownPaymentUseLeavesTheRestOnTheDownPayment()
        Using f As New BIS25.CustomerPaymentForm
            Dim Grid = CType(f.GetType().GetProperty("DPVDataGridView", Flags).GetValue(f), DataGridView)
            Dim DP As New ZENTAVIO.CustomerDownPayment With {.CustomerDownPaymentNo = "DP-0001", .CustomerDownPaymentID = "DP/1", .TotalDP = 500D, .DPLeft = 500D}
            CType(f.GetType().GetField("_GlobalDP", Flags).GetValue(f), List(Of ZENTAVIO.CustomerDownPayment)).Add(DP)
            Dim Row = Grid.Rows(Grid.Rows.Add())
            f.GetType().GetMethod("UpdateDPRow", Flags).Invoke(f, {Row.Index, DP})
            DP.DPLeft = 0
            Dim Used = Grid.Columns("DPUsedColumn").Index
            GetType(DataGridView).GetMethod("OnCellBeginEdit", Flags).Invoke(Grid, {New DataGridViewCellCancelEventArgs(Used, Row.Index)})
            Row.Cells(Used).Value = 300D
            GetType(DataGridView).GetMethod("OnCellEndEdit", Flags).Invoke(Grid, {New DataGridViewCellEventArgs(Used, Row.Index)})
            Assert.Equal(200D, DP.DPLeft)
        End Using
    End Sub

    Private Shared Stored As List(Of Object)

    ''' <summary>DataContext.ExecuteMethodCall, which each SelectTable(Of T) hands its query to: the stored rows of T.</summary>
    Private Shared Function StoredOfType(methodInfo As MethodInfo, ByRef __result As System.Data.Linq.IExecuteResult) As Boolean
        Dim List = CType(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(methodInfo.GetGenericArguments()(0))), IList)
        For Each R In Stored.Where(Function(S) methodInfo.GetGenericArguments()(0).IsInstanceOfType(S))
            List.Add(R)
        Next
        __result = New Rows(List)
        Return False
    End Function

    Private Class Rows
        Implements System.Data.Linq.IExecuteResult
        Public ReadOnly Property ReturnValue As Object Implements System.Data.Linq.IExecuteResult.ReturnValue
        Public Sub New(Value As Object)
            ReturnValue = Value
        End Sub
        Public Function GetParameterValue(parameterIndex As Integer) As Object Implements System.Data.Linq.IExecuteResult.GetParameterValue
            Return Nothing
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A saved payment that used 300 of a down payment of 500, which has 200 left in the database: opened again and its
    ''' used amount left at 300, the down payment still has 200 left, not 500 that a second give-back would offer.</summary>
    <Fact>
    Public Sub SavedPaymentOpenedAgainLeavesItsDownPaymentAsStored()
        Dim DP As New ZENTAVIO.CustomerDownPayment With {.CustomerDownPaymentNo = "DP-0001", .CustomerDownPaymentID = "DP/1", .CustomerNo = "C1", .TotalDP = 500D, .DPLeft = 200D}
        Stored = New List(Of Object) From {DP}
        Dim Patches As New Harmony("BIS25Tests.CustomerPaymentLoad")
        Try
            Patches.Patch(AccessTools.Method(GetType(System.Data.Linq.DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(CustomerPaymentFormTests), NameOf(StoredOfType)))
            Using f As New BIS25.CustomerPaymentForm
                f.GetType().GetMethod("LoadLogData", Flags).Invoke(f, {New List(Of Object) From {New ZENTAVIO.CustomerPayment With {.CustomerPaymentNo = "CP-0001", .CustomerNo = "C1", .CustomerPaymentDate = Date.Today},
                    New ZENTAVIO.CustomerPaymentDP With {.CustomerPaymentNo = "CP-0001", .CustomerDownPaymentNo = "DP-0001", .DPUsed = 300D}}})
                Dim Grid = CType(f.GetType().GetProperty("DPVDataGridView", Flags).GetValue(f), DataGridView)
                Dim Used = Grid.Columns("DPUsedColumn").Index
                GetType(DataGridView).GetMethod("OnCellBeginEdit", Flags).Invoke(Grid, {New DataGridViewCellCancelEventArgs(Used, 0)})
                GetType(DataGridView).GetMethod("OnCellEndEdit", Flags).Invoke(Grid, {New DataGridViewCellEventArgs(Used, 0)})
                Assert.Equal(200D, DP.DPLeft)
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.CustomerPaymentLoad")
        End Try
    End Sub
End Class
