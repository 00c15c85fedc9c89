''' <summary>
''' A pop-up near the taskbar that shows a title and a text on a skin picture. It fades in over the
''' show time, stays for the stay time (0: until the user closes it) and fades out over the hide
''' time. Clicking the title or the text raises TitleClick or TextClick when that click is enabled;
''' the close picture hides it.
''' </summary>
Public Class TaskBarNotifier
    Inherits Form

    Public Event TitleClick As EventHandler
    Public Event TextClick As EventHandler

    Public Property Url As String = ""
    Public Property TitleRectangle As Rectangle
    Public Property TextRectangle As Rectangle
    Public Property CloseButtonClickEnabled As Boolean
    Public Property TitleClickEnabled As Boolean
    Public Property TextClickEnabled As Boolean
    Public Property DrawTextFocusRect As Boolean
    Public Property KeepVisibleOnMouseOver As Boolean
    Public Property ReShowOnMouseOver As Boolean

    Private _Background As Bitmap
    Private _CloseBitmap As Bitmap
    Private _ClosePoint As Point
    Private _Title As String = ""
    Private _Content As String = ""
    Private _Step As Double, _Stay As Integer, _HideStep As Double
    Private _Phase As Integer ' 0 showing, 1 staying, 2 hiding
    Private ReadOnly _Timer As New System.Windows.Forms.Timer With {.Interval = 50}
    Private _Stayed As Integer

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        TopMost = True
        StartPosition = FormStartPosition.Manual
        AddHandler _Timer.Tick, AddressOf Animate
    End Sub

    Public Sub SetBackgroundBitmap(ByVal image As Image, ByVal transparencyColor As Color)
        _Background = New Bitmap(image)
        _Background.MakeTransparent(transparencyColor)
        Size = _Background.Size
        BackColor = transparencyColor
        TransparencyKey = transparencyColor
    End Sub

    Public Sub SetCloseBitmap(ByVal image As Image, ByVal transparencyColor As Color, ByVal position As Point)
        _CloseBitmap = New Bitmap(image)
        _CloseBitmap.MakeTransparent(transparencyColor)
        _ClosePoint = position
    End Sub

    Private ReadOnly Property CloseRectangle As Rectangle
        Get
            If _CloseBitmap Is Nothing Then Return Rectangle.Empty
            Return New Rectangle(_ClosePoint, _CloseBitmap.Size)
        End Get
    End Property

    ''' <summary>
    ''' Shows the pop-up at the bottom right of the working area with the given title and text;
    ''' the times are in milliseconds.
    ''' </summary>
    Public Overloads Sub Show(ByVal title As String, ByVal content As String, ByVal timeToShow As Integer, ByVal timeToStay As Integer, ByVal timeToHide As Integer)
        _Title = title
        _Content = content
        _Step = _Timer.Interval / Math.Max(timeToShow, _Timer.Interval)
        _HideStep = _Timer.Interval / Math.Max(timeToHide, _Timer.Interval)
        _Stay = timeToStay
        _Stayed = 0
        _Phase = 0
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Location = New Point(area.Right - Width, area.Bottom - Height)
        Opacity = 0
        MyBase.Show()
        Invalidate()
        _Timer.Start()
    End Sub

    Private Sub Animate(sender As Object, e As EventArgs)
        Select Case _Phase
            Case 0
                Opacity = Math.Min(1, Opacity + _Step)
                If Opacity >= 1 Then _Phase = 1
            Case 1
                If _Stay = 0 Then _Timer.Stop() : Return
                If KeepVisibleOnMouseOver AndAlso Bounds.Contains(Cursor.Position) Then Return
                _Stayed += _Timer.Interval
                If _Stayed >= _Stay Then _Phase = 2
            Case 2
                If KeepVisibleOnMouseOver AndAlso Bounds.Contains(Cursor.Position) Then
                    If ReShowOnMouseOver Then Opacity = 1 : _Phase = 1 : _Stayed = 0
                    Return
                End If
                Opacity = Math.Max(0, Opacity - _HideStep)
                If Opacity <= 0 Then _Timer.Stop() : Hide()
        End Select
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        If _Background IsNot Nothing Then e.Graphics.DrawImage(_Background, 0, 0)
        If _CloseBitmap IsNot Nothing Then e.Graphics.DrawImage(_CloseBitmap, _ClosePoint)
        Using titleFont As New Font(Font, FontStyle.Bold)
            TextRenderer.DrawText(e.Graphics, _Title, titleFont, TitleRectangle, Color.Black, TextFormatFlags.WordBreak)
        End Using
        TextRenderer.DrawText(e.Graphics, _Content, Font, TextRectangle, Color.Black, TextFormatFlags.WordBreak)
        If DrawTextFocusRect Then ControlPaint.DrawFocusRectangle(e.Graphics, TextRectangle)
        MyBase.OnPaint(e)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If CloseButtonClickEnabled AndAlso CloseRectangle.Contains(e.Location) Then
            _Timer.Stop()
            Hide()
        ElseIf TitleClickEnabled AndAlso TitleRectangle.Contains(e.Location) Then
            RaiseEvent TitleClick(Me, EventArgs.Empty)
        ElseIf TextClickEnabled AndAlso TextRectangle.Contains(e.Location) Then
            RaiseEvent TextClick(Me, EventArgs.Empty)
        End If
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then _Timer.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
