' Declares the contract for a tree node. A node has a level, a name, a unique ID and a runtime
' type. It exposes keyed Properties and SubNodes collections, and takes added properties and
' objects through the Add members.
Namespace Extension
Public Interface INode
    Sub AddProperty(ByVal Key As String)
    Function AddObjects(ByVal NamePropObject As String, ByVal DisplayName As String, ByVal Key As String) As HashTableAddRecursiveObjects
    ''' <summary>
    ''' Matches the overload above but adds an Exclude predicate from Object to Boolean; each
    ''' implementation decides how the predicate is applied.
    ''' </summary>
    Function AddObjects(ByVal NamePropObject As String, ByVal DisplayName As String, ByVal Key As String, ByVal [Exclude] As Func(Of Object, Boolean)) As HashTableAddRecursiveObjects
    Sub AddObject(ByVal Key As String, ByVal val As HashTableAddRecursiveObjects)

    Property Level() As Integer
    Property Name() As String
    Property UniqueID() As String
    ReadOnly Property Properties() As HashTableAddRecursiveProperties
    ReadOnly Property SubNodes() As HashTableAddRecursiveCollection

    ReadOnly Property oType() As System.Type
End Interface


End Namespace
