' Four independent row types take columns from database result sets through LINQ to SQL column
' mapping: one for purchase-return rows, one for shipping rows, one for receiving rows and one for
' supplier-payment rows. Each type pairs a private field with a public property for every column,
' and each ColumnAttribute names that field as its Storage. The mapper therefore writes the fields
' directly, while application code reads and writes through the properties. The types share no
' state and never call one another; an instance starts empty through its parameterless constructor
' and is then filled column by column.
Imports System.Data.Linq

''' <summary>
''' Row shape for a purchase-return result: document number and ID, date, account and supplier
''' references, money totals, tax details, status flags, and audit and authorization stamps. There
''' is no TableAttribute and no primary-key column, and nothing in the class tracks changes, so
''' instances are plain holders of one result row.
''' </summary>
Public Class SPLoadPurchaseReturnResult

    ''' <summary>
    ''' Backing field named in the Storage argument below. LINQ to SQL fills it directly during
    ''' materialization, so logic added to the PurchaseReturnNo setter would not run for rows read
    ''' from the database.
    ''' </summary>
    Private _PurchaseReturnNo As String

    Private _PurchaseReturnID As String

    Private _PurchaseReturnDate As Date

    Private _APAccountNo As String

    Private _PurchaseTaxAccountNo As String

    Private _RealizeAccountNo As String

    Private _SupplierNo As String

    Private _SubTotal As Decimal

    Private _IsTaxable As Boolean

    ''' <summary>
    ''' Nullable because the TaxNo column allows NULL. HasValue is False when the row carries no tax
    ''' number, and reading .Value in that state throws InvalidOperationException.
    ''' </summary>
    Private _TaxNo As System.Nullable(Of Integer)

    Private _CurrencyConvertion As Decimal

    Private _PercentageTax As System.Nullable(Of Decimal)

    Private _TaxValue As System.Nullable(Of Decimal)

    Private _TotalReturn As Decimal

    Private _IsClosed As Boolean

    Private _IsPending As Boolean

    Private _Description As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _HasValidate As Boolean

    Private _ValidateBy As String

    Private _ValidateOn As System.Nullable(Of Date)

    Private _IsProcess As Boolean

    Private _TotalPrint As Integer

    Private _AuthorizationBy As String

    Private _AuthorizationOn As System.Nullable(Of Date)

    ''' <summary>
    ''' The parameterless constructor lets the mapper create an empty instance before it assigns
    ''' columns. Until then, strings are Nothing, Decimal and Integer fields are zero, Booleans are
    ''' False, Date fields hold Date.MinValue and every Nullable field has no value.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Char(10) is fixed-width, so SQL Server pads shorter values with trailing spaces. A number
    ''' stored as "PR001" comes back as "PR001" followed by five spaces, and callers comparing it
    ''' with an unpadded literal must trim first. With no Name argument, the column is matched by
    ''' the property name.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseReturnNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property PurchaseReturnNo() As String
        Get
            Return Me._PurchaseReturnNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals overload accepts Nothing on either side and compares
            ' ordinally. Nothing against Nothing counts as equal and skips the write, while "abc"
            ' against "ABC" counts as different and assigns. The guard only avoids a redundant
            ' store; the setter raises no event either way.
            If (String.Equals(Me._PurchaseReturnNo, value) = False) Then
                Me._PurchaseReturnNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(100) is a limit only on the database column. The String property accepts any length,
    ''' and the class does no trimming or truncation.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseReturnID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property PurchaseReturnID() As String
        Get
            Return Me._PurchaseReturnID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PurchaseReturnID, value) = False) Then
                Me._PurchaseReturnID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date column type has no time of day, so values read here carry a midnight time part.
    ''' CreatedOn and UpdateOn are DateTime and keep the time.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseReturnDate", DbType:="Date NOT NULL")>
    Public Property PurchaseReturnDate() As Date
        Get
            Return Me._PurchaseReturnDate
        End Get
        Set(ByVal value As Date)
            ' Date's <> operator compares ticks and ignores Kind. A Local and a Utc value with the
            ' same ticks count as equal, so the second assignment is skipped and the first value's
            ' Kind stays.
            If (Me._PurchaseReturnDate <> value) Then
                Me._PurchaseReturnDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional Char(10) reference. CanBeNull is left at its default here, and a row without an
    ''' account gives Nothing, which the String property can hold directly.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_APAccountNo", DbType:="Char(10)")>
    Public Property APAccountNo() As String
        Get
            Return Me._APAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._APAccountNo, value) = False) Then
                Me._APAccountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseTaxAccountNo", DbType:="Char(10)")>
    Public Property PurchaseTaxAccountNo() As String
        Get
            Return Me._PurchaseTaxAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PurchaseTaxAccountNo, value) = False) Then
                Me._PurchaseTaxAccountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RealizeAccountNo", DbType:="Char(10)")>
    Public Property RealizeAccountNo() As String
        Get
            Return Me._RealizeAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RealizeAccountNo, value) = False) Then
                Me._RealizeAccountNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False marks the supplier reference as required. For a String property this
    ''' attribute is the only place that distinction is recorded, because the type itself admits
    ''' Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SupplierNo() As String
        Get
            Return Me._SupplierNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SupplierNo, value) = False) Then
                Me._SupplierNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money maps to Decimal with four decimal places, so an amount of 1500 reads back as
    ''' 1500.0000. Decimal equality ignores scale, so a later assignment of 1500D compares equal in
    ''' the setter below. The field then keeps the four-place form, which shows in ToString output.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubTotal", DbType:="Money NOT NULL")>
    Public Property SubTotal() As Decimal
        Get
            Return Me._SubTotal
        End Get
        Set(ByVal value As Decimal)
            If (Me._SubTotal <> value) Then
                Me._SubTotal = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to a plain Boolean. False is both the database value for false and the
    ''' default of an unfilled instance, so this property alone cannot tell the two apart.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>
    Public Property IsTaxable() As Boolean
        Get
            Return Me._IsTaxable
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsTaxable <> value) Then
                Me._IsTaxable = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NULL maps to Nullable(Of Integer). NOT NULL columns elsewhere use plain value types,
    ''' which cannot represent a missing value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")>
    Public Property TaxNo() As System.Nullable(Of Integer)
        Get
            Return Me._TaxNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable(Of T).Equals treats two empty values as equal and an empty value against a
            ' filled one as different. With the field empty, assigning Nothing is skipped, while
            ' assigning 0 stores it, because 0 with HasValue differs from no value.
            If (Me._TaxNo.Equals(value) = False) Then
                Me._TaxNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required Money value. This class computes nothing from CurrencyConvertion, SubTotal,
    ''' TaxValue or TotalReturn, so their values are whatever the result row or a caller supplies.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>
    Public Property CurrencyConvertion() As Decimal
        Get
            Return Me._CurrencyConvertion
        End Get
        Set(ByVal value As Decimal)
            If (Me._CurrencyConvertion <> value) Then
                Me._CurrencyConvertion = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) holds at most 13 digits before the point and 5 after, one more fractional
    ''' place than Money. A value of 11 therefore reads back as 11.00000. It is nullable because the
    ''' column allows NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>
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

    ''' <summary>
    ''' TaxValue is nullable Money, while SubTotal and TotalReturn are not, so code combining the
    ''' amounts must handle a TaxValue without a value. In VB, adding a Decimal to an empty
    ''' Nullable(Of Decimal) yields an empty result, not zero.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxValue", DbType:="Money")>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalReturn", DbType:="Money NOT NULL")>
    Public Property TotalReturn() As Decimal
        Get
            Return Me._TotalReturn
        End Get
        Set(ByVal value As Decimal)
            If (Me._TotalReturn <> value) Then
                Me._TotalReturn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsClosed and IsPending are separate required Bit columns. Nothing in the class prevents both
    ''' from being True, or both False, at once.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")>
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsClosed <> value) Then
                Me._IsClosed = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsPending", DbType:="Bit NOT NULL")>
    Public Property IsPending() As Boolean
        Get
            Return Me._IsPending
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsPending <> value) Then
                Me._IsPending = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) has no practical length cap, and the column allows NULL, so Description may be
    ''' Nothing as well as an empty string.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me._Description = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreatedBy and UpdateBy are required VarChar(100) strings, whereas ValidateBy and
    ''' AuthorizationBy further down allow NULL and sit beside nullable timestamps.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

    ''' <summary>
    ''' DateTime keeps the time of day, unlike the Date-typed PurchaseReturnDate. Both arrive as
    ''' .NET Date values, so the property type alone does not show which one lost its time part.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Me._CreatedOn <> value) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Me._UpdateOn <> value) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' HasValidate is a required Boolean, while ValidateBy and ValidateOn may be empty. Each of the
    ''' three is set on its own, and the class enforces no agreement among them.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")>
    Public Property HasValidate() As Boolean
        Get
            Return Me._HasValidate
        End Get
        Set(ByVal value As Boolean)
            If (Me._HasValidate <> value) Then
                Me._HasValidate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateBy", DbType:="VarChar(100)")>
    Public Property ValidateBy() As String
        Get
            Return Me._ValidateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ValidateBy, value) = False) Then
                Me._ValidateBy = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime NULL maps to Nullable(Of Date). An empty value and Date.MinValue are distinct
    ''' states here, and the setter's Equals check treats them as different.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")>
    Public Property ValidateOn() As System.Nullable(Of Date)
        Get
            Return Me._ValidateOn
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._ValidateOn.Equals(value) = False) Then
                Me._ValidateOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsProcess", DbType:="Bit NOT NULL")>
    Public Property IsProcess() As Boolean
        Get
            Return Me._IsProcess
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsProcess <> value) Then
                Me._IsProcess = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalPrint is Int NOT NULL, so it maps to Integer, not Nullable. An unfilled instance
    ''' reports 0, the same as a row whose count is zero.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If (Me._TotalPrint <> value) Then
                Me._TotalPrint = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationBy", DbType:="VarChar(100)")>
    Public Property AuthorizationBy() As String
        Get
            Return Me._AuthorizationBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AuthorizationBy, value) = False) Then
                Me._AuthorizationBy = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' AuthorizationBy and AuthorizationOn are both nullable and set separately, so either can hold
    ''' a value while the other is empty.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationOn", DbType:="DateTime")>
    Public Property AuthorizationOn() As System.Nullable(Of Date)
        Get
            Return Me._AuthorizationOn
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._AuthorizationOn.Equals(value) = False) Then
                Me._AuthorizationOn = value
            End If
        End Set
    End Property
End Class

''' <summary>
''' Row shape for a shipping result: document number and ID, two dates, optional type and shipment
''' references, driver, departure and arrival times, status, print count and audit columns. It
''' follows the same field, Storage and setter-guard pattern as the purchase-return class, but its
''' ID column allows NULL and it has no money or authorization columns.
''' </summary>
Public Class SPLoadShipping2Result

    Private _ShippingNo As String

    Private _ShippingID As String

    Private _ShippingDate As Date

    ''' <summary>
    ''' TinyInt maps to Byte, so ShippingTypeNo ranges from 0 to 255 when present. Assigning a wider
    ''' integer needs a conversion such as CByte, which throws OverflowException above 255.
    ''' </summary>
    Private _ShippingTypeNo As System.Nullable(Of Byte)

    Private _ShipmentNo As System.Nullable(Of Integer)

    Private _ShipDate As Date

    Private _DriverName As String

    Private _DepartureTime As System.Nullable(Of Date)

    Private _ArrivalTime As System.Nullable(Of Date)

    Private _IsClosed As Boolean

    Private _Description As String

    Private _TotalPrint As Integer

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _HasValidate As Boolean

    Private _ValidateBy As String

    Private _ValidateOn As System.Nullable(Of Date)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Required Char(10) number. Like PurchaseReturnNo, it comes back space-padded to ten
    ''' characters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ShippingNo() As String
        Get
            Return Me._ShippingNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ShippingNo, value) = False) Then
                Me._ShippingNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike PurchaseReturnID, this VarChar(100) ID allows NULL, so ShippingID may be Nothing on a
    ''' filled row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingID", DbType:="VarChar(100)")>
    Public Property ShippingID() As String
        Get
            Return Me._ShippingID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ShippingID, value) = False) Then
                Me._ShippingID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingDate", DbType:="Date NOT NULL")>
    Public Property ShippingDate() As Date
        Get
            Return Me._ShippingDate
        End Get
        Set(ByVal value As Date)
            If (Me._ShippingDate <> value) Then
                Me._ShippingDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingTypeNo", DbType:="TinyInt")>
    Public Property ShippingTypeNo() As System.Nullable(Of Byte)
        Get
            Return Me._ShippingTypeNo
        End Get
        Set(ByVal value As System.Nullable(Of Byte))
            ' Same Nullable equality rule as above: an empty ShippingTypeNo and a stored 0 differ,
            ' so assigning 0 over an empty value writes it.
            If (Me._ShippingTypeNo.Equals(value) = False) Then
                Me._ShippingTypeNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentNo", DbType:="Int")>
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
    ''' ShipDate is a second required Date column beside ShippingDate. Both drop the time of day,
    ''' and the class does not check their order.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipDate", DbType:="Date NOT NULL")>
    Public Property ShipDate() As Date
        Get
            Return Me._ShipDate
        End Get
        Set(ByVal value As Date)
            If (Me._ShipDate <> value) Then
                Me._ShipDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DriverName is a required VarChar(50), a narrower limit than the 100-character audit columns.
    ''' The property itself enforces neither the length nor non-null.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DriverName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property DriverName() As String
        Get
            Return Me._DriverName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DriverName, value) = False) Then
                Me._DriverName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DepartureTime and ArrivalTime are nullable DateTime values that keep the time of day. The
    ''' class does not require either to be present, nor ArrivalTime to come after DepartureTime.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DepartureTime", DbType:="DateTime")>
    Public Property DepartureTime() As System.Nullable(Of Date)
        Get
            Return Me._DepartureTime
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._DepartureTime.Equals(value) = False) Then
                Me._DepartureTime = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ArrivalTime", DbType:="DateTime")>
    Public Property ArrivalTime() As System.Nullable(Of Date)
        Get
            Return Me._ArrivalTime
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._ArrivalTime.Equals(value) = False) Then
                Me._ArrivalTime = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")>
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsClosed <> value) Then
                Me._IsClosed = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me._Description = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required Int mapped to Integer; it defaults to 0 before filling.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If (Me._TotalPrint <> value) Then
                Me._TotalPrint = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Me._CreatedOn <> value) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Me._UpdateOn <> value) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")>
    Public Property HasValidate() As Boolean
        Get
            Return Me._HasValidate
        End Get
        Set(ByVal value As Boolean)
            If (Me._HasValidate <> value) Then
                Me._HasValidate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateBy", DbType:="VarChar(100)")>
    Public Property ValidateBy() As String
        Get
            Return Me._ValidateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ValidateBy, value) = False) Then
                Me._ValidateBy = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")>
    Public Property ValidateOn() As System.Nullable(Of Date)
        Get
            Return Me._ValidateOn
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._ValidateOn.Equals(value) = False) Then
                Me._ValidateOn = value
            End If
        End Set
    End Property
End Class

''' <summary>
''' Row shape for a receiving result. It repeats the shipping layout, with ReceivingNo and
''' ReceivingID in place of the shipping numbers. It keeps ShippingDate, ShippingTypeNo, ShipmentNo
''' and ShipDate under those names, drops the driver and time columns, and adds a nullable
''' ReceivedBy. Because column names default to property names, a result column must carry a
''' property's name to reach it.
''' </summary>
Public Class SPLoadReceiving2Result

    Private _ReceivingNo As String

    Private _ReceivingID As String

    ''' <summary>
    ''' This property keeps the name ShippingDate in the receiving row. Its mapping binds to a
    ''' column of that name, so renaming the property without adding a Name argument to the
    ''' attribute changes which result column it reads.
    ''' </summary>
    Private _ShippingDate As Date

    Private _ShippingTypeNo As System.Nullable(Of Byte)

    Private _ShipmentNo As System.Nullable(Of Integer)

    Private _ShipDate As Date

    Private _IsClosed As Boolean

    Private _Description As String

    Private _TotalPrint As Integer

    Private _ReceivedBy As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _HasValidate As Boolean

    Private _ValidateBy As String

    Private _ValidateOn As System.Nullable(Of Date)

    Public Sub New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceivingNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ReceivingNo() As String
        Get
            Return Me._ReceivingNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ReceivingNo, value) = False) Then
                Me._ReceivingNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable VarChar(100) ID, so ReceivingID may be Nothing even when ReceivingNo is set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceivingID", DbType:="VarChar(100)")>
    Public Property ReceivingID() As String
        Get
            Return Me._ReceivingID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ReceivingID, value) = False) Then
                Me._ReceivingID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingDate", DbType:="Date NOT NULL")>
    Public Property ShippingDate() As Date
        Get
            Return Me._ShippingDate
        End Get
        Set(ByVal value As Date)
            If (Me._ShippingDate <> value) Then
                Me._ShippingDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt again, so the 0 to 255 Byte range and the Nullable equality rule apply as in the
    ''' shipping row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingTypeNo", DbType:="TinyInt")>
    Public Property ShippingTypeNo() As System.Nullable(Of Byte)
        Get
            Return Me._ShippingTypeNo
        End Get
        Set(ByVal value As System.Nullable(Of Byte))
            If (Me._ShippingTypeNo.Equals(value) = False) Then
                Me._ShippingTypeNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentNo", DbType:="Int")>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipDate", DbType:="Date NOT NULL")>
    Public Property ShipDate() As Date
        Get
            Return Me._ShipDate
        End Get
        Set(ByVal value As Date)
            If (Me._ShipDate <> value) Then
                Me._ShipDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")>
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsClosed <> value) Then
                Me._IsClosed = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me._Description = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If (Me._TotalPrint <> value) Then
                Me._TotalPrint = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' ReceivedBy is a nullable VarChar(50) name column. It is separate from the required CreatedBy
    ''' and UpdateBy audit columns and may be Nothing when they are set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceivedBy", DbType:="VarChar(50)")>
    Public Property ReceivedBy() As String
        Get
            Return Me._ReceivedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ReceivedBy, value) = False) Then
                Me._ReceivedBy = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

    ''' <summary>
    ''' Required DateTime keeping the time of day, in contrast to the Date-typed ShippingDate and
    ''' ShipDate of this row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Me._CreatedOn <> value) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Me._UpdateOn <> value) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")>
    Public Property HasValidate() As Boolean
        Get
            Return Me._HasValidate
        End Get
        Set(ByVal value As Boolean)
            If (Me._HasValidate <> value) Then
                Me._HasValidate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateBy", DbType:="VarChar(100)")>
    Public Property ValidateBy() As String
        Get
            Return Me._ValidateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ValidateBy, value) = False) Then
                Me._ValidateBy = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")>
    Public Property ValidateOn() As System.Nullable(Of Date)
        Get
            Return Me._ValidateOn
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._ValidateOn.Equals(value) = False) Then
                Me._ValidateOn = value
            End If
        End Set
    End Property
End Class

''' <summary>
''' Row shape for a supplier-payment result: document number and ID, date, account and discount
''' references, supplier, conversion value, money totals, cheque details, print count, and audit and
''' authorization stamps. Unlike the shipping and receiving rows it has no IsClosed or validation
''' columns. Like the purchase-return row, it carries AuthorizationBy and AuthorizationOn.
''' </summary>
Public Class SPLoadSupplierPaymentResult

    Private _SupplierPaymentNo As String

    Private _SupplierPaymentID As String

    Private _SupplierPaymentDate As Date

    Private _AccountNo As String

    Private _PurchaseTermDiscountNo As String

    Private _RealizeAccountNo As String

    Private _SupplierNo As String

    Private _CurrencyConvertion As Decimal

    Private _TotalTermDiscountValue As Decimal

    Private _TotalDP As Decimal

    Private _TotalPaid As Decimal

    Private _TotalReturn As Decimal

    Private _ChequeNo As String

    Private _ChequeDate As System.Nullable(Of Date)

    Private _ReconciledDate As System.Nullable(Of Date)

    Private _IsChequeVoid As Boolean

    Private _ChequeAmount As System.Nullable(Of Decimal)

    Private _Description As String

    Private _TotalPrint As Integer

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _AuthorizationBy As String

    Private _AuthorizationOn As System.Nullable(Of Date)

    Public Sub New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SupplierPaymentNo() As String
        Get
            Return Me._SupplierPaymentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SupplierPaymentNo, value) = False) Then
                Me._SupplierPaymentNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required VarChar(100) ID, marked CanBeNull:=False like PurchaseReturnID, so a filled row is
    ''' expected to supply it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierPaymentID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property SupplierPaymentID() As String
        Get
            Return Me._SupplierPaymentID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SupplierPaymentID, value) = False) Then
                Me._SupplierPaymentID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column, so the payment date carries a midnight time part after reading.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierPaymentDate", DbType:="Date NOT NULL")>
    Public Property SupplierPaymentDate() As Date
        Get
            Return Me._SupplierPaymentDate
        End Get
        Set(ByVal value As Date)
            If (Me._SupplierPaymentDate <> value) Then
                Me._SupplierPaymentDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10)")>
    Public Property AccountNo() As String
        Get
            Return Me._AccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AccountNo, value) = False) Then
                Me._AccountNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional Char(10) reference. Like the other Char(10) columns, a present value is
    ''' space-padded to ten characters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseTermDiscountNo", DbType:="Char(10)")>
    Public Property PurchaseTermDiscountNo() As String
        Get
            Return Me._PurchaseTermDiscountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PurchaseTermDiscountNo, value) = False) Then
                Me._PurchaseTermDiscountNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RealizeAccountNo", DbType:="Char(10)")>
    Public Property RealizeAccountNo() As String
        Get
            Return Me._RealizeAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RealizeAccountNo, value) = False) Then
                Me._RealizeAccountNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required Char(10) supplier reference, mapped the same way as SupplierNo in the
    ''' purchase-return row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SupplierNo() As String
        Get
            Return Me._SupplierNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SupplierNo, value) = False) Then
                Me._SupplierNo = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>
    Public Property CurrencyConvertion() As Decimal
        Get
            Return Me._CurrencyConvertion
        End Get
        Set(ByVal value As Decimal)
            If (Me._CurrencyConvertion <> value) Then
                Me._CurrencyConvertion = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalTermDiscountValue, TotalDP, TotalPaid and TotalReturn are all required Money values.
    ''' Each reads with four decimal places and defaults to zero, and the class holds them side by
    ''' side without deriving any one from another.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalTermDiscountValue", DbType:="Money NOT NULL")>
    Public Property TotalTermDiscountValue() As Decimal
        Get
            Return Me._TotalTermDiscountValue
        End Get
        Set(ByVal value As Decimal)
            If (Me._TotalTermDiscountValue <> value) Then
                Me._TotalTermDiscountValue = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalDP", DbType:="Money NOT NULL")>
    Public Property TotalDP() As Decimal
        Get
            Return Me._TotalDP
        End Get
        Set(ByVal value As Decimal)
            If (Me._TotalDP <> value) Then
                Me._TotalDP = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPaid", DbType:="Money NOT NULL")>
    Public Property TotalPaid() As Decimal
        Get
            Return Me._TotalPaid
        End Get
        Set(ByVal value As Decimal)
            If (Me._TotalPaid <> value) Then
                Me._TotalPaid = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalReturn", DbType:="Money NOT NULL")>
    Public Property TotalReturn() As Decimal
        Get
            Return Me._TotalReturn
        End Get
        Set(ByVal value As Decimal)
            If (Me._TotalReturn <> value) Then
                Me._TotalReturn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' All cheque columns except IsChequeVoid are optional. ChequeNo, ChequeDate, ReconciledDate
    ''' and ChequeAmount may each be empty independently of the others.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChequeNo", DbType:="VarChar(50)")>
    Public Property ChequeNo() As String
        Get
            Return Me._ChequeNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ChequeNo, value) = False) Then
                Me._ChequeNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' ChequeDate and ReconciledDate are Date columns, so the time of day is dropped. The class
    ''' does not require ReconciledDate to fall on or after ChequeDate.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChequeDate", DbType:="Date")>
    Public Property ChequeDate() As System.Nullable(Of Date)
        Get
            Return Me._ChequeDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._ChequeDate.Equals(value) = False) Then
                Me._ChequeDate = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReconciledDate", DbType:="Date")>
    Public Property ReconciledDate() As System.Nullable(Of Date)
        Get
            Return Me._ReconciledDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._ReconciledDate.Equals(value) = False) Then
                Me._ReconciledDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsChequeVoid is a required Bit, so even a row with no cheque number reports a definite True
    ''' or False here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsChequeVoid", DbType:="Bit NOT NULL")>
    Public Property IsChequeVoid() As Boolean
        Get
            Return Me._IsChequeVoid
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsChequeVoid <> value) Then
                Me._IsChequeVoid = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' ChequeAmount is nullable Money, and the class does not compare it with TotalPaid or any
    ''' other total.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChequeAmount", DbType:="Money")>
    Public Property ChequeAmount() As System.Nullable(Of Decimal)
        Get
            Return Me._ChequeAmount
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            ' With both sides present, Nullable(Of Decimal).Equals falls back to Decimal equality.
            ' So 250.00 and 250.0000 compare equal, and the stored scale is kept.
            If (Me._ChequeAmount.Equals(value) = False) Then
                Me._ChequeAmount = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me._Description = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If (Me._TotalPrint <> value) Then
                Me._TotalPrint = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

    ''' <summary>
    ''' Required DateTime. An unfilled instance holds Date.MinValue here instead of an empty value,
    ''' since the type is not Nullable.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Me._CreatedOn <> value) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Me._UpdateOn <> value) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationBy", DbType:="VarChar(100)")>
    Public Property AuthorizationBy() As String
        Get
            Return Me._AuthorizationBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AuthorizationBy, value) = False) Then
                Me._AuthorizationBy = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' AuthorizationOn is nullable DateTime, set separately from AuthorizationBy. One may hold a
    ''' value while the other is empty, and the setter applies the same Nullable equality check as
    ''' ValidateOn.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationOn", DbType:="DateTime")>
    Public Property AuthorizationOn() As System.Nullable(Of Date)
        Get
            Return Me._AuthorizationOn
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._AuthorizationOn.Equals(value) = False) Then
                Me._AuthorizationOn = value
            End If
        End Set
    End Property
End Class
