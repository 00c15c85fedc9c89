' Extends AccountInherit with SaldoFiskal and KoreksiFiskal as Decimal amounts and SPTNo as text.
' Both amounts start at 0 and are stored independently. Nothing here derives one from the other or
' from the inherited account values.
Imports System.Linq.Expressions
Imports System.Net.Mail

Public Class KoreksiFiskalInherit
    Inherits AccountInherit

    Private _SaldoFiskal As Decimal
    Public Property SaldoFiskal() As Decimal
        Get
            Return _SaldoFiskal
        End Get
        Set(ByVal value As Decimal)
            _SaldoFiskal = value
        End Set
    End Property

    Private _KoreksiFiskal As Decimal
    Public Property KoreksiFiskal() As Decimal
        Get
            Return _KoreksiFiskal
        End Get
        Set(ByVal value As Decimal)
            _KoreksiFiskal = value
        End Set
    End Property

    Private _SPTNo As String
    Public Property SPTNo() As String
        Get
            Return _SPTNo
        End Get
        Set(ByVal value As String)
            _SPTNo = value
        End Set
    End Property

End Class
