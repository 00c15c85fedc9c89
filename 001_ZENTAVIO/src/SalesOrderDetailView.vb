' Holds one flat row of sales order detail data read through LINQ to SQL from
' dbo.SalesOrderDetailsInherit. The row combines order header, customer, product, quantity, price,
' discount, warehouse, shipping, term, progress and status values. LINQ to SQL fills each private
' field directly through the Storage name in its Column attribute, so the setters run only when
' other code assigns values later. Each setter writes its field only when the new value differs.
' None of them raises a change notification, so a DataContext is never told about edits made after
' loading.
Imports System.Data.Linq.Mapping


''' <summary>
''' No column in this class carries IsPrimaryKey, so LINQ to SQL treats these objects as read-only
''' query results. It does not track them and refuses insert, update or delete through a Table(Of
''' SalesOrderDetailView).
''' </summary>
<Table(Name:="dbo.SalesOrderDetailsInherit")> _
Public Class SalesOrderDetailView

    ''' <summary>
    ''' Each backing field is named by a string in a Column Storage argument. Renaming a field
    ''' without changing that string breaks the mapping, because LINQ to SQL looks the field up by
    ''' that name when it materializes rows.
    ''' </summary>
    Private _SalesOrderNo As String

    Private _SalesOrderID As String

    ''' <summary>
    ''' OrderDate and ExpectedDate map to SQL date columns, which hold no time of day. A value read
    ''' back therefore has a midnight time part.
    ''' </summary>
    Private _OrderDate As Date

    Private _ExpectedDate As Date

    ''' <summary>
    ''' TermNo is a Byte to match TinyInt, so it only holds 0 to 255.
    ''' </summary>
    Private _TermNo As Byte

    ''' <summary>
    ''' ShipmentNo and ShippingTypeNo are Nullable because their columns allow NULL. A row with no
    ''' value yields a Nullable without a value rather than zero.
    ''' </summary>
    Private _ShipmentNo As System.Nullable(Of Integer)

    Private _ShippingTypeNo As System.Nullable(Of Byte)

    Private _ShipTo As String

    Private _CustomerNo As String

    Private _CustomerID As String

    Private _CustomerName As String

    ''' <summary>
    ''' SalesOrderDetailNo and ParentSalesOrderDetailNo share the Char(15) width. The parent column
    ''' allows NULL, so that field may be Nothing while the detail number is declared non-null.
    ''' </summary>
    Private _SalesOrderDetailNo As String

    Private _ParentSalesOrderDetailNo As String

    Private _ProductNo As String

    Private _ProductName As String

    ''' <summary>
    ''' The quantity fields map to Decimal(18,5), so values read back carry at most five decimal
    ''' places. For example, 2.5 comes back as 2.50000, which still compares equal to 2.5 as a
    ''' Decimal.
    ''' </summary>
    Private _Qty As Decimal

    Private _ConvertionValue As Decimal

    Private _TotalQty As Decimal

    Private _QtyShipped As Decimal

    Private _UnitName As String

    ''' <summary>
    ''' Price, DiscountValue and Total map to the SQL money type, which stores four decimal places.
    ''' For example, 12.34567 would be held as 12.3457.
    ''' </summary>
    Private _Price As Decimal

    Private _IsTaxable As Boolean

    ''' <summary>
    ''' Discount is a VarChar(50) text column, separate from the numeric DiscountValue. It must not
    ''' be treated as a number without parsing.
    ''' </summary>
    Private _Discount As String

    Private _DiscountValue As Decimal

    Private _WarehouseNo As String

    Private _Total As Decimal

    Private _Description As String

    Private _IsClosed As Boolean

    Private _ShipmentName As String

    Private _ShippingTypeName As String

    Private _TermName As String

    Private _SalesOrderProgresspercentage As Decimal

    Private _productprogresspercentage As Decimal

    Private _OrderStatusName As String

    Private _remarks As String

    ''' <summary>
    ''' LINQ to SQL needs this parameterless constructor to create an instance before it writes the
    ''' column values into the fields.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Char columns are padded with trailing spaces by SQL Server. For example, "SO1" stored in
    ''' Char(10) comes back as "SO1" followed by seven spaces. The ordinal String.Equals in the
    ''' setter then treats it as different from "SO1".
    ''' </summary>
    <Column(Storage:="_SalesOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property SalesOrderNo() As String
        Get
            Return Me._SalesOrderNo
        End Get
        Set
            ' The shared String.Equals does not throw when either side is Nothing, and it treats
            ' two Nothing values as equal. Assigning Nothing to a field that is already Nothing
            ' therefore leaves it untouched.
            If (String.Equals(Me._SalesOrderNo, value) = false) Then
                Me._SalesOrderNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_SalesOrderID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property SalesOrderID() As String
        Get
            Return Me._SalesOrderID
        End Get
        Set
            If (String.Equals(Me._SalesOrderID, value) = false) Then
                Me._SalesOrderID = value
            End If
        End Set
    End Property

    <Column(Storage:="_OrderDate", DbType:="Date NOT NULL")>  _
    Public Property OrderDate() As Date
        Get
            Return Me._OrderDate
        End Get
        Set
            ' Date equality compares the full tick value. Two dates on the same day with different
            ' times count as different and are stored.
            If ((Me._OrderDate = value)  _
                        = false) Then
                Me._OrderDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_ExpectedDate", DbType:="Date NOT NULL")>  _
    Public Property ExpectedDate() As Date
        Get
            Return Me._ExpectedDate
        End Get
        Set
            If ((Me._ExpectedDate = value)  _
                        = false) Then
                Me._ExpectedDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_TermNo", DbType:="TinyInt NOT NULL")>  _
    Public Property TermNo() As Byte
        Get
            Return Me._TermNo
        End Get
        Set
            If ((Me._TermNo = value)  _
                        = false) Then
                Me._TermNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_ShipmentNo", DbType:="Int")>  _
    Public Property ShipmentNo() As System.Nullable(Of Integer)
        Get
            Return Me._ShipmentNo
        End Get
        Set
            ' Nullable is a structure, so calling Equals on the field does not throw even when it
            ' holds no value. An empty field compared with an empty value counts as equal.
            If (Me._ShipmentNo.Equals(value) = false) Then
                Me._ShipmentNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_ShippingTypeNo", DbType:="TinyInt")>  _
    Public Property ShippingTypeNo() As System.Nullable(Of Byte)
        Get
            Return Me._ShippingTypeNo
        End Get
        Set
            If (Me._ShippingTypeNo.Equals(value) = false) Then
                Me._ShippingTypeNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' ShipTo, ShipmentName and ShippingTypeName map to columns that allow NULL, so these strings
    ''' may be Nothing for a loaded row.
    ''' </summary>
    <Column(Storage:="_ShipTo", DbType:="VarChar(200)")>  _
    Public Property ShipTo() As String
        Get
            Return Me._ShipTo
        End Get
        Set
            If (String.Equals(Me._ShipTo, value) = false) Then
                Me._ShipTo = value
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set
            If (String.Equals(Me._CustomerNo, value) = false) Then
                Me._CustomerNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CustomerID() As String
        Get
            Return Me._CustomerID
        End Get
        Set
            If (String.Equals(Me._CustomerID, value) = false) Then
                Me._CustomerID = value
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CustomerName() As String
        Get
            Return Me._CustomerName
        End Get
        Set
            If (String.Equals(Me._CustomerName, value) = false) Then
                Me._CustomerName = value
            End If
        End Set
    End Property

    <Column(Storage:="_SalesOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false)>  _
    Public Property SalesOrderDetailNo() As String
        Get
            Return Me._SalesOrderDetailNo
        End Get
        Set
            If (String.Equals(Me._SalesOrderDetailNo, value) = false) Then
                Me._SalesOrderDetailNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_ParentSalesOrderDetailNo", DbType:="Char(15)")>  _
    Public Property ParentSalesOrderDetailNo() As String
        Get
            Return Me._ParentSalesOrderDetailNo
        End Get
        Set
            If (String.Equals(Me._ParentSalesOrderDetailNo, value) = false) Then
                Me._ParentSalesOrderDetailNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set
            If (String.Equals(Me._ProductNo, value) = false) Then
                Me._ProductNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property ProductName() As String
        Get
            Return Me._ProductName
        End Get
        Set
            If (String.Equals(Me._ProductName, value) = false) Then
                Me._ProductName = value
            End If
        End Set
    End Property

    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set
            If ((Me._Qty = value)  _
                        = false) Then
                Me._Qty = value
            End If
        End Set
    End Property

    <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property ConvertionValue() As Decimal
        Get
            Return Me._ConvertionValue
        End Get
        Set
            If ((Me._ConvertionValue = value)  _
                        = false) Then
                Me._ConvertionValue = value
            End If
        End Set
    End Property

    <Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property TotalQty() As Decimal
        Get
            Return Me._TotalQty
        End Get
        Set
            If ((Me._TotalQty = value)  _
                        = false) Then
                Me._TotalQty = value
            End If
        End Set
    End Property

    <Column(Storage:="_QtyShipped", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property QtyShipped() As Decimal
        Get
            Return Me._QtyShipped
        End Get
        Set
            If ((Me._QtyShipped = value)  _
                        = false) Then
                Me._QtyShipped = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' UnitName is Char(3), so a shorter code is space-padded when read. For example, "PC" comes
    ''' back as "PC ".
    ''' </summary>
    <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=false)>  _
    Public Property UnitName() As String
        Get
            Return Me._UnitName
        End Get
        Set
            If (String.Equals(Me._UnitName, value) = false) Then
                Me._UnitName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money maps to Decimal in .NET, so no precision is lost in the conversion itself. Only the
    ''' four-decimal rounding on the SQL side applies.
    ''' </summary>
    <Column(Storage:="_Price", DbType:="Money NOT NULL")>  _
    Public Property Price() As Decimal
        Get
            Return Me._Price
        End Get
        Set
            If ((Me._Price = value)  _
                        = false) Then
                Me._Price = value
            End If
        End Set
    End Property

    <Column(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>  _
    Public Property IsTaxable() As Boolean
        Get
            Return Me._IsTaxable
        End Get
        Set
            If ((Me._IsTaxable = value)  _
                        = false) Then
                Me._IsTaxable = value
            End If
        End Set
    End Property

    <Column(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property Discount() As String
        Get
            Return Me._Discount
        End Get
        Set
            If (String.Equals(Me._Discount, value) = false) Then
                Me._Discount = value
            End If
        End Set
    End Property

    <Column(Storage:="_DiscountValue", DbType:="Money NOT NULL")>  _
    Public Property DiscountValue() As Decimal
        Get
            Return Me._DiscountValue
        End Get
        Set
            If ((Me._DiscountValue = value)  _
                        = false) Then
                Me._DiscountValue = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' WarehouseNo is Char(5) and is padded the same way as the other Char keys. Trim values before
    ''' comparing them with unpadded input.
    ''' </summary>
    <Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=false)>  _
    Public Property WarehouseNo() As String
        Get
            Return Me._WarehouseNo
        End Get
        Set
            If (String.Equals(Me._WarehouseNo, value) = false) Then
                Me._WarehouseNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_Total", DbType:="Money NOT NULL")>  _
    Public Property Total() As Decimal
        Get
            Return Me._Total
        End Get
        Set
            If ((Me._Total = value)  _
                        = false) Then
                Me._Total = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never keeps this Text column out of optimistic concurrency comparisons, since
    ''' SQL Server cannot compare text values in a WHERE clause. Unlike the other text fields, it
    ''' has no CanBeNull:=false, so it may be Nothing.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set
            If (String.Equals(Me._Description, value) = false) Then
                Me._Description = value
            End If
        End Set
    End Property

    <Column(Storage:="_IsClosed", DbType:="Bit NOT NULL")>  _
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set
            If ((Me._IsClosed = value)  _
                        = false) Then
                Me._IsClosed = value
            End If
        End Set
    End Property

    <Column(Storage:="_ShipmentName", DbType:="VarChar(100)")>  _
    Public Property ShipmentName() As String
        Get
            Return Me._ShipmentName
        End Get
        Set
            If (String.Equals(Me._ShipmentName, value) = false) Then
                Me._ShipmentName = value
            End If
        End Set
    End Property

    <Column(Storage:="_ShippingTypeName", DbType:="VarChar(50)")>  _
    Public Property ShippingTypeName() As String
        Get
            Return Me._ShippingTypeName
        End Get
        Set
            If (String.Equals(Me._ShippingTypeName, value) = false) Then
                Me._ShippingTypeName = value
            End If
        End Set
    End Property

    <Column(Storage:="_TermName", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property TermName() As String
        Get
            Return Me._TermName
        End Get
        Set
            If (String.Equals(Me._TermName, value) = false) Then
                Me._TermName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both progress fields use Decimal(18,5), the same scale as the quantity fields, and are
    ''' declared NOT NULL. They are never Nothing, and zero is the lowest value a missing figure can
    ''' show.
    ''' </summary>
    <Column(Storage:="_SalesOrderProgresspercentage", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property SalesOrderProgresspercentage() As Decimal
        Get
            Return Me._SalesOrderProgresspercentage
        End Get
        Set
            If ((Me._SalesOrderProgresspercentage = value)  _
                        = false) Then
                Me._SalesOrderProgresspercentage = value
            End If
        End Set
    End Property

    <Column(Storage:="_productprogresspercentage", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property productprogresspercentage() As Decimal
        Get
            Return Me._productprogresspercentage
        End Get
        Set
            If ((Me._productprogresspercentage = value)  _
                        = false) Then
                Me._productprogresspercentage = value
            End If
        End Set
    End Property

    <Column(Storage:="_OrderStatusName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property OrderStatusName() As String
        Get
            Return Me._OrderStatusName
        End Get
        Set
            If (String.Equals(Me._OrderStatusName, value) = false) Then
                Me._OrderStatusName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' remarks is VarChar(MAX) declared NOT NULL, unlike Description. Code reading it can expect a
    ''' string, which is possibly empty but not Nothing.
    ''' </summary>
    <Column(Storage:="_remarks", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
    Public Property remarks() As String
        Get
            Return Me._remarks
        End Get
        Set
            If (String.Equals(Me._remarks, value) = false) Then
                Me._remarks = value
            End If
        End Set
    End Property
End Class
