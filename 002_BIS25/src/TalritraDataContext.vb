' LINQ to SQL DataContext for the database named in its Database attribute, with mapping read from
' attributes; each constructor only forwards a connection and a mapping source to DataContext.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
<Database(Name:="BISNorlaLio")>
Public Class TalritraDataContext
    Inherits DataContext

    Private Shared mappingSource As MappingSource = New AttributeMappingSource()

    Public Sub New()
        MyBase.New(ConnectionString, mappingSource)
    End Sub

    Public Sub New(ByVal connection As String)
        MyBase.New(connection, mappingSource)
    End Sub

    Public Sub New(ByVal connection As System.Data.IDbConnection)
        MyBase.New(connection, mappingSource)
    End Sub

    ''' <summary>
    ''' Here the mappingSource parameter hides the shared field, so the caller's mapping source is
    ''' used.
    ''' </summary>
    Public Sub New(ByVal connection As String, ByVal mappingSource As MappingSource)
        MyBase.New(connection, mappingSource)
    End Sub

    Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal mappingSource As MappingSource)
        MyBase.New(connection, mappingSource)
    End Sub


End Class
