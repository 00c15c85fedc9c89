''' <summary>
''' Holds the values of one sales voucher for printing: identifiers, customer, sale date, price,
''' amount, grand total, account numbers, remarks and expiry. Each property passes straight through
''' to its private field with no checks or arithmetic, so amounts appear exactly as assigned. Unset
''' strings read as Nothing, Decimals as zero and SalesDate as Date.MinValue.
''' </summary>
Public Class PrintSalesVoucherInvoice
    Private _SalesVoucherID As String
    Private _CustomerNo As String
    Private _CustomerName As String
    Private _GrandTotal As Decimal
    Private _SalesDate As Date
    ''' <summary>
    ''' _Price, _Amount and _GrandTotal are independent; none is calculated from the others.
    ''' </summary>
    Private _Price As Decimal
    Private _Amount As Decimal
    Private _BankAccountNo As String
    Private _SalesAccountNo As String
    Private _Remarks As String
    ''' <summary>
    ''' Separate from _SalesVoucherID; setting VoucherId leaves SalesVoucherID unchanged.
    ''' </summary>
    Private _VoucherId As String
    ''' <summary>
    ''' Typed as String rather than Date, so any text is accepted and no date comparison applies.
    ''' </summary>
    Private _ExpiredDate As String
    ''' <summary>
    ''' A Decimal here, so assigning an Integer count widens to it without loss.
    ''' </summary>
    Private _TotalPrint As Decimal

    Public Property TotalPrint() As Decimal
        Get
            Return _TotalPrint
        End Get
        Set(ByVal value As Decimal)
            _TotalPrint = value
        End Set
    End Property

    Public Property ExpiredDate() As String
        Get
            Return _ExpiredDate
        End Get
        Set(ByVal value As String)
            _ExpiredDate = value
        End Set
    End Property
    Public Property VoucherId() As String
        Get
            Return _VoucherId
        End Get
        Set(ByVal value As String)
            _VoucherId = value
        End Set
    End Property
    Public Property Remarks() As String
        Get
            Return _Remarks
        End Get
        Set(ByVal value As String)
            _Remarks = value
        End Set
    End Property
    Public Property SalesAccountNo() As String
        Get
            Return _SalesAccountNo
        End Get
        Set(ByVal value As String)
            _SalesAccountNo = value
        End Set
    End Property

    Public Property BankAccountNo() As String
        Get
            Return _BankAccountNo
        End Get
        Set(ByVal value As String)
            _BankAccountNo = value
        End Set
    End Property
    Public Property Amount() As Decimal
        Get
            Return _Amount
        End Get
        Set(ByVal value As Decimal)
            _Amount = value
        End Set
    End Property

    Public Property GrandTotal() As Decimal
        Get
            Return _GrandTotal
        End Get
        Set(ByVal value As Decimal)
            _GrandTotal = value
        End Set
    End Property
    Public Property SalesVoucherID() As String
        Get
            Return _SalesVoucherID
        End Get
        Set(ByVal value As String)
            _SalesVoucherID = value
        End Set
    End Property
    Public Property CustomerNo() As String
        Get
            Return _CustomerNo
        End Get
        Set(ByVal value As String)
            _CustomerNo = value
        End Set
    End Property
    Public Property CustomerName() As String
        Get
            Return _CustomerName
        End Get
        Set(ByVal value As String)
            _CustomerName = value
        End Set
    End Property
    Public Property SalesDate() As Date
        Get
            Return _SalesDate
        End Get
        Set(ByVal value As Date)
            _SalesDate = value
        End Set
    End Property
    Public Property Price() As Decimal
        Get
            Return _Price
        End Get
        Set(ByVal value As Decimal)
            _Price = value
        End Set
    End Property

End Class
