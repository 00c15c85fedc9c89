Namespace PopupControl
    ''' <summary>
    ''' A drop-down that shows one control, its content, under the control it is opened from. It
    ''' closes when the user clicks elsewhere, and the content keeps its state between openings.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(False)>
    Public Class Popup
        Inherits ToolStripDropDown

        Private ReadOnly _Content As Control

        Public Sub New(ByVal content As Control)
            _Content = content
            AutoSize = False
            Padding = Padding.Empty
            Margin = Padding.Empty
            Dim host As New ToolStripControlHost(content) With {.AutoSize = False, .Padding = Padding.Empty, .Margin = Padding.Empty}
            Size = content.Size
            Items.Add(host)
        End Sub

        Public ReadOnly Property Content As Control
            Get
                Return _Content
            End Get
        End Property

        ''' <summary>
        ''' Opens the popup just below the given control, at its left edge.
        ''' </summary>
        Public Overloads Sub Show(ByVal control As Control)
            Show(control, New Point(0, control.Height))
        End Sub

        ''' <summary>
        ''' The popup keeps its content's size, so no resize message is taken over here and the
        ''' content processes every message itself.
        ''' </summary>
        Public Function ProcessResizing(ByRef m As System.Windows.Forms.Message) As Boolean
            Return False
        End Function
    End Class
End Namespace
