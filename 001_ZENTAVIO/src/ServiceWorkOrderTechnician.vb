' Maps dbo.ServiceWorkOrderTechnicians, a table keyed on the pair of work order number and
' technician number. It uses the same guarded setters and change events as the other entities in
' these files.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.ServiceWorkOrderTechnicians")> _
Public Class ServiceWorkOrderTechnician
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ServiceWorkOrderNo As String

    Private _TechnicianNo As String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Both columns carry IsPrimaryKey, so LINQ to SQL identifies a row by the pair. A work order
    ''' can list many technicians and a technician many orders, but each pair appears only once.
    ''' Neither part may change on a tracked object, so moving a technician means deleting one row
    ''' and inserting another.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property ServiceWorkOrderNo As String
        Get
            Return Me._ServiceWorkOrderNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ServiceWorkOrderNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceWorkOrderNo = value
                Me.SendPropertyChanged("ServiceWorkOrderNo")
            End If
        End Set
    End Property

    <Column(Storage:="_TechnicianNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property TechnicianNo As String
        Get
            Return Me._TechnicianNo
        End Get
        Set(value As String)
            If (String.Equals(Me._TechnicianNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._TechnicianNo = value
                Me.SendPropertyChanged("TechnicianNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raises only when a handler is attached, passing the shared empty-name arguments before the
    ''' setter writes the field.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, ServiceWorkOrderTechnician.emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
