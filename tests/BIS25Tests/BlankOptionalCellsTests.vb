Imports System.Data.Linq.Mapping
Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>A blank optional cell of a customer's contacts is saved as an empty text, since the column takes no NULL.</summary>
Public Class BlankOptionalCellsTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared Contacts As List(Of ZENTAVIO.CustomerDetail)

    ''' <summary>Query.SaveCustomer: the contacts it is handed.</summary>
    Private Shared Function SaveCustomer(NewCustomerDetail As List(Of ZENTAVIO.CustomerDetail), ByRef __result As Boolean) As Boolean
        Contacts = NewCustomerDetail
        __result = True
        Return False
    End Function

    ''' <summary>Query.GenerateNo, which reads the last number from SQL Server: the first number.</summary>
    Private Shared Function FirstNo(ByRef __result As String) As Boolean
        __result = "CUS0000001"
        Return False
    End Function

    Private Shared Function Part(Of T)(owner As Object, name As String) As T
        Return CType(owner.GetType().GetProperty(name, Flags).GetValue(owner), T)
    End Function

    Private Shared Sub Choose(f As Form, name As String, member As String, item As Object)
        Dim combo = Part(Of ComboBox)(f, name)
        combo.ValueMember = member
        combo.DataSource = New List(Of Object) From {item}
        combo.SelectedIndex = 0
    End Sub

    <Fact>
    Public Sub CustomerContactWithoutLastNameIsSavedWithAnEmptyOne()
        Dim SQL = ProductEditTests.ProgramSQL()
        Dim User = SQL.LoginUser
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "admin"}
        ' No SQL Server here: a connection of no server's type reads no rows (the ID is free).
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Dim Patches As New Harmony("BIS25Tests.BlankOptionalCells")
        Try
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "SaveCustomer"), New HarmonyMethod(GetType(BlankOptionalCellsTests), NameOf(SaveCustomer)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "GenerateNo", {GetType(String), GetType(String), GetType(String), GetType(Integer)}), New HarmonyMethod(GetType(BlankOptionalCellsTests), NameOf(FirstNo)))
            Using f As New BIS25.CustomerForm With {.Status = BIS25.CustomerForm.StatusForm.Add}
                f.CreateControl()
                Part(Of Control)(f, "CustomerIDMultiTypeTextBox").Text = "C-1"
                Part(Of Control)(f, "CustomerNameMultiTypeTextBox").Text = "Toko Ani"
                Choose(f, "CustomerTypeIDMultiColumnComboBox", "CustomerTypeNo", New ZENTAVIO.CustomerType With {.CustomerTypeNo = 1})
                Choose(f, "CurrencyMultiColumnComboBox", "CurrencyNo", New ZENTAVIO.Currency With {.CurrencyNo = 1})
                Choose(f, "TermsNoMultiColumnComboBox", "TermNo", New ZENTAVIO.Term With {.TermNo = 1})
                Dim Grid = Part(Of DataGridView)(f, "VDataGridView1")
                Grid.Rows(Grid.Rows.Add()).Cells("FirstNameColumn").Value = "Ani"
                POSSalesFormTests.Messages(f, "Save", False)
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.BlankOptionalCells")
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = User
        End Try
        Dim Contact = Assert.Single(Contacts)
        Assert.Equal("Ani", Contact.FirstName)
        For Each Column In GetType(ZENTAVIO.CustomerDetail).GetProperties.Where(Function(P) P.IsDefined(GetType(ColumnAttribute)))
            If Not Column.GetCustomAttribute(Of ColumnAttribute).CanBeNull Then Assert.True(Column.GetValue(Contact) IsNot Nothing, "NULL sent into NOT NULL CustomerDetails." & Column.Name)
        Next
    End Sub
End Class
