Imports System.Runtime.InteropServices

Namespace Win32
''' <summary>
''' The Windows calls that the controls and the webcam use. The native libraries (user32, gdi32 and
''' the avicap32 capture driver) exist only on Windows; elsewhere, as under Mono on Linux, each call is
''' a plain stand-in that does nothing and reports failure (0 / False), so no webcam is found.
''' </summary>
Public Class Api

    Private Shared ReadOnly OnWindows As Boolean = Environment.OSVersion.Platform = PlatformID.Win32NT

    Private Declare Auto Function NativeSendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As HandleRef, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As String) As IntPtr
    Private Declare Auto Function NativeSendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    Private Declare Auto Function NativeSendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As HandleRef, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As Control.VRichTextBox.PARAFORMAT) As Integer
    Private Declare Function NativeSendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Declare Function NativeSendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer
    Private Declare Function NativeGetComboBoxInfo Lib "user32.dll" Alias "GetComboBoxInfo" (ByVal hWnd As IntPtr, ByRef info As Control.VComboBox.COMBOBOXINFO) As Boolean
    Private Declare Function NativeSetWindowPos Lib "user32.dll" Alias "SetWindowPos" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal flags As Integer) As Integer
    Private Declare Function NativeDestroyWindow Lib "user32.dll" Alias "DestroyWindow" (ByVal hWnd As Integer) As Boolean
    Private Declare Function NativeDeleteObject Lib "gdi32.dll" Alias "DeleteObject" (ByVal hObject As IntPtr) As Boolean
    Private Declare Function NativeCapCreateCaptureWindowA Lib "avicap32.dll" Alias "capCreateCaptureWindowA" (ByVal windowName As String, ByVal style As Integer, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal hWndParent As Integer, ByVal id As Integer) As Integer
    Private Declare Function NativeCapGetDriverDescriptionA Lib "avicap32.dll" Alias "capGetDriverDescriptionA" (ByVal driver As Short, ByVal name As String, ByVal nameLength As Integer, ByVal version As String, ByVal versionLength As Integer) As Boolean

    Public Shared Function SendMessage(ByVal hWnd As HandleRef, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As String) As IntPtr
        If Not OnWindows Then Return IntPtr.Zero
        Return NativeSendMessage(hWnd, msg, wParam, lParam)
    End Function
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
        If Not OnWindows Then Return IntPtr.Zero
        Return NativeSendMessage(hWnd, msg, wParam, lParam)
    End Function
    Public Shared Function SendMessage(ByVal hWnd As HandleRef, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As Control.VRichTextBox.PARAFORMAT) As Integer
        If Not OnWindows Then Return 0
        Return NativeSendMessage(hWnd, msg, wParam, lParam)
    End Function
    Public Shared Function SendMessage(ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        If Not OnWindows Then Return 0
        Return NativeSendMessage(hWnd, msg, wParam, lParam)
    End Function
    Public Shared Function SendMessage(ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer
        If Not OnWindows Then Return 0
        Return NativeSendMessage(hWnd, msg, wParam, lParam)
    End Function
    Public Shared Function GetComboBoxInfo(ByVal hWnd As IntPtr, ByRef info As Control.VComboBox.COMBOBOXINFO) As Boolean
        If Not OnWindows Then Return False
        Return NativeGetComboBoxInfo(hWnd, info)
    End Function
    Public Shared Function SetWindowPos(ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal flags As Integer) As Integer
        If Not OnWindows Then Return 0
        Return NativeSetWindowPos(hWnd, hWndInsertAfter, x, y, cx, cy, flags)
    End Function
    Public Shared Function DestroyWindow(ByVal hWnd As Integer) As Boolean
        If Not OnWindows Then Return False
        Return NativeDestroyWindow(hWnd)
    End Function
    Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
        If Not OnWindows Then Return False
        Return NativeDeleteObject(hObject)
    End Function
    Public Shared Function capCreateCaptureWindowA(ByVal windowName As String, ByVal style As Integer, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal hWndParent As Integer, ByVal id As Integer) As Integer
        If Not OnWindows Then Return 0
        Return NativeCapCreateCaptureWindowA(windowName, style, x, y, width, height, hWndParent, id)
    End Function
    Public Shared Function capGetDriverDescriptionA(ByVal driver As Short, ByRef name As String, ByVal nameLength As Integer, ByRef version As String, ByVal versionLength As Integer) As Boolean
        If Not OnWindows Then Return False
        Return NativeCapGetDriverDescriptionA(driver, name, nameLength, version, versionLength)
    End Function
End Class
End Namespace
