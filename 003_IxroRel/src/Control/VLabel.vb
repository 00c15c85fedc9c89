' A Label subclass that holds a private WithEvents ToolTip field.
Imports System.Drawing.Printing
Namespace Control
Public Class VLabel
    Inherits Label
    Private WithEvents _ToolTip As ToolTip
End Class
End Namespace
