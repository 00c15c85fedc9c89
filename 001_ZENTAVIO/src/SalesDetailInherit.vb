''' <summary>
''' No column is marked IsPrimaryKey, so LINQ to SQL treats this type as read-only: it does not
''' track these objects, and inserting, updating or deleting them through a DataContext fails. The
''' class raises no change events either, so setters only store the value.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesDetailInherit")> _
Public Class SalesDetailInherit
  ''' <summary>
  ''' Each field is the Storage target named in its property's ColumnAttribute, so LINQ to SQL
  ''' writes query results straight into these fields and the property setters do not run while rows
  ''' load. An object made with New starts with Nothing in every String and Nullable field, zero in
  ''' every Decimal, False in _IsTaxable and Date.MinValue in _SalesDate.
  ''' </summary>
  Private _SalesDetailNo As String
  Private _SalesNo As String
  Private _SalesOrderNo As String
  Private _SalesOrderDetailNo As String
  Private _DeliveryOrderDetailNo As String
  Private _DeliveryOrderNo As String
  Private _ProductNo As String
  Private _Qty As Decimal
  Private _QtyReturn As Decimal
  Private _ConvertionValue As Decimal
  Private _TotalQty As Decimal
  Private _UnitName As String
  Private _COGSPrice As Decimal
  Private _Price As Decimal
  Private _IsTaxable As Boolean
  Private _Discount As String
  Private _DiscountValue As Decimal
  Private _Total As Decimal
  Private _WarehouseNo As String
  Private _Description As String
  Private _SalesAccountNo As String
  Private _COGSAccountNo As String
  Private _InventoryAccountNo As String
  Private _SalesItemDiscountAccountNo As String
  ''' <summary>
  ''' _SalesDate is a plain Date because its column is NOT NULL, so there is no empty state to test
  ''' for; an object never filled from a row reads Date.MinValue.
  ''' </summary>
  Private _SalesDate As Date
  Private _SalesID As String
  Private _CustomerName As String
  Private _CustomerID As String
  Private _CustomerNo As String
  Private _QtyShipped As Decimal
  Private _ProductName As String
  Private _ProductID As String
  ''' <summary>
  ''' _RegionNo, _TherapystNo, _CategoryNo and _LevelNo are Nullable because their columns allow
  ''' NULL. A NULL column leaves them empty rather than zero, so 0 and no value stay distinct.
  ''' </summary>
  Private _RegionNo As Nullable(Of Integer)
  Private _RegionName As String
  Private _RegionID As String
  Private _TherapystNo As Nullable(Of Long)
  Private _TherapystName As String
  Private _SalesmanID As String
  Private _SalesmanName As String
  Private _WarehouseName As String
  Private _CategoryNo As Nullable(Of Integer)
  Private _LevelNo As Nullable(Of Integer)
  Private _SalesmanNo As String


  ''' <summary>
  ''' Char(n) columns come back padded with trailing spaces to full width. For example, a
  ''' 12-character number in this Char(15) column reads as those 12 characters plus 3 spaces, so
  ''' trim it before comparing or using it as a lookup key.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False)>
  Public Property SalesDetailNo() As String
    Get
      Return _SalesDetailNo
    End Get
    Set(ByVal value As String)
      ' String.Equals is ordinal and case-sensitive and accepts Nothing on either side. A padded
      ' and an unpadded number therefore count as different and trigger the assignment.
      If Not String.Equals(_SalesDetailNo, value) Then
        _SalesDetailNo = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Char(10) NOT NULL, so a 7-character sales number reads back as those 7 characters plus 3
  ''' spaces. The setter still accepts Nothing, because the NOT NULL rule exists only on the mapped
  ''' column.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property SalesNo() As String
    Get
      Return _SalesNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_SalesNo, value) Then
        _SalesNo = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' This and the other Char(10) reference columns without NOT NULL may read as Nothing: a line can
  ''' have no sales order, delivery order or account number.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesOrderNo", DbType:="Char(10)")>
  Public Property SalesOrderNo() As String
    Get
      Return _SalesOrderNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_SalesOrderNo, value) Then
        _SalesOrderNo = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Char(15) like SalesDetailNo but nullable, so code comparing it with another detail number must
  ''' handle both Nothing and trailing padding first.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesOrderDetailNo", DbType:="Char(15)")>
  Public Property SalesOrderDetailNo() As String
    Get
      Return _SalesOrderDetailNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_SalesOrderDetailNo, value) Then
        _SalesOrderDetailNo = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryOrderDetailNo", DbType:="Char(15)")>
  Public Property DeliveryOrderDetailNo() As String
    Get
      Return _DeliveryOrderDetailNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_DeliveryOrderDetailNo, value) Then
        _DeliveryOrderDetailNo = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Nullable like SalesOrderNo. The class sets no rule between the order and delivery numbers, so
  ''' a line may carry either, both or neither.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryOrderNo", DbType:="Char(10)")>
  Public Property DeliveryOrderNo() As String
    Get
      Return _DeliveryOrderNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_DeliveryOrderNo, value) Then
        _DeliveryOrderNo = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' ProductNo is a padded Char(10) value, while ProductID and ProductName are VarChar columns,
  ''' which come back without added padding. Compare each only with values of the same kind.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property ProductNo() As String
    Get
      Return _ProductNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_ProductNo, value) Then
        _ProductNo = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Decimal(18,5) holds up to 13 integer and 5 fractional digits. The Money columns keep only 4
  ''' fractional digits, so Price and COGSPrice are stored at different scales.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
  Public Property Qty() As Decimal
    Get
      Return _Qty
    End Get
    Set(ByVal value As Decimal)
      ' Decimal <> compares numeric value and ignores scale. If _Qty holds 2.50000 and 2.5 is
      ' assigned, the two are equal and nothing is stored, so _Qty keeps its five-digit scale and
      ' ToString still shows "2.50000".
      If _Qty <> value Then
        _Qty = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' The setter takes any Decimal, including negatives or values above Qty. No rule in this class
  ''' ties QtyReturn, QtyShipped and Qty together.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyReturn", DbType:="Decimal(18,5) NOT NULL")>
  Public Property QtyReturn() As Decimal
    Get
      Return _QtyReturn
    End Get
    Set(ByVal value As Decimal)
      If _QtyReturn <> value Then
        _QtyReturn = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Decimal holds about 28 significant digits, so a value such as 10^14 passes this setter even
  ''' though Decimal(18,5) allows at most 9,999,999,999,999.99999. The column range is not checked
  ''' here.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>
  Public Property ConvertionValue() As Decimal
    Get
      Return _ConvertionValue
    End Get
    Set(ByVal value As Decimal)
      If _ConvertionValue <> value Then
        _ConvertionValue = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Stored as read. Nothing in this class derives TotalQty from Qty and ConvertionValue, or Total
  ''' from Price and DiscountValue.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>
  Public Property TotalQty() As Decimal
    Get
      Return _TotalQty
    End Get
    Set(ByVal value As Decimal)
      If _TotalQty <> value Then
        _TotalQty = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Char(3): a unit name shorter than three characters reads back padded with spaces.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)>
  Public Property UnitName() As String
    Get
      Return _UnitName
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_UnitName, value) Then
        _UnitName = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' COGSPrice is at scale 5 while Price is Money at scale 4, so a difference keeps five fractional
  ''' digits: 10.5000 - 7.12345 gives 3.37655.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_COGSPrice", DbType:="Decimal(18,5) NOT NULL")>
  Public Property COGSPrice() As Decimal
    Get
      Return _COGSPrice
    End Get
    Set(ByVal value As Decimal)
      If _COGSPrice <> value Then
        _COGSPrice = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Money keeps 4 decimal places, so a Price read from the table never carries a fifth decimal,
  ''' unlike COGSPrice.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Price", DbType:="Money NOT NULL")>
  Public Property Price() As Decimal
    Get
      Return _Price
    End Get
    Set(ByVal value As Decimal)
      If _Price <> value Then
        _Price = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' The flag is only stored here. Nothing in this class applies tax to Price or Total based on it.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>
  Public Property IsTaxable() As Boolean
    Get
      Return _IsTaxable
    End Get
    Set(ByVal value As Boolean)
      If _IsTaxable <> value Then
        _IsTaxable = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Discount is free text of up to 50 characters, held apart from the numeric DiscountValue. This
  ''' class does not parse it or check one against the other.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
  Public Property Discount() As String
    Get
      Return _Discount
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_Discount, value) Then
        _Discount = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Money runs from -922,337,203,685,477.5808 to 922,337,203,685,477.5807 with four decimals. The
  ''' setter keeps any Decimal unrounded, so 1.23456 is held here as given even though the column
  ''' holds only four decimals.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountValue", DbType:="Money NOT NULL")>
  Public Property DiscountValue() As Decimal
    Get
      Return _DiscountValue
    End Get
    Set(ByVal value As Decimal)
      If _DiscountValue <> value Then
        _DiscountValue = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Total", DbType:="Money NOT NULL")>
  Public Property Total() As Decimal
    Get
      Return _Total
    End Get
    Set(ByVal value As Decimal)
      If _Total <> value Then
        _Total = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Char(5) and nullable, so a line may carry no warehouse, and a 2-character number such as "A1"
  ''' reads back as "A1" plus 3 spaces. WarehouseName is a separate VarChar column, and this class
  ''' does not keep the two in step.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseNo", DbType:="Char(5)")>
  Public Property WarehouseNo() As String
    Get
      Return _WarehouseNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_WarehouseNo, value) Then
        _WarehouseNo = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Text columns cannot be compared in a SQL WHERE clause, so UpdateCheck.Never keeps Description
  ''' out of the optimistic concurrency check. Without it, any generated update on this column would
  ''' fail.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
  Public Property Description() As String
    Get
      Return _Description
    End Get
    Set(ByVal value As String)
      ' String.Equals returns early when lengths differ, but two Text values of equal length are
      ' compared character by character on each assignment.
      If Not String.Equals(_Description, value) Then
        _Description = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesAccountNo", DbType:="Char(10)")>
  Public Property SalesAccountNo() As String
    Get
      Return _SalesAccountNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_SalesAccountNo, value) Then
        _SalesAccountNo = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_COGSAccountNo", DbType:="Char(10)")>
  Public Property COGSAccountNo() As String
    Get
      Return _COGSAccountNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_COGSAccountNo, value) Then
        _COGSAccountNo = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InventoryAccountNo", DbType:="Char(10)")>
  Public Property InventoryAccountNo() As String
    Get
      Return _InventoryAccountNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_InventoryAccountNo, value) Then
        _InventoryAccountNo = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesItemDiscountAccountNo", DbType:="Char(10)")>
  Public Property SalesItemDiscountAccountNo() As String
    Get
      Return _SalesItemDiscountAccountNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_SalesItemDiscountAccountNo, value) Then
        _SalesItemDiscountAccountNo = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' The SQL Date type stores no time of day, so values read from it always have a midnight time
  ''' part.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDate", DbType:="Date NOT NULL")>
  Public Property SalesDate() As Date
    Get
      Return _SalesDate
    End Get
    Set(ByVal value As Date)
      ' Date <> compares ticks only and ignores Kind. Assigning the same moment marked Utc instead
      ' of Local therefore counts as equal, and the stored Kind is not replaced.
      If _SalesDate <> value Then
        _SalesDate = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' VarChar(100) keeps exactly the stored characters, so unlike the padded SalesNo it needs no
  ''' trimming. The two are separate columns, and this class does not link one to the other.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property SalesID() As String
    Get
      Return _SalesID
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_SalesID, value) Then
        _SalesID = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property CustomerName() As String
    Get
      Return _CustomerName
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_CustomerName, value) Then
        _CustomerName = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property CustomerID() As String
    Get
      Return _CustomerID
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_CustomerID, value) Then
        _CustomerID = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Char(10) NOT NULL and padded like SalesNo, whereas CustomerID and CustomerName are
  ''' VarChar(100) and read back without padding.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property CustomerNo() As String
    Get
      Return _CustomerNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_CustomerNo, value) Then
        _CustomerNo = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Its column is NOT NULL, so it maps to a plain Decimal with no empty state, and an object not
  ''' filled from a row reads 0 here.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyShipped", DbType:="Decimal(18,5) NOT NULL")>
  Public Property QtyShipped() As Decimal
    Get
      Return _QtyShipped
    End Get
    Set(ByVal value As Decimal)
      If _QtyShipped <> value Then
        _QtyShipped = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' VarChar(200) is twice the width of the other name columns. The setter does not cut longer
  ''' strings to 200 characters.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
  Public Property ProductName() As String
    Get
      Return _ProductName
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_ProductName, value) Then
        _ProductName = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property ProductID() As String
    Get
      Return _ProductID
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_ProductID, value) Then
        _ProductID = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Equals on a Nullable that holds no value does not throw, and two empty values compare equal.
  ''' The guard therefore handles Nothing on either side.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RegionNo", DbType:="Int")>
  Public Property RegionNo() As Nullable(Of Integer)
    Get
      Return _RegionNo
    End Get
    Set(ByVal value As Nullable(Of Integer))
      If Not _RegionNo.Equals(value) Then
        _RegionNo = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' RegionNo, RegionName and RegionID are separate nullable columns. Any of them may be Nothing
  ''' while another holds a value, and nothing here checks that they agree.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RegionName", DbType:="VarChar(100)")>
  Public Property RegionName() As String
    Get
      Return _RegionName
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_RegionName, value) Then
        _RegionName = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RegionID", DbType:="VarChar(100)")>
  Public Property RegionID() As String
    Get
      Return _RegionID
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_RegionID, value) Then
        _RegionID = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' BigInt maps to Long, so unlike the Int-mapped numbers it holds values past 2,147,483,647
  ''' without overflow.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TherapystNo", DbType:="BigInt")>
  Public Property TherapystNo() As Nullable(Of Long)
    Get
      Return _TherapystNo
    End Get
    Set(ByVal value As Nullable(Of Long))
      If Not _TherapystNo.Equals(value) Then
        _TherapystNo = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TherapystName", DbType:="VarChar(100)")>
  Public Property TherapystName() As String
    Get
      Return _TherapystName
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_TherapystName, value) Then
        _TherapystName = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanID", DbType:="VarChar(100)")>
  Public Property SalesmanID() As String
    Get
      Return _SalesmanID
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_SalesmanID, value) Then
        _SalesmanID = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanName", DbType:="VarChar(100)")>
  Public Property SalesmanName() As String
    Get
      Return _SalesmanName
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_SalesmanName, value) Then
        _SalesmanName = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseName", DbType:="VarChar(100)")>
  Public Property WarehouseName() As String
    Get
      Return _WarehouseName
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_WarehouseName, value) Then
        _WarehouseName = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' Reading .Value from an empty CategoryNo throws InvalidOperationException. Test HasValue first,
  ''' or use GetValueOrDefault, which gives 0 for a NULL column.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CategoryNo", DbType:="Int")>
  Public Property CategoryNo() As Nullable(Of Integer)
    Get
      Return _CategoryNo
    End Get
    Set(ByVal value As Nullable(Of Integer))
      If Not _CategoryNo.Equals(value) Then
        _CategoryNo = value
      End If
    End Set
  End Property


  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LevelNo", DbType:="Int")>
  Public Property LevelNo() As Nullable(Of Integer)
    Get
      Return _LevelNo
    End Get
    Set(ByVal value As Nullable(Of Integer))
      ' Equals is used because the lifted <> on Nullable yields Nothing when either side is empty,
      ' and If treats Nothing as False. With _LevelNo empty, a guard written with <> would never
      ' store an assigned 3.
      If Not _LevelNo.Equals(value) Then
        _LevelNo = value
      End If
    End Set
  End Property


  ''' <summary>
  ''' A padded Char(10) and nullable, while SalesmanID and SalesmanName are VarChar(100). Each of
  ''' the three may be Nothing on its own.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanNo", DbType:="Char(10)")>
  Public Property SalesmanNo() As String
    Get
      Return _SalesmanNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(_SalesmanNo, value) Then
        _SalesmanNo = value
      End If
    End Set
  End Property


End Class
