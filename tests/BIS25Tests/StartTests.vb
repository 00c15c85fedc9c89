Imports System.IO
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Starts BIS25.exe as the README does and drives its windows with xdotool.</summary>
Public Class StartTests

    Private Shared Function Window(title As String) As String
        Return Shell("xdotool search --onlyvisible --name '^" & title & "$' 2>/dev/null | head -1").Trim()
    End Function

    Private Shared Sub Click(title As String, x As Integer, y As Integer)
        Shell("xdotool mousemove --window " & Window(title) & " " & x & " " & y & " click 1")
    End Sub

    ''' <summary>Waits for RegistrationForm, answering with Enter the message boxes shown before it.</summary>
    Private Shared Function WaitForRegistration() As Boolean
        Return WaitFor(Function()
                           If Window("Registration") <> "" Then Return True
                           For Each id In Shell("xdotool search --onlyvisible --name '.' 2>/dev/null").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                               Shell("xdotool windowfocus " & id & " key Return")
                           Next
                           Return False
                       End Function, 90)
    End Function

    <Fact>
    Public Sub StartAsksZendeRixSettingIsKeptAndTrialReachesDatabaseForm()
        Dim machineId = File.ReadAllText("/etc/machine-id").Trim()
        Dim zendeRix = Start(ZendeRixFolder(), "ZendeRix.exe", "")
        Dim output As New Text.StringBuilder
        AddHandler zendeRix.OutputDataReceived, Sub(s, e)
                                                    SyncLock output
                                                        output.AppendLine(e.Data)
                                                    End SyncLock
                                                End Sub
        zendeRix.BeginOutputReadLine()
        zendeRix.StandardInput.WriteLine("TEST")
        Dim folder = NewFolder()
        For Each f In Directory.GetFiles(BuildFolder)
            File.Copy(f, Path.Combine(folder, Path.GetFileName(f)))
        Next
        Dim validations = Function()
                              SyncLock output
                                  Return Text.RegularExpressions.Regex.Matches(output.ToString(), "Validating " & machineId).Count
                              End SyncLock
                          End Function
        Dim bis = Start(folder, "BIS25.exe", "")
        Try
            ' With no config.xml the licence manager is looked for at 127.0.0.1; this machine gets no licence.
            Assert.True(WaitFor(Function() validations() = 1, 60), output.ToString())
            Assert.True(WaitForRegistration())

            ' Setting stores the address in config.xml; the restart question is left open.
            Click("Registration", 41, 279)
            Assert.True(WaitFor(Function() Window("Setting") <> "", 20))
            Shell("xdotool windowfocus " & Window("Setting") & " key End key --repeat 12 BackSpace type localhost")
            Shell("xdotool windowfocus " & Window("Setting") & " key Return")
            Assert.True(WaitFor(Function() File.Exists(Path.Combine(folder, "config.xml")) AndAlso
                                    File.ReadAllText(Path.Combine(folder, "config.xml")).Contains("<LicenseManagerIP>localhost</LicenseManagerIP>"), 20))
        Finally
            bis.Kill()
        End Try

        ' The next start asks the stored address; Trial, then a licence type, opens DatabaseForm.
        bis = Start(folder, "BIS25.exe", "")
        Try
            Assert.True(WaitFor(Function() validations() = 2, 60), output.ToString())
            Assert.True(WaitForRegistration())
            Click("Registration", 302, 279)
            Assert.True(WaitFor(Function() Window("Trial License Type") <> "", 20))
            Click("Trial License Type", 56, 33)
            Assert.True(WaitFor(Function() Window("Database Management") <> "", 60))
        Finally
            bis.Kill()
            zendeRix.Kill()
        End Try
    End Sub

    ''' <summary>The licence manager in a folder of its own, as it is installed.</summary>
    Private Shared Function ZendeRixFolder() As String
        Dim folder = NewFolder()
        For Each name In {"ZendeRix.exe", "LicenseManager.dll"}
            File.Copy(Path.Combine(BuildFolder, name), Path.Combine(folder, name))
        Next
        Return folder
    End Function

End Class
