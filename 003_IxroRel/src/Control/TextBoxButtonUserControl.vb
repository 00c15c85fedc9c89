' A composite control that puts a text box and a button together and presents them to the host as
' one input. Text, TextBoxType and MaxLength read and write the inner text box directly. Events
' from the two children are raised again as the control's own TextChanged and Click, so a host
' only needs to handle the user control.
Namespace Control
Public Class TextBoxButtonUserControl

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Overriding Text keeps the value only in the inner text box, so the host and the box always
    ''' see the same string.
    ''' </summary>
    Overrides Property Text As String
        Get
            Return TextBox.Text
        End Get
        Set(ByVal value As String)
            TextBox.Text = value
        End Set
    End Property
    Property TextBoxType As MultiTypeTextBox.TextBoxSpecialField
        Get
            Return TextBox.TextboxType
        End Get
        Set(ByVal value As MultiTypeTextBox.TextBoxSpecialField)
            TextBox.TextboxType = value
        End Set
    End Property
    Property MaxLength As Integer
        Get
            Return TextBox.MaxLength
        End Get
        Set(ByVal value As Integer)
            TextBox.MaxLength = value
        End Set
    End Property

    Private Sub TextBox_GotFocus(sender As Object, e As EventArgs) Handles TextBox.GotFocus

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox.TextChanged
        Me.OnTextChanged(e)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button.Click
        Me.OnClick(e)
    End Sub

    Private Sub Button1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Button.KeyPress
        ' Chr(13) is the Enter key, so pressing Enter while the button has focus raises the same
        ' Click that a mouse click raises.
        If e.KeyChar = Chr(13) Then
            Me.OnClick(e)
        End If
    End Sub

End Class
End Namespace
