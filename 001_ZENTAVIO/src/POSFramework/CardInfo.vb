' Holds card details as plain properties with no checks: two card number strings, InfoCardNumber,
' a name, an optional ValidThru date and remarks. Option Strict Off allows implicit narrowing
' conversions and late binding in this file, though the class only stores typed values.
Option Strict Off
Namespace POSFramework
Public Class CardInfo
    ''' <summary>
    ''' Card numbers are strings, so leading zeros and separators stay as given, and no length or
    ''' digit check is made.
    ''' </summary>
    Private _CardNumber1 As String
    Public Property CardNumber1() As String
        Get
            Return _CardNumber1
        End Get
        Set(ByVal value As String)
            _CardNumber1 = value
        End Set
    End Property

    Private _CardNumber2 As String
    Public Property CardNumber2() As String
        Get
            Return _CardNumber2
        End Get
        Set(ByVal value As String)
            _CardNumber2 = value
        End Set
    End Property

    Private _InfoCardNumber As String
    Public Property InfoCardNumber() As String
        Get
            Return _InfoCardNumber
        End Get
        Set(ByVal value As String)
            _InfoCardNumber = value
        End Set
    End Property


    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable, so a card with no date keeps Nothing instead of Date.MinValue.
    ''' </summary>
    Private _ValidThru As Date?
    Public Property ValidThru() As Date?
        Get
            Return _ValidThru
        End Get
        Set(ByVal value As Date?)
            _ValidThru = value
        End Set
    End Property


    Private _Remarks As String
    Public Property Remarks() As String
        Get
            Return _Remarks
        End Get
        Set(ByVal value As String)
            _Remarks = value
        End Set
    End Property

End Class
End Namespace
