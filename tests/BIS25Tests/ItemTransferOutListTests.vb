Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>The item transfer out list (ItemTransferOutTabPage.RefreshData) with its date range ticked: the rows are asked for
''' within the range, newest first. A Harmony patch keeps the condition the list asks Query.SelectInherit for.</summary>
Public Class ItemTransferOutListTests
    Private Shared Asked As String

    ''' <summary>Query.SelectInherit(ID, WhereQuery, ReplaceNoLock): the condition, and no rows.</summary>
    Private Shared Function Inherit(WhereQuery As String, ByRef __result As DataTable) As Boolean
        Asked = WhereQuery
        __result = New DataTable
        Return False
    End Function

    <Fact>
    Public Sub ListIsLimitedToTheDateRange()
        Asked = Nothing
        Dim Patches As New Harmony("BIS25Tests.ItemTransferOutList")
        Try
            Patches.Patch(GetType(Query).GetMethods.Single(Function(M) M.Name = "SelectInherit" AndAlso Not M.IsGenericMethod AndAlso M.GetParameters.Length = 3 AndAlso M.GetParameters()(2).ParameterType Is GetType(Boolean)), New HarmonyMethod(GetType(ItemTransferOutListTests), NameOf(Inherit)))
            Using f As New BIS25.ItemTransferOutTabPage
                Part(Of Control)(f, "GridControl1").CreateControl()
                Dim Handle = Part(Of Control)(f, "GridControl1").Handle
                Part(Of CheckBox)(f, "DateCheckBox").Checked = True
                Part(Of DateTimePicker)(f, "FromDateTimePicker").Value = #1/1/2026#
                Part(Of DateTimePicker)(f, "UntilDateTimePicker").Value = #1/31/2026#
                f.RefreshData()
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.ItemTransferOutList")
        End Try
        Assert.Contains(DbColumns.ItemTransferDate & " >='2026-01-01' And ", Asked)
        Assert.Contains(DbColumns.ItemTransferDate & " <= '2026-01-31'", Asked)
        Assert.EndsWith(" ORDER BY " & DbColumns.ItemTransferDate & " desc", Asked)
    End Sub
End Class
