' Holds one flat row that combines account identity, reference and cheque values, debit, credit,
' balance and reconciliation values, plus a copy of company contact details on every instance.
' Every member is a property over a private field with no validation, defaulting or calculation,
' so the object carries only what its filler puts in. Clear, SourceName and Balance repeat the
' members added by AccountHistoryInherit, although this class does not inherit from
' AccountHistory, so values have to be copied across member by member.
Namespace AlriVio
    Public Class BukuBank
        ''' <summary>
        ''' Identifiers and reference numbers are held as String, so leading zeros and non-numeric
        ''' text are kept, and each starts as Nothing until set.
        ''' </summary>
        Private _AccountHistoryNo As String
        Private _AccountNo As String
        Private _AccountID As String
        Private _AccountName As String
        Private _SourceNo As Byte
        Private _OtherNo As String
        Private _RefNo As String
        Private _RefID As String
        Private _RefDate As Date
        Private _ChequeNo As String
        Private _JournalVoucherDetailNo As String
        Private _Description As String
        Private _Rate As Decimal
        Private _Debit As Decimal
        Private _Credit As Decimal
        Private _Clear As Boolean
        Private _SourceName As String
        Private _Balance As Decimal
        ''' <summary>
        ''' The company fields are per-row copies, so a list of rows holds one copy per row and
        ''' nothing here keeps those copies in agreement.
        ''' </summary>
        Private _CompanyName As String
        Private _CompanyAddress As String
        Private _companyPhone As String
        Private _CompanyNpwp As String
        Private _CompanyWebsite As String
        Private _CompanyEmail As String
        Private _CompanyFax As String
        Private _ReconciledDate As Date

        ''' <summary>
        ''' ReconciledDate and RefDate are non-nullable Date, so an unset value reads as
        ''' Date.MinValue (1 January of year 1) rather than Nothing; an absent date can only be
        ''' detected by comparing with that value.
        ''' </summary>
        Public Property ReconciledDate As Date
            Get
                Return _ReconciledDate
            End Get
            Set(value As Date)
                _ReconciledDate = value
            End Set
        End Property
        Public Property CompanyFax As String
            Get
                Return _CompanyFax
            End Get
            Set(value As String)
                _CompanyFax = value
            End Set
        End Property
        Public Property CompanyEmail As String
            Get
                Return _CompanyEmail
            End Get
            Set(value As String)
                _CompanyEmail = value
            End Set
        End Property
        Public Property CompanyWebsite As String
            Get
                Return _CompanyWebsite
            End Get
            Set(value As String)
                _CompanyWebsite = value
            End Set
        End Property
        ''' <summary>
        ''' Backed by _CompanyNpwp; VB names are case-insensitive, so the different capitals in the
        ''' property and field names have no effect.
        ''' </summary>
        Public Property CompanyNPWP As String
            Get
                Return _CompanyNpwp
            End Get
            Set(value As String)
                _CompanyNpwp = value
            End Set
        End Property
        Public Property CompanyPhone As String
            Get
                Return _companyPhone
            End Get
            Set(value As String)
                _companyPhone = value
            End Set
        End Property
        Public Property CompanyAddress As String
            Get
                Return _CompanyAddress
            End Get
            Set(value As String)
                _CompanyAddress = value
            End Set
        End Property
        Public Property CompanyName As String
            Get
                Return _CompanyName
            End Get
            Set(value As String)
                _CompanyName = value
            End Set
        End Property

        Public Property AccountHistoryNo As String
            Get
                Return _AccountHistoryNo
            End Get
            Set(value As String)
                _AccountHistoryNo = value
            End Set
        End Property

        Public Property AccountNo As String
            Get
                Return _AccountNo
            End Get
            Set(value As String)
                _AccountNo = value
            End Set
        End Property

        Public Property AccountID As String
            Get
                Return _AccountID
            End Get
            Set(value As String)
                _AccountID = value
            End Set
        End Property

        Public Property AccountName As String
            Get
                Return _AccountName
            End Get
            Set(value As String)
                _AccountName = value
            End Set
        End Property

        ''' <summary>
        ''' Byte limits SourceNo to 0 through 255, unlike the Integer SourceNo of
        ''' DownPaymentHistory; converting a larger or negative integer into it raises an overflow
        ''' error under VB's default checked conversion.
        ''' </summary>
        Public Property SourceNo As Byte
            Get
                Return _SourceNo
            End Get
            Set(value As Byte)
                _SourceNo = value
            End Set
        End Property

        Public Property OtherNo As String
            Get
                Return _OtherNo
            End Get
            Set(value As String)
                _OtherNo = value
            End Set
        End Property

        Public Property RefNo As String
            Get
                Return _RefNo
            End Get
            Set(value As String)
                _RefNo = value
            End Set
        End Property

        Public Property RefID As String
            Get
                Return _RefID
            End Get
            Set(value As String)
                _RefID = value
            End Set
        End Property

        Public Property RefDate As Date
            Get
                Return _RefDate
            End Get
            Set(value As Date)
                _RefDate = value
            End Set
        End Property

        Public Property ChequeNo As String
            Get
                Return _ChequeNo
            End Get
            Set(value As String)
                _ChequeNo = value
            End Set
        End Property

        Public Property JournalVoucherDetailNo As String
            Get
                Return _JournalVoucherDetailNo
            End Get
            Set(value As String)
                _JournalVoucherDetailNo = value
            End Set
        End Property

        Public Property Description As String
            Get
                Return _Description
            End Get
            Set(value As String)
                _Description = value
            End Set
        End Property

        ''' <summary>
        ''' Rate is only stored: no member here combines it with Debit, Credit or Balance, so
        ''' changing Rate leaves those amounts exactly as they were.
        ''' </summary>
        Public Property Rate As Decimal
            Get
                Return _Rate
            End Get
            Set(value As Decimal)
                _Rate = value
            End Set
        End Property

        Public Property Debit As Decimal
            Get
                Return _Debit
            End Get
            Set(value As Decimal)
                _Debit = value
            End Set
        End Property

        Public Property Credit As Decimal
            Get
                Return _Credit
            End Get
            Set(value As Decimal)
                _Credit = value
            End Set
        End Property

        ''' <summary>
        ''' Clear starts False, and nothing here sets it from ReconciledDate or the other way round,
        ''' so the two can be out of step.
        ''' </summary>
        Public Property Clear As Boolean
            Get
                Return _Clear
            End Get
            Set(value As Boolean)
                _Clear = value
            End Set
        End Property

        Public Property SourceName As String
            Get
                Return _SourceName
            End Get
            Set(value As String)
                _SourceName = value
            End Set
        End Property

        ''' <summary>
        ''' Balance is set independently of the amounts; for example, a row given Debit 100 and
        ''' Credit 0 keeps Balance at 0 until a caller assigns it.
        ''' </summary>
        Public Property Balance As Decimal
            Get
                Return _Balance
            End Get
            Set(value As Decimal)
                _Balance = value
            End Set
        End Property
    End Class
End Namespace
