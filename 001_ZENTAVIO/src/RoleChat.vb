' Maps rows of the dbo.RoleChat table through LINQ to SQL attributes, one object per role number
' and user name pair. Each setter first compares the new value, then calls SendPropertyChanging
' before storing it and SendPropertyChanged after, so a listener sees the old value first and the
' new one second. Assigning an equal value raises nothing.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name := "dbo.RoleChat")>  _
Public Class RoleChat
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance with an empty name is passed for every PropertyChanging event of every
    ''' RoleChat, so handlers learn only that some property is about to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _RoleNo As Integer
    
    Private _UserName As String
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
    End Sub
    
    ''' <summary>
    ''' RoleNo and UserName both carry IsPrimaryKey, so together they form a composite key and
    ''' neither alone identifies a row.
    ''' </summary>
    <Column(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property RoleNo() As Integer
        Get
            Return Me._RoleNo
        End Get
        Set
            If ((Me._RoleNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property
    
    <Column(Storage:="_UserName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set
            If (String.Equals(Me._UserName, value) = false) Then
                Me.SendPropertyChanging
                Me._UserName = value
                Me.SendPropertyChanged("UserName")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
