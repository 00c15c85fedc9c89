' Maps dbo.TicketFromUser rows, pairing a TicketNo with a FromUsername, as LINQ to SQL columns
' without a primary key or change events, so rows can be read but not written back through LINQ to
' SQL.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.TicketFromUser")>
Public Class TicketFromUser
    Inherits Object
    Private _TicketNo As String
    Private _FromUsername As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_TicketNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property TicketNo As String
        Get
            Return Me._TicketNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._TicketNo, value) = False) Then
                Me._TicketNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' FromUsername is compared ordinally, so "abc" and "ABC" count as different values and the
    ''' setter stores the new one.
    ''' </summary>
    <Column(Storage:="_FromUsername", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property FromUsername As String
        Get
            Return Me._FromUsername
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FromUsername, value) = False) Then
                Me._FromUsername = value
            End If
        End Set
    End Property


End Class
