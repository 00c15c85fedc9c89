' Maps one row of dbo.SPTBatasanPenghasilanKenaPajak onto a LINQ to SQL entity: a Char key, a
' Char(10) SPTNo, two Money amounts LebihDari and SampaiDengan, and a Decimal(18,5) Tarif. LINQ to
' SQL reads rows into the private fields named by Storage. Property setters notify only on a real
' change, raising PropertyChanging before the assignment and PropertyChanged after it. Both events
' go through the two Overridable Send methods at the end of the class.
Imports System
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel

<Table(Name:="dbo.SPTBatasanPenghasilanKenaPajak")> _
Public Class SPTBatasanPenghasilanKenaPajak
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' This is shared by all instances. The empty property name means listeners get no property
    ''' name on PropertyChanging.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _SPTBatasanPenghasilanKenaPajakNo As String

    Private _SPTNo As String

    Private _LebihDari As Decimal

    Private _SampaiDengan As Decimal

    Private _Tarif As Decimal

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Primary key of the row, used by LINQ to SQL as identity. As Char(15), shorter keys come back
    ''' padded with spaces, so an unpadded value compared with a loaded one is unequal.
    ''' </summary>
    <Column(Storage:="_SPTBatasanPenghasilanKenaPajakNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property SPTBatasanPenghasilanKenaPajakNo() As String
        Get
            Return Me._SPTBatasanPenghasilanKenaPajakNo
        End Get
        Set
            If (String.Equals(Me._SPTBatasanPenghasilanKenaPajakNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SPTBatasanPenghasilanKenaPajakNo = value
                Me.SendPropertyChanged("SPTBatasanPenghasilanKenaPajakNo")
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
    ''' Money keeps four decimal places. A value with more places, such as 50000000.00005, is
    ''' rounded when stored.
    ''' </summary>
    <Column(Storage:="_LebihDari", DbType:="Money NOT NULL")>  _
    Public Property LebihDari() As Decimal
        Get
            Return Me._LebihDari
        End Get
        Set
            ' For Decimal values, the = operator compares numeric value and not scale, so 5 and
            ' 5.00 are equal and the setter does nothing.
            If ((Me._LebihDari = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._LebihDari = value
                Me.SendPropertyChanged("LebihDari")
            End If
        End Set
    End Property

    <Column(Storage:="_SampaiDengan", DbType:="Money NOT NULL")>  _
    Public Property SampaiDengan() As Decimal
        Get
            Return Me._SampaiDengan
        End Get
        Set
            If ((Me._SampaiDengan = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SampaiDengan = value
                Me.SendPropertyChanged("SampaiDengan")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tarif is stored with 5 decimal places. A value of 0.15 is kept exactly, while 0.153333333
    ''' becomes 0.15333.
    ''' </summary>
    <Column(Storage:="_Tarif", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property Tarif() As Decimal
        Get
            Return Me._Tarif
        End Get
        Set
            If ((Me._Tarif = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Tarif = value
                Me.SendPropertyChanged("Tarif")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' This is called before the field changes, so a change tracker can capture the original value
    ''' first.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new argument object is built for each call, carrying the changed property's name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
