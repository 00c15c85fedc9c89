Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>
''' The accounts a picker lists (Query.ReplaceAccountInForBinding, as Binding.BindAccountToComboBox calls it), read from the
''' query it sends to a listener on this machine that answers as SQL Server does and hangs up on that query.
''' </summary>
Public Class AccountPickerTests
    <Theory>
    <InlineData(Query.EnumAccountType.AllWithNoParent, "TotalChild=0")>
    <InlineData(Query.EnumAccountType.KasBank, "TotalChild=0 AND AccountTypeNo=1")>
    Public Sub PickersListTheAccountsWithoutChildrenOfTheirKind(Tipe As Query.EnumAccountType, Expected As String)
        Dim Server As New SqlServerListener("Accounts")
        Dim SQL As New Query With {.ConnectionString = Server.ConnectionString}
        SQL.LoginRole = New ZENTAVIO.Role With {.FilterAccountMethodNo = Query.EnumFilterAccountMethods.NoFilter}
        Try
            SQL.ReplaceAccountInForBinding(Tipe)
        Catch ex As Exception
            ' The listener hangs up instead of answering the query.
        End Try
        Assert.EndsWith(" WHERE " & Expected, Server.Queries().Last)
    End Sub
End Class
