' Maps each row of dbo.SPT1771III to an object that LINQ to SQL can load, track and save. Only
' SPTP1771IIINo is the key, and SPTNo is an ordinary column, so many rows may carry the same
' SPTNo. Each setter raises PropertyChanging before storing a value and PropertyChanged after, and
' does neither when the value is unchanged. Rows loaded from the database fill the Storage fields
' directly and bypass the setters. The class stores values as given and computes none of them from
' the others.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.SPT1771III")>
Public Class SPT1771III
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' The string fields start as Nothing, and every string column mapped here is NOT NULL, so each
    ''' must be set before the row is inserted.
    ''' </summary>
    <Column(Storage:="_SPTP1771IIINo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SPTP1771IIINo As String
        Get
            Return Me._SPTP1771IIINo
        End Get
        Set(value As String)
            ' PropertyChanging is raised before the field is overwritten, so a listener such as
            ' the DataContext's change tracker can still read the old value; swapping the order
            ' would hand it the new one.
            If (String.Equals(Me._SPTP1771IIINo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SPTP1771IIINo = value
                Me.SendPropertyChanged("SPTP1771IIINo")
            End If
        End Set
    End Property

    <Column(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SPTNo As String
        Get
            Return Me._SPTNo
        End Get
        Set(value As String)
            If (String.Equals(Me._SPTNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SPTNo = value
                Me.SendPropertyChanged("SPTNo")
            End If
        End Set
    End Property

    <Column(Storage:="_No", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property No As String
        Get
            Return Me._No
        End Get
        Set(value As String)
            If (String.Equals(Me._No, value) = False) Then
                Me.SendPropertyChanging()
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    <Column(Storage:="_NamaDanNPWP", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property NamaDanNPWP As String
        Get
            Return Me._NamaDanNPWP
        End Get
        Set(value As String)
            If (String.Equals(Me._NamaDanNPWP, value) = False) Then
                Me.SendPropertyChanging()
                Me._NamaDanNPWP = value
                Me.SendPropertyChanged("NamaDanNPWP")
            End If
        End Set
    End Property

    <Column(Storage:="_JenisPenghasilan", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property JenisPenghasilan As String
        Get
            Return Me._JenisPenghasilan
        End Get
        Set(value As String)
            If (String.Equals(Me._JenisPenghasilan, value) = False) Then
                Me.SendPropertyChanging()
                Me._JenisPenghasilan = value
                Me.SendPropertyChanged("JenisPenghasilan")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Jumlah and PajakPenghasilan are plain Decimal, so they hold 0 until set, and a row saved
    ''' without setting them stores 0. The Money column keeps four decimal places.
    ''' </summary>
    <Column(Storage:="_Jumlah", DbType:="Money NOT NULL")>
    Public Property Jumlah As Decimal
        Get
            Return Me._Jumlah
        End Get
        Set(value As Decimal)
            ' Decimal <> compares numeric value and ignores trailing zeros, so assigning 250.50
            ' over 250.5 raises no events.
            If (Me._Jumlah <> value) Then
                Me.SendPropertyChanging()
                Me._Jumlah = value
                Me.SendPropertyChanged("Jumlah")
            End If
        End Set
    End Property

    <Column(Storage:="_PajakPenghasilan", DbType:="Money NOT NULL")>
    Public Property PajakPenghasilan As Decimal
        Get
            Return Me._PajakPenghasilan
        End Get
        Set(value As Decimal)
            If (Me._PajakPenghasilan <> value) Then
                Me.SendPropertyChanging()
                Me._PajakPenghasilan = value
                Me.SendPropertyChanged("PajakPenghasilan")
            End If
        End Set
    End Property

    <Column(Storage:="_NomorBukti", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property NomorBukti As String
        Get
            Return Me._NomorBukti
        End Get
        Set(value As String)
            If (String.Equals(Me._NomorBukti, value) = False) Then
                Me.SendPropertyChanging()
                Me._NomorBukti = value
                Me.SendPropertyChanged("NomorBukti")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TglBukti is a plain Date, so until set it holds the Date default rather than Nothing.
    ''' </summary>
    <Column(Storage:="_TglBukti", DbType:="Date NOT NULL")>
    Public Property TglBukti As Date
        Get
            Return Me._TglBukti
        End Get
        Set(value As Date)
            ' Date comparison includes the time of day, so the same day at midnight and at 09:30
            ' counts as a change, even though the Date column stores only the day.
            If (Me._TglBukti <> value) Then
                Me.SendPropertyChanging()
                Me._TglBukti = value
                Me.SendPropertyChanged("TglBukti")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _SPTP1771IIINo As String
    Private _SPTNo As String
    Private _No As String
    Private _NamaDanNPWP As String
    Private _JenisPenghasilan As String
    Private _Jumlah As Decimal
    Private _PajakPenghasilan As Decimal
    Private _NomorBukti As String
    Private _TglBukti As Date

    Protected Overridable Sub SendPropertyChanging()
        If (Not Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Each call builds fresh args carrying the property name, unlike the changing event, which
    ''' reuses one shared instance for every property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class
