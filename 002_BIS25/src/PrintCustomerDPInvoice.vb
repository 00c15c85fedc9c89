''' <summary>
''' Header of a down payment receipt. The company contact fields travel with each object rather than
''' coming from a shared source.
''' </summary>
Public Class PrintCustomerDPInvoice
    ''' <summary>
    ''' Company fields are plain strings with no default. Each reads as Nothing until it is
    ''' assigned, so a receipt built without them carries no company details at all.
    ''' </summary>
    Private _CompanyName As String
    Private _CompanyAddress As String
    Private _Phone As String
    Private _Fax As String
    Private _EmailAddress As String
    ''' <summary>
    ''' NoDP is held as text. Any number format the caller supplies, leading zeros included, is kept
    ''' exactly as given rather than parsed.
    ''' </summary>
    Private _NoDP As String
    ''' <summary>
    ''' DPDate and GiroDate are plain Date, not nullable. A payment without a giro still has
    ''' GiroDate equal to Date.MinValue unless the caller sets it.
    ''' </summary>
    Private _DPDate As Date
    Private _Description As String
    Private _GiroNo As String
    Private _GiroDate As Date
    Private _TotalDP As Decimal
    Private _CustomerName As String

    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Set(ByVal Value As String)
            _CompanyName = Value
        End Set
    End Property

    Public Property CompanyAddress() As String
        Get
            Return _CompanyAddress
        End Get
        Set(ByVal Value As String)
            _CompanyAddress = Value
        End Set
    End Property

    Public Property Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal Value As String)
            _Phone = Value
        End Set
    End Property

    Public Property Fax() As String
        Get
            Return _Fax
        End Get
        Set(ByVal Value As String)
            _Fax = Value
        End Set
    End Property

    Public Property EmailAddress() As String
        Get
            Return _EmailAddress
        End Get
        Set(ByVal Value As String)
            _EmailAddress = Value
        End Set
    End Property

    Public Property NoDP() As String
        Get
            Return _NoDP
        End Get
        Set(ByVal Value As String)
            _NoDP = Value
        End Set
    End Property

    Public Property DPDate() As Date
        Get
            Return _DPDate
        End Get
        Set(ByVal Value As Date)
            ' The setter keeps the full Date value, time of day included. A caller that passes the
            ' current moment stores its hours and minutes as well as the day.
            _DPDate = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property

    Public Property GiroNo() As String
        Get
            Return _GiroNo
        End Get
        Set(ByVal Value As String)
            ' Nothing links GiroNo to GiroDate, because each setter touches only its own field.
            ' The caller must assign both for a complete giro entry.
            _GiroNo = Value
        End Set
    End Property

    Public Property GiroDate() As Date
        Get
            Return _GiroDate
        End Get
        Set(ByVal Value As Date)
            _GiroDate = Value
        End Set
    End Property



    ''' <summary>
    ''' Defaults to 0 when never set.
    ''' </summary>
    Public Property TotalDP() As Decimal
        Get
            Return _TotalDP
        End Get
        Set(ByVal Value As Decimal)
            ' The amount is stored exactly as passed, with no rounding, and negative amounts are
            ' accepted. For example, 1500.755 reads back as 1500.755.
            _TotalDP = Value
        End Set
    End Property

    Public Property CustomerName() As String
        Get
            Return _CustomerName
        End Get
        Set(ByVal Value As String)
            ' CustomerName is kept on each receipt object. Nothing here looks it up from
            ' elsewhere, since this class holds no customer identifier.
            _CustomerName = Value
        End Set
    End Property

End Class
