''' <summary>
''' Holds the values of one adjustment line as a plain data object. A caller sets the properties in
''' any order and other code reads them back, because every property only stores into or returns its
''' own private field. No property validates, converts or derives anything. A field that is never
''' assigned keeps its type default: Nothing for the strings, zero for the Decimals and
''' Date.MinValue for the date.
''' </summary>
Public Class PrintAdjustmentInvoice

    Private _AdjustmentNo As String
    Private _AdjustmentID As String
    Private _AdjustmentDate As Date
    ''' <summary>
    ''' Kept as a String rather than a Boolean, so the text the caller supplies comes back unchanged
    ''' and nothing here interprets it. An unset value reads as Nothing, not False.
    ''' </summary>
    Private _IsPositive As String
    Private _AdjustmentAccountNo As String
    Private _Description As String
    Private _ProductNo As String
    Private _ProductName As String
    Private _Qty As Decimal
    Private _UnitName As String
    Private _Price As Decimal
    ''' <summary>
    ''' Exposed through the Total property, not a property named SubTotal. Code looking for SubTotal
    ''' on this class will not find it, although both names refer to this one stored value.
    ''' </summary>
    Private _SubTotal As Decimal
    Private _Warehouse As String
    Private _CompanyName As String

    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Set(ByVal Value As String)
            _CompanyName = Value
        End Set
    End Property

    Public Property AdjustmentNo() As String
        Get
            Return _AdjustmentNo
        End Get
        Set(ByVal Value As String)
            _AdjustmentNo = Value
        End Set
    End Property

    Public Property AdjustmentID() As String
        Get
            Return _AdjustmentID
        End Get
        Set(ByVal Value As String)
            _AdjustmentID = Value
        End Set
    End Property

    Public Property AdjustmentDate() As Date
        Get
            Return _AdjustmentDate
        End Get
        Set(ByVal Value As Date)
            _AdjustmentDate = Value
        End Set
    End Property

    Public Property IsPositive() As String
        Get
            Return _IsPositive
        End Get
        Set(ByVal Value As String)
            _IsPositive = Value
        End Set
    End Property

    ''' <summary>
    ''' The property name drops the "No" suffix of its backing field _AdjustmentAccountNo; both
    ''' names refer to the same stored string.
    ''' </summary>
    Public Property AdjustmentAccount() As String
        Get
            Return _AdjustmentAccountNo
        End Get
        Set(ByVal Value As String)
            _AdjustmentAccountNo = Value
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

    Public Property ProductNo() As String
        Get
            Return _ProductNo
        End Get
        Set(ByVal Value As String)
            _ProductNo = Value
        End Set
    End Property

    Public Property ProductName() As String
        Get
            Return _ProductName
        End Get
        Set(ByVal Value As String)
            _ProductName = Value
        End Set
    End Property

    ''' <summary>
    ''' Qty, Price and Total are stored independently and nothing here multiplies Qty by Price. For
    ''' example, setting Qty to 3 and Price to 2.50 leaves Total at 0 until a caller assigns it.
    ''' </summary>
    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(ByVal Value As Decimal)
            _Qty = Value
        End Set
    End Property

    Public Property UnitName() As String
        Get
            Return _UnitName
        End Get
        Set(ByVal Value As String)
            _UnitName = Value
        End Set
    End Property

    Public Property Price() As Decimal
        Get
            Return _Price
        End Get
        Set(ByVal Value As Decimal)
            _Price = Value
        End Set
    End Property

    Public Property Total() As Decimal
        Get
            Return _SubTotal
        End Get
        Set(ByVal Value As Decimal)
            _SubTotal = Value
        End Set
    End Property

    Public Property Warehouse() As String
        Get
            Return _Warehouse
        End Get
        Set(ByVal Value As String)
            _Warehouse = Value
        End Set
    End Property


End Class
