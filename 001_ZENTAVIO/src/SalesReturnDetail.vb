' Maps one row of dbo.SalesReturnDetails to an object for LINQ to SQL. It carries the line's links
' to other documents, account numbers, product, quantities, prices and optional dimensions. Every
' property follows the same pattern: compare the new value with the private field, and only on a
' difference call SendPropertyChanging, store the value, and call SendPropertyChanged with the
' property's name. Loading writes the Storage fields directly, so only later edits raise the two
' events that a DataContext uses to find modified rows. No value here is derived from another;
' each column is stored exactly as assigned.
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.SalesReturnDetails")>
Public Class SalesReturnDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' When rows are materialized, LINQ to SQL fills these fields through each Column's Storage
    ''' argument, bypassing the setters and their events.
    ''' </summary>
    Private _SalesReturnDetailNo As String

    Private _ParentSalesReturnDetailNo As String

    Private _SalesReturnNo As String

    Private _SalesNo As String

    Private _SalesDetailNo As String

    Private _DeliveryOrderDetailNo As String

    Private _DeliveryOrderNo As String

    Private _SalesAccountNo As String

    Private _ARAccountNo As String

    Private _SalesReturnAccountNo As String

    Private _SalesItemDiscountAccountNo As String

    Private _InventoryAccountNo As String

    Private _COGSAccountNo As String

    Private _ProductNo As String

    Private _ProductName As String

    Private _Qty As Decimal

    Private _ConvertionValue As Decimal

    Private _TotalQty As Decimal

    Private _IsTaxable As Boolean

    Private _UnitName As String

    Private _COGSPrice As Decimal

    Private _Price As Decimal

    Private _Discount As String

    Private _DiscountValue As Decimal

    Private _Total As Decimal

    Private _WarehouseNo As String

    Private _IsClosed As Boolean

    Private _Description As String

    Private _Weight As System.Nullable(Of Decimal)

    Private _Length As System.Nullable(Of Decimal)

    Private _Width As System.Nullable(Of Decimal)

    Private _Height As System.Nullable(Of Decimal)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' This is the primary key, a fixed Char(15) column. SQL Server pads char values with trailing
    ''' spaces, so a shorter key read back arrives padded and no longer equals the unpadded string
    ''' under String.Equals.
    ''' </summary>
    <Column(Storage:="_SalesReturnDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SalesReturnDetailNo() As String
        Get
            Return Me._SalesReturnDetailNo
        End Get
        Set(ByVal value As String)
            ' Changing is raised before assignment so a tracker can capture the old key.
            ' String.Equals treats Nothing and an empty string as different, and compares
            ' case-sensitively.
            If (String.Equals(Me._SalesReturnDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesReturnDetailNo = value
                Me.SendPropertyChanged("SalesReturnDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is nullable and has the same width as SalesReturnDetailNo. No Association is
    ''' declared in this class, so LINQ to SQL treats it as a plain column and neither checks nor
    ''' navigates the link.
    ''' </summary>
    <Column(Storage:="_ParentSalesReturnDetailNo", DbType:="Char(15)")>
    Public Property ParentSalesReturnDetailNo() As String
        Get
            Return Me._ParentSalesReturnDetailNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ParentSalesReturnDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ParentSalesReturnDetailNo = value
                Me.SendPropertyChanged("ParentSalesReturnDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the reference and account columns that follow, this one is NOT NULL with CanBeNull
    ''' False, so it must be assigned before the row is inserted or the database rejects it.
    ''' </summary>
    <Column(Storage:="_SalesReturnNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SalesReturnNo() As String
        Get
            Return Me._SalesReturnNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesReturnNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesReturnNo = value
                Me.SendPropertyChanged("SalesReturnNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesNo", DbType:="Char(10)")>
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesDetailNo", DbType:="Char(15)")>
    Public Property SalesDetailNo() As String
        Get
            Return Me._SalesDetailNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesDetailNo = value
                Me.SendPropertyChanged("SalesDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_DeliveryOrderDetailNo", DbType:="Char(15)")>
    Public Property DeliveryOrderDetailNo() As String
        Get
            Return Me._DeliveryOrderDetailNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DeliveryOrderDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._DeliveryOrderDetailNo = value
                Me.SendPropertyChanged("DeliveryOrderDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_DeliveryOrderNo", DbType:="Char(10)")>
    Public Property DeliveryOrderNo() As String
        Get
            Return Me._DeliveryOrderNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DeliveryOrderNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._DeliveryOrderNo = value
                Me.SendPropertyChanged("DeliveryOrderNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each account column from here through COGSAccountNo is nullable, so any of them may stay
    ''' Nothing and is stored as NULL.
    ''' </summary>
    <Column(Storage:="_SalesAccountNo", DbType:="Char(10)")>
    Public Property SalesAccountNo() As String
        Get
            Return Me._SalesAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesAccountNo = value
                Me.SendPropertyChanged("SalesAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ARAccountNo", DbType:="Char(10)")>
    Public Property ARAccountNo() As String
        Get
            Return Me._ARAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ARAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ARAccountNo = value
                Me.SendPropertyChanged("ARAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesReturnAccountNo", DbType:="Char(10)")>
    Public Property SalesReturnAccountNo() As String
        Get
            Return Me._SalesReturnAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesReturnAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesReturnAccountNo = value
                Me.SendPropertyChanged("SalesReturnAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesItemDiscountAccountNo", DbType:="Char(10)")>
    Public Property SalesItemDiscountAccountNo() As String
        Get
            Return Me._SalesItemDiscountAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesItemDiscountAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesItemDiscountAccountNo = value
                Me.SendPropertyChanged("SalesItemDiscountAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_InventoryAccountNo", DbType:="Char(10)")>
    Public Property InventoryAccountNo() As String
        Get
            Return Me._InventoryAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._InventoryAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._InventoryAccountNo = value
                Me.SendPropertyChanged("InventoryAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_COGSAccountNo", DbType:="Char(10)")>
    Public Property COGSAccountNo() As String
        Get
            Return Me._COGSAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._COGSAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._COGSAccountNo = value
                Me.SendPropertyChanged("COGSAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is required, like SalesReturnNo, and is also fixed-width, so short values come
    ''' back padded to ten characters.
    ''' </summary>
    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is variable-length, so unlike the Char columns it keeps no trailing padding.
    ''' Values longer than 200 characters are rejected by the database.
    ''' </summary>
    <Column(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property ProductName() As String
        Get
            Return Me._ProductName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductName = value
                Me.SendPropertyChanged("ProductName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) keeps five fractional digits. Decimal.Compare ignores scale, so assigning 2.50
    ''' when 2.5 is stored raises no events and keeps the old representation.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Decimal)
            If (Decimal.Compare(Me._Qty, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>
    Public Property ConvertionValue() As Decimal
        Get
            Return Me._ConvertionValue
        End Get
        Set(ByVal value As Decimal)
            If (Decimal.Compare(Me._ConvertionValue, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._ConvertionValue = value
                Me.SendPropertyChanged("ConvertionValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Qty, ConvertionValue and TotalQty are assigned independently. This class computes none of
    ''' them from the others and enforces no relation between them.
    ''' </summary>
    <Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property TotalQty() As Decimal
        Get
            Return Me._TotalQty
        End Get
        Set(ByVal value As Decimal)
            If (Decimal.Compare(Me._TotalQty, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._TotalQty = value
                Me.SendPropertyChanged("TotalQty")
            End If
        End Set
    End Property

    <Column(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>
    Public Property IsTaxable() As Boolean
        Get
            Return Me._IsTaxable
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsTaxable = value) = False Then
                Me.SendPropertyChanging()
                Me._IsTaxable = value
                Me.SendPropertyChanged("IsTaxable")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a fixed three-character column, so a shorter unit read back from the database is
    ''' padded with spaces: "kg" is returned as "kg ".
    ''' </summary>
    <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)>
    Public Property UnitName() As String
        Get
            Return Me._UnitName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UnitName, value) = False) Then
                Me.SendPropertyChanging()
                Me._UnitName = value
                Me.SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' As a non-nullable Decimal, a new entity holds zero here. An unassigned cost is therefore
    ''' written as 0 rather than NULL.
    ''' </summary>
    <Column(Storage:="_COGSPrice", DbType:="Decimal(18,5) NOT NULL")>
    Public Property COGSPrice() As Decimal
        Get
            Return Me._COGSPrice
        End Get
        Set(ByVal value As Decimal)
            If (Decimal.Compare(Me._COGSPrice, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._COGSPrice = value
                Me.SendPropertyChanged("COGSPrice")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is stored as SQL money, which keeps four fractional digits, while the Decimal(18,5)
    ''' columns keep five. A price such as 1.23456 therefore does not return from the database
    ''' unchanged.
    ''' </summary>
    <Column(Storage:="_Price", DbType:="Money NOT NULL")>
    Public Property Price() As Decimal
        Get
            Return Me._Price
        End Get
        Set(ByVal value As Decimal)
            If (Decimal.Compare(Me._Price, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._Price = value
                Me.SendPropertyChanged("Price")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is free text kept separately from DiscountValue. Nothing in this class parses it or
    ''' keeps the two consistent, and Nothing is refused by the NOT NULL column.
    ''' </summary>
    <Column(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property Discount() As String
        Get
            Return Me._Discount
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Discount, value) = False) Then
                Me.SendPropertyChanging()
                Me._Discount = value
                Me.SendPropertyChanged("Discount")
            End If
        End Set
    End Property

    <Column(Storage:="_DiscountValue", DbType:="Money NOT NULL")>
    Public Property DiscountValue() As Decimal
        Get
            Return Me._DiscountValue
        End Get
        Set(ByVal value As Decimal)
            If (Decimal.Compare(Me._DiscountValue, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._DiscountValue = value
                Me.SendPropertyChanged("DiscountValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a stored amount, not calculated here from Qty, Price or DiscountValue. Code that
    ''' changes those must set Total as well.
    ''' </summary>
    <Column(Storage:="_Total", DbType:="Money NOT NULL")>
    Public Property Total() As Decimal
        Get
            Return Me._Total
        End Get
        Set(ByVal value As Decimal)
            If (Decimal.Compare(Me._Total, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._Total = value
                Me.SendPropertyChanged("Total")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a nullable fixed Char(5) column, so Nothing is allowed and shorter codes come back
    ''' padded to five characters.
    ''' </summary>
    <Column(Storage:="_WarehouseNo", DbType:="Char(5)")>
    Public Property WarehouseNo() As String
        Get
            Return Me._WarehouseNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WarehouseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WarehouseNo = value
                Me.SendPropertyChanged("WarehouseNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This Bit NOT NULL column maps to a Boolean, so a newly constructed entity reads False until
    ''' assigned.
    ''' </summary>
    <Column(Storage:="_IsClosed", DbType:="Bit NOT NULL")>
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsClosed = value) = False Then
                Me.SendPropertyChanging()
                Me._IsClosed = value
                Me.SendPropertyChanged("IsClosed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves this Text column out of the optimistic-concurrency comparison that
    ''' LINQ to SQL adds to UPDATE and DELETE statements. A concurrent edit to Description alone is
    ''' therefore not detected as a conflict, while every other mapped column still takes part in
    ''' that check.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' All four dimension columns are nullable. Nothing means no value, and it is stored as NULL
    ''' rather than zero.
    ''' </summary>
    <Column(Storage:="_Weight", DbType:="Decimal(18,5)")>
    Public Property Weight() As System.Nullable(Of Decimal)
        Get
            Return Me._Weight
        End Get
        Set(ByVal value As Global.System.Nullable(Of Decimal))
            ' Nullable Equals treats two empty values as equal and otherwise compares the
            ' decimals. Going from Nothing to 0 counts as a change, but 1.0 to 1.00 does not.
            If (Me._Weight.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Weight = value
                Me.SendPropertyChanged("Weight")
            End If
        End Set
    End Property

    <Column(Storage:="_Length", DbType:="Decimal(18,5)")>
    Public Property Length() As System.Nullable(Of Decimal)
        Get
            Return Me._Length
        End Get
        Set(ByVal value As Global.System.Nullable(Of Decimal))
            If (Me._Length.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Length = value
                Me.SendPropertyChanged("Length")
            End If
        End Set
    End Property

    <Column(Storage:="_Width", DbType:="Decimal(18,5)")>
    Public Property Width() As System.Nullable(Of Decimal)
        Get
            Return Me._Width
        End Get
        Set(ByVal value As Global.System.Nullable(Of Decimal))
            If (Me._Width.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Width = value
                Me.SendPropertyChanged("Width")
            End If
        End Set
    End Property

    <Column(Storage:="_Height", DbType:="Decimal(18,5)")>
    Public Property Height() As System.Nullable(Of Decimal)
        Get
            Return Me._Height
        End Get
        Set(ByVal value As Global.System.Nullable(Of Decimal))
            If (Me._Height.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Height = value
                Me.SendPropertyChanged("Height")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A DataContext subscribes to this event to snapshot an entity before its first edit. Without
    ''' it, the context cannot learn of changes made through the setters.
    ''' </summary>
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' This event is raised after each effective assignment with the property's name, so bound
    ''' views can refresh that single value.
    ''' </summary>
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every Changing notification,
    ''' so no object is allocated per edit. Handlers cannot tell which property is about to change.
    ''' </summary>
    Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' This is Overridable, so a derived class can add work before any column changes. Every setter
    ''' calls it before touching its field.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Every setter calls this only after storing the new value. Handlers reading the named
    ''' property therefore see the updated value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
