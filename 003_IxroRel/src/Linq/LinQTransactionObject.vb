' Carries the pieces of one database operation: an object, a second edited object, the kind of
' query and its DbParameter array, each held through a plain get/set property with no checks.
Namespace Linq
Public Class LinQTransactionObject
    Private _Object As Object
    Private _EditedObject As Object
    Private _QueryType As QueryTypes
    Private _SQLParam() As System.Data.Common.DbParameter

    ''' <summary>
    ''' The members have explicit values 0 to 3, so their numbers stay the same even if the members
    ''' are reordered.
    ''' </summary>
    Public Enum QueryTypes
        Insert = 0
        Update = 1
        Delete = 2
        QueryString = 3
    End Enum

    Public Property Instance As Object
        Get
            Return _Object
        End Get
        Set(value As Object)
            _Object = value
        End Set
    End Property

    Public Property EditedObject As Object
        Get
            Return _EditedObject
        End Get
        Set(value As Object)
            _EditedObject = value
        End Set
    End Property

    Public Property QueryType As QueryTypes
        Get
            Return _QueryType
        End Get
        Set(value As QueryTypes)
            _QueryType = value
        End Set
    End Property

    Public Property Parameter As System.Data.Common.DbParameter()
        Get
            Return _SQLParam
        End Get
        Set(value As System.Data.Common.DbParameter())
            _SQLParam = value
        End Set
    End Property

End Class
End Namespace
