Imports Xunit

''' <summary>The action log of a saved reject reason and a saved salesman attendance (Query.SaveRejectReason and
''' SaveSalesmanAttendance, run on PostingTests' stand-ins for SQL Server): each new record is logged as the insert it is.</summary>
Public Class ActionLogTests
    <Fact>
    Public Sub NewRecordsAreLoggedAsInserts()
        Dim Logged As New List(Of String)
        PostingTests.Post({}, Function(SQL)
                                  SQL.LoginUser = New ZENTAVIO.User With {.UserName = "admin"}
                                  SQL.LogUser = New ZENTAVIO.UserLog With {.Description = "Login from here"}
                                  Dim Saved = SQL.SaveRejectReason(New ZENTAVIO.RejectReason With {.RejectReasonNo = 3}, Nothing, True)
                                  Logged.Add(SQL.LogUser.Description)
                                  Saved = Saved AndAlso SQL.SaveSalesmanAttendance(New ZENTAVIO.SalesmanAttendence With {.No = 4}, New List(Of ZENTAVIO.SalesmanAttendenceProduct), Nothing, True)
                                  Logged.Add(SQL.LogUser.Description)
                                  Return Saved
                              End Function, "")
        Assert.Equal({"Insert Reject Reason dengan No 3", "Insert SalesmanAttendance dengan No 4"}, Logged)
    End Sub
End Class
