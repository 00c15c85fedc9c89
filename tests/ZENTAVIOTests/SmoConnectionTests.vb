Imports Microsoft.Data.SqlClient
Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>
''' The database scripts and upgrades run through SMO on a Microsoft.Data.SqlClient connection made from the program's
''' connection string (GlobalModule's DefaultConnectionString, which says nothing of encryption).
''' </summary>
Public Class SmoConnectionTests
    <Fact>
    Public Sub SmoEncryptsOnlyWhereTheConnectionStringAsks()
        Dim SQL As New Query() With {.ConnectionString = "Data Source=Server; Initial Catalog=Shop ;uid=sa;pwd=secret;Application Name=BIS"}
        Assert.Equal(SqlConnectionEncryptOption.Optional, New SqlConnectionStringBuilder(SQL.SmoConnectionString).Encrypt)
        SQL.ConnectionString &= ";Encrypt=True"
        Assert.Equal(SqlConnectionEncryptOption.Mandatory, New SqlConnectionStringBuilder(SQL.SmoConnectionString).Encrypt)
    End Sub
End Class
