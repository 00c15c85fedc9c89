' Declares plain data holders with no logic: a source-to-destination column name pair, one
' column's metadata, and an object paired with a parameter string.
Imports FirebirdSql.Data.FirebirdClient
Imports MySql.Data.MySqlClient
Imports System.Data.Odbc
Imports System.Data.SqlClient
Namespace AdoNetOOP
Public Class ColumnMapping

    Public Property SourceColumn As String
    Public Property DestinationColumn As String

    ''' <summary>
    ''' Writes the auto-property backing fields directly; both names can still be changed
    ''' afterwards.
    ''' </summary>
    Public Sub New(ByVal SourceColumn As String, ByVal DestinationColumn As String)
        _SourceColumn = SourceColumn
        _DestinationColumn = DestinationColumn
    End Sub

End Class

Public Class ColumnProperties
    Private _isNullable As Boolean

    Public Property DatabaseName As String
    Public Property TableName As String
    Public Property ColumnName As String
    Public Property DataType As Integer
    Public Property DataTypeName As String
    Public Property DataTypeLength As Long
    Public Property DataTypePrecision As Long
    ''' <summary>
    ''' Backed by _isNullable rather than an auto field, so both always hold the same value.
    ''' </summary>
    Public Property isNull As Boolean
        Get
            Return _isNullable
        End Get
        Set(ByVal value As Boolean)
            _isNullable = value
        End Set
    End Property
    Public Property Remarks As String
    Public Property Position As Integer
    Public Property isPrimaryKey As Boolean
    ''' <summary>
    ''' Nullable, so a missing scale differs from a scale of zero.
    ''' </summary>
    Public Property Scale As Nullable(Of Integer)
    Public Property IsIdentity As Boolean

End Class


Public Class ParamBuilder

    Public Property Obj As Object
    Public Property ParamString As String

End Class
End Namespace
