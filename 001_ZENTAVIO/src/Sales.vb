' Maps one row of the dbo.Sales table to an object for LINQ to SQL and reports property edits
' through the two standard change-notification events. Each property pairs a private field with a
' Column attribute whose Storage names that field, so LINQ to SQL fills fields directly when it
' loads a row, while code that assigns a property goes through the setter. Every setter compares
' the new value with the field and, only when they differ, calls SendPropertyChanging, writes the
' field, then calls SendPropertyChanged with the property's name. No property computes another;
' totals, taxes and dates are stored exactly as given.
Imports System.Data.Linq.Mapping

''' <summary>
''' No member here is marked IsVersion, so LINQ to SQL detects concurrent edits by putting each
''' mapped column's original value in the WHERE clause of its UPDATE and DELETE statements, skipping
''' only columns marked UpdateCheck.Never. If another writer changed any checked column since this
''' object was loaded, SubmitChanges reports a change conflict instead of overwriting that change.
''' </summary>
<Table(Name:="dbo.Sales")> _
Public Class Sales
    Implements System.ComponentModel.INotifyPropertyChanging, _
                System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Like every field below, this one holds its type's default until a setter or LINQ to SQL
    ''' loading writes it: Nothing for String and nullable types, 0 for numbers, False for Boolean
    ''' and Date.MinValue for Date.
    ''' </summary>
    Private _SalesNo As String

    Private _SalesID As String

    Private _SalesDate As Date

    ''' <summary>
    ''' The account-number fields from here to _FeeAccountNo map to nullable Char(10) columns and
    ''' are independent of one another; nothing in the class checks that they are set or that they
    ''' differ.
    ''' </summary>
    Private _ARAccountNo As String

    Private _FreightAccountNo As String

    Private _SalesTaxAccountNo As String

    Private _SalesDiscountAccountNo As String

    Private _RealizeAccountNo As String

    Private _BankAccountNo As String

    Private _FeeAccountNo As String

    ''' <summary>
    ''' Non-nullable Decimal fields like this one start at 0, so a new row stores 0 in its NOT NULL
    ''' Money column unless a value is assigned. The Decimal? fields below start as Nothing and
    ''' store NULL.
    ''' </summary>
    Private _Fee As Decimal

    Private _CardNo As String

    Private _TermNo As Byte

    Private _ShipmentNo As Integer?

    ''' <summary>
    ''' _ShipDate starts at Date.MinValue, which lies inside the range of a SQL Server date column,
    ''' so an unset ship date is saved rather than rejected.
    ''' </summary>
    Private _ShipDate As Date

    Private _ShippingTypeNo As Byte?

    Private _CustomerNo As String

    Private _CustomerName As String

    Private _CurrencyConvertion As Decimal

    Private _SalesmanNo As String

    Private _SubTotal As Decimal

    Private _Discount As String

    Private _DiscountValue As Decimal?

    Private _IsTaxable As Boolean

    Private _TaxNo As Integer?

    Private _PercentageTax As Decimal?

    Private _TaxValue As Decimal?

    Private _ServiceTaxNo As Integer?

    Private _PercentageServiceTax As Decimal?

    Private _ServiceTax As Decimal?

    Private _Freight As Decimal

    Private _GrandTotal As Decimal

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

    Private _ReconciledDate As Date?

    Private _StartRecurringDate As Date?

    Private _RecurringValue As Integer?

    Private _RecurringDate As Date?

    Private _IsClosed As Boolean

    Private _POSSalesNo As Long?

    Private _NoResi As String

    Private _RecurringSalesNo As String

    Private _IsCancelRecurring As Boolean

    Private _TotalPrint As Integer

    Private _RoomNo As Integer?

    Private _DateIn As Date?

    Private _DateOut As Date?

    Private _EstimatedDateOut As Date?

    Private _TotalDuration As Integer

    Private _Comments As String

    Private _CreatedBy As String

    ''' <summary>
    ''' CreatedOn maps to datetime rather than date, and the range of datetime begins well after
    ''' Date.MinValue, so this field must be assigned before an insert or the save fails with an
    ''' out-of-range conversion.
    ''' </summary>
    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _HasValidate As Boolean

    Private _ValidateBy As String

    Private _ValidateOn As Date?

    Private _AuthorizationBy As String

    Private _AuthorizationOn As Date?

    Private _PlafonApprovedBy As String

    Private _PlafonApprovedOn As Date?

    Private _IncomeAccountNo As String

    Private _ActualFee As Decimal

    Private _ActualFeeValue As Decimal

    Private _State As Byte?

    Private _BranchNo As Integer?

    Private _KodeFakturPajak As String

    Private _FakturPajakNo As String

    Private _FakturPajakDate As Date?

    Private _Ref1 As String

    Private _Ref2 As String

    ''' <summary>
    ''' Raised before a field is overwritten, always with the shared empty-name args, so a listener
    ''' learns that the object is about to change but not which property.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised after the field is written and carries the property name, so a listener such as a
    ''' data-bound control can refresh just that value.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One instance is shared by all Sales objects and reused for every PropertyChanging event.
    ''' This works because the args carry only an empty property name and no per-call data; LINQ to
    ''' SQL's change tracker, which listens to this event to snapshot an entity before its first
    ''' edit, uses the sender rather than the name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Creates an instance with every field at its default. The six String columns mapped NOT NULL
    ''' (SalesNo, SalesID, CustomerNo, Discount, CreatedBy, UpdateBy) start as Nothing and need
    ''' values before the row is inserted.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' SalesNo is the primary key LINQ to SQL uses for identity tracking. Loading the same key
    ''' twice in one DataContext yields the same object, and a change to the key of an attached
    ''' object is refused when changes are submitted.
    ''' </summary>
    <Column(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property SalesNo As String
        Get
            Return Me._SalesNo
        End Get
        Set
            ' The shared String.Equals is null-safe and ordinal: Nothing equals Nothing, but
            ' Nothing and "" differ, and so do "s1" and "S1". Each of those changes therefore
            ' raises both events.
            If (String.Equals(Me._SalesNo, value) = false) Then
                ' PropertyChanging must fire while the field still holds the old value, because a
                ' listener that snapshots original values would otherwise copy the new one. Moving
                ' this call after the assignment would hide the edit from such a tracker.
                Me.SendPropertyChanging
                Me._SalesNo = value
                ' The string passed here must match the property name exactly, because listeners
                ' look properties up by this string.
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(100): the length is not checked here, so a longer string is only rejected by the
    ''' database when changes are submitted.
    ''' </summary>
    <Column(Storage:="_SalesID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property SalesID As String
        Get
            Return Me._SalesID
        End Get
        Set
            If (String.Equals(Me._SalesID, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesID = value
                Me.SendPropertyChanged("SalesID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column type is Date, so any time of day is dropped on save: a value assigned at 14:30 is
    ''' read back at 00:00 of the same day.
    ''' </summary>
    <Column(Storage:="_SalesDate", DbType:="Date NOT NULL")>  _
    Public Property SalesDate As Date
        Get
            Return Me._SalesDate
        End Get
        Set
            ' Date equality compares the full value including the time. Assigning the same day at
            ' another time therefore still counts as a change and raises both events, even though
            ' the saved column would not differ.
            If ((Me._SalesDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SalesDate = value
                Me.SendPropertyChanged("SalesDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed-width. A shorter value such as "AR01" is read back padded with spaces to
    ''' ten characters, so later assigning the unpadded "AR01" to a loaded object is unequal under
    ''' String.Equals and raises both events.
    ''' </summary>
    <Column(Storage:="_ARAccountNo", DbType:="Char(10)")>  _
    Public Property ARAccountNo As String
        Get
            Return Me._ARAccountNo
        End Get
        Set
            If (String.Equals(Me._ARAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ARAccountNo = value
                Me.SendPropertyChanged("ARAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_FreightAccountNo", DbType:="Char(10)")>  _
    Public Property FreightAccountNo As String
        Get
            Return Me._FreightAccountNo
        End Get
        Set
            If (String.Equals(Me._FreightAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._FreightAccountNo = value
                Me.SendPropertyChanged("FreightAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesTaxAccountNo", DbType:="Char(10)")>  _
    Public Property SalesTaxAccountNo As String
        Get
            Return Me._SalesTaxAccountNo
        End Get
        Set
            If (String.Equals(Me._SalesTaxAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesTaxAccountNo = value
                Me.SendPropertyChanged("SalesTaxAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesDiscountAccountNo", DbType:="Char(10)")>  _
    Public Property SalesDiscountAccountNo As String
        Get
            Return Me._SalesDiscountAccountNo
        End Get
        Set
            If (String.Equals(Me._SalesDiscountAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesDiscountAccountNo = value
                Me.SendPropertyChanged("SalesDiscountAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_RealizeAccountNo", DbType:="Char(10)")>  _
    Public Property RealizeAccountNo As String
        Get
            Return Me._RealizeAccountNo
        End Get
        Set
            If (String.Equals(Me._RealizeAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._RealizeAccountNo = value
                Me.SendPropertyChanged("RealizeAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_BankAccountNo", DbType:="Char(10)")>  _
    Public Property BankAccountNo As String
        Get
            Return Me._BankAccountNo
        End Get
        Set
            If (String.Equals(Me._BankAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._BankAccountNo = value
                Me.SendPropertyChanged("BankAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_FeeAccountNo", DbType:="Char(10)")>  _
    Public Property FeeAccountNo As String
        Get
            Return Me._FeeAccountNo
        End Get
        Set
            If (String.Equals(Me._FeeAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._FeeAccountNo = value
                Me.SendPropertyChanged("FeeAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money keeps four decimal places, so a Fee of 12.34567 is saved as 12.3457 and reads back
    ''' that way, which differs from the value that was assigned.
    ''' </summary>
    <Column(Storage:="_Fee", DbType:="Money NOT NULL")>  _
    Public Property Fee As Decimal
        Get
            Return Me._Fee
        End Get
        Set
            ' Decimal equality compares numeric value and ignores scale, so replacing 5.0 with
            ' 5.00 is treated as no change and raises no event.
            If ((Me._Fee = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Fee = value
                Me.SendPropertyChanged("Fee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CardNo holds up to 200 characters and may be Nothing. The setter stores exactly what it is
    ''' given, with no formatting.
    ''' </summary>
    <Column(Storage:="_CardNo", DbType:="VarChar(200)")>  _
    Public Property CardNo As String
        Get
            Return Me._CardNo
        End Get
        Set
            If (String.Equals(Me._CardNo, value) = false) Then
                Me.SendPropertyChanging
                Me._CardNo = value
                Me.SendPropertyChanged("CardNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TermNo is a Byte, matching TinyInt, so it holds 0 to 255. A caller converting a larger
    ''' Integer gets an OverflowException before this setter runs.
    ''' </summary>
    <Column(Storage:="_TermNo", DbType:="TinyInt NOT NULL")>  _
    Public Property TermNo As Byte
        Get
            Return Me._TermNo
        End Get
        Set
            If ((Me._TermNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TermNo = value
                Me.SendPropertyChanged("TermNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ShipmentNo", DbType:="Int")>  _
    Public Property ShipmentNo As Integer?
        Get
            Return Me._ShipmentNo
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal and treats Nothing as unequal to
            ' any value. Switching from Nothing to 0 therefore raises both events, and on submit
            ' the column gets 0 instead of NULL.
            If (Me._ShipmentNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ShipmentNo = value
                Me.SendPropertyChanged("ShipmentNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ShipDate", DbType:="Date NOT NULL")>  _
    Public Property ShipDate As Date
        Get
            Return Me._ShipDate
        End Get
        Set
            If ((Me._ShipDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ShipDate = value
                Me.SendPropertyChanged("ShipDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ShippingTypeNo is a nullable Byte: Nothing saves NULL while 0 saves an actual zero, and the
    ''' setter treats a move between them as a change.
    ''' </summary>
    <Column(Storage:="_ShippingTypeNo", DbType:="TinyInt")>  _
    Public Property ShippingTypeNo As Byte?
        Get
            Return Me._ShippingTypeNo
        End Get
        Set
            If (Me._ShippingTypeNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ShippingTypeNo = value
                Me.SendPropertyChanged("ShippingTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CustomerNo is required by the mapping, while CustomerName is a separate nullable column. The
    ''' class neither fills nor checks one from the other, so they match only if callers set both.
    ''' </summary>
    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property CustomerNo As String
        Get
            Return Me._CustomerNo
        End Get
        Set
            If (String.Equals(Me._CustomerNo, value) = false) Then
                Me.SendPropertyChanging
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerName", DbType:="VarChar(100)")>  _
    Public Property CustomerName As String
        Get
            Return Me._CustomerName
        End Get
        Set
            If (String.Equals(Me._CustomerName, value) = false) Then
                Me.SendPropertyChanging
                Me._CustomerName = value
                Me.SendPropertyChanged("CustomerName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CurrencyConvertion is stored as Money, so values with more than four decimal places are
    ''' rounded on save; for example, 0.000065 becomes 0.0001. It starts at 0 on a new object.
    ''' </summary>
    <Column(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>  _
    Public Property CurrencyConvertion As Decimal
        Get
            Return Me._CurrencyConvertion
        End Get
        Set
            If ((Me._CurrencyConvertion = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CurrencyConvertion = value
                Me.SendPropertyChanged("CurrencyConvertion")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesmanNo", DbType:="Char(10)")>  _
    Public Property SalesmanNo As String
        Get
            Return Me._SalesmanNo
        End Get
        Set
            If (String.Equals(Me._SalesmanNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesmanNo = value
                Me.SendPropertyChanged("SalesmanNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SubTotal is stored as given; no property here recomputes it or feeds it into GrandTotal.
    ''' </summary>
    <Column(Storage:="_SubTotal", DbType:="Money NOT NULL")>  _
    Public Property SubTotal As Decimal
        Get
            Return Me._SubTotal
        End Get
        Set
            If ((Me._SubTotal = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SubTotal = value
                Me.SendPropertyChanged("SubTotal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Discount is free text of up to 50 characters and must not be Nothing under the mapping. It
    ''' is kept apart from the numeric DiscountValue below, and no code here derives one from the
    ''' other.
    ''' </summary>
    <Column(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property Discount As String
        Get
            Return Me._Discount
        End Get
        Set
            If (String.Equals(Me._Discount, value) = false) Then
                Me.SendPropertyChanging
                Me._Discount = value
                Me.SendPropertyChanged("Discount")
            End If
        End Set
    End Property

    <Column(Storage:="_DiscountValue", DbType:="Money")>  _
    Public Property DiscountValue As Decimal?
        Get
            Return Me._DiscountValue
        End Get
        Set
            If (Me._DiscountValue.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._DiscountValue = value
                Me.SendPropertyChanged("DiscountValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsTaxable and the tax fields that follow are independent columns: setting IsTaxable to False
    ''' does not clear TaxNo, PercentageTax or TaxValue.
    ''' </summary>
    <Column(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>  _
    Public Property IsTaxable As Boolean
        Get
            Return Me._IsTaxable
        End Get
        Set
            If ((Me._IsTaxable = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsTaxable = value
                Me.SendPropertyChanged("IsTaxable")
            End If
        End Set
    End Property

    <Column(Storage:="_TaxNo", DbType:="Int")>  _
    Public Property TaxNo As Integer?
        Get
            Return Me._TaxNo
        End Get
        Set
            If (Me._TaxNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._TaxNo = value
                Me.SendPropertyChanged("TaxNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) keeps five decimal places and at most thirteen digits before the point, so
    ''' 11.123456 is saved as 11.12346.
    ''' </summary>
    <Column(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>  _
    Public Property PercentageTax As Decimal?
        Get
            Return Me._PercentageTax
        End Get
        Set
            If (Me._PercentageTax.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PercentageTax = value
                Me.SendPropertyChanged("PercentageTax")
            End If
        End Set
    End Property

    <Column(Storage:="_TaxValue", DbType:="Money")>  _
    Public Property TaxValue As Decimal?
        Get
            Return Me._TaxValue
        End Get
        Set
            If (Me._TaxValue.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._TaxValue = value
                Me.SendPropertyChanged("TaxValue")
            End If
        End Set
    End Property

    <Column(Storage:="_ServiceTaxNo", DbType:="Int")>  _
    Public Property ServiceTaxNo As Integer?
        Get
            Return Me._ServiceTaxNo
        End Get
        Set
            If (Me._ServiceTaxNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ServiceTaxNo = value
                Me.SendPropertyChanged("ServiceTaxNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' PercentageServiceTax and ServiceTax are paired like PercentageTax and TaxValue, and they are
    ''' likewise not computed from each other or from SubTotal.
    ''' </summary>
    <Column(Storage:="_PercentageServiceTax", DbType:="Decimal(18,5)")>  _
    Public Property PercentageServiceTax As Decimal?
        Get
            Return Me._PercentageServiceTax
        End Get
        Set
            If (Me._PercentageServiceTax.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PercentageServiceTax = value
                Me.SendPropertyChanged("PercentageServiceTax")
            End If
        End Set
    End Property

    <Column(Storage:="_ServiceTax", DbType:="Money")>  _
    Public Property ServiceTax As Decimal?
        Get
            Return Me._ServiceTax
        End Get
        Set
            If (Me._ServiceTax.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ServiceTax = value
                Me.SendPropertyChanged("ServiceTax")
            End If
        End Set
    End Property

    <Column(Storage:="_Freight", DbType:="Money NOT NULL")>  _
    Public Property Freight As Decimal
        Get
            Return Me._Freight
        End Get
        Set
            If ((Me._Freight = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Freight = value
                Me.SendPropertyChanged("Freight")
            End If
        End Set
    End Property

    ''' <summary>
    ''' GrandTotal is a stored column, not a sum. Changing SubTotal, Freight, TaxValue or ServiceTax
    ''' leaves it unchanged until a caller assigns a new total.
    ''' </summary>
    <Column(Storage:="_GrandTotal", DbType:="Money NOT NULL")>  _
    Public Property GrandTotal As Decimal
        Get
            Return Me._GrandTotal
        End Get
        Set
            If ((Me._GrandTotal = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._GrandTotal = value
                Me.SendPropertyChanged("GrandTotal")
            End If
        End Set
    End Property

    <Column(Storage:="_DP", DbType:="Money NOT NULL")>  _
    Public Property DP As Decimal
        Get
            Return Me._DP
        End Get
        Set
            If ((Me._DP = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._DP = value
                Me.SendPropertyChanged("DP")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Interest uses Decimal(18,5) rather than Money, so it keeps five decimal places where the
    ''' neighbouring amount columns keep four.
    ''' </summary>
    <Column(Storage:="_Interest", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property Interest As Decimal
        Get
            Return Me._Interest
        End Get
        Set
            If ((Me._Interest = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Interest = value
                Me.SendPropertyChanged("Interest")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalPaid, TotalReturn, MustPay and PaidAmount are separate NOT NULL Money columns that
    ''' start at 0. None is derived from the others here, so keeping them consistent rests with the
    ''' callers.
    ''' </summary>
    <Column(Storage:="_TotalPaid", DbType:="Money NOT NULL")>  _
    Public Property TotalPaid As Decimal
        Get
            Return Me._TotalPaid
        End Get
        Set
            If ((Me._TotalPaid = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalPaid = value
                Me.SendPropertyChanged("TotalPaid")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalReturn", DbType:="Money NOT NULL")>  _
    Public Property TotalReturn As Decimal
        Get
            Return Me._TotalReturn
        End Get
        Set
            If ((Me._TotalReturn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalReturn = value
                Me.SendPropertyChanged("TotalReturn")
            End If
        End Set
    End Property

    <Column(Storage:="_MustPay", DbType:="Money NOT NULL")>  _
    Public Property MustPay As Decimal
        Get
            Return Me._MustPay
        End Get
        Set
            If ((Me._MustPay = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MustPay = value
                Me.SendPropertyChanged("MustPay")
            End If
        End Set
    End Property

    <Column(Storage:="_PaidAmount", DbType:="Money NOT NULL")>  _
    Public Property PaidAmount As Decimal
        Get
            Return Me._PaidAmount
        End Get
        Set
            If ((Me._PaidAmount = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PaidAmount = value
                Me.SendPropertyChanged("PaidAmount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' InvoiceStatusNo is a TinyInt code with range 0 to 255; the class attaches no meaning to its
    ''' values and accepts any Byte.
    ''' </summary>
    <Column(Storage:="_InvoiceStatusNo", DbType:="TinyInt NOT NULL")>  _
    Public Property InvoiceStatusNo As Byte
        Get
            Return Me._InvoiceStatusNo
        End Get
        Set
            If ((Me._InvoiceStatusNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._InvoiceStatusNo = value
                Me.SendPropertyChanged("InvoiceStatusNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DueDate is stored separately from SalesDate and TermNo, so changing either of those does not
    ''' move the due date.
    ''' </summary>
    <Column(Storage:="_DueDate", DbType:="Date NOT NULL")>  _
    Public Property DueDate As Date
        Get
            Return Me._DueDate
        End Get
        Set
            If ((Me._DueDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._DueDate = value
                Me.SendPropertyChanged("DueDate")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalInstallment", DbType:="Int NOT NULL")>  _
    Public Property TotalInstallment As Integer
        Get
            Return Me._TotalInstallment
        End Get
        Set
            If ((Me._TotalInstallment = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalInstallment = value
                Me.SendPropertyChanged("TotalInstallment")
            End If
        End Set
    End Property

    <Column(Storage:="_IsUpdateQtyShipped", DbType:="Bit NOT NULL")>  _
    Public Property IsUpdateQtyShipped As Boolean
        Get
            Return Me._IsUpdateQtyShipped
        End Get
        Set
            If ((Me._IsUpdateQtyShipped = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsUpdateQtyShipped = value
                Me.SendPropertyChanged("IsUpdateQtyShipped")
            End If
        End Set
    End Property

    <Column(Storage:="_IsFullShipped", DbType:="Bit NOT NULL")>  _
    Public Property IsFullShipped As Boolean
        Get
            Return Me._IsFullShipped
        End Get
        Set
            If ((Me._IsFullShipped = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsFullShipped = value
                Me.SendPropertyChanged("IsFullShipped")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Ref is VarChar(MAX) and, unlike the Text columns, keeps the default update check. Its
    ''' original value is therefore compared in the WHERE clause of each UPDATE.
    ''' </summary>
    <Column(Storage:="_Ref", DbType:="VarChar(MAX)")>  _
    Public Property Ref As String
        Get
            Return Me._Ref
        End Get
        Set
            If (String.Equals(Me._Ref, value) = false) Then
                Me.SendPropertyChanging
                Me._Ref = value
                Me.SendPropertyChanged("Ref")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves this column out of the concurrency WHERE clause, because SQL Server
    ''' cannot compare text values with the equality operator. A concurrent edit to Description
    ''' alone is therefore not detected, and the last save wins.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property Description As String
        Get
            Return Me._Description
        End Get
        Set
            If (String.Equals(Me._Description, value) = false) Then
                Me.SendPropertyChanging
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Column(Storage:="_ReconciledDate", DbType:="Date")>  _
    Public Property ReconciledDate As Date?
        Get
            Return Me._ReconciledDate
        End Get
        Set
            ' ReconciledDate is nullable, so Nothing means the column is NULL; like the other date
            ' columns, it drops any time of day when saved.
            If (Me._ReconciledDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ReconciledDate = value
                Me.SendPropertyChanged("ReconciledDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The recurring fields from here to RecurringDate are plain stored values; nothing in the
    ''' class schedules them, advances them or checks them against each other.
    ''' </summary>
    <Column(Storage:="_StartRecurringDate", DbType:="Date")>  _
    Public Property StartRecurringDate As Date?
        Get
            Return Me._StartRecurringDate
        End Get
        Set
            If (Me._StartRecurringDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._StartRecurringDate = value
                Me.SendPropertyChanged("StartRecurringDate")
            End If
        End Set
    End Property

    <Column(Storage:="_RecurringValue", DbType:="Int")>  _
    Public Property RecurringValue As Integer?
        Get
            Return Me._RecurringValue
        End Get
        Set
            If (Me._RecurringValue.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._RecurringValue = value
                Me.SendPropertyChanged("RecurringValue")
            End If
        End Set
    End Property

    <Column(Storage:="_RecurringDate", DbType:="Date")>  _
    Public Property RecurringDate As Date?
        Get
            Return Me._RecurringDate
        End Get
        Set
            If (Me._RecurringDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._RecurringDate = value
                Me.SendPropertyChanged("RecurringDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsClosed is only a stored flag. The setters here do not consult it, so the properties of a
    ''' closed record can still be changed and saved.
    ''' </summary>
    <Column(Storage:="_IsClosed", DbType:="Bit NOT NULL")>  _
    Public Property IsClosed As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set
            If ((Me._IsClosed = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsClosed = value
                Me.SendPropertyChanged("IsClosed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' POSSalesNo is a nullable Long matching BigInt, so any 64-bit value or Nothing round-trips
    ''' unchanged.
    ''' </summary>
    <Column(Storage:="_POSSalesNo", DbType:="BigInt")>  _
    Public Property POSSalesNo As Long?
        Get
            Return Me._POSSalesNo
        End Get
        Set
            If (Me._POSSalesNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._POSSalesNo = value
                Me.SendPropertyChanged("POSSalesNo")
            End If
        End Set
    End Property

    <Column(Storage:="_NoResi", DbType:="VarChar(100)")>  _
    Public Property NoResi As String
        Get
            Return Me._NoResi
        End Get
        Set
            If (String.Equals(Me._NoResi, value) = false) Then
                Me.SendPropertyChanging
                Me._NoResi = value
                Me.SendPropertyChanged("NoResi")
            End If
        End Set
    End Property

    ''' <summary>
    ''' RecurringSalesNo has the same Char(10) width as SalesNo, but the class declares no
    ''' association for it, so it is loaded as a plain string.
    ''' </summary>
    <Column(Storage:="_RecurringSalesNo", DbType:="Char(10)")>  _
    Public Property RecurringSalesNo As String
        Get
            Return Me._RecurringSalesNo
        End Get
        Set
            If (String.Equals(Me._RecurringSalesNo, value) = false) Then
                Me.SendPropertyChanging
                Me._RecurringSalesNo = value
                Me.SendPropertyChanged("RecurringSalesNo")
            End If
        End Set
    End Property

    <Column(Storage:="_IsCancelRecurring", DbType:="Bit NOT NULL")>  _
    Public Property IsCancelRecurring As Boolean
        Get
            Return Me._IsCancelRecurring
        End Get
        Set
            If ((Me._IsCancelRecurring = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsCancelRecurring = value
                Me.SendPropertyChanged("IsCancelRecurring")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalPrint is not incremented here; it changes only when a caller assigns a new count.
    ''' </summary>
    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>  _
    Public Property TotalPrint As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set
            If ((Me._TotalPrint = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property

    <Column(Storage:="_RoomNo", DbType:="Int")>  _
    Public Property RoomNo As Integer?
        Get
            Return Me._RoomNo
        End Get
        Set
            If (Me._RoomNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._RoomNo = value
                Me.SendPropertyChanged("RoomNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateIn is a datetime column, which rounds to increments of .000, .003 or .007 seconds. For
    ''' example, 10:00:00.001 is saved as 10:00:00.000, so a reloaded value can differ slightly from
    ''' the one assigned.
    ''' </summary>
    <Column(Storage:="_DateIn", DbType:="DateTime")>  _
    Public Property DateIn As Date?
        Get
            Return Me._DateIn
        End Get
        Set
            If (Me._DateIn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._DateIn = value
                Me.SendPropertyChanged("DateIn")
            End If
        End Set
    End Property

    <Column(Storage:="_DateOut", DbType:="DateTime")>  _
    Public Property DateOut As Date?
        Get
            Return Me._DateOut
        End Get
        Set
            If (Me._DateOut.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._DateOut = value
                Me.SendPropertyChanged("DateOut")
            End If
        End Set
    End Property

    <Column(Storage:="_EstimatedDateOut", DbType:="DateTime")>  _
    Public Property EstimatedDateOut As Date?
        Get
            Return Me._EstimatedDateOut
        End Get
        Set
            If (Me._EstimatedDateOut.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._EstimatedDateOut = value
                Me.SendPropertyChanged("EstimatedDateOut")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalDuration is stored, not computed from DateIn, DateOut or EstimatedDateOut.
    ''' </summary>
    <Column(Storage:="_TotalDuration", DbType:="Int NOT NULL")>  _
    Public Property TotalDuration As Integer
        Get
            Return Me._TotalDuration
        End Get
        Set
            If ((Me._TotalDuration = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalDuration = value
                Me.SendPropertyChanged("TotalDuration")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Comments is a Text column, excluded from update checks in the same way as Description.
    ''' </summary>
    <Column(Storage:="_Comments", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property Comments As String
        Get
            Return Me._Comments
        End Get
        Set
            If (String.Equals(Me._Comments, value) = false) Then
                Me.SendPropertyChanging
                Me._Comments = value
                Me.SendPropertyChanged("Comments")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreatedBy and UpdateBy are required by the mapping and are not filled automatically; callers
    ''' must set them before an insert.
    ''' </summary>
    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CreatedBy As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreatedOn and UpdateOn keep their time of day because they map to datetime, unlike SalesDate
    ''' and DueDate.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
    Public Property CreatedOn As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            If ((Me._CreatedOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property UpdateBy As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If (String.Equals(Me._UpdateBy, value) = false) Then
                Me.SendPropertyChanging
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>  _
    Public Property UpdateOn As Date
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((Me._UpdateOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' HasValidate is independent of ValidateBy and ValidateOn: setting it does not stamp either
    ''' one, and clearing it leaves them as they were.
    ''' </summary>
    <Column(Storage:="_HasValidate", DbType:="Bit NOT NULL")>  _
    Public Property HasValidate As Boolean
        Get
            Return Me._HasValidate
        End Get
        Set
            If ((Me._HasValidate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._HasValidate = value
                Me.SendPropertyChanged("HasValidate")
            End If
        End Set
    End Property

    <Column(Storage:="_ValidateBy", DbType:="VarChar(100)")>  _
    Public Property ValidateBy As String
        Get
            Return Me._ValidateBy
        End Get
        Set
            If (String.Equals(Me._ValidateBy, value) = false) Then
                Me.SendPropertyChanging
                Me._ValidateBy = value
                Me.SendPropertyChanged("ValidateBy")
            End If
        End Set
    End Property

    <Column(Storage:="_ValidateOn", DbType:="DateTime")>  _
    Public Property ValidateOn As Date?
        Get
            Return Me._ValidateOn
        End Get
        Set
            If (Me._ValidateOn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ValidateOn = value
                Me.SendPropertyChanged("ValidateOn")
            End If
        End Set
    End Property

    <Column(Storage:="_AuthorizationBy", DbType:="VarChar(100)")>  _
    Public Property AuthorizationBy As String
        Get
            Return Me._AuthorizationBy
        End Get
        Set
            If (String.Equals(Me._AuthorizationBy, value) = false) Then
                Me.SendPropertyChanging
                Me._AuthorizationBy = value
                Me.SendPropertyChanged("AuthorizationBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' AuthorizationBy and AuthorizationOn, like PlafonApprovedBy and PlafonApprovedOn below, are
    ''' nullable pairs that the class neither fills nor keeps in step.
    ''' </summary>
    <Column(Storage:="_AuthorizationOn", DbType:="DateTime")>  _
    Public Property AuthorizationOn As Date?
        Get
            Return Me._AuthorizationOn
        End Get
        Set
            If (Me._AuthorizationOn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._AuthorizationOn = value
                Me.SendPropertyChanged("AuthorizationOn")
            End If
        End Set
    End Property

    <Column(Storage:="_PlafonApprovedBy", DbType:="VarChar(100)")>  _
    Public Property PlafonApprovedBy As String
        Get
            Return Me._PlafonApprovedBy
        End Get
        Set
            If (String.Equals(Me._PlafonApprovedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._PlafonApprovedBy = value
                Me.SendPropertyChanged("PlafonApprovedBy")
            End If
        End Set
    End Property

    <Column(Storage:="_PlafonApprovedOn", DbType:="DateTime")>  _
    Public Property PlafonApprovedOn As Date?
        Get
            Return Me._PlafonApprovedOn
        End Get
        Set
            If (Me._PlafonApprovedOn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PlafonApprovedOn = value
                Me.SendPropertyChanged("PlafonApprovedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_IncomeAccountNo", DbType:="Char(10)")>  _
    Public Property IncomeAccountNo As String
        Get
            Return Me._IncomeAccountNo
        End Get
        Set
            If (String.Equals(Me._IncomeAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._IncomeAccountNo = value
                Me.SendPropertyChanged("IncomeAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ActualFee has five decimal places, while ActualFeeValue is Money with four; the class keeps
    ''' no relation between them or with Fee.
    ''' </summary>
    <Column(Storage:="_ActualFee", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property ActualFee As Decimal
        Get
            Return Me._ActualFee
        End Get
        Set
            If ((Me._ActualFee = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ActualFee = value
                Me.SendPropertyChanged("ActualFee")
            End If
        End Set
    End Property

    <Column(Storage:="_ActualFeeValue", DbType:="Money NOT NULL")>  _
    Public Property ActualFeeValue As Decimal
        Get
            Return Me._ActualFeeValue
        End Get
        Set
            If ((Me._ActualFeeValue = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ActualFeeValue = value
                Me.SendPropertyChanged("ActualFeeValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' State is a nullable Byte; the class gives its values no meaning, and Nothing is distinct
    ''' from 0.
    ''' </summary>
    <Column(Storage:="_State", DbType:="TinyInt")>  _
    Public Property State As Byte?
        Get
            Return Me._State
        End Get
        Set
            If (Me._State.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._State = value
                Me.SendPropertyChanged("State")
            End If
        End Set
    End Property

    <Column(Storage:="_BranchNo", DbType:="Int")>  _
    Public Property BranchNo As Integer?
        Get
            Return Me._BranchNo
        End Get
        Set
            If (Me._BranchNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' KodeFakturPajak, FakturPajakNo and FakturPajakDate are stored as given, with no format
    ''' check. FakturPajakDate drops any time of day because it maps to date.
    ''' </summary>
    <Column(Storage:="_KodeFakturPajak", DbType:="VarChar(50)")>  _
    Public Property KodeFakturPajak As String
        Get
            Return Me._KodeFakturPajak
        End Get
        Set
            If (String.Equals(Me._KodeFakturPajak, value) = false) Then
                Me.SendPropertyChanging
                Me._KodeFakturPajak = value
                Me.SendPropertyChanged("KodeFakturPajak")
            End If
        End Set
    End Property

    <Column(Storage:="_FakturPajakNo", DbType:="VarChar(100)")>  _
    Public Property FakturPajakNo As String
        Get
            Return Me._FakturPajakNo
        End Get
        Set
            If (String.Equals(Me._FakturPajakNo, value) = false) Then
                Me.SendPropertyChanging
                Me._FakturPajakNo = value
                Me.SendPropertyChanged("FakturPajakNo")
            End If
        End Set
    End Property

    <Column(Storage:="_FakturPajakDate", DbType:="Date")>  _
    Public Property FakturPajakDate As Date?
        Get
            Return Me._FakturPajakDate
        End Get
        Set
            If (Me._FakturPajakDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._FakturPajakDate = value
                Me.SendPropertyChanged("FakturPajakDate")
            End If
        End Set
    End Property

    <Column(Storage:="_Ref1", DbType:="VarChar(MAX)")> _
    Public Property Ref1() As String
        Get
            Return Me._Ref1
        End Get
        Set(ByVal value As String)
            ' Ref1 and Ref2 follow the same setter path as every other property, and as
            ' VarChar(MAX) columns they are included in the concurrency check.
            If (String.Equals(Me._Ref1, value) = False) Then
                Me.SendPropertyChanging()
                Me._Ref1 = value
                Me.SendPropertyChanged("Ref1")
            End If
        End Set
    End Property

    <Column(Storage:="_Ref2", DbType:="VarChar(MAX)")> _
    Public Property Ref2() As String
        Get
            Return Me._Ref2
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Ref2, value) = False) Then
                Me.SendPropertyChanging()
                Me._Ref2 = value
                Me.SendPropertyChanged("Ref2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overridable, so a subclass can change how the changing notice is sent. Every setter calls
    ''' this before writing its field, so an override that throws blocks the assignment.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the delegate field VB declares for the event. It is Nothing
        ' until a handler subscribes, and in that case nothing is raised.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called by every setter after writing its field, with the name of the property that changed.
    ''' An override runs after the value is already stored, so it cannot veto the change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            ' A new args object is created per call because, unlike the changing args, each one
            ' carries a specific property name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub


End Class
