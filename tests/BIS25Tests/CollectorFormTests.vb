Imports System.Reflection
Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>Opening a collector to edit it (CollectorForm.LoadObject), the form made as the program makes it; its Load, which
''' reads SQL Server, is left out. The login's role may update the collector module.</summary>
Public Class CollectorFormTests
    <Fact>
    Public Sub EditedCollectorIsShownAndSavableByARoleThatMayUpdateCollectors()
        Dim SQL = CType(GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule").GetProperty("SQL").GetValue(Nothing), Query)
        Dim Modules = SQL.AllModule, Rights = SQL.LoginRoleModule
        SQL.AllModule = New List(Of ZENTAVIO.Module) From {New ZENTAVIO.Module With {.ModuleNo = Query.ModuleItemTypes.Collector}}
        SQL.LoginRoleModule = New List(Of ZENTAVIO.RoleModule) From {New ZENTAVIO.RoleModule With {.ModuleNo = Query.ModuleItemTypes.Collector, .IsUpdatedAllowed = True}}
        Try
            Using f As New BIS25.CollectorForm
                Part(Of DevExpress.XtraTab.XtraTabPage)(f, "XtraTabPage2").PageVisible = False
                f.GetType().GetMethod("LoadObject", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {New ZENTAVIO.Collector With {.CollectorNo = "K1", .CollectorName = "Budi", .Commission = ""}})
                Assert.True(Part(Of Button)(f, "SaveButton").Enabled)
                Assert.Equal("Budi", Part(Of Control)(f, "CollectorNameMultiTypeTextBox").Text)
            End Using
        Finally
            SQL.AllModule = Modules
            SQL.LoginRoleModule = Rights
        End Try
    End Sub
End Class
