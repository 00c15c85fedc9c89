' Maps one row of the dbo.POSSales table onto a LINQ to SQL entity, with each public property
' reading and writing the private field named as its Storage in the ColumnAttribute. Every setter
' first compares the incoming value with the stored one. Only when they differ does it raise
' PropertyChanging, store the value, and then raise PropertyChanged with the property's own name.
' When LINQ to SQL loads rows it writes the Storage fields directly, so loading a record fires no
' events and only later assignments do. The class does no arithmetic of its own: totals,
' discounts, taxes, fees and dates are kept exactly as callers assign them.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' Binds the class to dbo.POSSales, so a DataContext's GetTable(Of POSSales) queries, inserts,
''' updates and deletes against that table, using only the properties that carry a ColumnAttribute.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.POSSales")>  _
Public Class POSSales
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' A single shared instance with an empty property name serves every property of every POSSales
    ''' object. The changing event only announces that some edit is about to happen and does not
    ''' need to say which one, so nothing new is allocated per assignment.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Holds zero on a new object until the row is inserted, when the database assigns the identity
    ''' and LINQ to SQL writes it back here.
    ''' </summary>
    Private _SalesNo As Long

    ''' <summary>
    ''' Backs a SQL Date column, so only the calendar day of this value reaches the database.
    ''' </summary>
    Private _SalesDate As Date

    ''' <summary>
    ''' Nullable fields like this one map to columns that allow NULL. Nothing here is written as
    ''' NULL, and Nothing compares equal only to Nothing in the setter.
    ''' </summary>
    Private _TableNo As System.Nullable(Of Integer)

    Private _BillNo As System.Nullable(Of Integer)

    Private _OrderTypeNo As System.Nullable(Of Byte)

    Private _PaymentMethodNo As System.Nullable(Of Integer)

    ''' <summary>
    ''' Kept at five decimal places in the database (Decimal(18,5)), unlike the Money-typed amounts
    ''' around it, which keep four.
    ''' </summary>
    Private _Fee As Decimal

    ''' <summary>
    ''' Account-number fields backed by Char(10) come back from the database padded with trailing
    ''' spaces to ten characters.
    ''' </summary>
    Private _BankAccountNo As String

    Private _IncomeAccountNo As String

    Private _FeeAccountNo As String

    Private _VoucherNo As System.Nullable(Of Long)

    Private _CardNo As String

    Private _CustomerNo As String

    Private _CustomerName As String

    ''' <summary>
    ''' Non-nullable Decimal with a Money NOT NULL column; a new object starts at 0 and is inserted
    ''' as 0 unless a caller assigns it.
    ''' </summary>
    Private _CurrencyConvertion As Decimal

    Private _SplitNo As String

    Private _SubTotal As Decimal

    ''' <summary>
    ''' Stored as text rather than a number, next to the numeric _DiscountValue. The two are
    ''' independent fields, and nothing in this class derives one from the other.
    ''' </summary>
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

    ''' <summary>
    ''' The class holds this total as given and never recomputes it from _SubTotal, _DiscountValue,
    ''' _TaxValue, _ServiceTaxValue or _DeliveryCost.
    ''' </summary>
    Private _GrandTotal As Decimal

    Private _TotalPaid As Decimal

    Private _MustPay As Decimal

    Private _PaidAmount As Decimal

    Private _TotalOtherPaid As Decimal

    ''' <summary>
    ''' Byte-typed status fields accept only 0 to 255, matching the TinyInt column range.
    ''' </summary>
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

    ''' <summary>
    ''' Starts at Date.MinValue on a new object, which lies outside the range of the SQL DateTime
    ''' column it maps to.
    ''' </summary>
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

    ''' <summary>
    ''' Text, like _Discount, while its companion _Discount2 is a Money amount.
    ''' </summary>
    Private _Discount2Percent As String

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

    ''' <summary>
    ''' A Char(10) string, unlike _TaxNo and _ServiceTaxNo, which are nullable integers. Code that
    ''' matches tax numbers across these fields has to convert between the two types.
    ''' </summary>
    Private _DeliveryCostTaxNo As String

    Private _DeliveryCostTaxValue As System.Nullable(Of Decimal)

    Private _FeePerKM As System.Nullable(Of Decimal)

    Private _State As System.Nullable(Of Byte)

    Private _SalesmanNo As String

    Private _MultiPaymentTotalDiscount As Decimal

    ''' <summary>
    ''' Declared as a Money decimal, not a Boolean, despite the "Is" in its name; it holds whatever
    ''' amount callers assign.
    ''' </summary>
    Private _MultiPaymentIsDiscountTotal As Decimal

    Private _MultiPaymentPaymentDiscount As Decimal

    Private _QueueNo As System.Nullable(Of Long)

    ''' <summary>
    ''' Leaves every field at its .NET default. Numbers and Booleans start at 0 or False, nullable
    ''' fields at Nothing, strings at Nothing, and dates at Date.MinValue. Callers therefore must
    ''' fill the NOT NULL string and DateTime columns before submitting an insert.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' The database generates the key as an IDENTITY. With IsDbGenerated, LINQ to SQL leaves this
    ''' column out of the INSERT statement, and AutoSync.OnInsert makes it read the new value back
    ''' into _SalesNo after SubmitChanges. Until then the key reads 0. Assigning the key on an
    ''' object the DataContext already tracks changes its identity, which LINQ to SQL does not
    ''' allow.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property SalesNo() As Long
        Get
            Return Me._SalesNo
        End Get
        Set
            ' Long comparison with =. Reassigning the current key raises no events, so it does not
            ' mark the object as changed.
            If ((Me._SalesNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column type is SQL Date, so the time of day is dropped on save. For example, assigning
    ''' 14:30 on some day keeps 14:30 in memory, but the row stores only midnight of that day. The
    ''' in-memory value can then differ from what a later reload returns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDate", DbType:="Date NOT NULL")>  _
    Public Property SalesDate() As Date
        Get
            Return Me._SalesDate
        End Get
        Set
            ' Date equality compares the tick count only and ignores Kind, so a local and a UTC
            ' value with the same ticks count as unchanged.
            If ((Me._SalesDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SalesDate = value
                Me.SendPropertyChanged("SalesDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' An Int column that accepts NULL; the property exposes Nullable(Of Integer) so the absence of
    ''' a value survives the round trip.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableNo", DbType:="Int")>  _
    Public Property TableNo() As Global.System.Nullable(Of Integer)
        Get
            Return Me._TableNo
        End Get
        Set
            ' Nullable.Equals treats two Nothing values as equal and Nothing against 5 as
            ' different. Clearing an already empty field therefore raises nothing, while clearing
            ' 5 raises both events.
            If (Me._TableNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._TableNo = value
                Me.SendPropertyChanged("TableNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BillNo", DbType:="Int")>  _
    Public Property BillNo() As Global.System.Nullable(Of Integer)
        Get
            Return Me._BillNo
        End Get
        Set
            If (Me._BillNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._BillNo = value
                Me.SendPropertyChanged("BillNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte over a TinyInt column. Converting an Integer such as 300 into it throws
    ''' OverflowException in Visual Basic before the setter runs.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderTypeNo", DbType:="TinyInt")>  _
    Public Property OrderTypeNo() As Global.System.Nullable(Of Byte)
        Get
            Return Me._OrderTypeNo
        End Get
        Set
            If (Me._OrderTypeNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._OrderTypeNo = value
                Me.SendPropertyChanged("OrderTypeNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaymentMethodNo", DbType:="Int")>  _
    Public Property PaymentMethodNo() As Global.System.Nullable(Of Integer)
        Get
            Return Me._PaymentMethodNo
        End Get
        Set
            If (Me._PaymentMethodNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PaymentMethodNo = value
                Me.SendPropertyChanged("PaymentMethodNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) keeps thirteen integer digits and five decimal places. For example, 2.123456
    ''' does not survive the round trip exactly, because only five decimal places are stored.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Fee", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property Fee() As Decimal
        Get
            Return Me._Fee
        End Get
        Set
            ' Decimal equality ignores trailing zeros: 1.5 and 1.50 compare equal, so changing
            ' only the scale raises no events and leaves the object unchanged.
            If ((Me._Fee = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Fee = value
                Me.SendPropertyChanged("Fee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed-width. A value saved as "A1" is read back as "A1" followed by eight
    ''' spaces, and strings longer than ten characters are rejected by SQL Server when changes are
    ''' submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BankAccountNo", DbType:="Char(10)")>  _
    Public Property BankAccountNo() As String
        Get
            Return Me._BankAccountNo
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' case matters and Nothing differs from an empty string. Because of the padding,
            ' reassigning an unpadded "A1" to a loaded, padded value counts as a change and fires
            ' both events.
            If (String.Equals(Me._BankAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._BankAccountNo = value
                Me.SendPropertyChanged("BankAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IncomeAccountNo", DbType:="Char(10)")>  _
    Public Property IncomeAccountNo() As String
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FeeAccountNo", DbType:="Char(10)")>  _
    Public Property FeeAccountNo() As String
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherNo", DbType:="BigInt")>  _
    Public Property VoucherNo() As Global.System.Nullable(Of Long)
        Get
            Return Me._VoucherNo
        End Get
        Set
            If (Me._VoucherNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._VoucherNo = value
                Me.SendPropertyChanged("VoucherNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar holds non-Unicode text, so characters outside the database's code page may not be
    ''' stored as entered; the limit is 200 characters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CardNo", DbType:="VarChar(200)")>  _
    Public Property CardNo() As String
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
    ''' CanBeNull false mirrors the NOT NULL column. The setter still accepts Nothing, but
    ''' submitting a row with Nothing here fails at the database, and a new object starts with
    ''' Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property CustomerNo() As String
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

    ''' <summary>
    ''' Same NOT NULL rule as CustomerNo, with a 100-character VarChar limit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CustomerName() As String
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
    ''' Money columns keep four decimal places, so 1.23456 is stored to four decimals. The property
    ''' itself stores whatever Decimal it is given.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>  _
    Public Property CurrencyConvertion() As Decimal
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

    ''' <summary>
    ''' Free text up to 100 characters that allows NULL; the class attaches no format to it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SplitNo", DbType:="VarChar(100)")>  _
    Public Property SplitNo() As String
        Get
            Return Me._SplitNo
        End Get
        Set
            If (String.Equals(Me._SplitNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SplitNo = value
                Me.SendPropertyChanged("SplitNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as assigned. No setter here updates GrandTotal, MustPay or any other amount when this
    ''' value changes, so callers must keep related totals consistent themselves.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubTotal", DbType:="Money NOT NULL")>  _
    Public Property SubTotal() As Decimal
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
    ''' Text column marked NOT NULL, so a new object, whose field starts as Nothing, needs a value
    ''' (an empty string is allowed) before insert. Its text is not parsed anywhere in this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property Discount() As String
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

    ''' <summary>
    ''' Nullable Money. Nothing means the column is NULL, which is distinct from a discount of 0,
    ''' and the setter treats the two as different values.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountValue", DbType:="Money")>  _
    Public Property DiscountValue() As Global.System.Nullable(Of Decimal)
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
    ''' Boolean over a Bit column. Nothing here ties this flag to TaxNo, PercentageTax or TaxValue,
    ''' which can be set regardless of it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>  _
    Public Property IsTaxable() As Boolean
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

    ''' <summary>
    ''' Nullable integer reference kept with the tax fields; the class does not check that it points
    ''' at anything.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")>  _
    Public Property TaxNo() As Global.System.Nullable(Of Integer)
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
    ''' Five decimal places, like Fee. For example, 11.123456 does not come back unchanged after a
    ''' save and reload.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>  _
    Public Property PercentageTax() As Global.System.Nullable(Of Decimal)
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

    ''' <summary>
    ''' Nullable Money that the class never derives from PercentageTax and SubTotal; whatever amount
    ''' the caller computes is stored.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxValue", DbType:="Money")>  _
    Public Property TaxValue() As Global.System.Nullable(Of Decimal)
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

    ''' <summary>
    ''' The service-tax trio mirrors the tax trio: an integer reference, a Decimal(18,5) rate and a
    ''' Money amount, each nullable and independent of the others.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceTaxNo", DbType:="Int")>  _
    Public Property ServiceTaxNo() As Global.System.Nullable(Of Integer)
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageServiceTax", DbType:="Decimal(18,5)")>  _
    Public Property PercentageServiceTax() As Global.System.Nullable(Of Decimal)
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceTaxValue", DbType:="Money")>  _
    Public Property ServiceTaxValue() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._ServiceTaxValue
        End Get
        Set
            If (Me._ServiceTaxValue.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ServiceTaxValue = value
                Me.SendPropertyChanged("ServiceTaxValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money. Nothing and 0 are different values for the setter and for the stored column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryCost", DbType:="Money")>  _
    Public Property DeliveryCost() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._DeliveryCost
        End Get
        Set
            If (Me._DeliveryCost.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._DeliveryCost = value
                Me.SendPropertyChanged("DeliveryCost")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryAccountNo", DbType:="Char(10)")>  _
    Public Property DeliveryAccountNo() As String
        Get
            Return Me._DeliveryAccountNo
        End Get
        Set
            If (String.Equals(Me._DeliveryAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._DeliveryAccountNo = value
                Me.SendPropertyChanged("DeliveryAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL and never recomputed here. For example, after SubTotal changes from 100 to
    ''' 120, GrandTotal keeps its old value until a caller assigns a new one.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GrandTotal", DbType:="Money NOT NULL")>  _
    Public Property GrandTotal() As Decimal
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

    ''' <summary>
    ''' The paid-amount fields (TotalPaid, MustPay, PaidAmount, TotalOtherPaid, ChangeAmount) are
    ''' separate Money columns with no links between them inside this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPaid", DbType:="Money NOT NULL")>  _
    Public Property TotalPaid() As Decimal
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MustPay", DbType:="Money NOT NULL")>  _
    Public Property MustPay() As Decimal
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaidAmount", DbType:="Money NOT NULL")>  _
    Public Property PaidAmount() As Decimal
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalOtherPaid", DbType:="Money NOT NULL")>  _
    Public Property TotalOtherPaid() As Decimal
        Get
            Return Me._TotalOtherPaid
        End Get
        Set
            If ((Me._TotalOtherPaid = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalOtherPaid = value
                Me.SendPropertyChanged("TotalOtherPaid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt NOT NULL, so a new object inserts 0 unless another status is assigned; only 0 to 255
    ''' fit the Byte.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSOrderStatusNo", DbType:="TinyInt NOT NULL")>  _
    Public Property POSOrderStatusNo() As Byte
        Get
            Return Me._POSOrderStatusNo
        End Get
        Set
            If ((Me._POSOrderStatusNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._POSOrderStatusNo = value
                Me.SendPropertyChanged("POSOrderStatusNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL that defaults to 0 on a new object.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdatePOSTypeNo", DbType:="Int NOT NULL")>  _
    Public Property UpdatePOSTypeNo() As Integer
        Get
            Return Me._UpdatePOSTypeNo
        End Get
        Set
            If ((Me._UpdatePOSTypeNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UpdatePOSTypeNo = value
                Me.SendPropertyChanged("UpdatePOSTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) allows text of any practical length, still non-Unicode, and NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>  _
    Public Property Description() As String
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

    ''' <summary>
    ''' Bit NOT NULL, defaulting to False on a new object.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")>  _
    Public Property IsClosed() As Boolean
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
    ''' A second TinyInt status, separate from POSOrderStatusNo and State; the class keeps no rule
    ''' between these three.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSSalesStatusNo", DbType:="TinyInt NOT NULL")>  _
    Public Property POSSalesStatusNo() As Byte
        Get
            Return Me._POSSalesStatusNo
        End Get
        Set
            If ((Me._POSSalesStatusNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._POSSalesStatusNo = value
                Me.SendPropertyChanged("POSSalesStatusNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unbounded text that allows NULL. The class does not require it to be set together with
    ''' VoidBy or VoidOn.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoidRemarks", DbType:="VarChar(MAX)")>  _
    Public Property VoidRemarks() As String
        Get
            Return Me._VoidRemarks
        End Get
        Set
            If (String.Equals(Me._VoidRemarks, value) = false) Then
                Me.SendPropertyChanging
                Me._VoidRemarks = value
                Me.SendPropertyChanged("VoidRemarks")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL. Nothing here increments it; callers that track prints must read it, add one
    ''' and assign it back.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>  _
    Public Property TotalPrint() As Integer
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

    ''' <summary>
    ''' Nullable Int; Nothing writes NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoomNo", DbType:="Int")>  _
    Public Property RoomNo() As Global.System.Nullable(Of Integer)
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
    ''' SQL DateTime keeps about 3.33 ms precision, so a value with finer milliseconds is rounded
    ''' when saved, and a reloaded object may differ slightly from the one assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateIn", DbType:="DateTime")>  _
    Public Property DateIn() As Global.System.Nullable(Of Date)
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

    ''' <summary>
    ''' Independent of DateIn; nothing here checks that DateOut comes after DateIn.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateOut", DbType:="DateTime")>  _
    Public Property DateOut() As Global.System.Nullable(Of Date)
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

    ''' <summary>
    ''' Nullable DateTime; it has the same precision rounding as DateIn and no ordering check
    ''' against the other dates.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EstimatedDateOut", DbType:="DateTime")>  _
    Public Property EstimatedDateOut() As Global.System.Nullable(Of Date)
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
    ''' Int NOT NULL that is not derived from DateIn, DateOut or EstimatedDateOut; it holds only
    ''' what callers assign, starting from 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalDuration", DbType:="Int NOT NULL")>  _
    Public Property TotalDuration() As Integer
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
    ''' Unbounded VarChar that allows NULL; non-Unicode characters may be altered by the database's
    ''' code page.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Comments", DbType:="VarChar(MAX)")>  _
    Public Property Comments() As String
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
    ''' NOT NULL with CanBeNull false, so it must be set before insert because new objects start
    ''' with Nothing; limited to 100 characters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CreatedBy() As String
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
    ''' The field starts at Date.MinValue, below the year 1753 that SQL DateTime supports, so a
    ''' caller must assign a real timestamp before the row is submitted or the insert is rejected.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            ' Reassigning the same instant, even with a different Kind, raises no events because
            ' only ticks are compared.
            If ((Me._CreatedOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like CreatedBy, a NOT NULL column whose field starts as Nothing on a new object and must
    ''' therefore be filled before insert or update.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property UpdateBy() As String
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

    ''' <summary>
    ''' Like CreatedOn, this must hold a date from 1753 onward before the row is submitted. Nothing
    ''' here refreshes it automatically when other properties change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>  _
    Public Property UpdateOn() As Date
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
    ''' Nullable VarChar(50); values over 50 characters are rejected on submit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSNo", DbType:="VarChar(50)")>  _
    Public Property POSNo() As String
        Get
            Return Me._POSNo
        End Get
        Set
            If (String.Equals(Me._POSNo, value) = false) Then
                Me.SendPropertyChanging
                Me._POSNo = value
                Me.SendPropertyChanged("POSNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL; the class does not compute it from PaidAmount and MustPay.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChangeAmount", DbType:="Money NOT NULL")>  _
    Public Property ChangeAmount() As Decimal
        Get
            Return Me._ChangeAmount
        End Get
        Set
            If ((Me._ChangeAmount = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ChangeAmount = value
                Me.SendPropertyChanged("ChangeAmount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Int, spelled as it stands; Nothing writes NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LokerNo", DbType:="Int")>  _
    Public Property LokerNo() As Global.System.Nullable(Of Integer)
        Get
            Return Me._LokerNo
        End Get
        Set
            If (Me._LokerNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._LokerNo = value
                Me.SendPropertyChanged("LokerNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Three Bit NOT NULL flags, IsCalcPoint, IsCalcVoucher and IsCalcLottery, each defaulting to
    ''' False and set independently.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsCalcPoint", DbType:="Bit NOT NULL")>  _
    Public Property IsCalcPoint() As Boolean
        Get
            Return Me._IsCalcPoint
        End Get
        Set
            If ((Me._IsCalcPoint = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsCalcPoint = value
                Me.SendPropertyChanged("IsCalcPoint")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsCalcVoucher", DbType:="Bit NOT NULL")>  _
    Public Property IsCalcVoucher() As Boolean
        Get
            Return Me._IsCalcVoucher
        End Get
        Set
            If ((Me._IsCalcVoucher = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsCalcVoucher = value
                Me.SendPropertyChanged("IsCalcVoucher")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsCalcLottery", DbType:="Bit NOT NULL")>  _
    Public Property IsCalcLottery() As Boolean
        Get
            Return Me._IsCalcLottery
        End Get
        Set
            If ((Me._IsCalcLottery = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsCalcLottery = value
                Me.SendPropertyChanged("IsCalcLottery")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Int; Nothing leaves the column NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")>  _
    Public Property BranchNo() As Global.System.Nullable(Of Integer)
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
    ''' Nullable BigInt, named as it stands; it holds a 64-bit reference value or Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaymentPoinHistoryNo", DbType:="BigInt")>  _
    Public Property PaymentPoinHistoryNo() As Global.System.Nullable(Of Long)
        Get
            Return Me._PaymentPoinHistoryNo
        End Get
        Set
            If (Me._PaymentPoinHistoryNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PaymentPoinHistoryNo = value
                Me.SendPropertyChanged("PaymentPoinHistoryNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable VarChar(100); the class does not require it to be set together with CashierOn.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CashierBy", DbType:="VarChar(100)")>  _
    Public Property CashierBy() As String
        Get
            Return Me._CashierBy
        End Get
        Set
            If (String.Equals(Me._CashierBy, value) = false) Then
                Me.SendPropertyChanging
                Me._CashierBy = value
                Me.SendPropertyChanged("CashierBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable DateTime with the same 1753 lower bound and 3.33 ms rounding as the other DateTime
    ''' columns when it holds a value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CashierOn", DbType:="DateTime")>  _
    Public Property CashierOn() As Global.System.Nullable(Of Date)
        Get
            Return Me._CashierOn
        End Get
        Set
            If (Me._CashierOn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._CashierOn = value
                Me.SendPropertyChanged("CashierOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money with four decimals, while Fee beside it is Decimal(18,5). For example, copying a
    ''' five-decimal Fee such as 1.23456 into this field does not keep every digit once saved.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FeeValue", DbType:="Money NOT NULL")>  _
    Public Property FeeValue() As Decimal
        Get
            Return Me._FeeValue
        End Get
        Set
            If ((Me._FeeValue = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FeeValue = value
                Me.SendPropertyChanged("FeeValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL amount that defaults to 0, stored separately from the text in
    ''' Discount2Percent.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Discount2", DbType:="Money NOT NULL")>  _
    Public Property Discount2() As Decimal
        Get
            Return Me._Discount2
        End Get
        Set
            If ((Me._Discount2 = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Discount2 = value
                Me.SendPropertyChanged("Discount2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable text up to 50 characters; unlike Discount, it allows NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Discount2Percent", DbType:="VarChar(50)")>  _
    Public Property Discount2Percent() As String
        Get
            Return Me._Discount2Percent
        End Get
        Set
            If (String.Equals(Me._Discount2Percent, value) = false) Then
                Me.SendPropertyChanging
                Me._Discount2Percent = value
                Me.SendPropertyChanged("Discount2Percent")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL that defaults to 0 and is not summed from any other field here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalOtherFeeValue", DbType:="Money NOT NULL")>  _
    Public Property TotalOtherFeeValue() As Decimal
        Get
            Return Me._TotalOtherFeeValue
        End Get
        Set
            If ((Me._TotalOtherFeeValue = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalOtherFeeValue = value
                Me.SendPropertyChanged("TotalOtherFeeValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable DateTime, independent of ShipmentNo; either can be set without the other.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentOn", DbType:="DateTime")>  _
    Public Property ShipmentOn() As Global.System.Nullable(Of Date)
        Get
            Return Me._ShipmentOn
        End Get
        Set
            If (Me._ShipmentOn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ShipmentOn = value
                Me.SendPropertyChanged("ShipmentOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentNo", DbType:="Int")>  _
    Public Property ShipmentNo() As Global.System.Nullable(Of Integer)
        Get
            Return Me._ShipmentNo
        End Get
        Set
            If (Me._ShipmentNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ShipmentNo = value
                Me.SendPropertyChanged("ShipmentNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) like Fee, while ActualFeeValue below is Money; the two do not share the same
    ''' decimal precision.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ActualFee", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property ActualFee() As Decimal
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

    ''' <summary>
    ''' Another Char(10) account field, so the same padding and ten-character limit apply.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDiscountAccountNo", DbType:="Char(10)")>  _
    Public Property SalesDiscountAccountNo() As String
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

    ''' <summary>
    ''' Money NOT NULL, defaulting to 0 and not derived from ActualFee.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ActualFeeValue", DbType:="Money NOT NULL")>  _
    Public Property ActualFeeValue() As Decimal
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
    ''' Nullable VarChar(100), with no link to VoidOn or VoidRemarks enforced here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoidBy", DbType:="VarChar(100)")>  _
    Public Property VoidBy() As String
        Get
            Return Me._VoidBy
        End Get
        Set
            If (String.Equals(Me._VoidBy, value) = false) Then
                Me.SendPropertyChanging
                Me._VoidBy = value
                Me.SendPropertyChanged("VoidBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable DateTime; when it holds a value, that value must fall within the SQL DateTime
    ''' range, from 1753 onward.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoidOn", DbType:="DateTime")>  _
    Public Property VoidOn() As Global.System.Nullable(Of Date)
        Get
            Return Me._VoidOn
        End Get
        Set
            If (Me._VoidOn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._VoidOn = value
                Me.SendPropertyChanged("VoidOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable VarChar(50); the class gives it no format.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="VarChar(50)")>  _
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set
            If (String.Equals(Me._RefNo, value) = false) Then
                Me.SendPropertyChanging
                Me._RefNo = value
                Me.SendPropertyChanged("RefNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable text up to 50 characters, stored apart from the numeric PaymentDiscountValue and
    ''' never parsed here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaymentDiscountPercentage", DbType:="VarChar(50)")>  _
    Public Property PaymentDiscountPercentage() As String
        Get
            Return Me._PaymentDiscountPercentage
        End Get
        Set
            If (String.Equals(Me._PaymentDiscountPercentage, value) = false) Then
                Me.SendPropertyChanging
                Me._PaymentDiscountPercentage = value
                Me.SendPropertyChanged("PaymentDiscountPercentage")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL, defaulting to 0 on a new object.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaymentDiscountValue", DbType:="Money NOT NULL")>  _
    Public Property PaymentDiscountValue() As Decimal
        Get
            Return Me._PaymentDiscountValue
        End Get
        Set
            If ((Me._PaymentDiscountValue = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PaymentDiscountValue = value
                Me.SendPropertyChanged("PaymentDiscountValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,8) keeps eight decimal places and ten integer digits. For example, 106.123456789
    ''' does not survive the round trip exactly, because only eight decimal places are stored.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Latitude", DbType:="Decimal(18,8)")>  _
    Public Property Latitude() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._Latitude
        End Get
        Set
            If (Me._Latitude.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Latitude = value
                Me.SendPropertyChanged("Latitude")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Decimal(18,8) precision as Latitude, and equally nullable.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Longitude", DbType:="Decimal(18,8)")>  _
    Public Property Longitude() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._Longitude
        End Get
        Set
            If (Me._Longitude.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Longitude = value
                Me.SendPropertyChanged("Longitude")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5). Nothing here computes it from Latitude and Longitude; it stores what callers
    ''' assign.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Distance", DbType:="Decimal(18,5)")>  _
    Public Property Distance() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._Distance
        End Get
        Set
            If (Me._Distance.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Distance = value
                Me.SendPropertyChanged("Distance")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money, kept apart from DeliveryCost; the class adds neither into any total.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdditionalDeliveryFee", DbType:="Money")>  _
    Public Property AdditionalDeliveryFee() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._AdditionalDeliveryFee
        End Get
        Set
            If (Me._AdditionalDeliveryFee.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._AdditionalDeliveryFee = value
                Me.SendPropertyChanged("AdditionalDeliveryFee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Char(10) string with the padding behaviour described for account numbers, so comparing it
    ''' with integer tax numbers elsewhere needs explicit conversion.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryCostTaxNo", DbType:="Char(10)")>  _
    Public Property DeliveryCostTaxNo() As String
        Get
            Return Me._DeliveryCostTaxNo
        End Get
        Set
            If (String.Equals(Me._DeliveryCostTaxNo, value) = false) Then
                Me.SendPropertyChanging
                Me._DeliveryCostTaxNo = value
                Me.SendPropertyChanged("DeliveryCostTaxNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money that is not calculated here from DeliveryCost or any rate.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryCostTaxValue", DbType:="Money")>  _
    Public Property DeliveryCostTaxValue() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._DeliveryCostTaxValue
        End Get
        Set
            If (Me._DeliveryCostTaxValue.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._DeliveryCostTaxValue = value
                Me.SendPropertyChanged("DeliveryCostTaxValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money rate. The class does not multiply it by Distance; any delivery-fee
    ''' calculation happens outside this entity.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FeePerKM", DbType:="Money")>  _
    Public Property FeePerKM() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._FeePerKM
        End Get
        Set
            If (Me._FeePerKM.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._FeePerKM = value
                Me.SendPropertyChanged("FeePerKM")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable TinyInt; Nothing and 0 are different values here, and only 0 to 255 fit the Byte.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_State", DbType:="TinyInt")>  _
    Public Property State() As Global.System.Nullable(Of Byte)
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

    ''' <summary>
    ''' Char(10) with the same fixed-width padding as the account numbers.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanNo", DbType:="Char(10)")>  _
    Public Property SalesmanNo() As String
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
    ''' The three MultiPayment fields are Money NOT NULL columns that default to 0 and are
    ''' independent of PaymentDiscountValue.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MultiPaymentTotalDiscount", DbType:="Money NOT NULL")>  _
    Public Property MultiPaymentTotalDiscount() As Decimal
        Get
            Return Me._MultiPaymentTotalDiscount
        End Get
        Set
            If ((Me._MultiPaymentTotalDiscount = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MultiPaymentTotalDiscount = value
                Me.SendPropertyChanged("MultiPaymentTotalDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Despite its name this holds a Money amount, compared with Decimal equality like the others.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MultiPaymentIsDiscountTotal", DbType:="Money NOT NULL")>  _
    Public Property MultiPaymentIsDiscountTotal() As Decimal
        Get
            Return Me._MultiPaymentIsDiscountTotal
        End Get
        Set
            If ((Me._MultiPaymentIsDiscountTotal = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MultiPaymentIsDiscountTotal = value
                Me.SendPropertyChanged("MultiPaymentIsDiscountTotal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL, last of the three independent MultiPayment amounts.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MultiPaymentPaymentDiscount", DbType:="Money NOT NULL")>  _
    Public Property MultiPaymentPaymentDiscount() As Decimal
        Get
            Return Me._MultiPaymentPaymentDiscount
        End Get
        Set
            If ((Me._MultiPaymentPaymentDiscount = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MultiPaymentPaymentDiscount = value
                Me.SendPropertyChanged("MultiPaymentPaymentDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable BigInt; the class does not generate it, so any sequencing comes from the caller.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QueueNo", DbType:="BigInt")>  _
    Public Property QueueNo() As Global.System.Nullable(Of Long)
        Get
            Return Me._QueueNo
        End Get
        Set
            If (Me._QueueNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._QueueNo = value
                Me.SendPropertyChanged("QueueNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A DataContext subscribes here to record an object's original state before its first edit, so
    ''' this event has to fire before any field changes.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised after the field holds its new value, carrying the property name so bound controls can
    ''' refresh that one property.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every setter calls this before overwriting its field, so listeners still see the old value
    ''' when it runs. Overriding it without raising the event, or calling it after the write, would
    ''' hide the original value from change tracking.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field Visual Basic creates for the
        ' PropertyChanging event; it is Nothing until the first handler attaches, and then nothing
        ' is raised.
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = true) Then
            ' Passes the shared empty-name arguments, so handlers cannot tell from this event
            ' which property is changing.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Receives the property name as a string literal from each setter. If a property is renamed,
    ''' its literal must be updated too, or listeners will refresh a name that no longer exists.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' Skips the work entirely when nothing is subscribed, for example on objects not attached
        ' to a DataContext or a binding.
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = true) Then
            ' Builds a new arguments object on each call, because unlike the changing event it
            ' carries the specific property name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
