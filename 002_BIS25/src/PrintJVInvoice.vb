''' <summary>
''' A single object carries one journal account line plus the voucher totals, so TotalDebit and
''' TotalCredit are set again on every line.
''' </summary>
Public Class PrintJVInvoice

    ''' <summary>
    ''' JournalVoucherID is repeated on every line object. Lines group into one voucher only by
    ''' carrying the same text.
    ''' </summary>
    Private _JournalVoucherID As String
    ''' <summary>
    ''' JournalDate keeps any time of day passed in and reads as Date.MinValue until set.
    ''' </summary>
    Private _JournalDate As Date
    Private _CostCenter As String
    Private _TotalDebit As Decimal
    Private _TotalCredit As Decimal
    Private _Description As String
    Private _AccountName As String
    ''' <summary>
    ''' Debit and Credit are independent fields, so a line may have both, either or neither as
    ''' non-zero. Nothing forces one side to be zero.
    ''' </summary>
    Private _Debit As Decimal
    Private _Credit As Decimal
    ''' <summary>
    ''' Rate is stored on its own. No property multiplies Debit or Credit by it, so the amounts read
    ''' back exactly as set.
    ''' </summary>
    Private _Rate As Decimal
    ''' <summary>
    ''' UserName is plain text held on each line, with no check that the lines of one voucher share
    ''' it.
    ''' </summary>
    Private _UserName As String

    Public Property JournalVoucherID() As String
        Get
            Return _JournalVoucherID
        End Get
        Set(ByVal Value As String)
            _JournalVoucherID = Value
        End Set
    End Property

    Public Property JournalDate() As Date
        Get
            Return _JournalDate
        End Get
        Set(ByVal Value As Date)
            _JournalDate = Value
        End Set
    End Property

    ''' <summary>
    ''' CostCenter is a string, so any code text is accepted without lookup.
    ''' </summary>
    Public Property CostCenter() As String
        Get
            Return _CostCenter
        End Get
        Set(ByVal Value As String)
            _CostCenter = Value
        End Set
    End Property

    ''' <summary>
    ''' TotalDebit and TotalCredit are stored, not summed. Nothing here checks that they match the
    ''' line amounts or each other.
    ''' </summary>
    Public Property TotalDebit() As Decimal
        Get
            Return _TotalDebit
        End Get
        Set(ByVal Value As Decimal)
            _TotalDebit = Value
        End Set
    End Property

    Public Property TotalCredit() As Decimal
        Get
            Return _TotalCredit
        End Get
        Set(ByVal Value As Decimal)
            _TotalCredit = Value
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
    ''' AccountName is stored as text only, and this class carries no account number alongside it.
    ''' </summary>
    Public Property AccountName() As String
        Get
            Return _AccountName
        End Get
        Set(ByVal Value As String)
            _AccountName = Value
        End Set
    End Property
    Public Property Debit() As Decimal
        Get
            Return _Debit
        End Get
        Set(ByVal Value As Decimal)
            _Debit = Value
        End Set
    End Property
    Public Property Credit() As Decimal
        Get
            Return _Credit
        End Get
        Set(ByVal Value As Decimal)
            _Credit = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 0 when never set.
    ''' </summary>
    Public Property Rate() As Decimal
        Get
            Return _Rate
        End Get
        Set(ByVal Value As Decimal)
            _Rate = Value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal Value As String)
            _UserName = Value
        End Set
    End Property
End Class
