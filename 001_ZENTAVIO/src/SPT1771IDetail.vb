' Maps one row of dbo.SPT1771IDetail onto a LINQ to SQL entity with five non-null columns. LINQ to
' SQL writes the private fields directly through each Storage setting, so loading a row raises no
' events. Assigning a property in code goes through a setter that ignores equal values, raises
' PropertyChanging, stores the value and then raises PropertyChanged, which lets a DataContext
' track the edit.
Imports System
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel

<Table(Name:="dbo.SPT1771IDetail")> _
Public Class SPT1771IDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise for
    ''' every property and object, so handlers cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _SPT1771IDetailNo As String

    Private _SPTP1771INo As String

    Private _SPTNo As String

    Private _HitungType As Byte

    Private _Baris As Integer

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' LINQ to SQL uses the primary key for object identity and to find the row on update or
    ''' delete. Char(20) is fixed-length, so SQL Server pads a 12-character key with 8 trailing
    ''' spaces when it is read back.
    ''' </summary>
    <Column(Storage:="_SPT1771IDetailNo", DbType:="Char(20) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property SPT1771IDetailNo() As String
        Get
            Return Me._SPT1771IDetailNo
        End Get
        Set
            ' String.Equals is ordinal and case-sensitive, so a change in letter case or trailing
            ' spaces raises both events, while assigning the same text again raises neither.
            If (String.Equals(Me._SPT1771IDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SPT1771IDetailNo = value
                Me.SendPropertyChanged("SPT1771IDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SPTP1771INo", DbType:="Char(15) NOT NULL", CanBeNull:=false)>  _
    Public Property SPTP1771INo() As String
        Get
            Return Me._SPTP1771INo
        End Get
        Set
            If (String.Equals(Me._SPTP1771INo, value) = false) Then
                Me.SendPropertyChanging
                Me._SPTP1771INo = value
                Me.SendPropertyChanged("SPTP1771INo")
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
    ''' TinyInt and Byte share the range 0 to 255, and Byte cannot hold Nothing, so no CanBeNull
    ''' setting is needed.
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

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' This runs before the field is assigned, so handlers still see the old value.
    ''' PropertyChangingEvent is the delegate field that VB creates for the event.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' This runs after the field is stored, so handlers that read the named property get the new
    ''' value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
