' Extends EFakturPajakKeluar with a customer number and name, a PPN amount and an invoice id. It
' also derives a text flag from whether that id is filled in.
Namespace AlriVio
Public Class PajakKeluaranInherit
    Inherits EFakturPajakKeluar
    Private _CustomerNo As String
    Public Property CustomerNo() As String
        Get
            Return _CustomerNo
        End Get
        Set(ByVal value As String)
            _CustomerNo = value
        End Set
    End Property

    Private _CustomerName As String
    Public Property CustomerName() As String
        Get
            Return _CustomerName
        End Get
        Set(ByVal value As String)
            _CustomerName = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0; nothing in this class computes it.
    ''' </summary>
    Private _PPNPajakKeluaran As Decimal
    Public Property PPNPajakKeluaran() As Decimal
        Get
            Return _PPNPajakKeluaran
        End Get
        Set(ByVal value As Decimal)
            _PPNPajakKeluaran = value
        End Set
    End Property


    ''' <summary>
    ''' Only this value drives IsDPPNominalWaperaOk.
    ''' </summary>
    Private _FakturPajakKeluarId As String
    Public Property FakturPajakKeluarId() As String
        Get
            Return _FakturPajakKeluarId
        End Get
        Set(ByVal value As String)
            _FakturPajakKeluarId = value
        End Set
    End Property

    ''' <summary>
    ''' "0" for a line without a tax invoice number, which eFakturForm exports as another document (Dokumen
    ''' Lain) under its own number; "1" for one with a number.
    ''' </summary>
    Public ReadOnly Property IsDPPNominalWaperaOk As String
        Get
            ' Both Nothing and "" count as empty, so an id of "" gives "0", while any other text,
            ' even a single space, gives "1".
            Return If(String.IsNullOrEmpty(FakturPajakKeluarId), "0", "1")
        End Get
    End Property

End Class
End Namespace
