''' <summary>
''' Pairs any object, held in ObjectType despite that name, with a QueryTypes code. The code
''' defaults to InsertObject, and because the Byte-based enum starts at 1, a zero value never
''' matches a named member.
''' </summary>
Public Class TempQuery
    Private _Object As Object
    Private _Type As QueryTypes = QueryTypes.InsertObject

    Public Property ObjectType() As Object
        Get
            Return _Object
        End Get
        Set(ByVal value As Object)
            _Object = value
        End Set
    End Property

    Public Property QueryType() As QueryTypes
        Get
            Return _Type
        End Get
        Set(ByVal value As QueryTypes)
            _Type = value
        End Set
    End Property

    Enum QueryTypes As Byte
        InsertObject = 1
        UpdateObject = 2
        DeleteObject = 3
        Query = 4
        BulkInsert = 5
    End Enum
End Class
