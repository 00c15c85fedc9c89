' The compiler's overload-priority attribute, which net48 lacks: SQLFramework.SelectTable(Of T)(Nothing)
' means the whole table, so its Func overload is preferred over the String one for a Nothing argument.
Namespace Global.System.Runtime.CompilerServices
    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=False, Inherited:=False)>
    Friend NotInheritable Class OverloadResolutionPriorityAttribute
        Inherits Attribute

        Public Sub New(priority As Integer)
            Me.Priority = priority
        End Sub

        Public ReadOnly Property Priority As Integer
    End Class
End Namespace
