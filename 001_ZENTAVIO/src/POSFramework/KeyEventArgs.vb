' Holds one key press as an Integer key code plus Shift, Ctrl and Alt flags. All four are set once
' by the constructor and exposed only read-only, so they cannot change afterwards.
Namespace POSFramework
Public Class KeyEventArgs
    Private _key As Integer
    Private _IsSHift As Boolean
    Private _IsAlt As Boolean
    Private _IsCtrl As Boolean
    ''' <summary>
    ''' Parameters come in the order key, Shift, Ctrl, Alt, unlike the field order, so positional
    ''' calls must follow this order.
    ''' </summary>
    Public Sub New(key As Integer, IsShift As Boolean, IsCtrl As Boolean, IsALt As Boolean)
        _key = key
        _IsSHift = IsShift
        _IsCtrl = IsCtrl
        _IsAlt = IsALt
    End Sub

    Public ReadOnly Property IsAlt As Boolean
        Get
            Return _IsAlt
        End Get

    End Property

    Public ReadOnly Property IsCtrl As Boolean
        Get
            Return _IsCtrl
        End Get

    End Property
    Public ReadOnly Property IsShift As Boolean
        Get
            Return _IsSHift
        End Get
    End Property

    Public ReadOnly Property KeyCode As Integer
        Get
            Return _key
        End Get
    End Property

    Private _Char As Char = Nothing

End Class
End Namespace
