Imports System.Reflection
Imports HarmonyLib
Imports Xunit

''' <summary>POS void job: the POS sales tab's Set Void asks for the Set Void POS Sales right. The login's role and the module
''' catalogue are set on the program's Query; the remark dialog and the no-access message stand in by Harmony patches.</summary>
Public Class POSVoidRightTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared Shown As String

    Private Shared Function Remarks(__instance As Form, ByRef __result As DialogResult) As Boolean
        Shown = __instance.GetType.Name
        __result = DialogResult.Cancel
        Return False
    End Function

    Private Shared Function NoAccess(ByRef __result As MsgBoxResult) As Boolean
        Shown = "no access"
        __result = MsgBoxResult.Ok
        Return False
    End Function

    ''' <summary>A role holding Set Void POS Sales (82) and not the POS sales module (61) gets the void's remark to fill in.</summary>
    <Fact>
    Public Sub ARoleGivenSetVoidPOSSalesIsAskedTheVoidsRemark()
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Catalogue = GetType(ZENTAVIO.AlriVio.Query).GetField("_AllOtherModule", Flags)
        Dim Role = GetType(ZENTAVIO.AlriVio.Query).GetField("_LoginRoleOtherModule", Flags)
        Dim Kept = {Catalogue.GetValue(SQL), Role.GetValue(SQL)}
        Catalogue.SetValue(SQL, New List(Of ZENTAVIO.OtherModule) From {New ZENTAVIO.OtherModule With {.OtherModuleNo = 61}, New ZENTAVIO.OtherModule With {.OtherModuleNo = 82}})
        Role.SetValue(SQL, New List(Of ZENTAVIO.RoleOtherModule) From {New ZENTAVIO.RoleOtherModule With {.RoleNo = 2, .OtherModuleNo = 82, .IsAllowed = True}})
        Dim Page = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(BIS25.POSSalesTabPage))
        GetType(BIS25.POSSalesTabPage).GetField("_PosSales", Flags).SetValue(Page, New ZENTAVIO.POSSales With {.SalesNo = 1})
        Dim Patches As New Harmony("BIS25Tests.POSVoidRight")
        Shown = Nothing
        Try
            Patches.Patch(AccessTools.Method(GetType(Form), "ShowDialog", Type.EmptyTypes), New HarmonyMethod(GetType(POSVoidRightTests), NameOf(Remarks)))
            Patches.Patch(AccessTools.Method(GetType(BIS25.MessageBox), "ShowNoAccess"), New HarmonyMethod(GetType(POSVoidRightTests), NameOf(NoAccess)))
            GetType(BIS25.POSSalesTabPage).GetMethod("SetVoidToolStripMenuItem_Click", Flags).Invoke(Page, {Nothing, EventArgs.Empty})
        Finally
            Patches.UnpatchAll("BIS25Tests.POSVoidRight")
            Catalogue.SetValue(SQL, Kept(0))
            Role.SetValue(SQL, Kept(1))
        End Try
        Assert.Equal("RemarksForm", Shown)
    End Sub
End Class
