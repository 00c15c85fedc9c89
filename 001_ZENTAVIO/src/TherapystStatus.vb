' Maps rows of dbo.TherapystStatus to LINQ to SQL objects, each with a TinyInt key, a name of up
' to 100 characters and three Integer columns named Red, Green and Blue, laid out like RoomStatus.
' LINQ to SQL fills the Storage fields directly on load, so events come only from assignments in
' code. Every setter compares first and, on a difference, raises PropertyChanging, stores the
' value, then raises PropertyChanged with the property name.
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.TherapystStatus")> _
Public Class TherapystStatus
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared across instances; its empty property name tells listeners only that something on the
    ''' object is about to change, not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _TherapystStatusNo As Byte
    
    Private _TherapystStatusName As String
    
    Private _Red As Integer
    
    Private _Green As Integer
    
    Private _Blue As Integer

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' As the primary key, this value gives the object its identity in a DataContext, so two loaded
    ''' rows with equal numbers resolve to the same tracked instance.
    ''' </summary>
    <Column(Storage:="_TherapystStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property TherapystStatusNo() As Byte
        Get
            Return Me._TherapystStatusNo
        End Get
        Set
            ' value is VB's implicit setter parameter, typed Byte, since the Set line declares
            ' none; Byte covers TinyInt's full 0 to 255.
            If ((Me._TherapystStatusNo = value)  _
                        = false) Then 
                Me.SendPropertyChanging
                Me._TherapystStatusNo = value
                Me.SendPropertyChanged("TherapystStatusNo")
            End If
        End Set
    End Property

    <Column(Storage:="_TherapystStatusName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property TherapystStatusName() As String
        Get
            Return Me._TherapystStatusName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._TherapystStatusName, value) = false) Then  
                Me.SendPropertyChanging
                Me._TherapystStatusName = value
                Me.SendPropertyChanged("TherapystStatusName")
            End If
        End Set
    End Property

    <Column(Storage:="_Red", DbType:="Int NOT NULL")>  _
    Public Property Red() As Integer
        Get
            Return Me._Red
        End Get
        Set(ByVal value As Integer)
            ' Any differing Integer raises both events; no bound is applied, so values outside 0
            ' to 255 are stored as given.
            If ((Me._Red = value)  _
                        = false) Then 
                Me.SendPropertyChanging
                Me._Red = value
                Me.SendPropertyChanged("Red")
            End If
        End Set
    End Property

    <Column(Storage:="_Green", DbType:="Int NOT NULL")>  _
    Public Property Green() As Integer
        Get
            Return Me._Green
        End Get
        Set(ByVal value As Integer)
            If ((Me._Green = value)  _
                        = false) Then 
                Me.SendPropertyChanging
                Me._Green = value
                Me.SendPropertyChanged("Green")
            End If
        End Set
    End Property

    <Column(Storage:="_Blue", DbType:="Int NOT NULL")>  _
    Public Property Blue() As Integer
        Get
            Return Me._Blue
        End Get
        Set(ByVal value As Integer)
            If ((Me._Blue = value)  _
                        = false) Then 
                Me.SendPropertyChanging
                Me._Blue = value
                Me.SendPropertyChanged("Blue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Listeners get a chance to copy the object's state here, before the setter overwrites the
    ''' field.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging() 
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then 
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then 
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
