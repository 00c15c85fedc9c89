Imports System.ComponentModel
Imports System.Runtime.InteropServices

''' <summary>
''' SettingForm adds a paper size to a printer through the printer row's class: a form in the Windows print spooler's
''' list of the printer's server (winspool.drv AddForm), its width and height given in millimetres. Off Windows (Mono)
''' there is no spooler to reach; it refuses plainly rather than pretend the paper was made.
''' </summary>
Partial Public Class Printer
    ''' <summary>The spooler's PRINTER_DEFAULTS: the access the printer is opened with.</summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Private Structure PRINTER_DEFAULTS
        Public Datatype As String
        Public DevMode As IntPtr
        Public DesiredAccess As Integer
    End Structure

    ''' <summary>The spooler's FORM_INFO_1: the paper's size (SIZEL) and printable area (RECTL) in thousandths of a millimetre.</summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Private Structure FORM_INFO_1
        Public Flags As Integer
        Public Name As String
        Public Width As Integer
        Public Height As Integer
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    ''' <summary>PRINTER_ACCESS_ADMINISTER Or PRINTER_ACCESS_USE: adding a form administers the printer's server.</summary>
    Private Const PrinterAccessAdministerAndUse As Integer = &HC

    <DllImport("winspool.drv", EntryPoint:="OpenPrinterW", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Private Shared Function OpenPrinter(ByVal PrinterName As String, ByRef Handle As IntPtr, ByRef Defaults As PRINTER_DEFAULTS) As Boolean
    End Function

    <DllImport("winspool.drv", EntryPoint:="AddFormW", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Private Shared Function AddForm(ByVal Handle As IntPtr, ByVal Level As Integer, ByRef Form As FORM_INFO_1) As Boolean
    End Function

    <DllImport("winspool.drv", SetLastError:=True)>
    Private Shared Function ClosePrinter(ByVal Handle As IntPtr) As Boolean
    End Function

    Public Shared Sub AddCustomPaperSize(ByVal PrinterName As String, ByVal PaperName As String, ByVal Width As Single, ByVal Height As Single)
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then
            Throw New PlatformNotSupportedException("Adding the paper size '" & PaperName & "' to printer '" & PrinterName & "' needs the Windows print spooler, which this system does not have.")
        End If
        Dim Handle As IntPtr
        If Not OpenPrinter(PrinterName, Handle, New PRINTER_DEFAULTS With {.DesiredAccess = PrinterAccessAdministerAndUse}) Then Throw New Win32Exception()
        Try
            ' A user form (Flags 0) printable to its edges.
            Dim Form As New FORM_INFO_1 With {.Name = PaperName, .Width = CInt(Width * 1000), .Height = CInt(Height * 1000), .Right = CInt(Width * 1000), .Bottom = CInt(Height * 1000)}
            If Not AddForm(Handle, 1, Form) Then Throw New Win32Exception()
        Finally
            ClosePrinter(Handle)
        End Try
    End Sub
End Class
