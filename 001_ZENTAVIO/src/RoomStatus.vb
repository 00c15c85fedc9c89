' Maps rows of dbo.RoomStatus to LINQ to SQL objects, each with a TinyInt key, a name and three
' Integer values named Red, Green and Blue. Loading fills the private fields named as Storage
' without calling the setters. Assignments in code run setters that skip equal values and
' otherwise bracket the store with PropertyChanging and PropertyChanged. The key type matches the
' RoomStatusNo column that Room also carries, though no association between the two is declared
' here.
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.RoomStatus")> _
Public Class RoomStatus
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _RoomStatusNo As Byte
    
    Private _RoomStatusName As String
    
    Private _Red As Integer
    
    Private _Green As Integer
    
    Private _Blue As Integer

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New
    End Sub

    <Column(Storage:="_RoomStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property RoomStatusNo() As Byte
        Get
            Return Me._RoomStatusNo
        End Get
        Set
            ' value here is VB's implicit setter parameter, of type Byte, because the Set line
            ' declares none.
            If ((Me._RoomStatusNo = value)  _
                        = false) Then 
                Me.SendPropertyChanging
                Me._RoomStatusNo = value
                Me.SendPropertyChanged("RoomStatusNo")
            End If
        End Set
    End Property

    <Column(Storage:="_RoomStatusName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property RoomStatusName() As String
        Get
            Return Me._RoomStatusName
        End Get
        Set(ByVal value As String)
            ' Name comparison is ordinal and case-sensitive, so changing 'Open' to 'open' counts
            ' as a change.
            If (String.Equals(Me._RoomStatusName, value) = false) Then  
                Me.SendPropertyChanging
                Me._RoomStatusName = value
                Me.SendPropertyChanged("RoomStatusName")
            End If
        End Set
    End Property

    <Column(Storage:="_Red", DbType:="Int NOT NULL")>  _
    Public Property Red() As Integer
        Get
            Return Me._Red
        End Get
        Set(ByVal value As Integer)
            ' No range check is made: any Integer, including negatives, is stored and raised as a
            ' change.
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
    ''' PropertyChangingEvent is the delegate field VB generates behind the PropertyChanging event;
    ''' it is Nothing while no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging() 
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then 
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new PropertyChangedEventArgs is made per call because each one carries the name of the
    ''' property just stored.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then 
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
