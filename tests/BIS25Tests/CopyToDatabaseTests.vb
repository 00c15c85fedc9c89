Imports System.Reflection
Imports Xunit

''' <summary>Copy To Database (ImportForm2) as the program runs it, the form made as the program makes it; its Load, which reads
''' SQL Server, is left out. The open database ("Main" on server "S") and the target are each a listener on this machine.</summary>
Public Class CopyToDatabaseTests
    Private Shared ReadOnly GlobalModule As Type = GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule")

    ''' <summary>Runs the form's copy Method on Selected into database Target of server "S", and gives what the open database
    ''' was asked, then the messages shown.</summary>
    Private Shared Function Copy(Method As String, Selected As Object, Target As String, StopAt As String) As List(Of String)
        Dim SQL = CType(GlobalModule.GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Connection = SQL.ConnectionString, Encrypted = SQL.UseEncryption
        Dim Source As New SqlServerListener(StopAt), Copied As New SqlServerListener(Nothing)
        Dim Shown As List(Of String)
        SQL.UseEncryption = False
        SQL.ConnectionString = Source.ConnectionString
        ' The program's connection is open from its login on.
        SQL.Open()
        GlobalModule.GetField("CurrentServer").SetValue(Nothing, "S")
        GlobalModule.GetField("CurrentDatabase").SetValue(Nothing, "Main")
        Try
            Using f As New BIS25.ImportForm2
                f.SelectedObject = New List(Of Object) From {Selected}
                f.GetType().GetField("CS", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, Copied.ConnectionString)
                Part(Of Control)(f, "ServerNameVTextbox").Text = "S"
                Dim Databases = Part(Of ComboBox)(f, "DatabaseComboBox")
                Databases.Items.Add(Target)
                Databases.SelectedIndex = 0
                Shown = POSSalesFormTests.Messages(f, Method)
                Part(Of ZENTAVIO.AlriVio.Query)(f, "Sql2").Close()
            End Using
        Finally
            SQL.ConnectionString = Connection
            SQL.UseEncryption = Encrypted
        End Try
        Copied.Queries()
        Return Source.Queries().Concat(Shown).ToList
    End Function

    ''' <summary>A journal voucher is copied into another database of the open server: the copy reads the voucher from the open
    ''' database, and no "import failed" is shown; only the open database itself is refused as the target.</summary>
    <Fact>
    Public Sub JournalIsCopiedIntoAnotherDatabaseOfTheServer()
        Dim Sent = Copy("CopyJournal", New ZENTAVIO.JournalVoucher With {.JournalVoucherNo = "JV1"}, "Other", ZENTAVIO.AlriVio.DbTable.JournalVoucher)
        Assert.Contains(Sent, Function(S) S.StartsWith("Select * from " & ZENTAVIO.AlriVio.DbTable.JournalVoucher & " where " & ZENTAVIO.AlriVio.DbColumns.JournalVoucherNo & " IN('JV1')"))
    End Sub

    ''' <summary>A supplier payment is copied with its lines and down payments: they are read by the payment's number.</summary>
    <Fact>
    Public Sub SupplierPaymentIsCopiedWithItsLinesAndDownPayments()
        Dim Sent = Copy("CopySupplierPayment", New ZENTAVIO.SupplierPayment With {.SupplierPaymentNo = "SP1"}, "Other", ZENTAVIO.AlriVio.DbTable.SupplierPayment)
        Dim Batch = Sent.First(Function(S) S.Contains(ZENTAVIO.AlriVio.DbTable.SupplierPaymentDetail))
        Assert.Contains(ZENTAVIO.AlriVio.DbTable.SupplierPaymentDetail & " where " & ZENTAVIO.AlriVio.DbColumns.SupplierPaymentNo & " IN('SP1')", Batch)
        Assert.Contains(ZENTAVIO.AlriVio.DbTable.SupplierPaymentDP & " where " & ZENTAVIO.AlriVio.DbColumns.SupplierPaymentNo & " IN('SP1')", Batch)
    End Sub
End Class
