''' <summary>
''' Holds the values of one other-deposit entry as a plain data object. It carries document fields
''' (number, id, date, received-from), a debit account, a conversion rate, and cheque details
''' (number, date, void flag, reconciled date, amount). It also holds a total paid, a description,
''' and a credit account id and name with an amount. Each property stores into or returns its own
''' private field with no checks, so no figure is derived from another. Unset values read as
''' Nothing, zero, False or Date.MinValue.
''' </summary>
Public Class PrintOtherDepositInvoice

    Private _OtherDepositNo As String
    Private _OtherDepositID As String
    Private _DepositDate As Date
    Private _ReceivedFrom As String
    Private _AccountDebet As String
    ''' <summary>
    ''' A Decimal that reads as 0 when unset. No amount in this class is multiplied by it, so
    ''' Amount, ChequeAmount and TotalPaid keep exactly the values the caller assigned.
    ''' </summary>
    Private _CurrencyConvertion As Decimal
    Private _ChequeNo As String
    ''' <summary>
    ''' A String, while DepositDate and ReconciledDate are Date, so the text the caller supplies is
    ''' kept without parsing and an unset value is Nothing.
    ''' </summary>
    Private _ChequeDate As String
    ''' <summary>
    ''' False unless set. Setting it to True does not clear or change ChequeAmount or TotalPaid.
    ''' </summary>
    Private _IsChequeVoid As Boolean
    ''' <summary>
    ''' A plain Date with no Nullable wrapper, so an entry with no reconciled date can only show
    ''' Date.MinValue or some other value the caller chooses.
    ''' </summary>
    Private _ReconciledDate As Date
    Private _ChequeAmount As Decimal
    ''' <summary>
    ''' Not summed from Amount or ChequeAmount; each is assigned separately.
    ''' </summary>
    Private _TotalPaid As Decimal
    Private _Description As String
    ''' <summary>
    ''' AccountKreditID and AccountKreditName are two separate strings with no lookup between them,
    ''' so a caller must set both to keep them consistent. The debit side has only the single
    ''' AccountDebet string.
    ''' </summary>
    Private _AccountKreditID As String
    Private _AccountKreditName As String
    Private _Amount As Decimal

    Public Property OtherDepositNo() As String
        Get
            Return _OtherDepositNo
        End Get
        Set(ByVal Value As String)
            _OtherDepositNo = Value
        End Set
    End Property


    Public Property OtherDepositID() As String
        Get
            Return _OtherDepositID
        End Get
        Set(ByVal Value As String)
            _OtherDepositID = Value
        End Set
    End Property

    Public Property DepositDate() As Date
        Get
            Return _DepositDate
        End Get
        Set(ByVal Value As Date)
            _DepositDate = Value
        End Set
    End Property

    Public Property ReceivedFrom() As String
        Get
            Return _ReceivedFrom
        End Get
        Set(ByVal Value As String)
            _ReceivedFrom = Value
        End Set
    End Property

    Public Property AccountDebet() As String
        Get
            Return _AccountDebet
        End Get
        Set(ByVal Value As String)
            _AccountDebet = Value
        End Set
    End Property

    Public Property CurrencyConvertion() As Decimal
        Get
            Return _CurrencyConvertion
        End Get
        Set(ByVal Value As Decimal)
            _CurrencyConvertion = Value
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

    Public Property ChequeDate() As String
        Get
            Return _ChequeDate
        End Get
        Set(ByVal Value As String)
            _ChequeDate = Value
        End Set
    End Property

    Public Property IsChequeVoid() As Boolean
        Get
            Return _IsChequeVoid
        End Get
        Set(ByVal Value As Boolean)
            _IsChequeVoid = Value
        End Set
    End Property

    Public Property ReconciledDate() As Date
        Get
            Return _ReconciledDate
        End Get
        Set(ByVal Value As Date)
            _ReconciledDate = Value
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

    Public Property AccountKreditID() As String
        Get
            Return _AccountKreditID
        End Get
        Set(ByVal Value As String)
            _AccountKreditID = Value
        End Set
    End Property

    Public Property AccountKreditName() As String
        Get
            Return _AccountKreditName
        End Get
        Set(ByVal Value As String)
            _AccountKreditName = Value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Return _Amount
        End Get
        Set(ByVal Value As Decimal)
            _Amount = Value
        End Set
    End Property

End Class
