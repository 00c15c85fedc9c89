''' <summary>
''' Extends RoleReminder with an IsChecked flag, False until set, and a ReminderName string. Both
''' are plain stored values, so an instance can stand in for a RoleReminder while carrying them.
''' </summary>
Public Class RoleReminderTypeInherit
    Inherits RoleReminder

    Private _IsChecked As Boolean
    Private _ReminderName As String

    Public Property IsChecked As Boolean
        Get
            Return _IsChecked
        End Get
        Set(ByVal value As Boolean)
            _IsChecked = value
        End Set
    End Property

    Public Property ReminderName As String
        Get
            Return _ReminderName
        End Get
        Set(ByVal value As String)
            _ReminderName = value
        End Set
    End Property
End Class
