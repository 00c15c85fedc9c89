' Reads hardware, operating-system, font, process, serial-port and network details of the local
' machine through shared functions. The seven single-value getters pass a WMI class suffix and a
' property name to RunQuery, which turns any failure into an empty string. GetSerialNumber walks
' from a logical disk to its partitions and then to their physical drives to pull a segment of a
' USB device ID. GetAllAvailableSerialPort merges the framework's port names with four WMI queries
' into one list keyed by upper-cased port name, and later sources overwrite earlier ones.
Imports System.Net
Imports System.Management
Imports IxroRel.Extension


Namespace SystemInformation
Public Class MyComputer

    ' e.g. 0025_3842_6002_2681_5000_0100_0071_00DF
    Public Shared Function GetProcessorID() As String
        ' Like the other getters below, this yields the property of the first instance WMI
        ' returns, or an empty string when there is no instance or the query fails.
        Return RunQuery("Processor", "ProcessorId")
    End Function

    ' e.g. A7V
    Public Shared Function GetBaseProduct() As String
        Return RunQuery("BaseBoard", "Product")
    End Function

    ' e.g. ASUSTeK Computer Inc.
    Public Shared Function GetBaseProductManufacturer() As String
        Return RunQuery("BaseBoard", "Manufacturer")
    End Function

    ' e.g. DRIVE6700d2e9
    Public Shared Function GetDiskDriveSignaturer() As String
        ' Only the first disk drive is read, so on a machine with several drives the result
        ' depends on the order in which WMI enumerates them.
        Return RunQuery("DiskDrive", "Signature")
    End Function

    ' e.g. NVIDIA GeForce 9500 GT 
    Public Shared Function GetVideoControllerCaption() As String
        Return RunQuery("VideoController", "Caption")
    End Function

    ' e.g. A7V - ABIT - Asus Motherboards - 1001
    Public Shared Function GetBiosVersions() As String
        Return RunQuery("BIOS", "Version")
    End Function

    ' e.g. 72095-OEM-0007218-68368 
    Public Shared Function GetWindowsSerialNumber() As String
        Return RunQuery("OperatingSystem", "SerialNumber")
    End Function

    ''' <summary>
    ''' Keeps only ASCII letters and digits. For example, "ab-12 C" becomes "ab12C", because the
    ''' original case of each kept character is preserved.
    ''' </summary>
    Private Shared Function RemoveUseLess(ByVal st As String) As String
        Dim z As Char
        ' Walking from the end means a Remove never shifts the characters still to be visited.
        For i As Integer = st.Length - 1 To 0 Step -1
            z = Char.ToUpper(st(i))
            ' The test uses an upper-cased copy of the character, so lowercase letters pass as
            ' letters while the string itself keeps its case.
            If (z < "A"c Or z > "Z"c) And (z < "0"c Or z > "9"c) Then
                st = st.Remove(i, 1)
            End If
        Next
        Return st
    End Function

    ''' <summary>
    ''' tableName is only the suffix after "Win32_", e.g. "BIOS" queries Win32_BIOS; MethodName is
    ''' the property read from the first instance.
    ''' </summary>
    Private Shared Function RunQuery(ByVal tableName As String, ByVal MethodName As String) As String
        Try
            Using oMs As New System.Management.ManagementObjectSearcher("Select * from Win32_" & tableName)
                Using oReturnCollection As ManagementObjectCollection = oMs.Get
                    For Each oReturn As ManagementObject In oReturnCollection
                        ' Returning from inside the loop still disposes both Using blocks. A null
                        ' property makes ToString throw, and the Catch below turns that into an
                        ' empty string.
                        Return oReturn.Item(MethodName).ToString
                    Next
                End Using
            End Using
        Catch
            Return ""
        End Try
        ' Reached when the query returns no instances.
        Return ""
    End Function

    ''' <summary>
    ''' DriveLetter may be "E:" or "E:\"; the trailing backslash is trimmed so the value matches the
    ''' DeviceID form "E:". If no partition or drive is related, the result is an empty string.
    ''' </summary>
    Public Shared Function GetSerialNumber(ByVal DriveLetter As String) As String
        Dim ReturnText As String = ""
        'get physical disk object that is the first part of the path
        Using dsk As New Management.ManagementObject("Win32_LogicalDisk.DeviceID='" & DriveLetter.TrimEnd("\"c) & "'")
            Using related = dsk.GetRelated("Win32_DiskPartition")
                'enumerate partitions
                For Each partition _
                  As Management.ManagementObject In related
                    'get drives  from the partition
                    Using pSet As Management.ManagementObjectCollection =
                      partition.GetRelated("Win32_DiskDrive")
                        'enum the disks
                        For Each disk _
                          As Management.ManagementObject In pSet
                            Dim Drive As String = disk("PnPDeviceID").ToString()
                            ' The first related drive whose PnP ID does not start with USBSTOR
                            ' raises an ApplicationException, and this method does not catch it.
                            If Not Drive.StartsWith("USBSTOR") Then
                                'not a USB disk
                                Throw New ApplicationException(
                                  DriveLetter & " doesn't appear to be USB Device")
                            Else
                                ' The ID is split on both '\' and '&', and the second-to-last
                                ' piece is taken. For example,
                                ' "USBSTOR\DISK&VEN_A&PROD_B\XYZ123&0" splits into ..., "XYZ123",
                                ' "0", which gives "XYZ123".
                                Dim Parts As String() = Drive.Split("\&".ToCharArray)
                                ' Each matching drive overwrites ReturnText, so when there are
                                ' several, the last one enumerated wins.
                                ReturnText = Parts(Parts.Length - 2)
                            End If
                        Next
                    End Using
                Next
            End Using
        End Using
        Return ReturnText
    End Function

    Public Shared Function GetAllFont() As FontFamily()
        Dim oFont As New System.Drawing.Text.InstalledFontCollection
        Return oFont.Families
    End Function

    Public Shared Function GetAllProcess() As Process()
        Return Process.GetProcesses
    End Function

    ''' <summary>
    ''' Entries are matched case-insensitively by port name and never duplicated. When a later
    ''' source finds an existing port, it replaces PortName, Caption and Description, so the final
    ''' pass has the last word. Query failures are not caught here.
    ''' </summary>
    Public Shared Function GetAllAvailableSerialPort() As List(Of DeviceInfo)
        Dim Devices As New List(Of DeviceInfo)
        For Each iPort As String In My.Computer.Ports.SerialPortNames
            ' The framework's names seed the list, and the bare port name is used for both Caption
            ' and Description until a WMI source fills them in.
            If Devices.Where(Function(p) p.PortName.ToUpper = iPort.ToUpper).Count = 0 Then
                Dim oDevice As New DeviceInfo
                oDevice.PortName = iPort.ToUpper
                oDevice.Description = iPort
                oDevice.Caption = iPort
                Devices.Add(oDevice)
            End If
        Next

        ' This first WMI pass takes Caption from the Name property of every Win32_SerialPort
        ' instance, whatever its status.
        Dim query As New SelectQuery("Win32_SerialPort")
        Dim search As ManagementObjectSearcher
        search = New ManagementObjectSearcher(query)
        Using search
            Using results = search.Get()
                For Each info As ManagementObject In results
                    Dim com As String = info("DeviceID").ToString
                    If Devices.Where(Function(p) p.PortName.ToUpper = com.ToUpper).Count = 0 Then
                        Dim oDevice As New DeviceInfo
                        oDevice.PortName = info("DeviceID").ToString.ToUpper
                        oDevice.Caption = info("Name").ToString
                        oDevice.Description = info("Description").ToString
                        Devices.Add(oDevice)
                    Else
                        ' Only one entry can match, because additions are always guarded by the
                        ' same check.
                        With Devices.Where(Function(p) p.PortName.ToUpper = com.ToUpper).ToList()(0)
                            .PortName = info("DeviceID").ToString.ToUpper
                            .Caption = info("Name").ToString
                            .Description = info("Description").ToString
                        End With
                    End If
                Next
            End Using
        End Using

        ' Reassigning search is safe because the previous Using block has already disposed the
        ' earlier searcher. This class lives in the root\WMI namespace, and its Active flag is
        ' stored as text in Description.
        search = New ManagementObjectSearcher("root\WMI", "SELECT * FROM MSSerial_PortName")
        Using search
            Using results = search.Get()
                For Each info As ManagementObject In results
                    Dim com As String = info("PortName").ToString.ToUpper
                    If Devices.Where(Function(p) p.PortName.ToUpper = com.ToUpper).Count = 0 Then
                        Dim oDevice As New DeviceInfo
                        oDevice.PortName = info("PortName").ToString.ToUpper
                        oDevice.Caption = info("InstanceName").ToString
                        oDevice.Description = info("Active").ToString
                        Devices.Add(oDevice)
                    Else
                        With Devices.Where(Function(p) p.PortName.ToUpper = com.ToUpper).ToList()(0)
                            .PortName = info("PortName").ToString.ToUpper
                            .Caption = info("InstanceName").ToString
                            .Description = info("Active").ToString
                        End With
                    End If
                Next
            End Using
        End Using

        ' A working modem reports its COM port in AttachedTo, so a modem-backed port gets the
        ' modem's name and description.
        Dim Query1 As String = "SELECT * FROM Win32_POTSModem WHERE Status = 'OK'"
        search = New ManagementObjectSearcher(Query1)
        Using search
            Using results = search.Get()
                For Each info As ManagementObject In results
                    Dim CommPort As String = info("AttachedTo").ToString.ToUpper
                    ' CommPort is already upper-cased, so it is compared without a second ToUpper.
                    If Devices.Where(Function(p) p.PortName.ToUpper = CommPort).Count = 0 Then
                        Dim oDevice As New DeviceInfo
                        oDevice.PortName = info("AttachedTo").ToString.ToUpper
                        oDevice.Caption = info("Name").ToString
                        oDevice.Description = info("Description").ToString
                        Devices.Add(oDevice)
                    Else
                        With Devices.Where(Function(p) p.PortName.ToUpper = CommPort).ToList()(0)
                            .PortName = info("AttachedTo").ToString.ToUpper
                            .Caption = info("Name").ToString
                            .Description = info("Description").ToString
                        End With
                    End If
                Next
            End Using
        End Using

        ' This repeats the Win32_SerialPort query limited to Status 'OK'. Its Caption property
        ' overwrites what earlier passes stored for ports in that state.
        Dim Query2 As String = "SELECT * FROM Win32_SerialPort Where Status='OK'"
        search = New ManagementObjectSearcher(Query2)
        Using search
            Using results = search.Get()
                For Each info As ManagementObject In results
                    Dim CommPort As String = info("DeviceID").ToString.ToUpper
                    If Devices.Where(Function(p) p.PortName.ToUpper = CommPort).Count = 0 Then
                        Dim oDevice As New DeviceInfo
                        oDevice.PortName = info("DeviceID").ToString.ToUpper
                        oDevice.Caption = info("Caption").ToString
                        oDevice.Description = info("Description").ToString
                        Devices.Add(oDevice)
                    Else
                        With Devices.Where(Function(p) p.PortName.ToUpper = CommPort).ToList()(0)
                            .PortName = info("DeviceID").ToString.ToUpper
                            .Caption = info("Caption").ToString
                            .Description = info("Description").ToString
                        End With
                    End If
                Next
            End Using
        End Using
        Return Devices
    End Function

    'learn more at http://social.technet.microsoft.com/wiki/contents/articles/27096.how-to-get-mystics-of-the-system-using-win32-classes.aspx
    Public Shared Function IPAddressV4() As String
        Dim hostName As String = ""
        hostName = Dns.GetHostName()
        ' Resolves the machine's own host name through DNS, so a resolver failure raises out of
        ' this method.
        Dim addresses() As System.Net.IPAddress = Dns.GetHostEntry(hostName).AddressList
        Dim addressList = From ipaddress In addresses Where ipaddress.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Select ipaddress
        If addressList.Count > 0 Then
            ' The first IPv4 address in resolver order is returned, which may not be the interface
            ' a caller expects on a multi-homed host.
            Return addressList.ToList()(0).ToString
        End If
        ' When the host has no IPv4 address, the loopback address is returned instead of an empty
        ' string.
        Return "127.0.0.1"
    End Function

    'learn more at http://social.technet.microsoft.com/wiki/contents/articles/27096.how-to-get-mystics-of-the-system-using-win32-classes.aspx
    Public Shared Function IPAddressV6() As String
        Dim hostName As String = ""
        hostName = Dns.GetHostName()
        Dim addresses() As System.Net.IPAddress = Dns.GetHostEntry(hostName).AddressList
        Dim addressList = From ipaddress In addresses Where ipaddress.AddressFamily = Net.Sockets.AddressFamily.InterNetworkV6 Select ipaddress
        If addressList.Count > 0 Then
            Return addressList.ToList()(0).ToString
        End If
        ' When the host has no IPv6 address, the IPv6 loopback is returned.
        Return "::1"
    End Function

End Class
End Namespace
