''' <summary>
''' Extends FixedAsset with one decimal, PercentageDiPerbolehkan, stored exactly as given with no
''' range or sign check.
''' </summary>
Public Class AktivaTetapInherit
    Inherits FixedAsset
    Private _PercentageDiPerbolehkan As Decimal

    Public Property PercentageDiPerbolehkan As Decimal
        Get
            Return _PercentageDiPerbolehkan
        End Get
        Set(value As Decimal)
            _PercentageDiPerbolehkan = value
        End Set
    End Property
End Class
