''' <summary>
''' One row of the stored procedure's result, mapped by LINQ to SQL. Each property's ColumnAttribute
''' names its private field in Storage, so loading a row writes straight into the fields and never
''' runs the setters. Any rule put into a setter is therefore skipped for loaded values and applies
''' only to assignments made later in code.
''' </summary>
Public Class SPLoadPOSSalesResult
    ''' <summary>
    ''' Every field below is named in a ColumnAttribute Storage string, and LINQ to SQL finds the
    ''' field by that exact name through reflection. If a field is renamed without changing its
    ''' Storage text, or the other way round, the mapping of the whole result type fails, not just
    ''' that one column. Until a row is loaded or a setter runs, each field holds its type's
    ''' default: 0 for numbers, False for Boolean, Nothing for String and Nullable, and #1/1/0001#
    ''' for Date.
    ''' </summary>
    Private _SalesNo As Long

    ''' <summary>
    ''' An object built in code starts with SalesDate at #1/1/0001#. The DateTime columns cannot
    ''' hold that date, but the SQL Date type accepts years from 0001, so this default is within
    ''' this column's range.
    ''' </summary>
    Private _SalesDate As Date

    Private _TableNo As System.Nullable(Of Integer)

    Private _BillNo As System.Nullable(Of Integer)

    Private _OrderTypeNo As System.Nullable(Of Byte)

    Private _PaymentMethodNo As System.Nullable(Of Integer)

    Private _Fee As Decimal

    Private _BankAccountNo As String

    Private _IncomeAccountNo As String

    Private _FeeAccountNo As String

    Private _VoucherNo As System.Nullable(Of Long)

    Private _CardNo As String

    Private _CustomerNo As String

    Private _CustomerName As String

    Private _CurrencyConvertion As Decimal

    Private _SplitNo As String

    Private _SubTotal As Decimal

    Private _Discount As String

    Private _DiscountValue As System.Nullable(Of Decimal)

    Private _IsTaxable As Boolean

    Private _TaxNo As System.Nullable(Of Integer)

    Private _PercentageTax As System.Nullable(Of Decimal)

    Private _TaxValue As System.Nullable(Of Decimal)

    Private _ServiceTaxNo As System.Nullable(Of Integer)

    Private _PercentageServiceTax As System.Nullable(Of Decimal)

    Private _ServiceTaxValue As System.Nullable(Of Decimal)

    Private _DeliveryCost As System.Nullable(Of Decimal)

    Private _DeliveryAccountNo As String

    Private _GrandTotal As Decimal

    Private _TotalPaid As Decimal

    Private _MustPay As Decimal
    Private _PaidAmount As Decimal

    Private _TotalOtherPaid As Decimal

    Private _POSOrderStatusNo As Byte

    Private _UpdatePOSTypeNo As Integer

    Private _Description As String

    Private _IsClosed As Boolean

    Private _POSSalesStatusNo As Byte

    Private _VoidRemarks As String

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

    Private _POSNo As String

    Private _ChangeAmount As Decimal

    Private _LokerNo As System.Nullable(Of Integer)

    Private _IsCalcPoint As Boolean

    Private _IsCalcVoucher As Boolean

    Private _IsCalcLottery As Boolean

    Private _BranchNo As System.Nullable(Of Integer)

    Private _PaymentPoinHistoryNo As System.Nullable(Of Long)

    Private _CashierBy As String

    Private _CashierOn As System.Nullable(Of Date)

    Private _FeeValue As Decimal

    Private _Discount2 As Decimal

    Private _TotalOtherFeeValue As Decimal

    Private _ShipmentOn As System.Nullable(Of Date)

    Private _ShipmentNo As System.Nullable(Of Integer)

    Private _ActualFee As Decimal

    Private _SalesDiscountAccountNo As String

    Private _ActualFeeValue As Decimal

    Private _VoidBy As String

    Private _VoidOn As System.Nullable(Of Date)

    Private _RefNo As String

    Private _PaymentDiscountPercentage As String

    Private _PaymentDiscountValue As Decimal

    Private _Latitude As System.Nullable(Of Decimal)

    Private _Longitude As System.Nullable(Of Decimal)

    Private _Distance As System.Nullable(Of Decimal)

    Private _AdditionalDeliveryFee As System.Nullable(Of Decimal)

    Private _DeliveryCostTaxNo As String

    Private _DeliveryCostTaxValue As System.Nullable(Of Decimal)

    Private _FeePerKM As System.Nullable(Of Decimal)

    Private _State As System.Nullable(Of Byte)

    Private _SalesmanNo As String

    Private _MultiPaymentTotalDiscount As Decimal

    Private _MultiPaymentIsDiscountTotal As Decimal

    Private _MultiPaymentPaymentDiscount As Decimal
    Private _QueueNo As System.Nullable(Of Long)
    ''' <summary>
    ''' LINQ to SQL creates result objects through a public parameterless constructor before filling
    ''' their fields, so this constructor must stay public and take no arguments.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Non-nullable value-type properties such as this Long can never hold Nothing. A NOT NULL
    ''' column maps to a plain type, while a nullable column maps to System.Nullable(Of T). Changing
    ''' one kind into the other also changes the comparison used in the setter.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="BigInt NOT NULL")> _
    Public Property SalesNo() As Long
        Get
            ' The getter returns the field as it is. Long has no empty state, so an object that
            ' was never loaded or assigned reports 0 here, the same as a row whose value really is
            ' 0.
            Return Me._SalesNo
        End Get
        Set(ByVal value As Long)
            ' For two Longs, "(a = b) = False" is the same as a <> b. Assigning 5 over 5 skips the
            ' write, and assigning 6 over 5 stores 6. The setter calls nothing else and raises no
            ' event, so the check only avoids a redundant store and leaves nothing other code
            ' could observe.
            If ((Me._SalesNo = value) _
                        = False) Then
                Me._SalesNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The SQL Date type has no time part. A loaded SalesDate therefore always has a time of
    ''' 00:00:00, and comparing it with a full DateTime such as CreatedOn needs .Date on the other
    ''' side.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDate", DbType:="Date NOT NULL")> _
    Public Property SalesDate() As Date
        Get
            Return Me._SalesDate
        End Get
        Set(ByVal value As Date)
            ' Date "=" compares only the tick count and ignores Kind. A Utc Date and a Local Date
            ' with the same ticks count as equal, so assigning one over the other keeps the old
            ' Kind. Assigning Now stores its time of day in memory as well. Only a trip through
            ' the Date column would drop that time.
            If ((Me._SalesDate = value) _
                        = False) Then
                Me._SalesDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TableNo is a nullable Int, so a row without a value loads as Nothing, not 0. Code that needs
    ''' a number can call GetValueOrDefault, which gives 0 for Nothing, or test HasValue first.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableNo", DbType:="Int")> _
    Public Property TableNo() As System.Nullable(Of Integer)
        Get
            ' Reading TableNo.Value when HasValue is False throws InvalidOperationException. In
            ' VB, "If r.TableNo = 3" and "If r.TableNo <> 3" are both False when TableNo is
            ' Nothing, because each comparison yields Nothing. Code that branches on inequality
            ' must test HasValue to catch the empty case.
            Return Me._TableNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable(Of T).Equals is used instead of "=" because of how VB treats Nothing. With
            ' "=", a comparison involving Nothing gives Nothing, and If treats that as False. The
            ' assignment would then be skipped, so a change from 5 to Nothing or from Nothing to 5
            ' would be lost. Equals returns True for two Nothings and False when only one side has
            ' a value, so every real change is stored. The same pattern is repeated in every
            ' nullable setter below.
            If (Me._TableNo.Equals(value) = False) Then
                Me._TableNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' BillNo follows the same rules as TableNo. Nothing and 0 are different values, and assigning
    ''' 0 over Nothing is stored because Equals reports them as unequal.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BillNo", DbType:="Int")> _
    Public Property BillNo() As System.Nullable(Of Integer)
        Get
            Return Me._BillNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._BillNo.Equals(value) = False) Then
                Me._BillNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is one of two nullable TinyInt columns; the other is State. Nothing here means the
    ''' column was null, which is distinct from a stored 0. GetValueOrDefault would turn a missing
    ''' value into 0 and make the two cases look the same.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderTypeNo", DbType:="TinyInt")> _
    Public Property OrderTypeNo() As System.Nullable(Of Byte)
        Get
            Return Me._OrderTypeNo
        End Get
        Set(ByVal value As System.Nullable(Of Byte))
            If (Me._OrderTypeNo.Equals(value) = False) Then
                Me._OrderTypeNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' GetValueOrDefault also takes an argument, so the caller can choose the value put in place of
    ''' Nothing instead of the built-in 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaymentMethodNo", DbType:="Int")> _
    Public Property PaymentMethodNo() As System.Nullable(Of Integer)
        Get
            Return Me._PaymentMethodNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._PaymentMethodNo.Equals(value) = False) Then
                Me._PaymentMethodNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) keeps five decimal places and at most 13 digits before the point. The same
    ''' limit applies to ActualFee, PercentageTax, PercentageServiceTax and Distance.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Fee", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Fee() As Decimal
        Get
            ' Fee holds up to five decimal places, one more than the Money columns such as
            ' FeeValue. Adding it to a Money amount gives a Decimal with five places: for example,
            ' 1.23456 + 2.0000 = 3.23456, which a Money column would hold as 3.2346.
            Return Me._Fee
        End Get
        Set(ByVal value As Decimal)
            ' Decimal "=" compares numeric value and ignores scale. 1.0 and 1.00 are equal, so
            ' assigning 1.00 over 1.0 keeps the stored 1.0 and its scale. The same holds for every
            ' Decimal setter here.
            If ((Me._Fee = value) _
                        = False) Then
                Me._Fee = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A SQL Char(10) value is padded with trailing spaces to ten characters. For example, "A1" is
    ''' read back as "A1" followed by eight spaces. String.Equals does not trim, so comparing a
    ''' loaded value with an unpadded key gives False unless one side is trimmed. This applies to
    ''' every Char(10) column in this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BankAccountNo", DbType:="Char(10)")> _
    Public Property BankAccountNo() As String
        Get
            ' The getter returns the field unchanged. No getter in this class trims or formats its
            ' value, so every reader sees exactly the text the row carried.
            Return Me._BankAccountNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side without throwing. It also
            ' tells Nothing apart from "", which VB's "=" on strings treats as equal. So assigning
            ' "" over Nothing does replace the field. The comparison is ordinal and
            ' case-sensitive, so "a1" replaces "A1". All string setters below follow this rule.
            If (String.Equals(Me._BankAccountNo, value) = False) Then
                Me._BankAccountNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Char(10) column holds at most ten characters. The setter does not check length, so a
    ''' longer string is accepted here and only fails or is cut when it is written to such a column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IncomeAccountNo", DbType:="Char(10)")> _
    Public Property IncomeAccountNo() As String
        Get
            Return Me._IncomeAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._IncomeAccountNo, value) = False) Then
                Me._IncomeAccountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FeeAccountNo", DbType:="Char(10)")> _
    Public Property FeeAccountNo() As String
        Get
            Return Me._FeeAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FeeAccountNo, value) = False) Then
                Me._FeeAccountNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A loaded BigInt fits Long exactly, from -9,223,372,036,854,775,808 to
    ''' 9,223,372,036,854,775,807, so no value read into VoucherNo is narrowed. Converting it to
    ''' Integer with CInt throws OverflowException for any value above 2,147,483,647.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherNo", DbType:="BigInt")> _
    Public Property VoucherNo() As System.Nullable(Of Long)
        Get
            Return Me._VoucherNo
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            If (Me._VoucherNo.Equals(value) = False) Then
                Me._VoucherNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar is a non-Unicode type. When text is stored, characters that the column's code page
    ''' cannot represent can be replaced, so a string read back may differ from the one assigned.
    ''' This applies to every VarChar column here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CardNo", DbType:="VarChar(200)")> _
    Public Property CardNo() As String
        Get
            Return Me._CardNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CardNo, value) = False) Then
                Me._CardNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' For String, LINQ to SQL assumes a column can be null unless CanBeNull is set to False. That
    ''' is why the NOT NULL string columns carry CanBeNull:=False, while the value-type NOT NULL
    ''' columns rely on their non-Nullable type instead.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property CustomerNo() As String
        Get
            ' CanBeNull:=False only affects how LINQ to SQL maps the column. On an object built in
            ' code whose CustomerNo was never assigned, the getter still returns Nothing.
            Return Me._CustomerNo
        End Get
        Set(ByVal value As String)
            ' The setter also accepts Nothing, so the column's NOT NULL rule is not enforced for
            ' assignments made in code.
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me._CustomerNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column holds at most 100 characters, but the setter stores longer text without any
    ''' check.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CustomerName() As String
        Get
            Return Me._CustomerName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerName, value) = False) Then
                Me._CustomerName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Money value of 0 is valid here. Dividing a Decimal by 0 throws DivideByZeroException,
    ''' whereas a Double would give Infinity, so any quotient that divides by this property needs a
    ''' zero check.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")> _
    Public Property CurrencyConvertion() As Decimal
        Get
            Return Me._CurrencyConvertion
        End Get
        Set(ByVal value As Decimal)
            If ((Me._CurrencyConvertion = value) _
                        = False) Then
                Me._CurrencyConvertion = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the Char(10) columns, a VarChar value is not padded when it is read, so "A1" comes
    ''' back as two characters. Code comparing SplitNo with a key therefore needs no trimming.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SplitNo", DbType:="VarChar(100)")> _
    Public Property SplitNo() As String
        Get
            Return Me._SplitNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SplitNo, value) = False) Then
                Me._SplitNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Money keeps four decimal places. A value computed in .NET with more places, such as
    ''' 10.123456, is rounded to 10.1235 when it is stored in a Money column. Amounts compared after
    ''' a round trip can therefore differ slightly from the values computed in memory.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubTotal", DbType:="Money NOT NULL")> _
    Public Property SubTotal() As Decimal
        Get
            ' No property in this class is computed from another. Changing SubTotal leaves
            ' GrandTotal, MustPay and the tax values as they were, and any other amount that
            ' should follow must be set separately.
            Return Me._SubTotal
        End Get
        Set(ByVal value As Decimal)
            If ((Me._SubTotal = value) _
                        = False) Then
                Me._SubTotal = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Discount is held as text, not a number. It has to be parsed before any arithmetic, and a
    ''' failed parse must be handled, because the column can contain any string up to 50 characters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property Discount() As String
        Get
            ' Parsing this text depends on culture. Decimal.TryParse reads "1,5" as 1.5 under a
            ' culture whose decimal separator is a comma, but as 15 under the invariant culture,
            ' where the comma is a group separator. The same stored text can therefore give
            ' different numbers on different machines. An empty string fails to parse.
            Return Me._Discount
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Discount, value) = False) Then
                Me._Discount = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable amounts propagate Nothing through VB arithmetic. If TaxValue is Nothing, then
    ''' SubTotal + TaxValue is Nothing, not SubTotal. For example, 100 + Nothing = Nothing. Totals
    ''' built from DiscountValue, TaxValue, ServiceTaxValue, DeliveryCost, AdditionalDeliveryFee or
    ''' DeliveryCostTaxValue need GetValueOrDefault or If(x, 0) on each term.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountValue", DbType:="Money")> _
    Public Property DiscountValue() As System.Nullable(Of Decimal)
        Get
            ' Nothing here differs from a loaded 0. DiscountValue sits alongside the text Discount
            ' and the numeric Discount2, and the class never checks them against each other.
            Return Me._DiscountValue
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._DiscountValue.Equals(value) = False) Then
                Me._DiscountValue = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A SQL Bit of 1 loads as True and 0 loads as False. Because the column is NOT NULL, the
    ''' property is a plain Boolean with no third state.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsTaxable", DbType:="Bit NOT NULL")> _
    Public Property IsTaxable() As Boolean
        Get
            Return Me._IsTaxable
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsTaxable = value) _
                        = False) Then
                Me._IsTaxable = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TaxNo, PercentageTax and TaxValue are stored independently. TaxNo being Nothing does not
    ''' force the other two to be Nothing, and no code here keeps the three consistent.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")> _
    Public Property TaxNo() As System.Nullable(Of Integer)
        Get
            Return Me._TaxNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._TaxNo.Equals(value) = False) Then
                Me._TaxNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal arithmetic on this value is exact in base ten. For example, with SubTotal 200 and
    ''' PercentageTax 10, 200 * 10 / 100 gives exactly 20. A Double, by contrast, cannot represent a
    ''' value such as 0.1 exactly.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")> _
    Public Property PercentageTax() As System.Nullable(Of Decimal)
        Get
            Return Me._PercentageTax
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._PercentageTax.Equals(value) = False) Then
                Me._PercentageTax = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxValue", DbType:="Money")> _
    Public Property TaxValue() As System.Nullable(Of Decimal)
        Get
            Return Me._TaxValue
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._TaxValue.Equals(value) = False) Then
                Me._TaxValue = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceTaxNo", DbType:="Int")> _
    Public Property ServiceTaxNo() As System.Nullable(Of Integer)
        Get
            Return Me._ServiceTaxNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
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
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._PercentageServiceTax.Equals(value) = False) Then
                Me._PercentageServiceTax = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceTaxValue", DbType:="Money")> _
    Public Property ServiceTaxValue() As System.Nullable(Of Decimal)
        Get
            Return Me._ServiceTaxValue
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._ServiceTaxValue.Equals(value) = False) Then
                Me._ServiceTaxValue = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryCost", DbType:="Money")> _
    Public Property DeliveryCost() As System.Nullable(Of Decimal)
        Get
            Return Me._DeliveryCost
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._DeliveryCost.Equals(value) = False) Then
                Me._DeliveryCost = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryAccountNo", DbType:="Char(10)")> _
    Public Property DeliveryAccountNo() As String
        Get
            Return Me._DeliveryAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DeliveryAccountNo, value) = False) Then
                Me._DeliveryAccountNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money values range from -922,337,203,685,477.5808 to 922,337,203,685,477.5807. Decimal goes
    ''' much higher, so a total computed in .NET beyond that range is accepted by this setter but
    ''' cannot be stored in a Money column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GrandTotal", DbType:="Money NOT NULL")> _
    Public Property GrandTotal() As Decimal
        Get
            Return Me._GrandTotal
        End Get
        Set(ByVal value As Decimal)
            If ((Me._GrandTotal = value) _
                        = False) Then
                Me._GrandTotal = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPaid", DbType:="Money NOT NULL")> _
    Public Property TotalPaid() As Decimal
        Get
            Return Me._TotalPaid
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TotalPaid = value) _
                        = False) Then
                Me._TotalPaid = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MustPay", DbType:="Money NOT NULL")> _
    Public Property MustPay() As Decimal
        Get
            Return Me._MustPay
        End Get
        Set(ByVal value As Decimal)
            If ((Me._MustPay = value) _
                        = False) Then
                Me._MustPay = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' PaidAmount, TotalPaid, MustPay and ChangeAmount are separate fields. For example, PaidAmount
    ''' 50 and MustPay 45 do not make ChangeAmount 5 unless code assigns it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaidAmount", DbType:="Money NOT NULL")> _
    Public Property PaidAmount() As Decimal
        Get
            Return Me._PaidAmount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._PaidAmount = value) _
                        = False) Then
                Me._PaidAmount = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalOtherPaid", DbType:="Money NOT NULL")> _
    Public Property TotalOtherPaid() As Decimal
        Get
            Return Me._TotalOtherPaid
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TotalOtherPaid = value) _
                        = False) Then
                Me._TotalOtherPaid = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL TinyInt maps to Byte, so the value range is 0 to 255. Assigning an Integer outside that
    ''' range with CByte throws an OverflowException. The same range applies to OrderTypeNo,
    ''' POSSalesStatusNo and State.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSOrderStatusNo", DbType:="TinyInt NOT NULL")> _
    Public Property POSOrderStatusNo() As Byte
        Get
            ' In VB, arithmetic on two Byte operands gives a Byte, and integer overflow is checked
            ' by default. So POSOrderStatusNo - 1 throws OverflowException when the value is 0,
            ' instead of giving -1 or wrapping to 255.
            Return Me._POSOrderStatusNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._POSOrderStatusNo = value) _
                        = False) Then
                Me._POSOrderStatusNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdatePOSTypeNo", DbType:="Int NOT NULL")> _
    Public Property UpdatePOSTypeNo() As Integer
        Get
            Return Me._UpdatePOSTypeNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._UpdatePOSTypeNo = value) _
                        = False) Then
                Me._UpdatePOSTypeNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) has no fixed length limit, unlike the bounded VarChar columns. Text longer than
    ''' the size of a bounded column, such as VarChar(100) for CustomerName, cannot be stored there
    ''' without truncation.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")> _
    Public Property Description() As String
        Get
            ' A null column loads as Nothing, so calling a String method such as Trim on the
            ' result needs a Nothing check first. VB's Len function and the & operator treat
            ' Nothing as an empty string, so they do not need that check.
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me._Description = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting IsClosed runs no rule. The property does not look at POSSalesStatusNo, VoidOn or any
    ''' other field, so flags and status codes can disagree unless callers keep them aligned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")> _
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsClosed = value) _
                        = False) Then
                Me._IsClosed = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSSalesStatusNo", DbType:="TinyInt NOT NULL")> _
    Public Property POSSalesStatusNo() As Byte
        Get
            Return Me._POSSalesStatusNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._POSSalesStatusNo = value) _
                        = False) Then
                Me._POSSalesStatusNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoidRemarks", DbType:="VarChar(MAX)")> _
    Public Property VoidRemarks() As String
        Get
            Return Me._VoidRemarks
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._VoidRemarks, value) = False) Then
                Me._VoidRemarks = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Incrementing this Integer past 2,147,483,647 throws OverflowException under VB's default
    ''' integer checks; it does not wrap to a negative value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")> _
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If ((Me._TotalPrint = value) _
                        = False) Then
                Me._TotalPrint = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoomNo", DbType:="Int")> _
    Public Property RoomNo() As System.Nullable(Of Integer)
        Get
            Return Me._RoomNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._RoomNo.Equals(value) = False) Then
                Me._RoomNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL DateTime starts at 1753-01-01 and rounds times to about 3 ms. A Date before that start,
    ''' such as Date.MinValue, cannot be stored, and times read back may differ by a few
    ''' milliseconds from the values written. The same applies to every DateTime column here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateIn", DbType:="DateTime")> _
    Public Property DateIn() As System.Nullable(Of Date)
        Get
            ' In VB, DateOut - DateIn on two Nullable(Of Date) values gives a Nullable(Of
            ' TimeSpan). DateIn 10:00 and DateOut 12:30 on the same day give 02:30:00. If either
            ' value is Nothing, the difference is Nothing, and reading its .Value throws.
            Return Me._DateIn
        End Get
        Set(ByVal value As System.Nullable(Of Date))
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
        Set(ByVal value As System.Nullable(Of Date))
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
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._EstimatedDateOut.Equals(value) = False) Then
                Me._EstimatedDateOut = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalDuration is stored separately from DateIn and DateOut. The class does not compute it
    ''' from them, so it can differ from DateOut - DateIn.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalDuration", DbType:="Int NOT NULL")> _
    Public Property TotalDuration() As Integer
        Get
            Return Me._TotalDuration
        End Get
        Set(ByVal value As Integer)
            If ((Me._TotalDuration = value) _
                        = False) Then
                Me._TotalDuration = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Comments", DbType:="VarChar(MAX)")> _
    Public Property Comments() As String
        Get
            Return Me._Comments
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Comments, value) = False) Then
                Me._Comments = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me._CreatedBy = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            ' Date equality is exact to the tick. A time that comes back from the DateTime column
            ' changed by a few milliseconds therefore compares as unequal, and the setter replaces
            ' the stored value.
            If ((Me._CreatedOn = value) _
                        = False) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me._UpdateBy = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not check UpdateOn against CreatedOn, so an UpdateOn earlier than CreatedOn
    ''' is accepted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If ((Me._UpdateOn = value) _
                        = False) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSNo", DbType:="VarChar(50)")> _
    Public Property POSNo() As String
        Get
            Return Me._POSNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._POSNo, value) = False) Then
                Me._POSNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal and Money both allow negative amounts, and the setter does not check the sign.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChangeAmount", DbType:="Money NOT NULL")> _
    Public Property ChangeAmount() As Decimal
        Get
            Return Me._ChangeAmount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ChangeAmount = value) _
                        = False) Then
                Me._ChangeAmount = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LokerNo", DbType:="Int")> _
    Public Property LokerNo() As System.Nullable(Of Integer)
        Get
            Return Me._LokerNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._LokerNo.Equals(value) = False) Then
                Me._LokerNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsCalcPoint, IsCalcVoucher and IsCalcLottery are three independent Bit NOT NULL flags, so
    ''' any of the eight True/False combinations can load.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsCalcPoint", DbType:="Bit NOT NULL")> _
    Public Property IsCalcPoint() As Boolean
        Get
            Return Me._IsCalcPoint
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsCalcPoint = value) _
                        = False) Then
                Me._IsCalcPoint = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsCalcVoucher", DbType:="Bit NOT NULL")> _
    Public Property IsCalcVoucher() As Boolean
        Get
            Return Me._IsCalcVoucher
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsCalcVoucher = value) _
                        = False) Then
                Me._IsCalcVoucher = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsCalcLottery", DbType:="Bit NOT NULL")> _
    Public Property IsCalcLottery() As Boolean
        Get
            Return Me._IsCalcLottery
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsCalcLottery = value) _
                        = False) Then
                Me._IsCalcLottery = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")> _
    Public Property BranchNo() As System.Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._BranchNo.Equals(value) = False) Then
                Me._BranchNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaymentPoinHistoryNo", DbType:="BigInt")> _
    Public Property PaymentPoinHistoryNo() As System.Nullable(Of Long)
        Get
            Return Me._PaymentPoinHistoryNo
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            If (Me._PaymentPoinHistoryNo.Equals(value) = False) Then
                Me._PaymentPoinHistoryNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CashierBy and CashierOn can each be null on their own. A row can carry a name without a
    ''' time, or a time without a name, so code reading one should not assume the other is set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CashierBy", DbType:="VarChar(100)")> _
    Public Property CashierBy() As String
        Get
            Return Me._CashierBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CashierBy, value) = False) Then
                Me._CashierBy = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CashierOn", DbType:="DateTime")> _
    Public Property CashierOn() As System.Nullable(Of Date)
        Get
            Return Me._CashierOn
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._CashierOn.Equals(value) = False) Then
                Me._CashierOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FeeValue", DbType:="Money NOT NULL")> _
    Public Property FeeValue() As Decimal
        Get
            Return Me._FeeValue
        End Get
        Set(ByVal value As Decimal)
            If ((Me._FeeValue = value) _
                        = False) Then
                Me._FeeValue = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Discount2 is numeric Money, unlike the text Discount, so it can be used in arithmetic
    ''' directly. As a NOT NULL column, it is never Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Discount2", DbType:="Money NOT NULL")> _
    Public Property Discount2() As Decimal
        Get
            Return Me._Discount2
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Discount2 = value) _
                        = False) Then
                Me._Discount2 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalOtherFeeValue", DbType:="Money NOT NULL")> _
    Public Property TotalOtherFeeValue() As Decimal
        Get
            Return Me._TotalOtherFeeValue
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TotalOtherFeeValue = value) _
                        = False) Then
                Me._TotalOtherFeeValue = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentOn", DbType:="DateTime")> _
    Public Property ShipmentOn() As System.Nullable(Of Date)
        Get
            Return Me._ShipmentOn
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._ShipmentOn.Equals(value) = False) Then
                Me._ShipmentOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentNo", DbType:="Int")> _
    Public Property ShipmentNo() As System.Nullable(Of Integer)
        Get
            Return Me._ShipmentNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._ShipmentNo.Equals(value) = False) Then
                Me._ShipmentNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' ActualFee keeps five decimal places, while ActualFeeValue is Money with four. For example,
    ''' 0.12346 fits ActualFee exactly but becomes 0.1235 when stored as Money.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ActualFee", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property ActualFee() As Decimal
        Get
            Return Me._ActualFee
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ActualFee = value) _
                        = False) Then
                Me._ActualFee = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDiscountAccountNo", DbType:="Char(10)")> _
    Public Property SalesDiscountAccountNo() As String
        Get
            Return Me._SalesDiscountAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesDiscountAccountNo, value) = False) Then
                Me._SalesDiscountAccountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ActualFeeValue", DbType:="Money NOT NULL")> _
    Public Property ActualFeeValue() As Decimal
        Get
            Return Me._ActualFeeValue
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ActualFeeValue = value) _
                        = False) Then
                Me._ActualFeeValue = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoidBy", DbType:="VarChar(100)")> _
    Public Property VoidBy() As String
        Get
            Return Me._VoidBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._VoidBy, value) = False) Then
                Me._VoidBy = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' To find a missing VoidOn, test HasValue rather than comparing with Date.MinValue. A null
    ''' column loads as Nothing, never as #1/1/0001#, because DateTime cannot hold that date.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoidOn", DbType:="DateTime")> _
    Public Property VoidOn() As System.Nullable(Of Date)
        Get
            Return Me._VoidOn
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._VoidOn.Equals(value) = False) Then
                Me._VoidOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="VarChar(50)")> _
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RefNo, value) = False) Then
                Me._RefNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' PaymentDiscountPercentage is also text, VarChar(50), not a Decimal. It has to be parsed and
    ''' checked before being used in a calculation.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaymentDiscountPercentage", DbType:="VarChar(50)")> _
    Public Property PaymentDiscountPercentage() As String
        Get
            ' Unlike Discount, this column is nullable, so any parse must also handle Nothing.
            ' Decimal.TryParse returns False for Nothing instead of throwing.
            Return Me._PaymentDiscountPercentage
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PaymentDiscountPercentage, value) = False) Then
                Me._PaymentDiscountPercentage = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaymentDiscountValue", DbType:="Money NOT NULL")> _
    Public Property PaymentDiscountValue() As Decimal
        Get
            Return Me._PaymentDiscountValue
        End Get
        Set(ByVal value As Decimal)
            If ((Me._PaymentDiscountValue = value) _
                        = False) Then
                Me._PaymentDiscountValue = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,8) keeps eight decimal places and at most ten digits before the point. This
    ''' comfortably covers the -180 to 180 range of coordinates, and Longitude uses the same type.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Latitude", DbType:="Decimal(18,8)")> _
    Public Property Latitude() As System.Nullable(Of Decimal)
        Get
            ' Decimal keeps the eight stored decimal places exactly. Converting to Double with
            ' CDbl, for example for trigonometry, can change the last digits.
            Return Me._Latitude
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._Latitude.Equals(value) = False) Then
                Me._Latitude = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Longitude", DbType:="Decimal(18,8)")> _
    Public Property Longitude() As System.Nullable(Of Decimal)
        Get
            Return Me._Longitude
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._Longitude.Equals(value) = False) Then
                Me._Longitude = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Multiplying two Nullable(Of Decimal) values, such as Distance and FeePerKM, gives Nothing if
    ''' either one is Nothing. When both are present, Decimal multiplication adds their scales:
    ''' 2.12345 times 1.5 gives 3.185175, which has six decimal places, more than a Money column
    ''' keeps.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Distance", DbType:="Decimal(18,5)")> _
    Public Property Distance() As System.Nullable(Of Decimal)
        Get
            Return Me._Distance
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._Distance.Equals(value) = False) Then
                Me._Distance = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdditionalDeliveryFee", DbType:="Money")> _
    Public Property AdditionalDeliveryFee() As System.Nullable(Of Decimal)
        Get
            Return Me._AdditionalDeliveryFee
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._AdditionalDeliveryFee.Equals(value) = False) Then
                Me._AdditionalDeliveryFee = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DeliveryCostTaxNo is a Char(10) string, while TaxNo and ServiceTaxNo are Nullable Integer. A
    ''' value from one cannot be compared with the others without a conversion, and that conversion
    ''' must allow for the padding of Char(10).
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryCostTaxNo", DbType:="Char(10)")> _
    Public Property DeliveryCostTaxNo() As String
        Get
            ' To compare this value with TaxNo, convert it with Integer.TryParse. Its default
            ' style accepts leading and trailing spaces, so "5" followed by nine padding spaces
            ' parses to 5 without trimming.
            Return Me._DeliveryCostTaxNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DeliveryCostTaxNo, value) = False) Then
                Me._DeliveryCostTaxNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryCostTaxValue", DbType:="Money")> _
    Public Property DeliveryCostTaxValue() As System.Nullable(Of Decimal)
        Get
            Return Me._DeliveryCostTaxValue
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._DeliveryCostTaxValue.Equals(value) = False) Then
                Me._DeliveryCostTaxValue = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FeePerKM", DbType:="Money")> _
    Public Property FeePerKM() As System.Nullable(Of Decimal)
        Get
            Return Me._FeePerKM
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._FeePerKM.Equals(value) = False) Then
                Me._FeePerKM = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' State.GetValueOrDefault() returns 0 for Nothing. After that call, a test for 0 cannot tell
    ''' an empty column from a stored 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_State", DbType:="TinyInt")> _
    Public Property State() As System.Nullable(Of Byte)
        Get
            Return Me._State
        End Get
        Set(ByVal value As System.Nullable(Of Byte))
            If (Me._State.Equals(value) = False) Then
                Me._State = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanNo", DbType:="Char(10)")> _
    Public Property SalesmanNo() As String
        Get
            Return Me._SalesmanNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesmanNo, value) = False) Then
                Me._SalesmanNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The three MultiPayment amounts are separate Money NOT NULL fields, and each is 0 on an
    ''' object that was never loaded. No code here adds them up or checks them against
    ''' PaymentDiscountValue.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MultiPaymentTotalDiscount", DbType:="Money NOT NULL")> _
    Public Property MultiPaymentTotalDiscount() As Decimal
        Get
            Return Me._MultiPaymentTotalDiscount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._MultiPaymentTotalDiscount = value) _
                        = False) Then
                Me._MultiPaymentTotalDiscount = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is typed Money, NOT NULL, so the property is a Decimal amount and not a Boolean.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MultiPaymentIsDiscountTotal", DbType:="Money NOT NULL")> _
    Public Property MultiPaymentIsDiscountTotal() As Decimal
        Get
            ' To use this amount as a flag, compare it with a number, for example <> 0. CBool on a
            ' Decimal returns True for any nonzero value, so 0.5 converts to True.
            Return Me._MultiPaymentIsDiscountTotal
        End Get
        Set(ByVal value As Decimal)
            If ((Me._MultiPaymentIsDiscountTotal = value) _
                        = False) Then
                Me._MultiPaymentIsDiscountTotal = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MultiPaymentPaymentDiscount", DbType:="Money NOT NULL")> _
    Public Property MultiPaymentPaymentDiscount() As Decimal
        Get
            Return Me._MultiPaymentPaymentDiscount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._MultiPaymentPaymentDiscount = value) _
                        = False) Then
                Me._MultiPaymentPaymentDiscount = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' BigInt maps to Long. QueueNo is nullable, so a row with no queue number has Nothing here,
    ''' not 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QueueNo", DbType:="BigInt")> _
    Public Property QueueNo() As System.Nullable(Of Long)
        Get
            Return Me._QueueNo
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            If (Me._QueueNo.Equals(value) = False) Then
                Me._QueueNo = value
            End If
        End Set
    End Property
End Class
