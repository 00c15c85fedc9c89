''' <summary>
''' A single object carries the payment header and one sales-invoice line, so the header fields are
''' set again on every line.
''' </summary>
Public Class PrintCustomerPaymentInvoice
    ''' <summary>
    ''' CustomerPaymentID, CustomerNo and the other header fields are copied onto each line object.
    ''' Two lines of one payment agree only if the caller assigns the same values to both.
    ''' </summary>
    Private _CustomerPaymentID As String
    Private _CustomerNo As String
    Private _CustomerName As String
    ''' <summary>
    ''' Bank account number and name are separate strings with no lookup between them. Changing one
    ''' leaves the other as it was.
    ''' </summary>
    Private _BankAccountNo As String
    Private _BankAccountName As String
    ''' <summary>
    ''' Defaults to 0 rather than 1 when never set.
    ''' </summary>
    Private _CurrencyConvertion As Decimal
    ''' <summary>
    ''' CollectorNo and CollectorName also stand apart, and each is set only through its own
    ''' property.
    ''' </summary>
    Private _CollectorNo As String
    Private _CollectorName As String
    ''' <summary>
    ''' A Date, unlike ChequeDate, which is text. An unset payment date reads as Date.MinValue,
    ''' while an unset cheque date reads as Nothing.
    ''' </summary>
    Private _CustomerPaymentDate As Date
    Private _ChequeNo As String
    Private _ChequeDate As String
    ''' <summary>
    ''' ChequeAmount is not compared with TotalPaid or with any line amount. The class holds each
    ''' figure as supplied.
    ''' </summary>
    Private _ChequeAmount As Decimal
    Private _RealizeAccountNo As String
    Private _AccountDiscount As String
    ''' <summary>
    ''' TotalReturn, TotalDP and TotalPaid are header totals stored as given rather than summed from
    ''' lines. A caller that changes a line's amounts must update them itself.
    ''' </summary>
    Private _TotalReturn As Decimal
    Private _TotalDP As Decimal
    Private _TotalPaid As Decimal
    Private _Description As String
    Private _TotalPrint As Integer
    Private _SalesNo As String
    ''' <summary>
    ''' SalesDate reads as Date.MinValue when unset and keeps any time of day passed in.
    ''' </summary>
    Private _SalesDate As Date
    ''' <summary>
    ''' DP is a separate field from TotalDP. Assigning either one leaves the other untouched, so the
    ''' two can disagree.
    ''' </summary>
    Private _DP As Decimal
    Private _CicilanKe As Integer
    ''' <summary>
    ''' TotalHutang is stored as a Decimal with no link to Jumlah or JumlahBayar on the same object.
    ''' </summary>
    Private _TotalHutang As Decimal
    ''' <summary>
    ''' Defaults to Date.MinValue when the line has no due date set.
    ''' </summary>
    Private _JatuhTempo As Date
    Private _Jumlah As Decimal
    Private _JumlahBayar As Decimal
    Private _DPNo As String
    Private _DPJumlah As Decimal
    Private _DPUsed As Decimal
    Private _DPInput As Decimal
    Private _ReturNo As String
    Private _JumlahRetur As Decimal

    ''' <summary>
    ''' Every setter here simply replaces its field. Assigning the same property twice keeps only
    ''' the last value, and nothing is validated.
    ''' </summary>
    Public Property CustomerPaymentID() As String
        Get
            Return _CustomerPaymentID
        End Get
        Set(ByVal Value As String)
            _CustomerPaymentID = Value
        End Set
    End Property

    Public Property CustomerNo() As String
        Get
            Return _CustomerNo
        End Get
        Set(ByVal Value As String)
            _CustomerNo = Value
        End Set
    End Property

    Public Property CustomerName() As String
        Get
            Return _CustomerName
        End Get
        Set(ByVal Value As String)
            _CustomerName = Value
        End Set
    End Property

    Public Property BankAccountNo() As String
        Get
            Return _BankAccountNo
        End Get
        Set(ByVal Value As String)
            _BankAccountNo = Value
        End Set
    End Property

    Public Property BankAccountName() As String
        Get
            Return _BankAccountName
        End Get
        Set(ByVal Value As String)
            _BankAccountName = Value
        End Set
    End Property


    Public Property CurrencyConvertion() As Decimal
        Get
            Return _CurrencyConvertion
        End Get
        Set(ByVal Value As Decimal)
            ' The setter accepts any Decimal, including zero. Nothing in this class multiplies
            ' amounts by it, so stored amounts are never converted.
            _CurrencyConvertion = Value
        End Set
    End Property

    Public Property CollectorNo() As String
        Get
            Return _CollectorNo
        End Get
        Set(ByVal Value As String)
            _CollectorNo = Value
        End Set
    End Property

    Public Property CollectorName() As String
        Get
            Return _CollectorName
        End Get
        Set(ByVal Value As String)
            _CollectorName = Value
        End Set
    End Property

    Public Property CustomerPaymentDate() As Date
        Get
            Return _CustomerPaymentDate
        End Get
        Set(ByVal Value As Date)
            ' The full Date is kept, so a payment date assigned with a time part returns that time
            ' as well.
            _CustomerPaymentDate = Value
        End Set
    End Property

    Public Property ChequeNo() As String
        Get
            Return _ChequeNo
        End Get
        Set(ByVal Value As String)
            _ChequeNo = Value
        End Set
    End Property

    ''' <summary>
    ''' ChequeDate holds whatever text is assigned. Nothing here parses or checks it, so a value
    ''' that is not a date is kept unchanged.
    ''' </summary>
    Public Property ChequeDate() As String
        Get
            Return _ChequeDate
        End Get
        Set(ByVal Value As String)
            _ChequeDate = Value
        End Set
    End Property

    Public Property ChequeAmount() As Decimal
        Get
            Return _ChequeAmount
        End Get
        Set(ByVal Value As Decimal)
            _ChequeAmount = Value
        End Set
    End Property

    Public Property RealizeAccountNo() As String
        Get
            Return _RealizeAccountNo
        End Get
        Set(ByVal Value As String)
            _RealizeAccountNo = Value
        End Set
    End Property

    Public Property AccountDiscount() As String
        Get
            Return _AccountDiscount
        End Get
        Set(ByVal Value As String)
            ' AccountDiscount is typed as String, unlike the amount fields. It is stored as text
            ' and never converted to a number.
            _AccountDiscount = Value
        End Set
    End Property

    Public Property TotalReturn() As Decimal
        Get
            Return _TotalReturn
        End Get
        Set(ByVal Value As Decimal)
            _TotalReturn = Value
        End Set
    End Property

    Public Property TotalDP() As Decimal
        Get
            Return _TotalDP
        End Get
        Set(ByVal Value As Decimal)
            _TotalDP = Value
        End Set
    End Property

    Public Property TotalPaid() As Decimal
        Get
            Return _TotalPaid
        End Get
        Set(ByVal Value As Decimal)
            _TotalPaid = Value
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

    ''' <summary>
    ''' Defaults to 0 when never set.
    ''' </summary>
    Public Property TotalPrint() As Integer
        Get
            Return _TotalPrint
        End Get
        Set(ByVal Value As Integer)
            _TotalPrint = Value
        End Set
    End Property

    ''' <summary>
    ''' SalesNo is text and is kept exactly as supplied, including any leading zeros or spacing.
    ''' </summary>
    Public Property SalesNo() As String
        Get
            Return _SalesNo
        End Get
        Set(ByVal Value As String)
            _SalesNo = Value
        End Set
    End Property

    Public Property SalesDate() As Date
        Get
            Return _SalesDate
        End Get
        Set(ByVal Value As Date)
            _SalesDate = Value
        End Set
    End Property

    Public Property DP() As Decimal
        Get
            Return _DP
        End Get
        Set(ByVal Value As Decimal)
            _DP = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 0 when never set.
    ''' </summary>
    Public Property CicilanKe() As Integer
        Get
            Return _CicilanKe
        End Get
        Set(ByVal Value As Integer)
            ' Any Integer is accepted, including zero or negative values. Nothing checks it
            ' against other lines.
            _CicilanKe = Value
        End Set
    End Property

    Public Property TotalHutang() As Decimal
        Get
            Return _TotalHutang
        End Get
        Set(ByVal Value As Decimal)
            _TotalHutang = Value
        End Set
    End Property

    Public Property JatuhTempo() As Date
        Get
            Return _JatuhTempo
        End Get
        Set(ByVal Value As Date)
            ' JatuhTempo stores the full Date passed in. The class does not compare it with
            ' SalesDate or CustomerPaymentDate.
            _JatuhTempo = Value
        End Set
    End Property

    ''' <summary>
    ''' Jumlah and JumlahBayar are stored separately. No balance is computed here.
    ''' </summary>
    Public Property Jumlah() As Decimal
        Get
            Return _Jumlah
        End Get
        Set(ByVal Value As Decimal)
            _Jumlah = Value
        End Set
    End Property

    Public Property JumlahBayar() As Decimal
        Get
            Return _JumlahBayar
        End Get
        Set(ByVal Value As Decimal)
            ' JumlahBayar may exceed Jumlah or be negative, because the setter stores the value
            ' without comparing the two.
            _JumlahBayar = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposed as DPinput, while the field is _DPInput. VB code compiles with either casing, but
    ''' Type.GetProperty without IgnoreCase needs "DPinput".
    ''' </summary>
    Public Property DPinput() As Decimal
        Get
            Return _DPInput
        End Get
        Set(ByVal Value As Decimal)
            _DPInput = Value
        End Set
    End Property
End Class
