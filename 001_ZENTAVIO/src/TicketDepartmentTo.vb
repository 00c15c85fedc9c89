' Maps dbo.TicketDepartmentTo rows for LINQ to SQL, keyed by the pair TicketNo and
' ToTicketDepartmentNo, so one ticket number may appear in several rows with different department
' numbers. Setters raise PropertyChanging before, and PropertyChanged after, storing a value that
' differs from the current one.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.TicketDepartmentTo")>
Public Class TicketDepartmentTo
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _TicketNo As String

    Private _ToTicketDepartmentNo As Integer

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise, so
    ''' listeners learn that the object is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Char(10) is fixed-length, so SQL Server pads shorter values with spaces; a value read back
    ''' as "T1        " is not equal to "T1" under the setter's ordinal comparison.
    ''' </summary>
    <Column(Storage:="_TicketNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property TicketNo As String
        Get
            Return Me._TicketNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._TicketNo, value)) Then
                Me.SendPropertyChanging()
                Me._TicketNo = value
                Me.SendPropertyChanged("TicketNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ToTicketDepartmentNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property ToTicketDepartmentNo As Integer
        Get
            Return Me._ToTicketDepartmentNo
        End Get
        Set(ByVal value As Integer)
            If (Me._ToTicketDepartmentNo <> value) Then
                Me.SendPropertyChanging()
                Me._ToTicketDepartmentNo = value
                Me.SendPropertyChanged("ToTicketDepartmentNo")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
