' When the form loads, shows the Image property scaled to the picture box, bracketed by status
' calls.
Imports VGDAL2
Imports System.Drawing
Imports System.Drawing.Drawing2D


Public Class ViewImageForm


    Public Property Image As System.Drawing.Image

    Private Sub ViewImageForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        ' Without an Image, the box stays unchanged, yet the ready status is still set.
        If Not Image Is Nothing Then
            PhotoPictureBox.Image = ScaleImage(Image, PhotoPictureBox.Height, PhotoPictureBox.Width)
        End If

        SetStatusReady()
    End Sub
End Class
