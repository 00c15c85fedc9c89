' Hashtable of nodes keyed by UniqueID; a duplicate or null ID throws.
Namespace Extension
Public Class ST_Hash(Of T As ST_Node(Of U), U As Class)
    Inherits Hashtable
    Public Sub New(ByVal i As IEnumerable(Of T))
        For Each node In i
            Me.Add(node.UniqueID, node)
        Next
    End Sub
End Class
End Namespace
