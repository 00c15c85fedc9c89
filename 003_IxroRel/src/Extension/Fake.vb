' Declares an empty class visible only within its own assembly.
Namespace Extension
    Friend Class Fake

    End Class
End Namespace
