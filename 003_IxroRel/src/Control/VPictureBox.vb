Namespace Control
Public Class VPictureBox
    Inherits PictureBox

    Private _Text As String
    Private _EmptyImage As Image
    Private _EmptyTextFont As Font
    Private _EmptyTextColor As Color

    Public Sub New()
        MyBase.New()
        ' Defaults for the placeholder text; the EmptyTextColor and EmptyTextFont setters replace
        ' them.
        _EmptyTextColor = Color.Red
        _EmptyTextFont = New Font("Segoe UI", 9, FontStyle.Bold)
    End Sub
    ''' <summary>
    ''' Draw A Text on This when no image set
    ''' </summary>
    Public Property EmptyText As String
        Get
            Return _Text
        End Get
        Set(value As String)
            _Text = value
            ' Repaint at once so the placeholder reflects the change; OnPaint draws it only while
            ' Image is Nothing.
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Draw A Font for Empty Text Only Used When No Image Set
    ''' </summary>
    Public Property EmptyTextFont As Font
        Get
            Return _EmptyTextFont
        End Get
        Set(value As Font)
            _EmptyTextFont = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Draw A Color for Empty Text Only Used When No Image Set
    ''' </summary>
    Public Property EmptyTextColor As Color
        Get
            Return _EmptyTextColor
        End Get
        Set(value As Color)
            _EmptyTextColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Draw An Image When No Image Set
    ''' </summary>
    Public Property EmptyImage As Image
        Get
            Return _EmptyImage
        End Get
        Set(value As Image)
            _EmptyImage = value
            Invalidate()
        End Set
    End Property
    Public Sub SetImageFromByte(ImageByte() As Byte)
        ' Throws if the bytes are not a decodable image; a Nothing array throws from the
        ' MemoryStream constructor.
        ' The stream is left open because the image reads from it for as long as it lives.
        Dim st = New IO.MemoryStream(ImageByte)
        Image = Image.FromStream(st)
    End Sub

    ''' <summary>
    ''' Returns Nothing when no image is set; otherwise the image is encoded in its own RawFormat.
    ''' </summary>
    Public Function ToByte() As Byte()
        If Image IsNot Nothing Then
            Dim res As Byte()
            Dim ms As New IO.MemoryStream
            Image.Save(ms, Image.RawFormat)
            res = ms.ToArray
            ms.Dispose()
            Return res
        Else
            Return Nothing
        End If
    End Function

    Protected Overrides Sub OnPaint(pe As PaintEventArgs)
        MyBase.OnPaint(pe)
        ' The placeholder shows only with no image; the empty image is drawn after the text, so it
        ' paints over it.
        If Image Is Nothing Then
            If EmptyText IsNot Nothing Then
                Using br As New SolidBrush(_EmptyTextColor)
                    pe.Graphics.DrawString(_Text, _EmptyTextFont, br, ClientRectangle.X, ClientRectangle.Y)
                End Using
            End If
            If Not EmptyImage Is Nothing Then
                pe.Graphics.DrawImage(_EmptyImage, ClientRectangle)
            End If
        End If
    End Sub
    Public Sub ShowOpenDialog()
        Using opt As New OpenFileDialog
            opt.AddExtension = True
            opt.AutoUpgradeEnabled = True
            opt.Multiselect = False
            opt.RestoreDirectory = False
            opt.Title = "Open File"
            ' Each filter is a description|pattern pair, and only one file can be picked.
            opt.Filter = "Jpeg Files (*.jpeg, *.jpg)|*.jpeg;*.jpg|Bitmap Files (*.bmp)|*.bmp|Graphic Interchange Format Files (*.gif)|*.gif|Portable Network Graphic (*.png)|*.png|Icon Files (*.ico)|*.ico"

            ' Cancelling leaves the current image unchanged.
            If opt.ShowDialog = DialogResult.OK Then
                Image = Image.FromFile(opt.FileName)
            End If
        End Using
    End Sub

End Class
End Namespace
