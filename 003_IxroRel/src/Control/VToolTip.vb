' Tooltip whose constructor enables OwnerDraw, so Draw event handlers paint its content.
Namespace Control
Public Class VToolTip

    Inherits ToolTip

    Sub New()
        OwnerDraw = True
    End Sub

End Class
End Namespace
