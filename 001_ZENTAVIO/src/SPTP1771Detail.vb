' Maps one row of dbo.SPTP1771Detail onto a LINQ to SQL entity with six non-null columns,
' including the Bit column DiKaliPPHPs17. Rows loaded by LINQ to SQL fill the private fields
' directly through Storage, bypassing the setters and their events. Each setter raises events only
' when the new value differs, in a fixed order: PropertyChanging, then the assignment, then
' PropertyChanged. This order keeps the old value visible to change tracking before it is
' overwritten. SendPropertyChanging and SendPropertyChanged are the single points where the two
' events are raised.
Imports System
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel

<Table(Name:="dbo.SPTP1771Detail")> _
Public Class SPTP1771Detail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single cached argument object with an empty name is used for every PropertyChanging raise
    ''' in every instance.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _SPTP1771DetailNo As String

    Private _SPTP1771No As String

    Private _SPTNo As String

    Private _HitungType As Byte

    Private _Baris As Integer

    Private _DiKaliPPHPs17 As Boolean

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Char(20) primary key used for LINQ to SQL identity and for update and delete lookups. A
    ''' 15-character value reads back with 5 trailing spaces.
    ''' </summary>
    <Column(Storage:="_SPTP1771DetailNo", DbType:="Char(20) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property SPTP1771DetailNo() As String
        Get
            Return Me._SPTP1771DetailNo
        End Get
        Set
            If (String.Equals(Me._SPTP1771DetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SPTP1771DetailNo = value
                Me.SendPropertyChanged("SPTP1771DetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SPTP1771No and SPTNo are plain Char values with no Association attribute, so no related
    ''' entity is loaded through them.
    ''' </summary>
    <Column(Storage:="_SPTP1771No", DbType:="Char(15) NOT NULL", CanBeNull:=false)>  _
    Public Property SPTP1771No() As String
        Get
            Return Me._SPTP1771No
        End Get
        Set
            If (String.Equals(Me._SPTP1771No, value) = false) Then
                Me.SendPropertyChanging
                Me._SPTP1771No = value
                Me.SendPropertyChanged("SPTP1771No")
            End If
        End Set
    End Property

    <Column(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property SPTNo() As String
        Get
            Return Me._SPTNo
        End Get
        Set
            If (String.Equals(Me._SPTNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SPTNo = value
                Me.SendPropertyChanged("SPTNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte matches TinyInt, 0 to 255, so every stored value fits the property.
    ''' </summary>
    <Column(Storage:="_HitungType", DbType:="TinyInt NOT NULL")>  _
    Public Property HitungType() As Byte
        Get
            Return Me._HitungType
        End Get
        Set
            If ((Me._HitungType = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._HitungType = value
                Me.SendPropertyChanged("HitungType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int maps to Integer. Because the column is NOT NULL, a row always supplies a value.
    ''' </summary>
    <Column(Storage:="_Baris", DbType:="Int NOT NULL")>  _
    Public Property Baris() As Integer
        Get
            Return Me._Baris
        End Get
        Set
            If ((Me._Baris = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Baris = value
                Me.SendPropertyChanged("Baris")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Bit NOT NULL column maps to Boolean, so a loaded row gives True or False and never
    ''' Nothing.
    ''' </summary>
    <Column(Storage:="_DiKaliPPHPs17", DbType:="Bit NOT NULL")>  _
    Public Property DiKaliPPHPs17() As Boolean
        Get
            Return Me._DiKaliPPHPs17
        End Get
        Set
            ' Comparing the Boolean values means that setting True over True raises nothing, and
            ' only a flip raises both events.
            If ((Me._DiKaliPPHPs17 = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._DiKaliPPHPs17 = value
                Me.SendPropertyChanged("DiKaliPPHPs17")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' This is raised before the assignment. No event is raised while PropertyChangingEvent is
    ''' Nothing, which happens when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' This is raised after the assignment with the property's name, so a handler reading that
    ''' property sees the new value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
