''' <summary>
''' ComboBox subclass whose constructor only runs InitializeComponent.
''' </summary>
Friend Class VComboBox
    Inherits ComboBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
