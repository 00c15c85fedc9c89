''' <summary>
''' Holds one set of ticket, customer, product and company values as read-write properties over
''' private fields. Each value is returned exactly as last assigned, with no validation or derived
''' data. Three properties expose fields under different names: CustomerNo reads _CustomerID,
''' ProductSerialNumberID reads _SerialNumber and Createdby reads _CreatedBy. Renaming either side
''' of a pair must keep both in step.
''' </summary>
Public Class PrintTicketInvoice
    ''' <summary>
    ''' Fifteen String fields continue across two lines; each is Nothing until assigned.
    ''' </summary>
    Dim _CustomerID, _CustomerName, _Message, _ProductNo, _ProductName, _SerialNumber, _CustomerAddress,
        _CustomerHP, _Phone, _TicketID, _Title, _CompanyName, _CreatedBy, _TicketCategoryName, _Priority As String
    ''' <summary>
    ''' Date is System.DateTime, and TicketDate reads DateTime.MinValue until set.
    ''' </summary>
    Dim _TicketDate As Date
    Dim _DP As Decimal
    ''' <summary>
    ''' Both counters are plain Integers starting at 0. ExpiredDay is not added to TicketDate
    ''' anywhere here, so no expiry date is computed.
    ''' </summary>
    Dim _TotalPrint, _ExpiredDay As Integer

    ''' <summary>
    ''' Priority is free text, so no ordering or allowed set of values is enforced.
    ''' </summary>
    Public Property Priority() As String
        Get
            Return _Priority
        End Get
        Set(ByVal _Priority As String)
            Me._Priority = _Priority
        End Set
    End Property
    Public Property ExpiredDay() As Integer
        Get
            Return _ExpiredDay
        End Get
        Set(ByVal _ExpiredDay As Integer)
            Me._ExpiredDay = _ExpiredDay
        End Set
    End Property
    Public Property TicketCategoryName() As String
        Get
            Return _TicketCategoryName
        End Get
        Set(ByVal _TicketCategoryName As String)
            Me._TicketCategoryName = _TicketCategoryName
        End Set
    End Property
    ''' <summary>
    ''' The lowercase b in Createdby is part of the public name. VB ignores case, so VB callers can
    ''' also write CreatedBy, while the backing field stays _CreatedBy.
    ''' </summary>
    Public Property Createdby() As String
        Get
            Return _CreatedBy
        End Get
        Set(ByVal _CreatedBy As String)
            Me._CreatedBy = _CreatedBy
        End Set
    End Property
    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Set(ByVal _CompanyName As String)
            Me._CompanyName = _CompanyName
        End Set
    End Property
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal _Title As String)
            Me._Title = _Title
        End Set
    End Property
    Public Property TicketID() As String
        Get
            Return _TicketID
        End Get
        Set(ByVal _TicketID As String)
            Me._TicketID = _TicketID
        End Set
    End Property
    ''' <summary>
    ''' DP is a Decimal that reads 0 until set and is unrelated to any other value in this class.
    ''' </summary>
    Public Property DP() As Decimal
        Get
            Return _DP
        End Get
        Set(ByVal _DP As Decimal)
            Me._DP = _DP
        End Set
    End Property
    Public Property Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal _Phone As String)
            Me._Phone = _Phone
        End Set
    End Property
    Public Property CustomerHP() As String
        Get
            Return _CustomerHP
        End Get
        Set(ByVal _CustomerHP As String)
            Me._CustomerHP = _CustomerHP
        End Set
    End Property
    Public Property CustomerAddress() As String
        Get
            Return _CustomerAddress
        End Get
        Set(ByVal _CustomerAddress As String)
            Me._CustomerAddress = _CustomerAddress
        End Set
    End Property
    Public Property TicketDate() As Date
        Get
            Return _TicketDate
        End Get
        Set(ByVal _TicketDate As Date)
            Me._TicketDate = _TicketDate
        End Set
    End Property
    ''' <summary>
    ''' CustomerNo is backed by _CustomerID. The setter parameter hides that field, so
    ''' Me._CustomerID is the only write to it.
    ''' </summary>
    Public Property CustomerNo() As String
        Get
            Return _CustomerID
        End Get
        Set(ByVal _CustomerID As String)
            Me._CustomerID = _CustomerID
        End Set
    End Property
    Public Property CustomerName() As String
        Get
            Return _CustomerName
        End Get
        Set(ByVal _CustomerName As String)
            Me._CustomerName = _CustomerName
        End Set
    End Property
    Public Property Message() As String
        Get
            Return _Message
        End Get
        Set(ByVal _Message As String)
            Me._Message = _Message
        End Set
    End Property
    ''' <summary>
    ''' TotalPrint is only stored here; nothing in this class increments it.
    ''' </summary>
    Public Property TotalPrint() As Integer
        Get
            Return _TotalPrint
        End Get
        Set(ByVal _TotalPrint As Integer)
            Me._TotalPrint = _TotalPrint
        End Set
    End Property
    Public Property ProductNo() As String
        Get
            Return _ProductNo
        End Get
        Set(ByVal _ProductNo As String)
            Me._ProductNo = _ProductNo
        End Set
    End Property
    Public Property ProductName() As String
        Get
            Return _ProductName
        End Get
        Set(ByVal _ProductName As String)
            Me._ProductName = _ProductName
        End Set
    End Property
    ''' <summary>
    ''' ProductSerialNumberID returns the serial number string held in _SerialNumber, not a separate
    ''' identifier.
    ''' </summary>
    Public Property ProductSerialNumberID() As String
        Get
            Return _SerialNumber
        End Get
        Set(ByVal _SerialNumber As String)
            Me._SerialNumber = _SerialNumber
        End Set
    End Property
End Class
