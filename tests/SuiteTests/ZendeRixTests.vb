Imports System.IO
Imports System.Net.Sockets
Imports System.Runtime.Serialization.Formatters.Binary
Imports LicenseManager
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ZendeRixTests

    ''' <summary>Copies the licence manager into a folder of its own, as it is installed.</summary>
    Friend Shared Function InstallZendeRix(folder As String) As String
        File.Copy(Path.Combine(BuildFolder, "ZendeRix.exe"), Path.Combine(folder, "ZendeRix.exe"))
        File.Copy(Path.Combine(BuildFolder, "LicenseManager.dll"), Path.Combine(folder, "LicenseManager.dll"))
        Return folder
    End Function

    ''' <summary>Sends a machine id as BIS25 does and returns the body of the answer.</summary>
    Friend Shared Function RequestLicense(machineId As String) As Byte()
        Using client As New TcpClient()
            Assert.True(WaitFor(Function()
                                    Try
                                        client.Connect("127.0.0.1", 8251)
                                        Return True
                                    Catch ex As SocketException
                                        Return False
                                    End Try
                                End Function, 20), "nothing listens on 8251")
            Dim stream = client.GetStream()
            Dim request = Text.Encoding.UTF8.GetBytes(machineId)
            stream.Write(request, 0, request.Length)
            Dim header(3) As Byte
            Assert.Equal(4, stream.Read(header, 0, 4))
            Dim body(BitConverter.ToInt32(header, 0) - 1) As Byte
            Dim read = 0
            While read < body.Length
                Dim n = stream.Read(body, read, body.Length - read)
                If n = 0 Then Exit While
                read += n
            End While
            Assert.Equal(body.Length, read)
            Return body
        End Using
    End Function

    <Fact>
    Public Sub AsksForCustomerIdOnceThenAnswersLicenceRequests()
        Dim folder = InstallZendeRix(NewFolder())
        Dim server = Start(folder, "ZendeRix.exe", "")
        Try
            server.StandardInput.WriteLine("TEST")
            Assert.True(WaitFor(Function() File.Exists(Path.Combine(folder, "CustomerID.txt")), 20))

            ' A machine id on the list of the registered customer gets that customer's licence.
            Dim formatter As New BinaryFormatter()
            Dim license = CType(formatter.Deserialize(New MemoryStream(RequestLicense("3C00D4E1-F52D-D74B-A322-9B6BB665A1C7"))), CustomerLicense)
            Assert.Equal("TEST", license.CustomerNo)
            Assert.Equal(CustomerLicense.EnumLicenseTypes.TEST, license.LicenseType)
            Assert.Equal(1, license.TotalLicense)

            ' A machine of another customer, and an unknown one, get the empty answer.
            Assert.Equal(2, RequestLicense("21A98280-D7DA-11DD-AE3B-305A3ADFE3F0").Length)
            Assert.Equal(2, RequestLicense("00000000-1111-2222-3333-444444444444").Length)
        Finally
            server.Kill()
        End Try

        ' The next start reads the kept Customer ID and asks for nothing.
        server = Start(folder, "ZendeRix.exe", "")
        Try
            Assert.Equal("Register to TEST", server.StandardOutput.ReadLine())
        Finally
            server.Kill()
        End Try
    End Sub

End Class
