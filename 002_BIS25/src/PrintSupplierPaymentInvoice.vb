''' <summary>
''' Holds supplier payment values as independent read-write properties: identifiers, bank and cheque
''' details, linked sales, DP and return numbers, and twelve decimal amounts. Each property maps to
''' one private field and returns what was last assigned. None of the totals is computed or
''' reconciled here; every amount is whatever the object's user assigned. TotalPrint is a plain
''' integer with no increment logic and changes only when assigned.
''' </summary>
Public Class PrintSupplierPaymentInvoice

    ''' <summary>
    ''' The declaration continues on the next line after the trailing comma, and all thirteen names,
    ''' including _ChequeDate, are Strings.
    ''' </summary>
    Dim _SupplierPaymentID, _SupplierNo, _SupplierName, _BankAccountNo, _BankAccountName,
                _ChequeNo, _ChequeDate, _RealizeAccountNo, _AccountDiscount, _Description, _SalesNo, _DPNo, _ReturNo As String
    ''' <summary>
    ''' Date equals System.DateTime, so these fields back the DateTime properties directly.
    ''' SupplierPaymentDate and SalesDate are independent and read DateTime.MinValue when unset.
    ''' </summary>
    Dim _SupplierPaymentDate, _SalesDate As Date
    ''' <summary>
    ''' All twelve amounts start at 0 and none is derived from another. For example, setting
    ''' DPJumlah to 500 and DPUsed to 200 leaves DPinput at 0 rather than 300.
    ''' </summary>
    Dim _ChequeAmount, _CurrencyConvertion, _TotalReturn, _TotalPaid, _TotalDP, _DP, _Jumlah, _JumlahBayar, _DPJumlah, _DPUsed, _DPinput, _JumlahRetur As Decimal
    ''' <summary>
    ''' TotalPrint starts at 0 and changes only through its setter.
    ''' </summary>
    Dim _TotalPrint As Integer

    Public Property SupplierPaymentID() As String
        Get
            Return _SupplierPaymentID
        End Get
        Set(ByVal _SupplierPaymentID As String)
            Me._SupplierPaymentID = _SupplierPaymentID
        End Set
    End Property
    Public Property SupplierNo() As String
        Get
            Return _SupplierNo
        End Get
        Set(ByVal _SupplierNo As String)
            Me._SupplierNo = _SupplierNo
        End Set
    End Property
    Public Property SupplierName() As String
        Get
            Return _SupplierName
        End Get
        Set(ByVal _SupplierName As String)
            Me._SupplierName = _SupplierName
        End Set
    End Property
    Public Property BankAccountNo() As String
        Get
            Return _BankAccountNo
        End Get
        Set(ByVal _BankAccountNo As String)
            Me._BankAccountNo = _BankAccountNo
        End Set
    End Property
    Public Property BankAccountName() As String
        Get
            Return _BankAccountName
        End Get
        Set(ByVal _BankAccountName As String)
            Me._BankAccountName = _BankAccountName
        End Set
    End Property
    ''' <summary>
    ''' The conversion factor is stored as a Decimal and is never applied to any amount in this
    ''' class.
    ''' </summary>
    Public Property CurrencyConvertion() As Decimal
        Get
            Return _CurrencyConvertion
        End Get
        Set(ByVal _CurrencyConvertion As Decimal)
            Me._CurrencyConvertion = _CurrencyConvertion
        End Set
    End Property
    Public Property SupplierPaymentDate() As DateTime
        Get
            Return _SupplierPaymentDate
        End Get
        Set(ByVal _SupplierPaymentDate As DateTime)
            Me._SupplierPaymentDate = _SupplierPaymentDate
        End Set
    End Property
    Public Property ChequeNo() As String
        Get
            Return _ChequeNo
        End Get
        Set(ByVal _ChequeNo As String)
            Me._ChequeNo = _ChequeNo
        End Set
    End Property

    ''' <summary>
    ''' ChequeDate is a String, unlike the other dates, so it is kept exactly as given with no
    ''' parsing or date validation.
    ''' </summary>
    Public Property ChequeDate() As String
        Get
            Return _ChequeDate
        End Get
        Set(ByVal _ChequeDate As String)
            Me._ChequeDate = _ChequeDate
        End Set
    End Property
    Public Property ChequeAmount() As Decimal
        Get
            Return _ChequeAmount
        End Get
        Set(ByVal _ChequeAmount As Decimal)
            Me._ChequeAmount = _ChequeAmount
        End Set
    End Property

    Public Property RealizeAccountNo() As String
        Get
            Return _RealizeAccountNo
        End Get
        Set(ByVal _RealizeAccountNo As String)
            Me._RealizeAccountNo = _RealizeAccountNo
        End Set
    End Property
    ''' <summary>
    ''' AccountDiscount is a String rather than an amount, so no arithmetic is done on it here.
    ''' </summary>
    Public Property AccountDiscount() As String
        Get
            Return _AccountDiscount
        End Get
        Set(ByVal _AccountDiscount As String)
            Me._AccountDiscount = _AccountDiscount
        End Set
    End Property

    Public Property TotalReturn() As Decimal
        Get
            Return _TotalReturn
        End Get
        Set(ByVal _TotalReturn As Decimal)
            Me._TotalReturn = _TotalReturn
        End Set
    End Property

    Public Property TotalDP() As Decimal
        Get
            Return _TotalDP
        End Get
        Set(ByVal _TotalDP As Decimal)
            Me._TotalDP = _TotalDP
        End Set
    End Property

    ''' <summary>
    ''' TotalPaid is not recalculated from ChequeAmount, TotalDP or TotalReturn when those change;
    ''' each keeps whatever was last assigned.
    ''' </summary>
    Public Property TotalPaid() As Decimal
        Get
            Return _TotalPaid
        End Get
        Set(ByVal _TotalPaid As Decimal)
            Me._TotalPaid = _TotalPaid
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal _Description As String)
            Me._Description = _Description
        End Set
    End Property
    Public Property TotalPrint() As Integer
        Get
            Return _TotalPrint
        End Get
        Set(ByVal _TotalPrint As Integer)
            Me._TotalPrint = _TotalPrint
        End Set
    End Property
    Public Property SalesNo() As String
        Get
            Return _SalesNo
        End Get
        Set(ByVal _SalesNo As String)
            Me._SalesNo = _SalesNo
        End Set
    End Property
    Public Property SalesDate() As DateTime
        Get
            Return _SalesDate
        End Get
        Set(ByVal _SalesDate As DateTime)
            Me._SalesDate = _SalesDate
        End Set
    End Property
    Public Property DP() As Decimal
        Get
            Return _DP
        End Get
        Set(ByVal _DP As Decimal)
            Me._DP = _DP
        End Set
    End Property
    Public Property Jumlah() As Decimal
        Get
            Return _Jumlah
        End Get
        Set(ByVal _Jumlah As Decimal)
            Me._Jumlah = _Jumlah
        End Set
    End Property
    ''' <summary>
    ''' Jumlah and JumlahBayar are stored separately, and no remainder or difference between them is
    ''' computed.
    ''' </summary>
    Public Property JumlahBayar() As Decimal
        Get
            Return _JumlahBayar
        End Get
        Set(ByVal _JumlahBayar As Decimal)
            Me._JumlahBayar = _JumlahBayar
        End Set
    End Property
    Public Property DPNo() As String
        Get
            Return _DPNo
        End Get
        Set(ByVal _DPNo As String)
            Me._DPNo = _DPNo
        End Set
    End Property
    Public Property DPJumlah() As Decimal
        Get
            Return _DPJumlah
        End Get
        Set(ByVal _DPJumlah As Decimal)
            Me._DPJumlah = _DPJumlah
        End Set
    End Property
    Public Property DPUsed() As Decimal
        Get
            Return _DPUsed
        End Get
        Set(ByVal _DPUsed As Decimal)
            Me._DPUsed = _DPUsed
        End Set
    End Property
    ''' <summary>
    ''' VB identifiers ignore case, so the parameter _DPInput is the same name as the field _DPinput
    ''' and hides it; Me. is what directs the assignment to the field.
    ''' </summary>
    Public Property DPinput() As Decimal
        Get
            Return _DPinput
        End Get
        Set(ByVal _DPInput As Decimal)
            Me._DPinput = _DPInput
        End Set
    End Property
    Public Property ReturNo() As String
        Get
            Return _ReturNo
        End Get
        Set(ByVal _ReturNo As String)
            Me._ReturNo = _ReturNo
        End Set
    End Property
    ''' <summary>
    ''' JumlahRetur and TotalReturn are separate fields, so updating one does not change the other.
    ''' </summary>
    Public Property JumlahRetur() As Decimal
        Get
            Return _JumlahRetur
        End Get
        Set(ByVal _JumlahRetur As Decimal)
            Me._JumlahRetur = _JumlahRetur
        End Set
    End Property

End Class
