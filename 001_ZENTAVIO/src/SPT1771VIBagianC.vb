' Maps one row of dbo.SPT1771VIBagianC onto a LINQ to SQL entity with eight non-null columns: five
' strings, two Decimals and an Integer. Rows are loaded straight into the private fields named by
' each Storage setting, without passing through the setters. Property assignments from code run
' the shared pattern: compare with the stored value, raise PropertyChanging, assign, then raise
' PropertyChanged with the property's name. A DataContext listening to these events records the
' object as modified and writes the new values on its next submit.
Imports System
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel

<Table(Name:="dbo.SPT1771VIBagianC")> _
Public Class SPT1771VIBagianC
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' This is created once for the class and reused. Its empty name tells listeners only that some
    ''' property of the object is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _SPT1771VIBagianCNo As String

    Private _SPTNo As String

    Private _No As String

    Private _NamaDanAlamat As String

    Private _NPWP As String

    Private _Pinjaman As Decimal

    Private _Tahun As Integer

    Private _BungaPerTahun As Decimal

    ''' <summary>
    ''' LINQ to SQL needs this parameterless constructor to create an instance for each row it
    ''' reads.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Char(15) primary key. SQL Server pads shorter values with spaces, so a 10-character key
    ''' reads back as 15 characters.
    ''' </summary>
    <Column(Storage:="_SPT1771VIBagianCNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property SPT1771VIBagianCNo() As String
        Get
            Return Me._SPT1771VIBagianCNo
        End Get
        Set
            If (String.Equals(Me._SPT1771VIBagianCNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SPT1771VIBagianCNo = value
                Me.SendPropertyChanged("SPT1771VIBagianCNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This key-like value has no Association attribute, so LINQ to SQL loads only the string and
    ''' no related object.
    ''' </summary>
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
    ''' VarChar columns keep the text as written, without padding. They hold up to 100 characters
    ''' here and 200 in NamaDanAlamat, and longer values fail when the row is written.
    ''' </summary>
    <Column(Storage:="_No", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property No() As String
        Get
            Return Me._No
        End Get
        Set
            If (String.Equals(Me._No, value) = false) Then
                Me.SendPropertyChanging
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    <Column(Storage:="_NamaDanAlamat", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property NamaDanAlamat() As String
        Get
            Return Me._NamaDanAlamat
        End Get
        Set
            If (String.Equals(Me._NamaDanAlamat, value) = false) Then
                Me.SendPropertyChanging
                Me._NamaDanAlamat = value
                Me.SendPropertyChanged("NamaDanAlamat")
            End If
        End Set
    End Property

    <Column(Storage:="_NPWP", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property NPWP() As String
        Get
            Return Me._NPWP
        End Get
        Set
            If (String.Equals(Me._NPWP, value) = false) Then
                Me.SendPropertyChanging
                Me._NPWP = value
                Me.SendPropertyChanged("NPWP")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money keeps four decimal places, so a Decimal such as 1500000.123456 is stored as
    ''' 1500000.1235, and the in-memory value can differ from the value read back.
    ''' </summary>
    <Column(Storage:="_Pinjaman", DbType:="Money NOT NULL")>  _
    Public Property Pinjaman() As Decimal
        Get
            Return Me._Pinjaman
        End Get
        Set
            ' Decimal equality ignores scale, so assigning 2.50 over 2.5 counts as equal and
            ' raises no events.
            If ((Me._Pinjaman = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Pinjaman = value
                Me.SendPropertyChanged("Pinjaman")
            End If
        End Set
    End Property

    <Column(Storage:="_Tahun", DbType:="Int NOT NULL")>  _
    Public Property Tahun() As Integer
        Get
            Return Me._Tahun
        End Get
        Set
            If ((Me._Tahun = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Tahun = value
                Me.SendPropertyChanged("Tahun")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) allows 13 digits before the point and 5 after. For example, 0.0725 fits
    ''' exactly, while 0.1234567 is rounded to 5 places.
    ''' </summary>
    <Column(Storage:="_BungaPerTahun", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property BungaPerTahun() As Decimal
        Get
            Return Me._BungaPerTahun
        End Get
        Set
            If ((Me._BungaPerTahun = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._BungaPerTahun = value
                Me.SendPropertyChanged("BungaPerTahun")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The empty-name arguments come from the shared field. No event is raised while
    ''' PropertyChangingEvent is Nothing, which is the case until a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Overridable, so a derived class can intercept the notification. An override that does not
    ''' call this one stops PropertyChanged for every property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
