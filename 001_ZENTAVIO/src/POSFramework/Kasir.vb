' Holds ten Decimal amounts, each a plain read/write property starting at 0: TotalBelanjaan, four
' Pembayaran fields, UangAwal, UangKeluar, KembalianTunai, Total and NilaiVoid. The class performs
' no arithmetic. Total and KembalianTunai are not computed from the other fields, and whatever
' values are set are returned as they are.
Namespace POSFramework
Public Class Kasir
    Private _TotalBelanjaan As Decimal
    Public Property TotalBelanjaan() As Decimal
        Get
            Return _TotalBelanjaan
        End Get
        Set(ByVal value As Decimal)
            _TotalBelanjaan = value
        End Set
    End Property


    ''' <summary>
    ''' The four Pembayaran amounts are stored apart, so a split payment keeps each part. Their sum
    ''' is not checked against TotalBelanjaan.
    ''' </summary>
    Private _PembayaranTunai As Decimal
    Public Property PembayaranTunai() As Decimal
        Get
            Return _PembayaranTunai
        End Get
        Set(ByVal value As Decimal)
            _PembayaranTunai = value
        End Set
    End Property

    Private _PembayaranDebit As Decimal
    Public Property PembayaranDebit() As Decimal
        Get
            Return _PembayaranDebit
        End Get
        Set(ByVal value As Decimal)
            _PembayaranDebit = value
        End Set
    End Property


    Private _PembayaranKartuKredit As Decimal
    Public Property PembayaranKartuKredit() As Decimal
        Get
            Return _PembayaranKartuKredit
        End Get
        Set(ByVal value As Decimal)
            _PembayaranKartuKredit = value
        End Set
    End Property

    Private _PembayaranVoucher As Decimal
    Public Property PembayaranVoucher() As Decimal
        Get
            Return _PembayaranVoucher
        End Get
        Set(ByVal value As Decimal)
            _PembayaranVoucher = value
        End Set
    End Property

    ''' <summary>
    ''' UangAwal and UangKeluar are separate amounts, and no sign or range check stops negative
    ''' values.
    ''' </summary>
    Private _UangAwal As Decimal
    Public Property UangAwal() As Decimal
        Get
            Return _UangAwal
        End Get
        Set(ByVal value As Decimal)
            _UangAwal = value
        End Set
    End Property

    Private _UangKeluar As Decimal
    Public Property UangKeluar() As Decimal
        Get
            Return _UangKeluar
        End Get
        Set(ByVal value As Decimal)
            _UangKeluar = value
        End Set
    End Property

    ''' <summary>
    ''' Set from outside: nothing here would turn TotalBelanjaan 80 and PembayaranTunai 100 into 20.
    ''' </summary>
    Private _KembalianTunai As Decimal
    Public Property KembalianTunai() As Decimal
        Get
            Return _KembalianTunai
        End Get
        Set(ByVal value As Decimal)
            _KembalianTunai = value
        End Set
    End Property

    Private _Total As Decimal
    Public Property Total() As Decimal
        Get
            Return _Total
        End Get
        Set(ByVal value As Decimal)
            _Total = value
        End Set
    End Property

    ''' <summary>
    ''' NilaiVoid is kept apart from Total, and nothing here subtracts it.
    ''' </summary>
    Private _NilaiVoid As Decimal
    Public Property NilaiVoid() As Decimal
        Get
            Return _NilaiVoid
        End Get
        Set(ByVal value As Decimal)
            _NilaiVoid = value
        End Set
    End Property
End Class
End Namespace
