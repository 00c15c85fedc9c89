Imports System.IO
Imports System.Threading

''' <summary>Starts a program of the suite under Mono, as the README's commands do.</summary>
Public Module MonoProcess

    Public ReadOnly Property BuildFolder As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property

    Public Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "suite-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Public Function Start(folder As String, exe As String, arguments As String, Optional workingDirectory As String = Nothing) As Process
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(folder, exe) & """ " & arguments)
        info.WorkingDirectory = If(workingDirectory, folder)
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(info)
    End Function

    ''' <summary>Waits until a condition holds or the time is up.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), seconds As Integer) As Boolean
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do
            If condition() Then Return True
            Thread.Sleep(200)
        Loop While DateTime.Now < until
        Return condition()
    End Function

    ''' <summary>Runs a shell command line and returns what it printed.</summary>
    Public Function Shell(commandLine As String) As String
        Dim info As New ProcessStartInfo("bash", "-c """ & commandLine.Replace("""", "\""") & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using p = Process.Start(info)
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

End Module
