Imports System.Reflection
Imports Xunit
Imports ZENTAVIO

''' <summary>The supplier import (ImportForm) as the supplier tab opens it, the form made as the program makes it, run as its
''' Import button runs it (the worker's DoWork) on one row of a read file, through PostingTests' stand-ins for SQL Server.</summary>
Public Class SupplierImportTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ''' <summary>An imported supplier takes its purchase discount and purchase return accounts from their own settings, those
    ''' the currency screen sets, and its purchase account from the purchase account's.</summary>
    <Fact>
    Public Sub ImportedSupplierTakesTheDiscountAndReturnAccountsOfTheirSettings()
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), AlriVio.Query)
        Dim User = SQL.LoginUser, Settings = SQL.AllSettings, Type = SQL.DatabaseType
        SQL.LoginUser = New User With {.UserName = "admin"}
        SQL.AllSettings = New List(Of Setting) From {New Setting With {.SettingNo = AlriVio.Query.EnumSettings.PurchaseAccount, .SettingValue = "5-100"},
                                                      New Setting With {.SettingNo = AlriVio.Query.EnumSettings.PurchaseDiscountAccount, .SettingValue = "5-200"},
                                                      New Setting With {.SettingNo = AlriVio.Query.EnumSettings.PurchaseReturnAccount, .SettingValue = "5-300"}}
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Try
            Using f As New BIS25.ImportForm
                f.Status = BIS25.ImportForm.StatusForm.Supplier
                Assert.Empty(POSSalesFormTests.Messages(f, "ImportForm_Load", Nothing, EventArgs.Empty))
                ' The file read: a column for each field, each field mapped to its column.
                Dim Source As New DataTable
                For Each Definition In CType(GetType(BIS25.ImportForm).GetField("AllColumnDefinition", Flags).GetValue(f), List(Of BIS25.ColumnDefinition))
                    Source.Columns.Add(Definition.DefinitionColumnName)
                    Definition.SourceColumnNo = Source.Columns.Count + 2
                    Definition.SourceColumnName = Definition.DefinitionColumnName
                Next
                Source.Rows.Add("S-001", "Toko Satu", "1", "Jalan Satu", "021", "1")
                GetType(BIS25.ImportForm).GetField("dt", Flags).SetValue(f, Source)
                DocumentSavesTests.Run({New Term With {.TermNo = 0}, New Currency With {.CurrencyNo = 1}, New SupplierType With {.SupplierTypeNo = 1, .SupplierTypeName = "Umum"}},
                                       Function(Unused)
                                           Assert.Empty(POSSalesFormTests.Messages(f, "BackgroundWorker1_DoWork", Nothing, Nothing))
                                           Return Not CBool(GetType(BIS25.ImportForm).GetField("IsFailed", Flags).GetValue(f))
                                       End Function)
            End Using
        Finally
            SQL.DatabaseType = Type
            SQL.AllSettings = Settings
            SQL.LoginUser = User
        End Try
        Dim Imported = PostingTests.Rows.OfType(Of Supplier).Single
        Assert.Equal({"5-100", "5-200", "5-300"}, {Imported.PurchaseAccountNo, Imported.PurchaseDiscountAccountNo, Imported.PurchaseReturnAccountNo})
    End Sub
End Class
