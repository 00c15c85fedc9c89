Imports System.Reflection
Imports Xunit

''' <summary>The advance report's Print on a new install (AdvanceReportForm.Print), the form made as the program makes it; its
''' Load, which reads SQL Server, is left out. The folder it writes its layout into is not there yet.</summary>
Public Class AdvanceReportFolderTests
    <Fact>
    Public Sub PrintWritesItsLayoutIntoAFolderItMakes()
        Dim GlobalModule = GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetField("AdvanceReportFolder")
        Dim Folder = CStr(GlobalModule.GetValue(Nothing))
        Dim NewFolder = IO.Path.Combine(IO.Path.GetTempPath, "AdvanceReport" & Guid.NewGuid.ToString("N")) & "/"
        GlobalModule.SetValue(Nothing, NewFolder)
        Try
            Using f As New BIS25.AdvanceReportForm
                f.GetType.GetField("TempReportName", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, NewFolder & "TempAdvanceReport.repx")
                ' The grid shows one column, as a query's rows would give it.
                Part(Of DevExpress.XtraGrid.Views.Grid.GridView)(f, "GridView1").Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.FieldName = "SalesID", .Visible = True, .Width = 100})
                ' Print goes on to Save, which asks for the report's name: that message is closed. The report's window then
                ' wants the main window the program opens it in, which is not shown here.
                Try
                    POSSalesFormTests.Messages(f, "Print")
                Catch ex As TargetInvocationException When TypeOf ex.InnerException Is ArgumentException
                End Try
            End Using
            Assert.True(IO.File.Exists(NewFolder & "TempAdvanceReport.repx"))
        Finally
            GlobalModule.SetValue(Nothing, Folder)
            If IO.Directory.Exists(NewFolder) Then IO.Directory.Delete(NewFolder, True)
        End Try
    End Sub
End Class
