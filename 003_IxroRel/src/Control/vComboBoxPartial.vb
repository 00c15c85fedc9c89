' Adds window-message constants for focus and paint to VComboBox, together with a prompt-drawing
' flag.
Namespace Control
Partial Class VComboBox

#Region "Declaration"
    Const WM_SETFOCUS As Integer = &H7
    Const WM_KILLFOCUS As Integer = &H8
    Const WM_PAINT As Integer = &HF

#End Region

#Region "Message Receiver"
    Dim _drawPrompt As Boolean = True
#End Region

End Class
End Namespace
