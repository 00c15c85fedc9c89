Imports System.Runtime.InteropServices
Imports IxroRel.Win32.Api
Imports System.Windows
Imports System.Windows.Forms

Namespace HardwareController
Public Class WebCam

#Region "WebCam Members"

    ''' <summary>
    ''' Win32 constants
    ''' </summary>
    Private Const WM_CAP As Short = &H400S
    Private Const WM_CAP_DRIVER_CONNECT As Integer = WM_CAP + 10
    Private Const WM_CAP_DRIVER_DISCONNECT As Integer = WM_CAP + 11
    Private Const WM_CAP_EDIT_COPY As Integer = WM_CAP + 30
    Private Const WM_CAP_SET_PREVIEW As Integer = WM_CAP + 50
    Private Const WM_CAP_SET_PREVIEWRATE As Integer = WM_CAP + 52
    Private Const WM_CAP_SET_SCALE As Integer = WM_CAP + 53
    Private Const WS_CHILD As Integer = &H40000000
    Private Const WS_VISIBLE As Integer = &H10000000
    Private Const SWP_NOMOVE As Short = &H2S
    Private Const SWP_NOSIZE As Short = 1
    Private Const SWP_NOZORDER As Short = &H4S
    Private Const HWND_BOTTOM As Short = 1
    Private Const WM_CAP_SEQUENCE As Integer = WM_CAP + 62
    Private Const WM_CAP_FILE_SAVEAS As Integer = WM_CAP + 23

    ''' <summary>
    ''' Unique identifier of webcam
    ''' </summary>
    Private iDevice As Integer = 0

    ''' <summary>
    ''' Handle to current capture window
    ''' </summary>
    Private hHwnd As Integer

    ''' <summary>
    ''' Control that is going to show the preview (eg Panel)
    ''' </summary>
    Private _control As System.Windows.Forms.Control

#End Region


#Region "WebCam Properties"

    ''' <summary>
    ''' Get/Set who will display preview (eg PictureBox)
    ''' </summary>
    Public Property PreviewControl() As System.Windows.Forms.Control
        Get
            Return _control
        End Get
        Set(ByVal value As System.Windows.Forms.Control)
            _control = value
        End Set
    End Property


    ''' <summary>
    ''' Get/Sets the webcam id 
    ''' </summary>
    Public Property DeviceID() As Integer
        Get
            Return iDevice
        End Get
        Set(ByVal value As Integer)
            ' The new ID only takes effect at the next StartPreview.
            iDevice = value
        End Set
    End Property

#End Region

#Region "WebCam Methods"

    ''' <summary>
    ''' Loads the webcam devices connected to the system
    ''' </summary>
    ''' <returns>List of driver descriptions</returns>
    Public Function LoadDeviceList() As String()
        Dim bRetVal As Boolean
        Dim rDevicesList() As String
        Dim SzDeviceName As String = Space(100)
        Dim SzDeviceVersion As String = Space(100)
        Dim i As Integer = 0

        Do
            ReDim Preserve rDevicesList(i)
            ' The buffer lengths passed must match the Space(100) buffers above.
            bRetVal = capGetDriverDescriptionA(CShort(i), SzDeviceName, 100, SzDeviceVersion, 100)
            If bRetVal Then rDevicesList(i) = SzDeviceName
            i += 1
        Loop While bRetVal
        Return rDevicesList
    End Function

    ''' <summary>
    ''' Function to start displaying webcam to preview control
    ''' </summary>
    ''' <returns>Returns True/False whether it succeeds</returns>
    Public Function StartPreview() As Boolean
        Dim height As Integer = _control.Height
        Dim width As Integer = _control.Width
        Dim counter As Integer = 0

        ' Up to five connection attempts one second apart, so a missing camera blocks the calling
        ' thread for about five seconds before False is returned.
        Do
            ' The capture window is a child of the preview control, so the control's handle is
            ' created by this call if it does not exist yet.
            hHwnd = capCreateCaptureWindowA(iDevice.ToString, WS_VISIBLE Or WS_CHILD, 0, 0, 640, 480, _control.Handle.ToInt32, 0)
            If SendMessage(hHwnd, WM_CAP_DRIVER_CONNECT, iDevice, 0) > 0 Then
                ' With scaling on, frames are stretched to the window size instead of shown at
                ' native size.
                SendMessage(hHwnd, WM_CAP_SET_SCALE, 1, 0)
                ' The rate is in milliseconds per frame: 66 ms gives about 15 frames per second.
                SendMessage(hHwnd, WM_CAP_SET_PREVIEWRATE, 66, 0)
                SendMessage(hHwnd, WM_CAP_SET_PREVIEW, 1, 0)
                ' The window was created at 640x480 and is resized here to fill the control;
                ' SWP_NOZORDER means HWND_BOTTOM has no effect.
                SetWindowPos(hHwnd, HWND_BOTTOM, 0, 0, _control.Width, _control.Height, SWP_NOMOVE Or SWP_NOZORDER)
                Return True
            Else
                ' Each failed attempt destroys its window, so no unconnected child windows pile up
                ' inside the preview control.
                DestroyWindow(hHwnd)
            End If
            counter += 1
            System.Threading.Thread.Sleep(1000)
        Loop While counter < 5
        Return False
    End Function


    ''' <summary>
    ''' Copies the current preview image for editing of saving to file
    ''' </summary>
    ''' <returns>Bitmap of current preview</returns>
    Public Function CaptureImage() As System.Drawing.Image
        ' The frame goes through the system clipboard, so whatever the clipboard held before is
        ' replaced by this frame.
        SendMessage(hHwnd, WM_CAP_EDIT_COPY, 0, 0)

        Dim clipBoardData As IDataObject = Clipboard.GetDataObject()

        ' When no bitmap reached the clipboard, Nothing is returned and callers must check for it.
        If clipBoardData.GetDataPresent(GetType(System.Drawing.Bitmap)) Then
            Return CType(clipBoardData.GetData(GetType(System.Drawing.Bitmap)), Image)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Copies the current preview image and saves it to disk
    ''' </summary>
    ''' <param name="path">Path to location where to save the image</param>
    ''' <returns>Bitmap of current preview</returns>
    Public Function CaptureImage(ByVal Path As String) As System.Drawing.Image
        Dim bmp As Image = CaptureImage()
        If bmp IsNot Nothing Then bmp.Save(Path)
        Return bmp
    End Function

    ''' <summary>
    ''' Copies the current preview image and saves it to disk
    ''' </summary>
    ''' <param name="ShowDialog">A save file dialog is shown to save the image</param>
    ''' <returns>Bitmap of current preview</returns>
    Public Function CaptureImage(ByVal ShowDialog As Boolean,
                           Optional ByVal Path As String = "C:\Image01.jpg") As System.Drawing.Image
        ' If no frame could be captured, no dialog is shown and nothing is saved.
        Dim bmp As Image = CaptureImage()
        If bmp IsNot Nothing Then
            If ShowDialog Then
                Dim SfdDialog As New SaveFileDialog
                Try
                    SfdDialog.AddExtension = True
                    SfdDialog.AutoUpgradeEnabled = True
                    SfdDialog.RestoreDirectory = False
                    SfdDialog.Title = "Save File"
                    SfdDialog.Filter = "Jpeg Files (*.jpeg, *.jpg)|*.jpg|Bitmap Files (*.bmp)|*.bmp|Graphic Interchange Format Files (*.gif)|*.gif|Portable Network Graphic (*.png)|*.png|Icon Files (*.ico)|*.ico"
                    If SfdDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' FilterIndex is 1-based, so subtracting 1 maps the first filter entry to
                        ' case 0; these cases must follow the order of the Filter string.
                        Select Case SfdDialog.FilterIndex - 1
                            Case 0
                                bmp.Save(SfdDialog.FileName, Imaging.ImageFormat.Jpeg)
                            Case 1
                                bmp.Save(SfdDialog.FileName, Imaging.ImageFormat.Bmp)
                            Case 2
                                bmp.Save(SfdDialog.FileName, Imaging.ImageFormat.Gif)
                            Case 3
                                bmp.Save(SfdDialog.FileName, Imaging.ImageFormat.Png)
                            Case 4
                                bmp.Save(SfdDialog.FileName, Imaging.ImageFormat.Icon)
                        End Select
                    End If
                Finally
                    If SfdDialog IsNot Nothing Then SfdDialog.Dispose()
                End Try
            Else
                ' Without a format argument, the file format does not follow the extension in
                ' Path.
                bmp.Save(Path)
            End If
        End If
        Return bmp
    End Function

    ''' <summary>
    ''' Begins a vido recording
    ''' </summary>
    ''' <returns>True/False whether it succeds</returns>
    Public Function StartRecord() As Boolean
        SendMessage(hHwnd, WM_CAP_SEQUENCE, 0, 0)
    End Function

    ''' <summary>
    ''' Stops / Saves Recording 
    ''' </summary>
    ''' <param name="Path">Path to location where to save recording</param>
    ''' <returns>True/False whether saving succeded</returns>
    Public Function StopRecord(ByVal Path As String) As Boolean
        SendMessage(hHwnd, WM_CAP_FILE_SAVEAS, 0, Path)
    End Function

    ''' <summary>
    ''' Stops the current session preview
    ''' </summary>
    Public Sub StopPreview()
        ' The driver is released before its window is destroyed; hHwnd is stale afterwards until
        ' StartPreview runs again.
        SendMessage(hHwnd, WM_CAP_DRIVER_DISCONNECT, iDevice, 0)
        DestroyWindow(hHwnd)
    End Sub

#End Region

End Class
End Namespace
