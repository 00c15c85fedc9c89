' Maps rows of dbo.ProductLanguageInherit to plain objects for LINQ to SQL: a product number and
' name paired with a language number and name. The class raises no change notifications and
' declares no primary key. LINQ to SQL can therefore read these rows but cannot insert, update or
' delete them through this type.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ProductLanguageInherit")>
Public Class ProductLanguageInherit

    Private _ProductNo As String

    Private _LanguageNo As Byte

    Private _ProductName As String

    Private _LanguageName As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Setters assign only when the value differs, and with no events the comparison has no other
    ''' effect.
    ''' </summary>
    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me._ProductNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_LanguageNo", DbType:="TinyInt NOT NULL")>
    Public Property LanguageNo() As Byte
        Get
            Return Me._LanguageNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._LanguageNo = value) = False) Then
                Me._LanguageNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar holds Unicode, so product names keep any characters, unlike the VarChar language
    ''' name below.
    ''' </summary>
    <Column(Storage:="_ProductName", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)>
    Public Property ProductName() As String
        Get
            Return Me._ProductName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductName, value) = False) Then
                Me._ProductName = value
            End If
        End Set
    End Property

    <Column(Storage:="_LanguageName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property LanguageName() As String
        Get
            Return Me._LanguageName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._LanguageName, value) = False) Then
                Me._LanguageName = value
            End If
        End Set
    End Property
End Class
