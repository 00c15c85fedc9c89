Imports System.IO
Imports Xunit

Public Class UpdaterTests

    Private Shared Function InstallUpdater() As String
        Dim folder = NewFolder()
        File.Copy(Path.Combine(BuildFolder, "Updater.exe"), Path.Combine(folder, "Updater.exe"))
        File.WriteAllText(Path.Combine(folder, "tmpA.dll"), "new library")
        File.WriteAllText(Path.Combine(folder, "tmpB.png"), "new picture")
        Return folder
    End Function

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub WithSwitchRenamesDownloadsAndStartsTheNewProgram(startedElsewhere As Boolean)
        Dim folder = InstallUpdater()
        ' BIS25 starts the updater by its full path, so it keeps the working directory BIS25 had.
        Dim workingDirectory = If(startedElsewhere, NewFolder(), folder)
        ' The downloaded program is the licence manager, so its start can be seen on its port.
        File.Copy(Path.Combine(BuildFolder, "ZendeRix.exe"), Path.Combine(folder, "tmpZendeRix.exe"))
        File.Copy(Path.Combine(BuildFolder, "LicenseManager.dll"), Path.Combine(folder, "LicenseManager.dll"))
        File.WriteAllText(Path.Combine(folder, "CustomerID.txt"), "TEST")
        Dim updater = Start(folder, "Updater.exe", "xhasd123", workingDirectory)
        Try
            ' Answer the message box the way a user does.
            Assert.True(WaitFor(Function() Shell("xdotool search --name '^Updater$'").Trim <> "", 30), "no message box")
            Shell("xdotool search --name '^Updater$' key --window %@ Return")
            Assert.True(updater.WaitForExit(30000))

            Assert.True(File.Exists(Path.Combine(folder, "A.dll")))
            Assert.True(File.Exists(Path.Combine(folder, "Icon", "B.png")))
            Assert.True(File.Exists(Path.Combine(folder, "ZendeRix.exe")))
            Assert.Empty(Directory.GetFiles(folder, "tmp*"))
            Assert.Equal(2, ZendeRixTests.RequestLicense("00000000-1111-2222-3333-444444444444").Length)
        Finally
            If Not updater.HasExited Then updater.Kill()
            ' The restarted program runs in the updater's working directory: end it.
            Shell("for p in $(pgrep mono); do [ ""$(readlink /proc/$p/cwd)"" = '" & workingDirectory & "' ] && kill $p; done")
        End Try
    End Sub

    <Fact>
    Public Sub WithoutSwitchEndsAtOnceAndTouchesNothing()
        Dim folder = InstallUpdater()
        Dim updater = Start(folder, "Updater.exe", "")
        Assert.True(updater.WaitForExit(30000))
        Assert.True(File.Exists(Path.Combine(folder, "tmpA.dll")))
        Assert.True(File.Exists(Path.Combine(folder, "tmpB.png")))
    End Sub

End Class
