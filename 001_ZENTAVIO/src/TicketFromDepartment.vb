' Maps dbo.TicketFromDepartment rows, pairing a TicketNo with a FromTicketDepartmentNo, as plain
' LINQ to SQL columns that raise no change events.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.TicketFromDepartment")>
Public Class TicketFromDepartment
    Inherits Object
    Private _TicketNo As String
    Private _FromTicketDepartmentNo As Integer

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' No column is marked IsPrimaryKey, so LINQ to SQL can query this table but cannot insert,
    ''' update or delete its rows; the setters here only skip storing an equal value.
    ''' </summary>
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

    <Column(Storage:="_FromTicketDepartmentNo", DbType:="Int NOT NULL")>
    Public Property FromTicketDepartmentNo As Integer
        Get
            Return Me._FromTicketDepartmentNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._FromTicketDepartmentNo = value) _
            = False) Then
                Me._FromTicketDepartmentNo = value
            End If
        End Set
    End Property
End Class
