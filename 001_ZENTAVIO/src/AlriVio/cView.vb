' Pairs a field name with a table name; both are set by the constructor and stay writable
' afterwards.
Imports System.Data.Linq

Namespace AlriVio

Partial Public Class cView

    Public Property FieldName As String
    Public Property TableName As String

    Public Sub New(pFieldName As String, pTableName As String)
        Me.FieldName = pFieldName
        Me.TableName = pTableName
    End Sub

End Class

End Namespace
