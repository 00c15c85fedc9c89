Imports HarmonyLib
Imports Xunit

''' <summary>A new fixed asset saved from its form (FixedAssetForm.Save), the form made as the program makes it; its Load,
''' which reads SQL Server, is left out.</summary>
Public Class FixedAssetFormTests
    Private Shared Saved As List(Of ZENTAVIO.FixedAssetDetail)

    ''' <summary>Query.SaveFixedAsset: the schedule it is handed.</summary>
    Private Shared Function SaveFixedAsset(FADetails As List(Of ZENTAVIO.FixedAssetDetail), ByRef __result As Boolean) As Boolean
        Saved = FADetails
        __result = True
        Return False
    End Function

    ''' <summary>Query.GenerateNo, which reads the last number from SQL Server: the first number.</summary>
    Private Shared Function FirstNo(ByRef __result As String) As Boolean
        __result = "FA00000001"
        Return False
    End Function

    ''' <summary>An asset on method 1 (No Depreciation, MasterDefault.sql) has no schedule, which Save itself requires of it:
    ''' it is saved with none, and no warning is shown.</summary>
    <Fact>
    Public Sub AssetWithoutDepreciationIsSavedWithoutASchedule()
        Dim SQL = ProductEditTests.ProgramSQL()
        Dim User = SQL.LoginUser
        SQL.LoginUser = New ZENTAVIO.User With {.UserName = "admin"}
        ' No SQL Server here: a connection of no server's type reads no rows (the ID is free).
        SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.XML
        Saved = Nothing
        Dim Shown As List(Of String)
        Dim Patches As New Harmony("BIS25Tests.FixedAssetForm")
        Try
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "SaveFixedAsset"), New HarmonyMethod(GetType(FixedAssetFormTests), NameOf(SaveFixedAsset)))
            Patches.Patch(AccessTools.Method(GetType(ZENTAVIO.AlriVio.Query), "GenerateNo", {GetType(String), GetType(String), GetType(String), GetType(Integer)}), New HarmonyMethod(GetType(FixedAssetFormTests), NameOf(FirstNo)))
            Using f As New BIS25.FixedAssetForm With {.Status = BIS25.FixedAssetForm.StatusForm.Add}
                f.CreateControl()
                Part(Of Control)(f, "AssetIDMultiTypeTextBox").Text = "FA-1"
                Part(Of Control)(f, "AssetNameMultiTypeTextBox").Text = "Tanah"
                Choose(f, "AssetTypeNoMultiColumnComboBox", "FixedAssetTypeNo", New ZENTAVIO.FixedAssetType With {.FixedAssetTypeNo = 1})
                Choose(f, "MethodMultiColumnComboBox", "DepreciationMethodNo", New ZENTAVIO.DepreciationMethod With {.DepreciationMethodNo = 1})
                Part(Of DataGridView)(f, "VDataGridView1").Rows.Clear()
                Shown = POSSalesFormTests.Messages(f, "Save", False)
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.FixedAssetForm")
            SQL.DatabaseType = IxroRel.AdoNetOOP.SQLFramework.DatabaseTypes.SQLServer
            SQL.LoginUser = User
        End Try
        Assert.Empty(Shown)
        Assert.NotNull(Saved)
        Assert.Empty(Saved)
    End Sub
End Class
