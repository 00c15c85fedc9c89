Imports System.Data.Linq.Mapping
Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>A blank optional cell of a customer's contacts or a supplier's bank rows is saved as an empty text, since its
''' column takes no NULL.</summary>
Public Class BlankOptionalCellsTests
    Private Shared Rows As IEnumerable(Of Object)

    ''' <summary>Query.SaveCustomer: the contacts it is handed.</summary>
    Private Shared Function SaveCustomer(NewCustomerDetail As List(Of ZENTAVIO.CustomerDetail), ByRef __result As Boolean) As Boolean
        Rows = NewCustomerDetail
        __result = True
        Return False
    End Function

    ''' <summary>Query.SaveSupplier: the bank rows it is handed.</summary>
    Private Shared Function SaveSupplier(SupplierBankAccount As List(Of ZENTAVIO.SupplierBank), ByRef __result As Boolean) As Boolean
        Rows = SupplierBankAccount
        __result = True
        Return False
    End Function

    ''' <summary>Query.GenerateNo, which reads the last number from SQL Server: the first number.</summary>
    Private Shared Function FirstNo(ByRef __result As String) As Boolean
        __result = "NO00000001"
        Return False
    End Function

    ''' <summary>Fills the form's ID, name, currency and terms and one grid row whose Cell holds Value, runs its Save with Save
    ''' standing in for the query's, and gives the single row that save was handed, whose NOT NULL columns must hold a value.</summary>
    Private Shared Function SavedRow(f As Form, Kind As String, TypeMember As String, Type As Object, Save As String, Cell As String, Value As Object) As Object
        Dim SQL = ProductEditTests.ProgramSQL()
        Dim User = SQL.LoginUser
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "admin"}
        ' No SQL Server here: a connection of no server's type reads no rows (the ID is free).
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Dim Patches As New Harmony("BIS25Tests.BlankOptionalCells")
        Try
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), Save), New HarmonyMethod(GetType(BlankOptionalCellsTests), Save))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "GenerateNo", {GetType(String), GetType(String), GetType(String), GetType(Integer)}), New HarmonyMethod(GetType(BlankOptionalCellsTests), NameOf(FirstNo)))
            f.CreateControl()
            Part(Of Control)(f, Kind & "IDMultiTypeTextBox").Text = "ID-1"
            Part(Of Control)(f, Kind & "NameMultiTypeTextBox").Text = "Toko Ani"
            Choose(f, Kind & "TypeIDMultiColumnComboBox", TypeMember, Type)
            Choose(f, "CurrencyMultiColumnComboBox", "CurrencyNo", New ZENTAVIO.Currency With {.CurrencyNo = 1})
            Choose(f, "TermsNoMultiColumnComboBox", "TermNo", New ZENTAVIO.Term With {.TermNo = 1})
            Dim Grid = Part(Of DataGridView)(f, "VDataGridView1")
            Grid.Rows(Grid.Rows.Add()).Cells(Cell).Value = Value
            POSSalesFormTests.Messages(f, "Save", False)
        Finally
            Patches.UnpatchAll("BIS25Tests.BlankOptionalCells")
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = User
        End Try
        Dim Row = Assert.Single(Rows)
        For Each Column In Row.GetType.GetProperties.Where(Function(P) P.IsDefined(GetType(ColumnAttribute)))
            If Not Column.GetCustomAttribute(Of ColumnAttribute).CanBeNull Then Assert.True(Column.GetValue(Row) IsNot Nothing, "NULL sent into NOT NULL " & Row.GetType.Name & "." & Column.Name)
        Next
        Return Row
    End Function

    <Fact>
    Public Sub CustomerContactWithoutLastNameIsSavedWithAnEmptyOne()
        Using f As New BIS25.CustomerForm With {.Status = BIS25.CustomerForm.StatusForm.Add}
            Dim Contact = CType(SavedRow(f, "Customer", "CustomerTypeNo", New ZENTAVIO.CustomerType With {.CustomerTypeNo = 1}, NameOf(SaveCustomer), "FirstNameColumn", "Ani"), ZENTAVIO.CustomerDetail)
            Assert.Equal("", Contact.LastName)
        End Using
    End Sub

    <Fact>
    Public Sub SupplierBankRowWithOnlyItsBankIsSavedWithEmptyAccountBranchAndName()
        Using f As New BIS25.SupplierForm With {.Status = BIS25.SupplierForm.StatusForm.Add}
            Dim Bank = CType(SavedRow(f, "Supplier", "SupplierTypeNo", New ZENTAVIO.SupplierType With {.SupplierTypeNo = 1}, NameOf(SaveSupplier), "BankNoColumn", 1), ZENTAVIO.SupplierBank)
            Assert.Equal({"", "", ""}, {Bank.BankAccountNo, Bank.BankBranch, Bank.BankAccountName})
        End Using
    End Sub
End Class
