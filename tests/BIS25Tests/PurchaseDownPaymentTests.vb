Imports System.Reflection
Imports Xunit

''' <summary>Down payments taken on PurchaseForm: a supplier's down payment chosen for a purchase is held (_SelectedDP) so it
''' is not chosen twice, and deleting its line gives it back.</summary>
Public Class PurchaseDownPaymentTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>With no confirmation asked, the deleted line's down payment, and only it, can be chosen again.</summary>
    <Fact>
    Public Sub DeletingADownPaymentLineGivesBackItsDownPayment()
        Dim Confirm = ZENTAVIO.AlriVio.MySettings.ConfirmDeleteRow
        ZENTAVIO.AlriVio.MySettings.ConfirmDeleteRow = False
        Try
            Using f As New BIS25.PurchaseForm
                f.CreateControl()
                Dim Grid = Part(Of DataGridView)(f, "DPVDataGridView")
                Dim DPNo = Part(Of DataGridViewColumn)(f, "DPNoColumn")
                Dim Held = CType(GetType(BIS25.PurchaseForm).GetField("_SelectedDP", Flags).GetValue(f), List(Of String))
                Held.AddRange({"DP1", "DP2"})
                Grid.Rows.Add()
                Grid.Rows(0).Cells(DPNo.Index).Value = "DP1"
                GetType(BIS25.PurchaseForm).GetMethod("DPVDataGridView_UserDeletingRow", Flags).Invoke(f, {Grid, New DataGridViewRowCancelEventArgs(Grid.Rows(0))})
                Assert.Equal({"DP2"}, Held.ToArray)
            End Using
        Finally
            ZENTAVIO.AlriVio.MySettings.ConfirmDeleteRow = Confirm
        End Try
    End Sub
End Class
