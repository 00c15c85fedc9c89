' Bundles query text, its DbParameter list and a query kind into one object, so a statement and
' its parameters travel together; every member is a plain settable property.
Imports System.Data.Common

Namespace Linq
    Public Class LinQParameter
        ''' <summary>
        ''' Never initialised here, so Parameters returns Nothing until a list is assigned.
        ''' </summary>
        Private _Param As List(Of DbParameter)

        Public Property Query As String = ""

        Public Property Parameters As List(Of DbParameter)
            Get
                Return _Param
            End Get
            Set(value As List(Of DbParameter))
                _Param = value
            End Set
        End Property

        Public Property QueryType As QuertyTypes = QuertyTypes.SelectQuery

        Public Enum QuertyTypes
            SelectQuery = 0
            InsertQuery = 1
            UpdateQuery = 2
            DeleteQuery = 3
        End Enum
    End Class
End Namespace
