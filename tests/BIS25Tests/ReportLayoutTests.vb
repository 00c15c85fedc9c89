Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>Editing a report's layout from its filter form (FilterReportForm.EditReport): the file the designer saved is stored
''' for the report shown, the form made as the program makes it; its Load, which reads SQL Server, is left out. No SQL Server
''' here: a Harmony patch keeps the report the file name is stored under.</summary>
Public Class ReportLayoutTests
    Private Shared Stored As Integer

    ''' <summary>Query.UpdateReportFileName: the report it is given.</summary>
    Private Shared Function Update(ReportNo As Query.ReportTypes, ByRef __result As Boolean) As Boolean
        Stored = ReportNo
        __result = True
        Return False
    End Function

    <Fact>
    Public Sub SavedLayoutIsStoredForTheReportShown()
        Dim Folder = MySettings.CustomReportFolder
        MySettings.CustomReportFolder = IO.Path.GetTempPath.TrimEnd("/"c)
        Dim Layout = MySettings.CustomReportFolder & "\SalesDetail.repx"
        IO.File.WriteAllText(Layout, "<XtraReport/>")
        Stored = 0
        Dim Patches As New Harmony("BIS25Tests.ReportLayout")
        Try
            Patches.Patch(AccessTools.Method(GetType(Query), "UpdateReportFileName"), New HarmonyMethod(GetType(ReportLayoutTests), NameOf(Update)))
            Using f As New BIS25.FilterReportForm
                f.Report = New BIS25.ReportView With {.ReportNo = Query.ReportTypes.SalesDetail, .ReportType = 133}
                f.FileName = "SalesDetail.repx"
                ' The designer window is closed as soon as it shows.
                POSSalesFormTests.Messages(f, "EditReport")
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.ReportLayout")
            IO.File.Delete(Layout)
            MySettings.CustomReportFolder = Folder
        End Try
        Assert.Equal(CInt(Query.ReportTypes.SalesDetail), Stored)
    End Sub
End Class
