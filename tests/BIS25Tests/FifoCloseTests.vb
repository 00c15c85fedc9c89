Imports Xunit
Imports ZENTAVIO

''' <summary>A FIFO period close (Query.UpdateCOGSByTransactioNo) run on PostingTests' stand-ins for SQL Server. The cost rows
''' that the close deletes, those of documents dated from the close date on, are what SelectData reads (on a database of type
''' XML, a DataSet).</summary>
Public Class FifoCloseTests
    ''' <summary>Bought 4 on 5 January; a production of 3 February drew them. Closing February deletes the production's cost row
    ''' and its draw, and gives the 4 back to the January layer, which the production is posted from again.</summary>
    <Fact>
    Public Sub ClosingGivesTheDeletedDrawsBackToEarlierLayers()
        Dim January As New COGSFIFO With {.FIFONo = 1, .RefNo = "PU1", .QtyIn = 4, .QtyLeft = 0}
        Dim Production As New COGSFIFO With {.FIFONo = 7, .RefNo = "PR1", .QtyOut = 4}
        Dim Deleted As New DataSet
        Dim Table = Deleted.Tables.Add(IxroRel.Linq.LinQDataset.GetTableName(GetType(COGSFIFO)))
        Dim Columns = GetType(COGSFIFO).GetProperties.Where(Function(P) P.IsDefined(GetType(Data.Linq.Mapping.ColumnAttribute), True)).ToArray
        For Each C In Columns
            Table.Columns.Add(C.Name, If(Nullable.GetUnderlyingType(C.PropertyType), C.PropertyType))
        Next
        Table.Rows.Add(Columns.Select(Function(C) If(C.GetValue(Production), DBNull.Value)).ToArray)
        Dim Tables = IxroRel.Linq.LinQDataset.Dataset
        Try
            PostingTests.Post({January, Production, New COGSFIFOOutDetail With {.FIFOInNo = 1, .FIFOOutNo = 7, .Qty = 4}},
                              Function(SQL)
                                  SQL.Dataset = Deleted
                                  SQL.COGSMethode = AlriVio.Query.EnumCOGSMethod.FIFO
                                  SQL.UpdateCOGSByTransactioNo(New TransactionOrder With {.RefDate = #2/1/2026#})
                                  Return True
                              End Function, "PR1")
        Finally
            IxroRel.Linq.LinQDataset.Dataset = Tables
        End Try
        Assert.Equal(4D, January.QtyLeft)
    End Sub
End Class
