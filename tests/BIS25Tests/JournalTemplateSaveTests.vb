Imports HarmonyLib
Imports Xunit

''' <summary>A new journal template saved with Simpan closes its form and refreshes the template list. Harmony patches stand
''' in for the number SQL Server gives and for the save, and note the list's refresh.</summary>
Public Class JournalTemplateSaveTests
    Private Shared Refreshed As Boolean

    ''' <summary>Query.GenerateNo(TableName, ColumnName): the first number.</summary>
    Private Shared Function FirstNo(ByRef __result As Long) As Boolean
        __result = 1
        Return False
    End Function

    ''' <summary>Query.SaveJournalTemplate: saved.</summary>
    Private Shared Function Saved(ByRef __result As Boolean) As Boolean
        __result = True
        Return False
    End Function

    ''' <summary>BISGlobalFunction.RefreshJournalTemplate: noted.</summary>
    Private Shared Function Refresh() As Boolean
        Refreshed = True
        Return False
    End Function

    <Fact>
    Public Sub SavedTemplateRefreshesTheTemplateList()
        Dim SQL = ProductEditTests.ProgramSQL()
        Dim User = SQL.LoginUser
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "admin"}
        ' No SQL Server here: a connection of no server's type takes the machine's clock.
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Refreshed = False
        Dim Patches As New Harmony("BIS25Tests.JournalTemplateSave")
        Try
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "GenerateNo", {GetType(String), GetType(String)}), New HarmonyMethod(GetType(JournalTemplateSaveTests), NameOf(FirstNo)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "SaveJournalTemplate"), New HarmonyMethod(GetType(JournalTemplateSaveTests), NameOf(Saved)))
            Patches.Patch(AccessTools.Method(GetType(BIS25.BISGlobalFunction), "RefreshJournalTemplate"), New HarmonyMethod(GetType(JournalTemplateSaveTests), NameOf(Refresh)))
            Dim f As New BIS25.JournalTemplateForm With {.Status = BIS25.JournalTemplateForm.StatusForm.Add}
            f.CreateControl()
            Dim Handle = f.Handle
            Part(Of Control)(f, "TemplateNameMultiTypeTextBox").Text = "Gaji"
            Dim Grid = Part(Of DataGridView)(f, "DataGridView1")
            Grid.Rows(Grid.Rows.Add()).Cells("AccountNoColumn").Value = "A1"
            POSSalesFormTests.Messages(f, "Save", False)
            f.Dispose()
        Finally
            Patches.UnpatchAll("BIS25Tests.JournalTemplateSave")
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = User
        End Try
        Assert.True(Refreshed, "the template list is not refreshed after the save")
    End Sub
End Class
