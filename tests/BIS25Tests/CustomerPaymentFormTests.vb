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
End Class
