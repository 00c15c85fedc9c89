''' <summary>
''' Holds one row of text, date and integer values about a service work order, including a pair of
''' status strings, DariStatus and KeStatus, and an integer bedaHari. Every property just stores and
''' returns its private field. Nothing here computes bedaHari from TglSwo or compares the two
''' statuses, so callers must fill all values consistently themselves. Unset strings are Nothing,
''' TglSwo starts at Date.MinValue and bedaHari at 0, so a fresh instance cannot be told apart from
''' one assigned those values. Several fields begin in lower case while their properties do not,
''' which VB's case-insensitive naming makes irrelevant to callers.
''' </summary>
Public Class SelisihServiceWorkOrder

    Private _NoSWO As String
    Private _Pelanggan As String
    Private _komentar As String
    Private _Produk As String
    Private _TglSwo As Date
    Private _Subjek As String
    Private _dariStatus As String
    Private _keStatus As String
    Private _pesan As String
    Private _bedaHari As Integer

    Public Property NoSWO As String
        Get
            Return _NoSWO
        End Get
        Set(ByVal value As String)
            _NoSWO = value
        End Set
    End Property
    Public Property Pelanggan As String
        Get
            Return _Pelanggan
        End Get
        Set(ByVal value As String)
            _Pelanggan = value
        End Set
    End Property
    Public Property Komentar As String
        Get
            Return _komentar
        End Get
        Set(ByVal value As String)
            _komentar = value
        End Set
    End Property
    Public Property Produk As String
        Get
            Return _Produk
        End Get
        Set(ByVal value As String)
            _Produk = value
        End Set
    End Property
    Public Property TglSwo As Date
        Get
            Return _TglSwo
        End Get
        Set(ByVal value As Date)
            _TglSwo = value
        End Set
    End Property
    Public Property Subjek As String
        Get
            Return _Subjek
        End Get
        Set(ByVal value As String)
            _Subjek = value
        End Set
    End Property

    Public Property DariStatus As String
        Get
            Return _dariStatus
        End Get
        Set(ByVal value As String)
            _dariStatus = value
        End Set
    End Property
    Public Property KeStatus As String
        Get
            Return _keStatus
        End Get
        Set(ByVal value As String)
            _keStatus = value
        End Set
    End Property
    Public Property Pesan As String
        Get
            Return _pesan
        End Get
        Set(ByVal value As String)
            _pesan = value
        End Set
    End Property
    Public Property bedaHari As Integer
        Get
            Return _bedaHari
        End Get
        Set(ByVal value As Integer)
            _bedaHari = value
        End Set
    End Property
End Class
