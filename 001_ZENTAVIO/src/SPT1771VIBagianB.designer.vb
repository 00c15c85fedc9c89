<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SPT1771VIBagianB")> _
Public Class SPT1771VIBagianB
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _SPT1771VIBagianBNo As String

    Private _SPTNo As String

    Private _No As String

    Private _NamaDanAlamat As String

    Private _NPWP As String

    Private _Pinjaman As Decimal

    Private _Tahun As Integer

    Private _BungaPerTahun As Decimal

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPT1771VIBagianBNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property SPT1771VIBagianBNo() As String
        Get
            Return Me._SPT1771VIBagianBNo
        End Get
        Set
            If (String.Equals(Me._SPT1771VIBagianBNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SPT1771VIBagianBNo = value
                Me.SendPropertyChanged("SPT1771VIBagianBNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SPTNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NamaDanAlamat", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NPWP", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Pinjaman", DbType:="Money NOT NULL")> _
    Public Property Pinjaman() As Decimal
        Get
            Return Me._Pinjaman
        End Get
        Set
            If ((Me._Pinjaman = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Pinjaman = value
                Me.SendPropertyChanged("Pinjaman")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Tahun", DbType:="Int NOT NULL")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BungaPerTahun", DbType:="Decimal(18,5) NOT NULL")> _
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

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
