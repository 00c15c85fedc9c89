' Runs a TCP license server on port 8251 that answers one request per connection. At startup
' RegisterLicense fills AllActiveLicense in memory, then the customer ID is loaded from a file
' beside the executable, or asked for on the console until a non-blank value is given. Read
' accepts a client, treats the bytes it receives as a license ID, and looks for a license that
' holds that ID and belongs to the configured customer. The reply is a 4-byte length followed by
' the BinaryFormatter bytes of the matching CustomerLicense, or a short placeholder when nothing
' matches.
Imports LicenseManager
Imports System.Net.Sockets
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO


Module Module1
    ''' <summary>
    ''' Listens on every local interface; Main starts it only after the customer ID is known and
    ''' stops it when the serve loop ends.
    ''' </summary>
    Dim Listener As New TcpListener(System.Net.IPAddress.Any, 8251)
    ''' <summary>
    ''' Only RegisterLicense fills this list. Read searches it in insertion order, so when several
    ''' entries match, the earliest one added is returned.
    ''' </summary>
    Public AllActiveLicense As New List(Of CustomerLicense)
    Dim StopBool As Boolean = False
    ''' <summary>
    ''' Read compares against this value trimmed and case-insensitively, so stray whitespace or a
    ''' trailing newline from the file does no harm.
    ''' </summary>
    Dim CustomerID As String = ""

    ''' <summary>
    ''' Reads the whole file from the executable's folder, not the working directory. The Uri step
    ''' turns the location into a plain local path. Any error leaves the ID blank, so Main falls
    ''' back to asking for it.
    ''' </summary>
    Private Sub ReadCustomerID()
        Try
            Dim path As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            path = (New System.Uri(path)).LocalPath
            If My.Computer.FileSystem.FileExists(path & "\CustomerID.txt") Then
                CustomerID = My.Computer.FileSystem.ReadAllText(path & "\CustomerID.txt")
            End If
        Catch ex As Exception
            CustomerID = ""
            Console.WriteLine(ex.Message)

        End Try


    End Sub

    ''' <summary>
    ''' Uses a relative path, so the file goes to the current working directory. The file is deleted
    ''' first, which means the append flag still leaves only the new value. A failure clears
    ''' CustomerID, so Main's prompt loop asks again.
    ''' </summary>
    Private Sub WriteCustomerID()
        Try
            If My.Computer.FileSystem.FileExists("CustomerID.txt") Then
                My.Computer.FileSystem.DeleteFile("CustomerID.txt")
            End If

            My.Computer.FileSystem.WriteAllText("CustomerID.txt", CustomerID, True)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            CustomerID = ""
        End Try

    End Sub

    Sub Main()

        RegisterLicense()

        ReadCustomerID()

        ' The first branch is empty on purpose: a stored non-blank ID skips the prompt.
        If CustomerID IsNot Nothing AndAlso CustomerID.Trim <> "" Then

        Else
            ' Each answer is saved before the check, so blank answers are written too, until a
            ' non-blank one ends the loop.
            Do
                Console.Write("Please enter your Customer ID:")
                CustomerID = Console.ReadLine
                WriteCustomerID()

            Loop While CustomerID Is Nothing OrElse CustomerID.Trim = ""

        End If

        Console.WriteLine("Register to " & CustomerID.Trim)

        Listener.Start()
        Console.WriteLine("License Manager Started")

        ' AcceptTcpClient blocks, so each pass serves exactly one connection. StopBool is only
        ' tested here, between connections.
        While Not StopBool
            Read()
        End While

        Listener.Stop()
        Console.WriteLine("License Manager Stopped")
    End Sub

    ''' <summary>
    ''' Handles one request per connection and then closes the stream. Any exception is caught here,
    ''' so one bad client cannot end the serve loop.
    ''' </summary>
    Private Sub Read()
        Try
            Console.WriteLine("Waiting For Connection...")
            Dim c As TcpClient = Listener.AcceptTcpClient

            If Not c Is Nothing Then
                Dim ClientMessage As String

                Dim s As NetworkStream = c.GetStream()
                ' A VB array bound is the upper index, so this holds ReceiveBufferSize + 1 bytes.
                ' All of them start as zero.
                Dim bytes(c.ReceiveBufferSize) As Byte
                ' A single Read call is made. Whatever arrives lands at the front of the buffer,
                ' and the rest stays zero.
                s.Read(bytes, 0, c.ReceiveBufferSize)

                ClientMessage = System.Text.Encoding.ASCII.GetString(bytes)
                ' Strips the unused zero bytes. For example, a 36-character ID sent into a larger
                ' buffer decodes to those 36 characters followed by nulls, which this removes.
                ClientMessage = ClientMessage.Replace(vbNullChar, "")

                Console.WriteLine("Validating " & ClientMessage)

                Dim result As CustomerLicense = Nothing
                If AllActiveLicense IsNot Nothing AndAlso AllActiveLicense.Count > 0 Then
                    ' Two conditions must both hold: the trimmed message is in the license's
                    ' License collection, and the license's customer number equals the configured
                    ' CustomerID, ignoring case and outer spaces. A valid ID registered to a
                    ' different customer therefore gives no match.
                    Dim results As IEnumerable(Of CustomerLicense) = AllActiveLicense.Where(Function(p) p.License.Contains(ClientMessage.Trim) AndAlso p.CustomerNo.Trim.ToUpper = CustomerID.Trim.ToUpper).Select(Function(p) p)
                    If results IsNot Nothing AndAlso results.Count > 0 Then
                        ' Takes the first match in list order.
                        result = results(0)
                        Console.WriteLine("Success Validated...")

                    Else
                        Console.WriteLine("Invalid License...")
                    End If
                End If

                Dim BSerialize As Byte() = Nothing
                ' If result is still Nothing, either because no license matched or because the
                ' list was empty, this yields the placeholder array.
                SerializesObject(result, BSerialize)

                ' The frame header is the payload length as a 4-byte Int32 in the machine's byte
                ' order. The client reads these 4 bytes first, then that many payload bytes.
                Dim H() As Byte = BitConverter.GetBytes(BSerialize.Length)
                s.Write(H, 0, 4)
                s.Write(BSerialize, 0, BSerialize.Length)
                BSerialize = Nothing
                H = Nothing
                s.Close()
            End If

        Catch ex As Exception
            Dim a As String = ex.Message

        End Try


    End Sub

    ''' <summary>
    ''' Serializes into the ByRef array so Read can frame the bytes.
    ''' </summary>
    Private Sub SerializesObject(Data As CustomerLicense, ByRef Result As Byte())

        If Data Is Nothing Then
            ' The bound 1 makes two zero bytes, so a failed lookup is sent as length 2 followed by
            ' 00 00. A serialized license is longer than that.
            ReDim Result(1)
        Else
            Dim BF As New BinaryFormatter
            ' Simple assembly style writes the assembly name without version details, so the
            ' client's CustomerLicense type can still be resolved when the assembly versions
            ' differ.
            BF.AssemblyFormat = Runtime.Serialization.Formatters.FormatterAssemblyStyle.Simple
            Using mStream As New MemoryStream
                BF.Serialize(mStream, Data)
                Result = mStream.ToArray
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Builds the license table in code on every start. Each block creates a fresh CustomerLicense,
    ''' sets its type, database type, customer number and remarks, and adds its accepted IDs. It
    ''' then sets TotalLicense to the number of IDs added before appending the license to
    ''' AllActiveLicense.
    ''' </summary>
    Private Sub RegisterLicense()
        Dim License As CustomerLicense = Nothing

        License = New CustomerLicense
        License.LicenseType = CustomerLicense.EnumLicenseTypes.Perpetual
        License.OldLicenseType = CustomerLicense.EnumLicenseTypes.None
        License.DbType = CustomerLicense.DbTypes.SQL2008
        License.CustomerNo = "DALVOVAN"
        License.Remarks = "SAMPLE EATERY"
        License.License.Add("21A98280-D7DA-11DD-AE3B-305A3ADFE3F0")
        ' TotalLicense counts entries as added, so any repeated ID in a block is counted once per
        ' occurrence.
        License.TotalLicense = License.License.Count
        AllActiveLicense.Add(License)

        License = New CustomerLicense
        License.LicenseType = CustomerLicense.EnumLicenseTypes.Unlimited
        License.OldLicenseType = CustomerLicense.EnumLicenseTypes.None
        License.DbType = CustomerLicense.DbTypes.SQL2008
        License.CustomerNo = "LANTALIA"
        License.Remarks = "SAMPLE CAFE GROUP"
        License.License.Add("03AA02FC-0414-05EA-0F06-CC0700080009")
        License.License.Add("03AA02FC-0414-05EA-0F06-4C0700080009")
        License.License.Add("E4DDCB9C-F4CE-004A-AE82-66CEE5C7C293")
        License.License.Add("A4A39D4D-6860-793B-426E-D017C2A88096")
        License.License.Add("C4FCA81F-774D-9239-5697-D017C2A88025")
        License.License.Add("03AA02FC-0414-0550-7306-A40700080009")
        License.License.Add("03DE0294-0480-0521-E006-100700080009")
        License.License.Add("F47F33A4-C77D-0BE1-7F1D-D017C2A880AA")
        License.License.Add("A3E591B2-C91C-60AF-4028-D017C2A87C47")
        License.License.Add("586CD211-C5A5-C447-24D4-D017C2A87C48")
        License.License.Add("67B6CE80-B24E-8149-2B4B-AC220BAF1849")
        License.License.Add("F243818B-2887-2648-0FED-D017C2CF10FC")
        License.License.Add("BE45090E-9D5D-13AA-A09F-708BCDA96146")
        License.License.Add("C4D7293D-A140-95C8-70E7-3497F6350B92")
        License.License.Add("697E5073-61E9-3EC1-95AB-3497F62B87A0")
        License.License.Add("403459FC-4B6F-E04B-7BB7-708BCDA4DFA8")
        License.TotalLicense = License.License.Count
        AllActiveLicense.Add(License)

        License = New CustomerLicense
        License.LicenseType = CustomerLicense.EnumLicenseTypes.ST
        License.OldLicenseType = CustomerLicense.EnumLicenseTypes.None
        License.DbType = CustomerLicense.DbTypes.SQL2008
        License.CustomerNo = "TELVIRIX"
        License.Remarks = "TELVIRIX"
        License.License.Add("E9DFEE5D-E09E-AE4A-AC9A-089E010BDFED")
        License.TotalLicense = License.License.Count
        AllActiveLicense.Add(License)

        License = New CustomerLicense
        License.LicenseType = CustomerLicense.EnumLicenseTypes.Trial
        License.OldLicenseType = CustomerLicense.EnumLicenseTypes.None
        License.DbType = CustomerLicense.DbTypes.SQL2012
        License.CustomerNo = "081200000000"
        License.Remarks = "SAMPLE WORKSHOP"
        License.License.Add("68DAF102-3CBE-0A9A-7D0E-002622232A1C")
        License.TotalLicense = License.License.Count
        AllActiveLicense.Add(License)

        License = New CustomerLicense
        License.LicenseType = CustomerLicense.EnumLicenseTypes.ST
        License.OldLicenseType = CustomerLicense.EnumLicenseTypes.None
        License.DbType = CustomerLicense.DbTypes.SQL2012
        License.CustomerNo = "BRALAREN2"
        License.Remarks = "BRALAREN2"
        License.License.Add("03D40274-0435-056E-1D06-BC0700080009")
        License.License.Add("9EBD0290-3671-4A49-91D1-4159EB24AC48")
        License.TotalLicense = License.License.Count
        AllActiveLicense.Add(License)

        'TEST
        License = New CustomerLicense
        License.LicenseType = CustomerLicense.EnumLicenseTypes.TEST
        License.OldLicenseType = CustomerLicense.EnumLicenseTypes.None
        License.DbType = CustomerLicense.DbTypes.SQL2012
        License.CustomerNo = "TEST"
        License.Remarks = "TEST"
        License.License.Add("3C00D4E1-F52D-D74B-A322-9B6BB665A1C7")
        License.TotalLicense = License.License.Count
        AllActiveLicense.Add(License)

        License = New CustomerLicense
        ' Blocks may set CustomerNo before or after the type fields, because each field is
        ' independent. Only CustomerNo and License take part in the match in Read.
        License.CustomerNo = "BRIROVIO"
        License.LicenseType = CustomerLicense.EnumLicenseTypes.ND
        License.OldLicenseType = CustomerLicense.EnumLicenseTypes.ND
        License.DbType = CustomerLicense.DbTypes.SQL2008
        License.Remarks = "SAMPLE SOFTWARE HOUSE"
        License.License.Add("4E435451-374A-4331-4334-40167ED4E0E4")
        License.License.Add("03DE0294-0480-05A2-E506-DC0700080009")
        License.License.Add("03D40274-0435-05C8-4606-7F0700080009")
        License.License.Add("03D40274-0435-05C8-5306-690700080009")
        License.License.Add("4E435451-374A-4331-4334-40167ED4E0E4")
        License.License.Add("1005233D-474B-D54B-B36A-54A050AAE661")
        License.License.Add("03AA02FC-0414-05EA-1206-8A0700080009")
        License.License.Add("03AA02FC-0414-05EC-F206-CE0700080009")
        License.License.Add("5B4EE4A7-B5A8-4AC2-928E-4167337D9B20")
        License.License.Add("31464E43-3930-5632-595A-984BE1AA9220")
        License.License.Add("00000000-0000-0000-0000-00241D7D367F")
        License.License.Add("03000200-0400-0500-0006-000700080009")
        License.License.Add("C16009E0-C78A-5693-8AC7-93568AC79356")
        License.TotalLicense = License.License.Count
        AllActiveLicense.Add(License)

        License = New CustomerLicense
        License.CustomerNo = "BRIROVIO2"
        License.LicenseType = CustomerLicense.EnumLicenseTypes.ND
        License.OldLicenseType = CustomerLicense.EnumLicenseTypes.None
        License.DbType = CustomerLicense.DbTypes.SQL2012
        License.Remarks = "SAMPLE DEVELOPER"
        License.License.Add("30464E43-3833-4C35-334D-60EB6948D29F")
        License.TotalLicense = License.License.Count
        AllActiveLicense.Add(License)


    End Sub

End Module
