''' <summary>
''' Holds shared read-only column-name strings for user, display name, image, status, group and
''' friend fields, each spelled exactly like its field name.
''' </summary>
Public Class ColumnName

    Public Shared ReadOnly UserName As String = "UserName"
    Public Shared ReadOnly DisplayName As String = "DisplayName"
    Public Shared ReadOnly Image As String = "Image"
    Public Shared ReadOnly Status As String = "Status"
    Public Shared ReadOnly CustomStatus As String = "CustomStatus"
    Public Shared ReadOnly GroupNo As String = "GroupNo"
    Public Shared ReadOnly GroupName As String = "GroupName"

    Public Shared ReadOnly FriendUserName As String = "FriendUserName"


End Class
