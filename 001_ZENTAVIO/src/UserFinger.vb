' Maps a row of dbo.UserFingers, binary finger data stored per user name and finger number, as a
' LINQ to SQL entity. The two key columns identify a row together, so one user can hold several
' fingers. Every setter compares with the current value and, on a change, raises PropertyChanging,
' writes the field, then raises PropertyChanged. The binary column compares by reference rather
' than content.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Table(Name:="dbo.UserFingers")> _
Public Class UserFinger
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _UserName As String

    Private _FingerNo As Integer

    ''' <summary>
    ''' The setter stores the caller's array reference as is, so later edits to that array change
    ''' this entity's data without any event.
    ''' </summary>
    Private _Finger As Byte()


    Public Sub New()
        MyBase.New
    End Sub
    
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
    
    ''' <summary>
    ''' Second half of the composite key with UserName; the pair ("ann", 3) names one stored finger.
    ''' </summary>
    <Column(Storage:="_FingerNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property FingerNo() As Integer
        Get
            Return Me._FingerNo
        End Get
        Set
            If ((Me._FingerNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FingerNo = value
                Me.SendPropertyChanged("FingerNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' UpdateCheck.Never leaves this column out of the optimistic concurrency check, so an update
    ''' is not refused because the stored bytes differ from those originally read.
    ''' </summary>
    <Column(Storage:="_Finger", DbType:="Image NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
    Public Property Finger() As Byte()
        Get
            Return Me._Finger
        End Get
        Set
            ' Object.Equals on arrays compares references: assigning a fresh array with identical
            ' bytes raises both events, while filling the existing array in place raises none.
            If (Object.Equals(Me._Finger, value) = false) Then
                Me.SendPropertyChanging
                Me._Finger = value
                Me.SendPropertyChanged("Finger")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raises only when a handler is attached, reusing the shared empty-name args for every
    ''' property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Allocates args carrying the property name only when someone is listening; overridable for
    ''' subclasses.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
