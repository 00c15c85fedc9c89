' Extends EFakturPajakMasuk with TotalInstalment, a supplier number, Pemasok text, a PPN amount
' and an invoice id. It derives the same "0"/"1" flag from that id as PajakKeluaranInherit.
Namespace AlriVio
Public Class PajakMasukanInherit
    Inherits EFakturPajakMasuk

    ''' <summary>
    ''' Kept as a String, not a number, so nothing here checks or sums it.
    ''' </summary>
    Private _TotalInstalment As String
    Public Property TotalInstalment() As String
        Get
            Return _TotalInstalment
        End Get
        Set(ByVal value As String)
            _TotalInstalment = value
        End Set
    End Property

    Private _SupplierNo As String
    Public Property SupplierNo() As String
        Get
            Return _SupplierNo
        End Get
        Set(ByVal value As String)
            _SupplierNo = value
        End Set
    End Property

    Private _Pemasok As String
    Public Property Pemasok() As String
        Get
            Return _Pemasok
        End Get
        Set(ByVal value As String)
            _Pemasok = value
        End Set
    End Property

    ''' <summary>
    ''' Decimal, starting at 0 until set.
    ''' </summary>
    Private _PPNPajakMasukan As Decimal
    Public Property PPNPajakMasukan() As Decimal
        Get
            Return _PPNPajakMasukan
        End Get
        Set(ByVal value As Decimal)
            _PPNPajakMasukan = value
        End Set
    End Property


    Private _FakturPajakMasukId As String
    Public Property FakturPajakMasukId() As String
        Get
            Return _FakturPajakMasukId
        End Get
        Set(ByVal value As String)
            _FakturPajakMasukId = value
        End Set
    End Property

    ''' <summary>
    ''' "0" for a line without a tax invoice number, which eFakturForm exports as another document (Dokumen
    ''' Lain) under its own number; "1" for one with a number.
    ''' </summary>
    Public ReadOnly Property IsDPPNominalWaperaOk As String
        Get
            ' String.IsNullOrEmpty treats Nothing and "" alike, so an unset id gives "0". Text
            ' such as " " is not empty and gives "1".
            Return If(String.IsNullOrEmpty(FakturPajakMasukId), "0", "1")
        End Get
    End Property

End Class
End Namespace
