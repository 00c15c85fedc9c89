Imports Xunit
Imports ZENTAVIO.AlriVio

''' <summary>The settings file as the program writes and reads it at start (MyAppConfig: AddSettings, then LoadSettings).</summary>
Public Class MyAppConfigTests
    <Fact>
    Public Sub SettingsFileWithoutAFontKeepsTheDefaultFontAndItsCustomReportFolder()
        Dim Path = IO.Path.Combine(IO.Path.GetTempPath, "config" & Guid.NewGuid.ToString("N") & ".xml")
        Dim Font = MySettings.ListViewFont, IsDefault = MySettings.IsDefaultCustomReportPath
        Dim CustomFolder = MySettings.CustomReportFolder, ReportFolder = MySettings.ReportFolder, ImageFolder = MySettings.ImageFolder
        Try
            ' A file that holds the user's own custom report folder and no font.
            Dim Saved As New BIS25.MyAppConfig(Path)
            Saved.AddSettings()
            Saved.SetValue("IsDefaultCustomReportPath", False)
            Saved.SetValue("CustomReportFolder", "/srv/laporan")
            Saved.Save()

            Dim Loaded As New BIS25.MyAppConfig(Path)
            Loaded.AddSettings()
            Loaded.LoadSettings()
            Assert.Same(Font, MySettings.ListViewFont)
            Assert.False(MySettings.IsDefaultCustomReportPath)
            Assert.Equal("/srv/laporan", MySettings.CustomReportFolder)
        Finally
            MySettings.ListViewFont = Font
            MySettings.IsDefaultCustomReportPath = IsDefault
            MySettings.CustomReportFolder = CustomFolder
            MySettings.ReportFolder = ReportFolder
            MySettings.ImageFolder = ImageFolder
            IO.File.Delete(Path)
        End Try
    End Sub
End Class
