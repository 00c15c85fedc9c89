' Maps one row of the dbo.SalesOrderInherit source onto a plain object for LINQ to SQL: the Table
' attribute names the source, and each Column attribute ties a property to a column, its SQL type
' and whether it may hold NULL. When a DataContext materializes a row, it writes the private
' fields named in Storage directly, so the property setters run only when other code assigns
' values. No column is marked IsPrimaryKey, so a DataContext hands these objects back untracked
' and cannot insert, update or delete through them. Every setter uses the same compare-then-assign
' pattern and raises no event, so callers are never notified of changes.
Imports System.Data.Linq.Mapping
''' <summary>
''' The name goes into generated SQL exactly as written, including the dbo schema, so renaming the
''' database object requires the same change here.
''' </summary>
<Table(Name:="dbo.SalesOrderInherit")>
Public Class SalesOrderInherit
    ''' <summary>
    ''' These are the fields LINQ to SQL fills through Storage. A fresh instance leaves strings
    ''' Nothing, numbers at zero and non-nullable dates at 1 January 0001 until a query or a caller
    ''' sets them.
    ''' </summary>
    Private _SalesOrderNo As String
    Private _SalesOrderID As String
    Private _OrderDate As Date
    Private _ExpectedDate As Date
    ''' <summary>
    ''' Nullable fields match the columns declared without NOT NULL, so a SQL NULL arrives as
    ''' Nothing rather than as zero.
    ''' </summary>
    Private _ShipmentNo As Nullable(Of Integer)
    Private _ShipmentName As String
    Private _ShippingTypeNo As Nullable(Of Byte)
    Private _ShipTo As String
    Private _CustomerNo As String
    Private _CustomerID As String
    Private _CustomerName As String
    ''' <summary>
    ''' Money NOT NULL maps to Decimal. SQL money keeps four decimal places, so a rate of 1.234567
    ''' is stored and read back as 1.2346.
    ''' </summary>
    Private _CurrencyConvertion As Decimal
    Private _SubTotal As Decimal
    ''' <summary>
    ''' The discount is held as text (VarChar(50)), separate from the numeric _DiscountValue, and
    ''' nothing in this class derives one from the other.
    ''' </summary>
    Private _Discount As String
    Private _DiscountValue As Nullable(Of Decimal)
    Private _IsTaxable As Boolean
    Private _TaxNo As Nullable(Of Integer)
    ''' <summary>
    ''' Decimal(18,5) allows five fractional digits and thirteen before the point, so 11.5 is held
    ''' in the column as 11.50000.
    ''' </summary>
    Private _PercentageTax As Nullable(Of Decimal)
    Private _TaxValue As Nullable(Of Decimal)
    Private _Freight As Decimal
    Private _GrandTotal As Decimal
    Private _Description As String
    ''' <summary>
    ''' TinyInt maps to Byte, so the status number is limited to 0 through 255 on both the SQL side
    ''' and the .NET side.
    ''' </summary>
    Private _SOStatusNo As Byte
    Private _IsClosed As Boolean
    Private _TotalPrint As Integer
    Private _CreatedBy As String
    Private _CreatedOn As Date
    Private _UpdateBy As String
    Private _UpdateOn As Date
    Private _TermNo As Byte
    Private _OrderStatusName As String
    ''' <summary>
    ''' The validation flag is a NOT NULL bit, while _ValidateBy and _ValidateOn may be empty;
    ''' nothing in this class keeps the three in step.
    ''' </summary>
    Private _HasValidate As Boolean
    Private _ValidateBy As String
    Private _ValidateOn As Nullable(Of Date)
    Private _ProgressPercentage As Decimal

    ''' <summary>
    ''' Char(10) is fixed width. SQL Server pads shorter values with trailing spaces, so "SO1" reads
    ''' back as "SO1" plus seven spaces, which does not equal "SO1" under the ordinal comparison in
    ''' the setter.
    ''' </summary>
    <Column(Storage:="_SalesOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SalesOrderNo() As String
        Get
            Return Me._SalesOrderNo
        End Get
        Set(value As String)
            ' The shared String.Equals overload is null-safe: two Nothing values count as equal,
            ' Nothing and an empty string do not, and the comparison is ordinal and
            ' case-sensitive.
            If (String.Equals(Me._SalesOrderNo, value) = False) Then
                Me._SalesOrderNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_SalesOrderID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property SalesOrderID() As String
        Get
            Return Me._SalesOrderID
        End Get
        Set(value As String)
            If (String.Equals(Me._SalesOrderID, value) = False) Then
                Me._SalesOrderID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The SQL Date type stores no time of day, so a value set to two in the afternoon is saved and
    ''' read back as midnight of the same day.
    ''' </summary>
    <Column(Storage:="_OrderDate", DbType:="Date NOT NULL")>
    Public Property OrderDate() As Date
        Get
            Return Me._OrderDate
        End Get
        Set(value As Date)
            ' Date.Equals compares only tick counts. A value with the same ticks but a different
            ' Kind counts as equal, so the stored Kind is kept.
            If (Date.Equals(Me._OrderDate, value) = False) Then
                Me._OrderDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_ExpectedDate", DbType:="Date NOT NULL")>
    Public Property ExpectedDate() As Date
        Get
            Return Me._ExpectedDate
        End Get
        Set(value As Date)
            If (Date.Equals(Me._ExpectedDate, value) = False) Then
                Me._ExpectedDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_ShipmentNo", DbType:="Int")>
    Public Property ShipmentNo() As Nullable(Of Integer)
        Get
            Return Me._ShipmentNo
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable Equals returns True when both sides are empty and False when only one is,
            ' so assigning Nothing over a number clears the field.
            If (Me._ShipmentNo.Equals(value) = False) Then
                Me._ShipmentNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_ShipmentName", DbType:="VarChar(100)")>
    Public Property ShipmentName() As String
        Get
            Return Me._ShipmentName
        End Get
        Set(value As String)
            If (String.Equals(Me._ShipmentName, value) = False) Then
                Me._ShipmentName = value
            End If
        End Set
    End Property

    <Column(Storage:="_ShippingTypeNo", DbType:="TinyInt")>
    Public Property ShippingTypeNo() As Nullable(Of Byte)
        Get
            Return Me._ShippingTypeNo
        End Get
        Set(value As Nullable(Of Byte))
            If (Me._ShippingTypeNo.Equals(value) = False) Then
                Me._ShippingTypeNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_ShipTo", DbType:="VarChar(200)")>
    Public Property ShipTo() As String
        Get
            Return Me._ShipTo
        End Get
        Set(value As String)
            If (String.Equals(Me._ShipTo, value) = False) Then
                Me._ShipTo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is another Char(10) column, so the same trailing-space padding applies to customer
    ''' numbers that are shorter than ten characters.
    ''' </summary>
    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me._CustomerNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerID() As String
        Get
            Return Me._CustomerID
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerID, value) = False) Then
                Me._CustomerID = value
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerName() As String
        Get
            Return Me._CustomerName
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerName, value) = False) Then
                Me._CustomerName = value
            End If
        End Set
    End Property

    <Column(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>
    Public Property CurrencyConvertion() As Decimal
        Get
            Return Me._CurrencyConvertion
        End Get
        Set(value As Decimal)
            ' Decimal.Equals compares numeric value, not scale. With 5.0 stored, assigning 5.00
            ' counts as equal, and the field keeps 5.0.
            If (Decimal.Equals(Me._CurrencyConvertion, value) = False) Then
                Me._CurrencyConvertion = value
            End If
        End Set
    End Property

    <Column(Storage:="_SubTotal", DbType:="Money NOT NULL")>
    Public Property SubTotal() As Decimal
        Get
            Return Me._SubTotal
        End Get
        Set(value As Decimal)
            If (Decimal.Equals(Me._SubTotal, value) = False) Then
                Me._SubTotal = value
            End If
        End Set
    End Property

    <Column(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property Discount() As String
        Get
            Return Me._Discount
        End Get
        Set(value As String)
            If (String.Equals(Me._Discount, value) = False) Then
                Me._Discount = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DiscountValue may be NULL even though Discount may not, so readers must handle Nothing here
    ''' separately from an empty discount string.
    ''' </summary>
    <Column(Storage:="_DiscountValue", DbType:="Money")>
    Public Property DiscountValue() As Nullable(Of Decimal)
        Get
            Return Me._DiscountValue
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._DiscountValue.Equals(value) = False) Then
                Me._DiscountValue = value
            End If
        End Set
    End Property

    <Column(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>
    Public Property IsTaxable() As Boolean
        Get
            Return Me._IsTaxable
        End Get
        Set(value As Boolean)
            If ((Me._IsTaxable = value) = False) Then
                Me._IsTaxable = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TaxNo, PercentageTax and TaxValue are each nullable on their own, and IsTaxable does not
    ''' force them to be set or cleared.
    ''' </summary>
    <Column(Storage:="_TaxNo", DbType:="Int")>
    Public Property TaxNo() As Nullable(Of Integer)
        Get
            Return Me._TaxNo
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._TaxNo.Equals(value) = False) Then
                Me._TaxNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>
    Public Property PercentageTax() As Nullable(Of Decimal)
        Get
            Return Me._PercentageTax
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._PercentageTax.Equals(value) = False) Then
                Me._PercentageTax = value
            End If
        End Set
    End Property

    <Column(Storage:="_TaxValue", DbType:="Money")>
    Public Property TaxValue() As Nullable(Of Decimal)
        Get
            Return Me._TaxValue
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._TaxValue.Equals(value) = False) Then
                Me._TaxValue = value
            End If
        End Set
    End Property

    <Column(Storage:="_Freight", DbType:="Money NOT NULL")>
    Public Property Freight() As Decimal
        Get
            Return Me._Freight
        End Get
        Set(value As Decimal)
            If (Decimal.Equals(Me._Freight, value) = False) Then
                Me._Freight = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' GrandTotal is read as stored. This class does not compute it from SubTotal, DiscountValue,
    ''' TaxValue and Freight.
    ''' </summary>
    <Column(Storage:="_GrandTotal", DbType:="Money NOT NULL")>
    Public Property GrandTotal() As Decimal
        Get
            Return Me._GrandTotal
        End Get
        Set(value As Decimal)
            If (Decimal.Equals(Me._GrandTotal, value) = False) Then
                Me._GrandTotal = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never keeps this column out of the optimistic-concurrency WHERE clause. A SQL
    ''' Text value cannot be compared with "=", so including it would make generated updates fail.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me._Description = value
            End If
        End Set
    End Property

    <Column(Storage:="_SOStatusNo", DbType:="TinyInt NOT NULL")>
    Public Property SOStatusNo() As Byte
        Get
            Return Me._SOStatusNo
        End Get
        Set(value As Byte)
            If ((Me._SOStatusNo = value) = False) Then
                Me._SOStatusNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_IsClosed", DbType:="Bit NOT NULL")>
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set(value As Boolean)
            If ((Me._IsClosed = value) = False) Then
                Me._IsClosed = value
            End If
        End Set
    End Property

    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(value As Integer)
            If ((Me._TotalPrint = value) = False) Then
                Me._TotalPrint = value
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me._CreatedBy = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns keep the time of day, rounded by SQL Server to about a third of a
    ''' millisecond, and accept nothing earlier than 1753. The 1 January 0001 default of an unset
    ''' field therefore cannot be written as is.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(value As Date)
            If (Date.Equals(Me._CreatedOn, value) = False) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me._UpdateBy = value
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(value As Date)
            If (Date.Equals(Me._UpdateOn, value) = False) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property

    <Column(Storage:="_TermNo", DbType:="TinyInt NOT NULL")>
    Public Property TermNo() As Byte
        Get
            Return Me._TermNo
        End Get
        Set(value As Byte)
            If ((Me._TermNo = value) = False) Then
                Me._TermNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The status name is non-nullable text next to the numeric SOStatusNo, and the class keeps no
    ''' link between the two.
    ''' </summary>
    <Column(Storage:="_OrderStatusName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property OrderStatusName() As String
        Get
            Return Me._OrderStatusName
        End Get
        Set(value As String)
            If (String.Equals(Me._OrderStatusName, value) = False) Then
                Me._OrderStatusName = value
            End If
        End Set
    End Property

    <Column(Storage:="_HasValidate", DbType:="Bit NOT NULL")>
    Public Property HasValidate() As Boolean
        Get
            Return Me._HasValidate
        End Get
        Set(value As Boolean)
            If ((Me._HasValidate = value) = False) Then
                Me._HasValidate = value
            End If
        End Set
    End Property

    <Column(Storage:="_ValidateBy", DbType:="VarChar(100)")>
    Public Property ValidateBy() As String
        Get
            Return Me._ValidateBy
        End Get
        Set(value As String)
            If (String.Equals(Me._ValidateBy, value) = False) Then
                Me._ValidateBy = value
            End If
        End Set
    End Property

    <Column(Storage:="_ValidateOn", DbType:="DateTime")>
    Public Property ValidateOn() As Nullable(Of Date)
        Get
            Return Me._ValidateOn
        End Get
        Set(value As Nullable(Of Date))
            If (Me._ValidateOn.Equals(value) = False) Then
                Me._ValidateOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) NOT NULL means an unset progress value is stored as 0 rather than NULL, and
    ''' anything beyond five fractional digits is rounded by the column.
    ''' </summary>
    <Column(Storage:="_ProgressPercentage", DbType:="Decimal(18,5) NOT NULL")>
    Public Property ProgressPercentage() As Decimal
        Get
            Return Me._ProgressPercentage
        End Get
        Set(value As Decimal)
            If (Decimal.Equals(Me._ProgressPercentage, value) = False) Then
                Me._ProgressPercentage = value
            End If
        End Set
    End Property
End Class
