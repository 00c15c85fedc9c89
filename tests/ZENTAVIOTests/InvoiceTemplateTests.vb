Imports Xunit
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

''' <summary>Invoice templates as the settings screen saves them: it deletes the stored ones and saves its lists (here none)
''' in one transaction, then commits it itself; a listener on this machine stands in for SQL Server.</summary>
Public Class InvoiceTemplateTests
    <Fact>
    Public Sub TemplatesSavedInTheSettingsTransactionLeaveItToTheScreenToCommit()
        Dim Server As New SqlServerListener(Nothing)
        Dim SQL As New Query With {.ConnectionString = Server.ConnectionString}
        Try
            Assert.True(SQL.DeleteInvoiceTemplate(False))
            Assert.True(SQL.SaveInvoiceTemplate(New List(Of InvoiceTemplate), False))
            SQL.Commit()
        Finally
            SQL.Close()
            Server.Queries()
        End Try
    End Sub
End Class
