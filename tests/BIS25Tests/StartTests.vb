Imports System.IO
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Starts BIS25.exe as the README does and drives its windows with xdotool, on a virtual display of their own: the
''' keys and clicks sent reach no window of this process, whose later dialogs would read them.</summary>
Public Class StartTests
    Implements IDisposable

    Private ReadOnly Display As Process
    Private ReadOnly SharedDisplay As String = Environment.GetEnvironmentVariable("DISPLAY")

    Public Sub New()
        Dim info As New ProcessStartInfo("Xvfb", "-displayfd 1 -screen 0 1280x1024x24 -nolisten tcp")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Display = Process.Start(info)
        Environment.SetEnvironmentVariable("DISPLAY", ":" & Display.StandardOutput.ReadLine().Trim())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("DISPLAY", SharedDisplay)
        Display.Kill()
    End Sub

    Private Shared Function Window(name As String) As String
        Return Shell("xdotool search --onlyvisible --name '^" & name & "$' 2>/dev/null | head -1").Trim()
    End Function

    ''' <summary>Clicks a button: Mono gives each control an X window named by its text.</summary>
    Private Shared Sub Click(button As String)
        Shell("xdotool mousemove --window " & Window(button) & " 10 10 click 1")
    End Sub

    ''' <summary>Waits for a window, answering with Enter the program's message boxes (titled BIS25) shown before it.</summary>
    Private Shared Function WaitForWindow(name As String) As Boolean
        Return WaitFor(Function()
                           If Window(name) <> "" Then Return True
                           Shell("for m in $(xdotool search --onlyvisible --name '^BIS25$' 2>/dev/null); do xdotool windowfocus $m key Return; done")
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
            ' With no config.xml the licence manager is looked for at 127.0.0.1; this machine gets no licence,
            ' the program says the answer cannot be read, then asks for registration.
            Assert.True(WaitFor(Function() validations() = 1, 60), output.ToString())
            Assert.True(WaitForWindow("Registration"))

            ' Setting stores the address in config.xml; the restart question is left open.
            Click("Setting")
            Assert.True(WaitFor(Function() Window("License Manager IP") <> "", 20))
            Shell("xdotool key End key --repeat 12 BackSpace type localhost")
            Shell("xdotool key Return")
            Dim config = Path.Combine(folder, "config.xml")
            Assert.True(WaitFor(Function() File.Exists(config) AndAlso File.ReadAllText(config).Contains("<LicenseManagerIP>localhost</LicenseManagerIP>"), 20))
        Finally
            bis.Kill()
        End Try

        ' The next start asks the stored address; Trial, then a licence type, opens DatabaseForm.
        bis = Start(folder, "BIS25.exe", "")
        Try
            Assert.True(WaitFor(Function() validations() = 2, 60), output.ToString())
            Assert.True(WaitForWindow("Registration"))
            Click("Trial")
            Assert.True(WaitFor(Function() Window("Trial License Type") <> "", 20))
            Click("Basic")
            ' Without a licence DatabaseForm makes a LocalDB database, which cannot run here: the program shows that error.
            Assert.True(WaitForWindow("Database Management"))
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
