Imports System.Reflection
Imports Xunit
Imports ZENTAVIO

''' <summary>Entering the lines of a goods receipt on ReceivedItemsForm, as its grid's handlers take them. No SQL Server here:
''' PostingTests' stand-ins answer the reads, with no product stored.</summary>
Public Class ReceivedItemsEntryTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>A product ID typed into a line that names no product: the line is cleared and the entry goes on.</summary>
    <Fact>
    Public Sub TypingAnUnknownProductIDClearsTheLine()
        ProductEditTests.ProgramSQL()
        PostingTests.Post({}, Function(Unused)
                                  Using f As New BIS25.ReceivedItemsForm
                                      f.CreateControl()
                                      Dim Grid = Part(Of DataGridView)(f, "VDataGridView1")
                                      Dim IDColumn = Part(Of DataGridViewColumn)(f, "ProductIDColumn")
                                      Grid.Rows.Add()
                                      Grid.Rows(0).Cells(IDColumn.Index).Value = "NOSUCH"
                                      Grid.CurrentCell = Grid.Rows(0).Cells(IDColumn.Index)
                                      GetType(BIS25.ReceivedItemsForm).GetMethod("VDataGridView1_CellEndEdit", Flags).Invoke(f, {Grid, New DataGridViewCellEventArgs(IDColumn.Index, 0)})
                                      Assert.Null(Grid.Rows(0).Cells(IDColumn.Index).Value)
                                  End Using
                                  Return True
                              End Function, "")
    End Sub
End Class
