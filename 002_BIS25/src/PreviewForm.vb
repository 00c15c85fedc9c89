' Shows a live webcam feed in PictureBox1, lets the user freeze a frame or retake it, and saves
' the frame as a JPEG whose file name is then exposed through Path. Load themes the buttons and
' starts the preview. NextButton swaps in a still and stops the preview, and Button1 restarts the
' preview. _Captured links these steps, so Save grabs a frame first when no still is held. A
' successful save sets DialogResult to OK and closes the form, which stops the preview.
Imports IxroRel.HardwareController
Imports System.Drawing.Imaging
Imports System.IO
Imports ZENTAVIO.AlriVio

Public Class PreviewForm

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public ReadOnly Property Path As String
        Get
            Return _Path
        End Get
    End Property
    Dim _Path As String
    Private _state As StatusForm = StatusForm.None
    Public Event StatusFormChanged(sender As Object, e As StatusForm)

    Dim _IsDialog As Boolean = False
    Dim WebCam As New WebCam()
    Dim _Captured As Boolean = False

    Public Property IsDialog() As Boolean
        Get
            Return _IsDialog
        End Get
        Set(value As Boolean)
            _IsDialog = value
        End Set
    End Property

    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            ' The event fires before _state changes, so a handler reading Status still sees the
            ' old mode, and assigning the current mode raises nothing.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        WebCam.StartPreview()
    End Sub

    Public Sub SetbuttonBackColor()

        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        Button1.BackColor = MainForm.ThemeColor

        ' Transparancy is divided by 100 to give the fraction Opacity takes, so 85 gives 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        WebCam.StopPreview()
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        SetbuttonBackColor()
        SetFormIcon(Me)
        WebCam.PreviewControl = PictureBox1
        WebCam.StartPreview()
    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged

    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        ' The previous still is kept so it can be disposed once replaced; on the first capture it
        ' is Nothing.
        Dim oldImage As Image = PictureBox1.Image
        PictureBox1.Image = WebCam.CaptureImage()
        If oldImage IsNot Nothing Then oldImage.Dispose()
        WebCam.StopPreview()
        _Captured = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Stopping before starting restarts the feed even if it is already running, and clearing
        ' _Captured makes the next save take a fresh frame.
        WebCam.StopPreview()
        WebCam.StartPreview()
        _Captured = False
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' The saved picture is the frame Capture last showed, or a frame taken here if none.
        If Not _Captured Then NextButton_Click(sender, e)
        Dim saveFileDialog1 As New SaveFileDialog()
        Try
            saveFileDialog1.Filter = "Image File (*.jpg)|*.jpg"

            If saveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Image is an Image object to be saved to disk

                PictureBox1.Image.Save(saveFileDialog1.FileName, ImageFormat.Jpeg)
                ' Path is set only after a successful save, so it stays Nothing if the dialog is
                ' cancelled.
                _Path = saveFileDialog1.FileName
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Finally
            If Not saveFileDialog1 Is Nothing Then saveFileDialog1.Dispose()
        End Try
    End Sub


End Class
