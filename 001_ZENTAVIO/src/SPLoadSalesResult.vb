''' <summary>
''' Holds one row of a sales result set read through LINQ to SQL. Each public property carries a
''' ColumnAttribute whose Storage names the private field declared for it, so LINQ to SQL fills
''' those fields directly while callers go through the properties. The DbType of each column sets
''' the CLR type: NOT NULL columns become plain Decimal, Date, Byte, Integer, Long or Boolean, and
''' the rest become Nullable(Of T) or String. Every setter assigns only when the new value differs
''' from the stored one, and no setter raises an event or touches another member. Members can
''' therefore be set in any order, and nothing here computes a total or checks that the amounts
''' agree.
''' </summary>
Public Class SPLoadSalesResult
    ''' <summary>
    ''' Until a row is loaded or a setter runs, String fields like this one hold Nothing, value-type
    ''' fields hold their defaults (0, False or Date.MinValue), and Nullable fields have no value.
    ''' </summary>
    Private _SalesNo As String

    Private _SalesID As String

    ''' <summary>
    ''' Backs a SQL Date column, which has no time part, so a loaded value always carries midnight.
    ''' A value assigned in code keeps whatever time it was given.
    ''' </summary>
    Private _SalesDate As Date

    Private _ARAccountNo As String

    Private _FreightAccountNo As String

    Private _SalesTaxAccountNo As String

    Private _SalesDiscountAccountNo As String

    Private _RealizeAccountNo As String

    Private _BankAccountNo As String

    Private _FeeAccountNo As String

    ''' <summary>
    ''' Money NOT NULL maps to a plain Decimal, so a missing amount cannot be told apart from an
    ''' amount of 0.
    ''' </summary>
    Private _Fee As Decimal

    Private _CardNo As String

    ''' <summary>
    ''' TinyInt maps to Byte, so only 0 to 255 fit. Converting a wider integer outside that range
    ''' into this field fails at the conversion, before the setter runs.
    ''' </summary>
    Private _TermNo As Byte

    ''' <summary>
    ''' Nullable because its Int column allows NULL. HasValue is False exactly when NULL was read or
    ''' Nothing was assigned.
    ''' </summary>
    Private _ShipmentNo As System.Nullable(Of Integer)

    Private _ShipDate As Date

    Private _ShippingTypeNo As System.Nullable(Of Byte)

    Private _CustomerNo As String

    Private _CustomerName As String

    Private _CurrencyConvertion As Decimal

    Private _SalesmanNo As String

    Private _SubTotal As Decimal

    ''' <summary>
    ''' The discount is held twice: as required text here and as an optional Money amount in
    ''' _DiscountValue. Nothing in this class keeps the two in step.
    ''' </summary>
    Private _Discount As String

    Private _DiscountValue As System.Nullable(Of Decimal)

    Private _IsTaxable As Boolean

    Private _TaxNo As System.Nullable(Of Integer)

    Private _PercentageTax As System.Nullable(Of Decimal)

    Private _TaxValue As System.Nullable(Of Decimal)

    Private _ServiceTaxNo As System.Nullable(Of Integer)

    Private _PercentageServiceTax As System.Nullable(Of Decimal)

    Private _ServiceTax As System.Nullable(Of Decimal)

    Private _Freight As Decimal

    Private _GrandTotal As Decimal

    ''' <summary>
    ''' Stored as Money NOT NULL like the other totals, and set only through its property or by the
    ''' mapping.
    ''' </summary>
    Private _DP As Decimal

    Private _Interest As Decimal

    Private _TotalPaid As Decimal

    Private _TotalReturn As Decimal

    Private _MustPay As Decimal

    Private _PaidAmount As Decimal

    Private _InvoiceStatusNo As Byte

    Private _DueDate As Date

    Private _TotalInstallment As Integer

    Private _IsUpdateQtyShipped As Boolean

    Private _IsFullShipped As Boolean

    Private _Ref As String

    Private _Description As String

    Private _ReconciledDate As System.Nullable(Of Date)

    Private _StartRecurringDate As System.Nullable(Of Date)

    Private _RecurringValue As System.Nullable(Of Integer)

    Private _RecurringDate As System.Nullable(Of Date)

    Private _IsClosed As Boolean

    ''' <summary>
    ''' BigInt maps to Long, unlike the Integer-backed numbers elsewhere in the class.
    ''' </summary>
    Private _POSSalesNo As System.Nullable(Of Long)

    Private _NoResi As String

    Private _RecurringSalesNo As String

    Private _IsCancelRecurring As Boolean

    Private _TotalPrint As Integer

    Private _RoomNo As System.Nullable(Of Integer)

    Private _DateIn As System.Nullable(Of Date)

    Private _DateOut As System.Nullable(Of Date)

    Private _EstimatedDateOut As System.Nullable(Of Date)

    Private _TotalDuration As Integer

    Private _Comments As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _HasValidate As Boolean

    Private _ValidateBy As String

    Private _ValidateOn As System.Nullable(Of Date)

    Private _AuthorizationBy As String

    Private _AuthorizationOn As System.Nullable(Of Date)

    Private _PlafonApprovedBy As String

    Private _PlafonApprovedOn As System.Nullable(Of Date)

    Private _IncomeAccountNo As String

    ''' <summary>
    ''' _ActualFee is Decimal(18,5), while _ActualFeeValue and _Fee are Money. The CLR Decimal keeps
    ''' every digit assigned in code, so these fields can hold more decimal places than the columns
    ''' store.
    ''' </summary>
    Private _ActualFee As Decimal

    Private _ActualFeeValue As Decimal

    ''' <summary>
    ''' A nullable TinyInt, so it can hold 0 to 255 or no value at all.
    ''' </summary>
    Private _State As System.Nullable(Of Byte)

    ''' <summary>
    ''' LINQ to SQL creates result objects through a public parameterless constructor and then fills
    ''' the Storage fields, so this constructor does nothing and every member starts at its default.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' CanBeNull:=False marks the String column as non-nullable in the mapping. Char(10) is fixed
    ''' width, so a stored "S1" comes back as "S1" followed by eight spaces.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set
            ' Two-argument String.Equals is ordinal and case-sensitive, and it treats two Nothing
            ' values as equal. Assigning "s1" over "S1" stores the new value, while assigning
            ' Nothing over Nothing is skipped. Every String setter in this class follows this
            ' pattern.
            If (String.Equals(Me._SalesNo, value) = False) Then
                Me._SalesNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property SalesID() As String
        Get
            Return Me._SalesID
        End Get
        Set
            If (String.Equals(Me._SalesID, value) = False) Then
                Me._SalesID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date NOT NULL mapping gives a plain Date, which reads Date.MinValue on an object that
    ''' was never loaded or set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDate", DbType:="Date NOT NULL")> _
    Public Property SalesDate() As Date
        Get
            Return Me._SalesDate
        End Get
        Set
            ' Date equality compares ticks only and ignores Kind. A Utc value and a Local value
            ' with the same ticks count as equal, so the assignment is skipped and the stored Kind
            ' stays.
            If ((Me._SalesDate = value) = False) Then
                Me._SalesDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' One of several Char(10) account numbers. Like SalesNo, values read back are padded with
    ''' spaces to ten characters, so comparing them with unpadded strings needs trimming.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ARAccountNo", DbType:="Char(10)")> _
    Public Property ARAccountNo() As String
        Get
            Return Me._ARAccountNo
        End Get
        Set
            If (String.Equals(Me._ARAccountNo, value) = False) Then
                Me._ARAccountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FreightAccountNo", DbType:="Char(10)")> _
    Public Property FreightAccountNo() As String
        Get
            Return Me._FreightAccountNo
        End Get
        Set
            If (String.Equals(Me._FreightAccountNo, value) = False) Then
                Me._FreightAccountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesTaxAccountNo", DbType:="Char(10)")> _
    Public Property SalesTaxAccountNo() As String
        Get
            Return Me._SalesTaxAccountNo
        End Get
        Set
            If (String.Equals(Me._SalesTaxAccountNo, value) = False) Then
                Me._SalesTaxAccountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDiscountAccountNo", DbType:="Char(10)")> _
    Public Property SalesDiscountAccountNo() As String
        Get
            Return Me._SalesDiscountAccountNo
        End Get
        Set
            If (String.Equals(Me._SalesDiscountAccountNo, value) = False) Then
                Me._SalesDiscountAccountNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Char(10) account column. Nothing here means NULL, which is distinct from a blank
    ''' padded value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RealizeAccountNo", DbType:="Char(10)")> _
    Public Property RealizeAccountNo() As String
        Get
            Return Me._RealizeAccountNo
        End Get
        Set
            If (String.Equals(Me._RealizeAccountNo, value) = False) Then
                Me._RealizeAccountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BankAccountNo", DbType:="Char(10)")> _
    Public Property BankAccountNo() As String
        Get
            Return Me._BankAccountNo
        End Get
        Set
            If (String.Equals(Me._BankAccountNo, value) = False) Then
                Me._BankAccountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FeeAccountNo", DbType:="Char(10)")> _
    Public Property FeeAccountNo() As String
        Get
            Return Me._FeeAccountNo
        End Get
        Set
            If (String.Equals(Me._FeeAccountNo, value) = False) Then
                Me._FeeAccountNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL; compare ActualFee and ActualFeeValue further down, which are mapped
    ''' separately.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Fee", DbType:="Money NOT NULL")> _
    Public Property Fee() As Decimal
        Get
            Return Me._Fee
        End Get
        Set
            ' Decimal equality ignores scale, so assigning 1.5 over a stored 1.50 is skipped and
            ' the field keeps 1.50. The same applies to every Decimal setter in this class.
            If ((Me._Fee = value) = False) Then
                Me._Fee = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(200) and nullable. Unlike the Char columns, it is not padded, so values come back
    ''' exactly as stored.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CardNo", DbType:="VarChar(200)")> _
    Public Property CardNo() As String
        Get
            Return Me._CardNo
        End Get
        Set
            If (String.Equals(Me._CardNo, value) = False) Then
                Me._CardNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt NOT NULL maps to a non-nullable Byte, so an unset value reads as 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TermNo", DbType:="TinyInt NOT NULL")> _
    Public Property TermNo() As Byte
        Get
            Return Me._TermNo
        End Get
        Set
            If ((Me._TermNo = value) = False) Then
                Me._TermNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentNo", DbType:="Int")> _
    Public Property ShipmentNo() As System.Nullable(Of Integer)
        Get
            Return Me._ShipmentNo
        End Get
        Set
            ' Nullable.Equals returns True when both sides lack a value or both hold equal values.
            ' Assigning Nothing over an empty field is skipped, while assigning 5 over Nothing
            ' stores 5. All Nullable setters here behave this way.
            If (Me._ShipmentNo.Equals(value) = False) Then
                Me._ShipmentNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike ShipmentNo and ShippingTypeNo, this date is NOT NULL, so it always holds a value even
    ''' when no shipment number is present.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipDate", DbType:="Date NOT NULL")> _
    Public Property ShipDate() As Date
        Get
            Return Me._ShipDate
        End Get
        Set
            If ((Me._ShipDate = value) = False) Then
                Me._ShipDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable TinyInt: reads Nothing when the column is NULL, otherwise 0 to 255.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingTypeNo", DbType:="TinyInt")> _
    Public Property ShippingTypeNo() As System.Nullable(Of Byte)
        Get
            Return Me._ShippingTypeNo
        End Get
        Set
            If (Me._ShippingTypeNo.Equals(value) = False) Then
                Me._ShippingTypeNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' One of the required Char(10) keys, alongside SalesNo. It is padded the same way when read.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me._CustomerNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(100), nullable and unpadded, so it can be Nothing even though CustomerNo cannot.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerName", DbType:="VarChar(100)")> _
    Public Property CustomerName() As String
        Get
            Return Me._CustomerName
        End Get
        Set
            If (String.Equals(Me._CustomerName, value) = False) Then
                Me._CustomerName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL, so a new object reads 0 here rather than a missing value until a row is
    ''' loaded or the property is set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")> _
    Public Property CurrencyConvertion() As Decimal
        Get
            Return Me._CurrencyConvertion
        End Get
        Set
            If ((Me._CurrencyConvertion = value) = False) Then
                Me._CurrencyConvertion = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanNo", DbType:="Char(10)")> _
    Public Property SalesmanNo() As String
        Get
            Return Me._SalesmanNo
        End Get
        Set
            If (String.Equals(Me._SalesmanNo, value) = False) Then
                Me._SalesmanNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as given. Nothing in this class derives it from line items or relates it to
    ''' GrandTotal.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubTotal", DbType:="Money NOT NULL")> _
    Public Property SubTotal() As Decimal
        Get
            Return Me._SubTotal
        End Get
        Set
            If ((Me._SubTotal = value) = False) Then
                Me._SubTotal = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(50) NOT NULL, so the mapping expects text here, not a number. Parsing it is left to
    ''' callers.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property Discount() As String
        Get
            Return Me._Discount
        End Get
        Set
            If (String.Equals(Me._Discount, value) = False) Then
                Me._Discount = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money, so a row can carry discount text with no amount.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountValue", DbType:="Money")> _
    Public Property DiscountValue() As System.Nullable(Of Decimal)
        Get
            Return Me._DiscountValue
        End Get
        Set
            If (Me._DiscountValue.Equals(value) = False) Then
                Me._DiscountValue = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to Boolean and defaults to False, independent of whether TaxNo or TaxValue
    ''' hold values.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsTaxable", DbType:="Bit NOT NULL")> _
    Public Property IsTaxable() As Boolean
        Get
            Return Me._IsTaxable
        End Get
        Set
            If ((Me._IsTaxable = value) = False) Then
                Me._IsTaxable = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TaxNo, PercentageTax and TaxValue are each nullable on their own, so any combination of them
    ''' may be present.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")> _
    Public Property TaxNo() As System.Nullable(Of Integer)
        Get
            Return Me._TaxNo
        End Get
        Set
            If (Me._TaxNo.Equals(value) = False) Then
                Me._TaxNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) keeps five decimal places, more than the Money amounts beside it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")> _
    Public Property PercentageTax() As System.Nullable(Of Decimal)
        Get
            Return Me._PercentageTax
        End Get
        Set
            If (Me._PercentageTax.Equals(value) = False) Then
                Me._PercentageTax = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Not computed from PercentageTax or SubTotal here; it holds whatever was loaded or assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxValue", DbType:="Money")> _
    Public Property TaxValue() As System.Nullable(Of Decimal)
        Get
            Return Me._TaxValue
        End Get
        Set
            If (Me._TaxValue.Equals(value) = False) Then
                Me._TaxValue = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The service tax trio mirrors the tax trio above: an Int number, a Decimal(18,5) percentage
    ''' and a Money amount, each independently nullable.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceTaxNo", DbType:="Int")> _
    Public Property ServiceTaxNo() As System.Nullable(Of Integer)
        Get
            Return Me._ServiceTaxNo
        End Get
        Set
            If (Me._ServiceTaxNo.Equals(value) = False) Then
                Me._ServiceTaxNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageServiceTax", DbType:="Decimal(18,5)")> _
    Public Property PercentageServiceTax() As System.Nullable(Of Decimal)
        Get
            Return Me._PercentageServiceTax
        End Get
        Set
            If (Me._PercentageServiceTax.Equals(value) = False) Then
                Me._PercentageServiceTax = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceTax", DbType:="Money")> _
    Public Property ServiceTax() As System.Nullable(Of Decimal)
        Get
            Return Me._ServiceTax
        End Get
        Set
            If (Me._ServiceTax.Equals(value) = False) Then
                Me._ServiceTax = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL, so unlike TaxValue and ServiceTax it reads 0 rather than Nothing when
    ''' absent.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Freight", DbType:="Money NOT NULL")> _
    Public Property Freight() As Decimal
        Get
            Return Me._Freight
        End Get
        Set
            If ((Me._Freight = value) = False) Then
                Me._Freight = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as loaded. No member here recomputes it from SubTotal, DiscountValue, TaxValue,
    ''' ServiceTax or Freight.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GrandTotal", DbType:="Money NOT NULL")> _
    Public Property GrandTotal() As Decimal
        Get
            Return Me._GrandTotal
        End Get
        Set
            If ((Me._GrandTotal = value) = False) Then
                Me._GrandTotal = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DP", DbType:="Money NOT NULL")> _
    Public Property DP() As Decimal
        Get
            Return Me._DP
        End Get
        Set
            If ((Me._DP = value) = False) Then
                Me._DP = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses Decimal(18,5) rather than Money like the neighbouring amounts, so it holds five decimal
    ''' places.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Interest", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Interest() As Decimal
        Get
            Return Me._Interest
        End Get
        Set
            If ((Me._Interest = value) = False) Then
                Me._Interest = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalPaid, TotalReturn, MustPay and PaidAmount are independent NOT NULL amounts. None is
    ''' derived from the others in this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPaid", DbType:="Money NOT NULL")> _
    Public Property TotalPaid() As Decimal
        Get
            Return Me._TotalPaid
        End Get
        Set
            If ((Me._TotalPaid = value) = False) Then
                Me._TotalPaid = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalReturn", DbType:="Money NOT NULL")> _
    Public Property TotalReturn() As Decimal
        Get
            Return Me._TotalReturn
        End Get
        Set
            If ((Me._TotalReturn = value) = False) Then
                Me._TotalReturn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MustPay", DbType:="Money NOT NULL")> _
    Public Property MustPay() As Decimal
        Get
            Return Me._MustPay
        End Get
        Set
            If ((Me._MustPay = value) = False) Then
                Me._MustPay = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaidAmount", DbType:="Money NOT NULL")> _
    Public Property PaidAmount() As Decimal
        Get
            Return Me._PaidAmount
        End Get
        Set
            If ((Me._PaidAmount = value) = False) Then
                Me._PaidAmount = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt NOT NULL, so it always holds a number from 0 to 255 and reads 0 when unset.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InvoiceStatusNo", DbType:="TinyInt NOT NULL")> _
    Public Property InvoiceStatusNo() As Byte
        Get
            Return Me._InvoiceStatusNo
        End Get
        Set
            If ((Me._InvoiceStatusNo = value) = False) Then
                Me._InvoiceStatusNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL Date like SalesDate; a loaded value always carries midnight.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DueDate", DbType:="Date NOT NULL")> _
    Public Property DueDate() As Date
        Get
            Return Me._DueDate
        End Get
        Set
            If ((Me._DueDate = value) = False) Then
                Me._DueDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL: a plain Integer that reads 0 when unset.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalInstallment", DbType:="Int NOT NULL")> _
    Public Property TotalInstallment() As Integer
        Get
            Return Me._TotalInstallment
        End Get
        Set
            If ((Me._TotalInstallment = value) = False) Then
                Me._TotalInstallment = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Two Bit NOT NULL flags that default to False. Neither setter changes the other.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsUpdateQtyShipped", DbType:="Bit NOT NULL")> _
    Public Property IsUpdateQtyShipped() As Boolean
        Get
            Return Me._IsUpdateQtyShipped
        End Get
        Set
            If ((Me._IsUpdateQtyShipped = value) = False) Then
                Me._IsUpdateQtyShipped = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsFullShipped", DbType:="Bit NOT NULL")> _
    Public Property IsFullShipped() As Boolean
        Get
            Return Me._IsFullShipped
        End Get
        Set
            If ((Me._IsFullShipped = value) = False) Then
                Me._IsFullShipped = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) puts no practical length limit on the column, unlike the fixed Char(10) fields.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Ref", DbType:="VarChar(MAX)")> _
    Public Property Ref() As String
        Get
            Return Me._Ref
        End Get
        Set
            If (String.Equals(Me._Ref, value) = False) Then
                Me._Ref = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never keeps this column out of the optimistic concurrency comparison LINQ to SQL
    ''' builds for updates. That matters for a Text column, which SQL Server cannot compare with =.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set
            If (String.Equals(Me._Description, value) = False) Then
                Me._Description = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Date, so Nothing means NULL; a value carries no time part.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReconciledDate", DbType:="Date")> _
    Public Property ReconciledDate() As System.Nullable(Of Date)
        Get
            Return Me._ReconciledDate
        End Get
        Set
            If (Me._ReconciledDate.Equals(value) = False) Then
                Me._ReconciledDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' StartRecurringDate, RecurringValue and RecurringDate are each nullable on their own. No
    ''' setter fills one from another.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StartRecurringDate", DbType:="Date")> _
    Public Property StartRecurringDate() As System.Nullable(Of Date)
        Get
            Return Me._StartRecurringDate
        End Get
        Set
            If (Me._StartRecurringDate.Equals(value) = False) Then
                Me._StartRecurringDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringValue", DbType:="Int")> _
    Public Property RecurringValue() As System.Nullable(Of Integer)
        Get
            Return Me._RecurringValue
        End Get
        Set
            If (Me._RecurringValue.Equals(value) = False) Then
                Me._RecurringValue = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringDate", DbType:="Date")> _
    Public Property RecurringDate() As System.Nullable(Of Date)
        Get
            Return Me._RecurringDate
        End Get
        Set
            If (Me._RecurringDate.Equals(value) = False) Then
                Me._RecurringDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")> _
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set
            If ((Me._IsClosed = value) = False) Then
                Me._IsClosed = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses Long because the column is BigInt; Nothing means NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSSalesNo", DbType:="BigInt")> _
    Public Property POSSalesNo() As System.Nullable(Of Long)
        Get
            Return Me._POSSalesNo
        End Get
        Set
            If (Me._POSSalesNo.Equals(value) = False) Then
                Me._POSSalesNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NoResi", DbType:="VarChar(100)")> _
    Public Property NoResi() As String
        Get
            Return Me._NoResi
        End Get
        Set
            If (String.Equals(Me._NoResi, value) = False) Then
                Me._NoResi = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Char(10), padded like SalesNo when present.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringSalesNo", DbType:="Char(10)")> _
    Public Property RecurringSalesNo() As String
        Get
            Return Me._RecurringSalesNo
        End Get
        Set
            If (String.Equals(Me._RecurringSalesNo, value) = False) Then
                Me._RecurringSalesNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL: False by default, set independently of RecurringSalesNo.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsCancelRecurring", DbType:="Bit NOT NULL")> _
    Public Property IsCancelRecurring() As Boolean
        Get
            Return Me._IsCancelRecurring
        End Get
        Set
            If ((Me._IsCancelRecurring = value) = False) Then
                Me._IsCancelRecurring = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL counter field; nothing in this class increments it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")> _
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set
            If ((Me._TotalPrint = value) = False) Then
                Me._TotalPrint = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Int: Nothing when the column is NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoomNo", DbType:="Int")> _
    Public Property RoomNo() As System.Nullable(Of Integer)
        Get
            Return Me._RoomNo
        End Get
        Set
            If (Me._RoomNo.Equals(value) = False) Then
                Me._RoomNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime, unlike the Date columns above, so DateIn, DateOut and EstimatedDateOut keep their
    ''' time of day.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateIn", DbType:="DateTime")> _
    Public Property DateIn() As System.Nullable(Of Date)
        Get
            Return Me._DateIn
        End Get
        Set
            If (Me._DateIn.Equals(value) = False) Then
                Me._DateIn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateOut", DbType:="DateTime")> _
    Public Property DateOut() As System.Nullable(Of Date)
        Get
            Return Me._DateOut
        End Get
        Set
            If (Me._DateOut.Equals(value) = False) Then
                Me._DateOut = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EstimatedDateOut", DbType:="DateTime")> _
    Public Property EstimatedDateOut() As System.Nullable(Of Date)
        Get
            Return Me._EstimatedDateOut
        End Get
        Set
            If (Me._EstimatedDateOut.Equals(value) = False) Then
                Me._EstimatedDateOut = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL and stored as given. It is not calculated here from DateIn and DateOut.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalDuration", DbType:="Int NOT NULL")> _
    Public Property TotalDuration() As Integer
        Get
            Return Me._TotalDuration
        End Get
        Set
            If ((Me._TotalDuration = value) = False) Then
                Me._TotalDuration = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column with UpdateCheck.Never, mapped the same way as Description.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Comments", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Comments() As String
        Get
            Return Me._Comments
        End Get
        Set
            If (String.Equals(Me._Comments, value) = False) Then
                Me._Comments = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(100) NOT NULL with CanBeNull:=False, unlike ValidateBy and AuthorizationBy, which
    ''' may be Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me._CreatedBy = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime NOT NULL keeps the time of day and reads Date.MinValue until set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            If ((Me._CreatedOn = value) = False) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me._UpdateBy = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((Me._UpdateOn = value) = False) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored separately from ValidateBy and ValidateOn. Setting this flag does not fill either of
    ''' them.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")> _
    Public Property HasValidate() As Boolean
        Get
            Return Me._HasValidate
        End Get
        Set
            If ((Me._HasValidate = value) = False) Then
                Me._HasValidate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateBy", DbType:="VarChar(100)")> _
    Public Property ValidateBy() As String
        Get
            Return Me._ValidateBy
        End Get
        Set
            If (String.Equals(Me._ValidateBy, value) = False) Then
                Me._ValidateBy = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable DateTime, so it can lack a value even when HasValidate is True.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")> _
    Public Property ValidateOn() As System.Nullable(Of Date)
        Get
            Return Me._ValidateOn
        End Get
        Set
            If (Me._ValidateOn.Equals(value) = False) Then
                Me._ValidateOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' AuthorizationBy and AuthorizationOn are both nullable and set independently.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationBy", DbType:="VarChar(100)")> _
    Public Property AuthorizationBy() As String
        Get
            Return Me._AuthorizationBy
        End Get
        Set
            If (String.Equals(Me._AuthorizationBy, value) = False) Then
                Me._AuthorizationBy = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationOn", DbType:="DateTime")> _
    Public Property AuthorizationOn() As System.Nullable(Of Date)
        Get
            Return Me._AuthorizationOn
        End Get
        Set
            If (Me._AuthorizationOn.Equals(value) = False) Then
                Me._AuthorizationOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' PlafonApprovedBy and PlafonApprovedOn pair a VarChar(100) with a nullable DateTime, like the
    ''' validate and authorization pairs.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PlafonApprovedBy", DbType:="VarChar(100)")> _
    Public Property PlafonApprovedBy() As String
        Get
            Return Me._PlafonApprovedBy
        End Get
        Set
            If (String.Equals(Me._PlafonApprovedBy, value) = False) Then
                Me._PlafonApprovedBy = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PlafonApprovedOn", DbType:="DateTime")> _
    Public Property PlafonApprovedOn() As System.Nullable(Of Date)
        Get
            Return Me._PlafonApprovedOn
        End Get
        Set
            If (Me._PlafonApprovedOn.Equals(value) = False) Then
                Me._PlafonApprovedOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Char(10) account number, padded to ten characters when read.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IncomeAccountNo", DbType:="Char(10)")> _
    Public Property IncomeAccountNo() As String
        Get
            Return Me._IncomeAccountNo
        End Get
        Set
            If (String.Equals(Me._IncomeAccountNo, value) = False) Then
                Me._IncomeAccountNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) NOT NULL: holds five decimal places, while ActualFeeValue below is Money.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ActualFee", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property ActualFee() As Decimal
        Get
            Return Me._ActualFee
        End Get
        Set
            If ((Me._ActualFee = value) = False) Then
                Me._ActualFee = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL. Nothing here computes it from ActualFee or Fee.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ActualFeeValue", DbType:="Money NOT NULL")> _
    Public Property ActualFeeValue() As Decimal
        Get
            Return Me._ActualFeeValue
        End Get
        Set
            If ((Me._ActualFeeValue = value) = False) Then
                Me._ActualFeeValue = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable TinyInt. Nullable.Equals governs the setter, so Nothing over Nothing is skipped.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_State", DbType:="TinyInt")> _
    Public Property State() As System.Nullable(Of Byte)
        Get
            Return Me._State
        End Get
        Set
            If (Me._State.Equals(value) = False) Then
                Me._State = value
            End If
        End Set
    End Property
End Class
