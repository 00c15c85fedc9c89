Imports Xunit
Imports ZENTAVIO

''' <summary>
''' The program finds the open form that shows one log entry by comparing UserLogs: the same
''' entry is the same LogNo, and an unsaved entry (LogNo 0) is the one a new form holds.
''' </summary>
Public Class UserLogTests
    <Fact>
    Public Sub LogEntriesMatchByTheirNumber()
        Dim a As New UserLog With {.LogNo = 7}
        Dim b As New UserLog With {.LogNo = 7}
        Dim c As New UserLog With {.LogNo = 8}
        Assert.True(a = b)
        Assert.True(a.CompareTo(b))
        Assert.True(a <> c)
        Assert.False(a.CompareTo(c))
        Assert.False(a.CompareTo(Nothing))
        Assert.False(a = Nothing)
        Assert.Equal(0L, New UserLog().XID)
    End Sub
End Class
