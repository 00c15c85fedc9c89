' String-keyed dictionaries for node trees: property values, child nodes, and groups of child
' nodes. Each can be converted to a Hashtable copy.
Namespace Extension
Public Class HashTableAddRecursiveCollection
    Inherits HashTableAddRecursive(Of HashTableAddRecursiveObjects)

End Class
Public Class HashTableAddRecursiveObjects
    Inherits HashTableAddRecursive(Of INode)
    ''' <summary>
    ''' Adds the named property, resolved by reflection, to every node held here.
    ''' </summary>
    Public Sub AddPropertyToValues(ByVal Name As String)
        For Each subn In Values
            subn.AddProperty(Name)

        Next
    End Sub

End Class

Public Class HashTableAddRecursiveProperties
    Inherits HashTableAddRecursive(Of Object)

End Class

Public MustInherit Class HashTableAddRecursive(Of T As Class)
    Inherits Dictionary(Of String, T)


    ''' <summary>
    ''' Copies every entry into a new Hashtable, so later changes to one do not affect the other.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal source As HashTableAddRecursive(Of T)) As Hashtable
        Dim newh As New Hashtable()
        For Each s In source.Keys
            newh.Add(s, source(s))
        Next
        Return newh
    End Operator
End Class
End Namespace
