Imports System.Reflection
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
End Class
