' Maps one row of the dbo.POSSalesDetails table onto an object for LINQ to SQL, with one mapped
' property per column and a private field as each column's storage. Every setter follows the same
' path. It compares the incoming value with the stored one, and only when they differ does it call
' SendPropertyChanging, write the field, then call SendPropertyChanged with the property's name. A
' change tracker listening to PropertyChanging therefore sees the object before the write, and
' PropertyChanged listeners see it after. Assigning a value equal to the stored one raises nothing
' and leaves the field exactly as it was.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

''' <summary>
''' The Table attribute binds the class to dbo.POSSalesDetails. Each Column attribute below names
''' its backing field through Storage, so LINQ to SQL reads and writes the field directly when it
''' loads a row, without running the setters or raising their events.
''' </summary>
<Table(Name:="dbo.POSSalesDetails")>  _
Public Class POSSalesDetail

    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise, for
    ''' every object of this class. Handlers of that event therefore cannot tell which property is
    ''' changing; only PropertyChanged carries the name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _SalesDetailNo As String

    Private _ParentSalesDetailNo As String

    ''' <summary>
    ''' Non-nullable value fields like this start at their type default (0, False, Date.MinValue) on
    ''' a new object, and that default is what gets written if the caller never sets them.
    ''' </summary>
    Private _SalesNo As Long

    Private _ProductNo As String

    Private _ProductName As String

    Private _Qty As Decimal

    Private _QtyReturn As Decimal

    Private _ConvertionValue As Decimal

    Private _TotalQty As Decimal

    Private _UnitName As String

    Private _Price As Decimal

    Private _IsTaxable As Boolean

    Private _Discount As String

    Private _DiscountValue As Decimal

    Private _Total As Decimal

    Private _WarehouseNo As String

    Private _TotalPrint As Integer

    Private _ProductStatusNo As Byte

    Private _Description As String

    Private _CancelRemarks As String

    ''' <summary>
    ''' Fields declared Nullable(Of T) map to columns without NOT NULL and start as Nothing, which
    ''' is stored as NULL.
    ''' </summary>
    Private _TherapystNo As Nullable(Of Long)

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _RoomNo As Nullable(Of Integer)

    Private _DateIn As Nullable(Of Date)

    Private _DateOut As Nullable(Of Date)

    Private _EstimatedDateOut As Nullable(Of Date)

    Private _TotalDuration As Integer

    Private _POSNo As String

    Private _RefSalesDetailNo As String

    Private _CancelBy As String

    Private _CancelOn As Nullable(Of Date)

    Private _SalesItemDiscountAccountNo As String

    Private _TaxNo As Nullable(Of Integer)

    Private _PercentageTax As Nullable(Of Decimal)

    Private _TaxValue As Nullable(Of Decimal)

    Private _SalesTaxAccountNo As String

    Private _VoucherNo As Nullable(Of Long)
    Private _HargaBeli As Nullable(Of Decimal)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    ''' <summary>
    ''' The only member marked IsPrimaryKey, so this value alone identifies the row in
    ''' dbo.POSSalesDetails. Being CanBeNull False, it needs a value before the object is inserted.
    ''' </summary>
    <Column(Storage:="_SalesDetailNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property SalesDetailNo() As String
        Get
            Return Me._SalesDetailNo
        End Get
        Set
            ' Shared String.Equals is ordinal and case-sensitive and treats Nothing as different
            ' from an empty string. Changing only the letter case, or replacing Nothing with "",
            ' therefore raises both events.
            If (String.Equals(Me._SalesDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesDetailNo = value
                Me.SendPropertyChanged("SalesDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ParentSalesDetailNo", DbType:="VarChar(50)")> _
    Public Property ParentSalesDetailNo() As String
        Get
            Return Me._ParentSalesDetailNo
        End Get
        Set
            If (String.Equals(Me._ParentSalesDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ParentSalesDetailNo = value
                Me.SendPropertyChanged("ParentSalesDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' BigInt NOT NULL but not part of the key; on a new object it holds 0 until assigned.
    ''' </summary>
    <Column(Storage:="_SalesNo", DbType:="BigInt NOT NULL")> _
    Public Property SalesNo() As Long
        Get
            Return Me._SalesNo
        End Get
        Set
            ' Value types compare with =, so only a numerically different value gets past this
            ' test; assigning the current number again is a no-op.
            If ((Me._SalesNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed-length, so SQL Server returns a shorter code padded with trailing spaces.
    ''' Assigning the unpadded text to a loaded object then counts as a change, because the ordinal
    ''' comparison sees the spaces.
    ''' </summary>
    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)> _
    Public Property ProductName() As String
        Get
            Return Me._ProductName
        End Get
        Set
            If (String.Equals(Me._ProductName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductName = value
                Me.SendPropertyChanged("ProductName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) keeps five decimal places; Qty, QtyReturn, ConvertionValue and TotalQty all
    ''' use this column type.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set
            ' Decimal equality ignores trailing zeros. Going from 2.50 to 2.5 compares equal, so
            ' no event is raised and the field keeps 2.50 with its original scale.
            If ((Me._Qty = value) = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyReturn", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyReturn() As Decimal
        Get
            Return Me._QtyReturn
        End Get
        Set
            If ((Me._QtyReturn = value) = False) Then
                Me.SendPropertyChanging()
                Me._QtyReturn = value
                Me.SendPropertyChanged("QtyReturn")
            End If
        End Set
    End Property

    <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property ConvertionValue() As Decimal
        Get
            Return Me._ConvertionValue
        End Get
        Set
            If ((Me._ConvertionValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._ConvertionValue = value
                Me.SendPropertyChanged("ConvertionValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class derives TotalQty from Qty or ConvertionValue; it holds whatever the
    ''' caller assigns, and keeping the columns consistent is up to that caller.
    ''' </summary>
    <Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property TotalQty() As Decimal
        Get
            Return Me._TotalQty
        End Get
        Set
            If ((Me._TotalQty = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalQty = value
                Me.SendPropertyChanged("TotalQty")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(3) is fixed-length too: a unit shorter than three characters comes back space-padded
    ''' and compares unequal to its unpadded form.
    ''' </summary>
    <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)> _
    Public Property UnitName() As String
        Get
            Return Me._UnitName
        End Get
        Set
            If (String.Equals(Me._UnitName, value) = False) Then
                Me.SendPropertyChanging()
                Me._UnitName = value
                Me.SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server money keeps four decimal places, one fewer than the quantity columns. A Price
    ''' with five or more places will not come back unchanged after a round trip through the
    ''' database.
    ''' </summary>
    <Column(Storage:="_Price", DbType:="Money NOT NULL")> _
    Public Property Price() As Decimal
        Get
            Return Me._Price
        End Get
        Set
            If ((Me._Price = value) = False) Then
                Me.SendPropertyChanging()
                Me._Price = value
                Me.SendPropertyChanged("Price")
            End If
        End Set
    End Property

    <Column(Storage:="_IsTaxable", DbType:="Bit NOT NULL")> _
    Public Property IsTaxable() As Boolean
        Get
            Return Me._IsTaxable
        End Get
        Set
            If ((Me._IsTaxable = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsTaxable = value
                Me.SendPropertyChanged("IsTaxable")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The discount is held twice, as free text in Discount and as an amount in DiscountValue. This
    ''' class converts neither into the other, so callers set both.
    ''' </summary>
    <Column(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property Discount() As String
        Get
            Return Me._Discount
        End Get
        Set
            If (String.Equals(Me._Discount, value) = False) Then
                Me.SendPropertyChanging()
                Me._Discount = value
                Me.SendPropertyChanged("Discount")
            End If
        End Set
    End Property

    <Column(Storage:="_DiscountValue", DbType:="Money NOT NULL")> _
    Public Property DiscountValue() As Decimal
        Get
            Return Me._DiscountValue
        End Get
        Set
            If ((Me._DiscountValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._DiscountValue = value
                Me.SendPropertyChanged("DiscountValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Total is stored as assigned; no setter here recomputes it from Price, Qty, DiscountValue or
    ''' TaxValue.
    ''' </summary>
    <Column(Storage:="_Total", DbType:="Money NOT NULL")> _
    Public Property Total() As Decimal
        Get
            Return Me._Total
        End Get
        Set
            If ((Me._Total = value) = False) Then
                Me.SendPropertyChanging()
                Me._Total = value
                Me.SendPropertyChanged("Total")
            End If
        End Set
    End Property

    <Column(Storage:="_WarehouseNo", DbType:="Char(5)")> _
    Public Property WarehouseNo() As String
        Get
            Return Me._WarehouseNo
        End Get
        Set
            If (String.Equals(Me._WarehouseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WarehouseNo = value
                Me.SendPropertyChanged("WarehouseNo")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")> _
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set
            If ((Me._TotalPrint = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt and Byte share the range 0 to 255, so every Byte value fits the column.
    ''' </summary>
    <Column(Storage:="_ProductStatusNo", DbType:="TinyInt NOT NULL")> _
    Public Property ProductStatusNo() As Byte
        Get
            Return Me._ProductStatusNo
        End Get
        Set
            If ((Me._ProductStatusNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductStatusNo = value
                Me.SendPropertyChanged("ProductStatusNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Description", DbType:="VarChar(MAX)")> _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Column(Storage:="_CancelRemarks", DbType:="VarChar(MAX)")> _
    Public Property CancelRemarks() As String
        Get
            Return Me._CancelRemarks
        End Get
        Set
            If (String.Equals(Me._CancelRemarks, value) = False) Then
                Me.SendPropertyChanging()
                Me._CancelRemarks = value
                Me.SendPropertyChanged("CancelRemarks")
            End If
        End Set
    End Property

    <Column(Storage:="_TherapystNo", DbType:="BigInt")> _
    Public Property TherapystNo() As Nullable(Of Long)
        Get
            Return Me._TherapystNo
        End Get
        Set
            ' Nullable(Of T).Equals treats two Nothing values as equal and Nothing versus any
            ' value as different. Clearing a set value therefore raises both events, while
            ' clearing one that is already Nothing raises none.
            If (Me._TherapystNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._TherapystNo = value
                Me.SendPropertyChanged("TherapystNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime NOT NULL with a non-nullable Date. A new object holds Date.MinValue here, which
    ''' lies below the earliest date SQL Server datetime accepts, so it must be set before insert.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            ' Date equality compares ticks only and ignores Kind. A local and a UTC value with the
            ' same ticks count as equal, and no event fires.
            If ((Me._CreatedOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like CreatedOn, this starts at Date.MinValue and needs a real date before the row is
    ''' written.
    ''' </summary>
    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((Me._UpdateOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    <Column(Storage:="_RoomNo", DbType:="Int")> _
    Public Property RoomNo() As Nullable(Of Integer)
        Get
            Return Me._RoomNo
        End Get
        Set
            If (Me._RoomNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._RoomNo = value
                Me.SendPropertyChanged("RoomNo")
            End If
        End Set
    End Property

    <Column(Storage:="_DateIn", DbType:="DateTime")> _
    Public Property DateIn() As Nullable(Of Date)
        Get
            Return Me._DateIn
        End Get
        Set
            If (Me._DateIn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._DateIn = value
                Me.SendPropertyChanged("DateIn")
            End If
        End Set
    End Property

    <Column(Storage:="_DateOut", DbType:="DateTime")> _
    Public Property DateOut() As Nullable(Of Date)
        Get
            Return Me._DateOut
        End Get
        Set
            If (Me._DateOut.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._DateOut = value
                Me.SendPropertyChanged("DateOut")
            End If
        End Set
    End Property

    <Column(Storage:="_EstimatedDateOut", DbType:="DateTime")> _
    Public Property EstimatedDateOut() As Nullable(Of Date)
        Get
            Return Me._EstimatedDateOut
        End Get
        Set
            If (Me._EstimatedDateOut.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._EstimatedDateOut = value
                Me.SendPropertyChanged("EstimatedDateOut")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalDuration is Int NOT NULL and is not computed from DateIn, DateOut or EstimatedDateOut
    ''' anywhere in this class; it defaults to 0.
    ''' </summary>
    <Column(Storage:="_TotalDuration", DbType:="Int NOT NULL")> _
    Public Property TotalDuration() As Integer
        Get
            Return Me._TotalDuration
        End Get
        Set
            If ((Me._TotalDuration = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalDuration = value
                Me.SendPropertyChanged("TotalDuration")
            End If
        End Set
    End Property

    <Column(Storage:="_POSNo", DbType:="VarChar(50)")> _
    Public Property POSNo() As String
        Get
            Return Me._POSNo
        End Get
        Set
            If (String.Equals(Me._POSNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._POSNo = value
                Me.SendPropertyChanged("POSNo")
            End If
        End Set
    End Property

    <Column(Storage:="_RefSalesDetailNo", DbType:="VarChar(50)")> _
    Public Property RefSalesDetailNo() As String
        Get
            Return Me._RefSalesDetailNo
        End Get
        Set
            If (String.Equals(Me._RefSalesDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._RefSalesDetailNo = value
                Me.SendPropertyChanged("RefSalesDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CancelBy", DbType:="VarChar(100)")> _
    Public Property CancelBy() As String
        Get
            Return Me._CancelBy
        End Get
        Set
            If (String.Equals(Me._CancelBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CancelBy = value
                Me.SendPropertyChanged("CancelBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CancelOn, CancelBy and CancelRemarks are all nullable columns, so a detail with none of them
    ''' set is stored with NULLs.
    ''' </summary>
    <Column(Storage:="_CancelOn", DbType:="DateTime")> _
    Public Property CancelOn() As Nullable(Of Date)
        Get
            Return Me._CancelOn
        End Get
        Set
            If (Me._CancelOn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CancelOn = value
                Me.SendPropertyChanged("CancelOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Another fixed-length Char(10) column, subject to the same trailing-space padding on read as
    ''' ProductNo.
    ''' </summary>
    <Column(Storage:="_SalesItemDiscountAccountNo", DbType:="Char(10)")> _
    Public Property SalesItemDiscountAccountNo() As String
        Get
            Return Me._SalesItemDiscountAccountNo
        End Get
        Set
            If (String.Equals(Me._SalesItemDiscountAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesItemDiscountAccountNo = value
                Me.SendPropertyChanged("SalesItemDiscountAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_TaxNo", DbType:="Int")> _
    Public Property TaxNo() As Nullable(Of Integer)
        Get
            Return Me._TaxNo
        End Get
        Set
            If (Me._TaxNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._TaxNo = value
                Me.SendPropertyChanged("TaxNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' PercentageTax keeps five decimal places while TaxValue is money with four. The class does
    ''' not calculate one from the other or from Total.
    ''' </summary>
    <Column(Storage:="_PercentageTax", DbType:="Decimal(18,5)")> _
    Public Property PercentageTax() As Nullable(Of Decimal)
        Get
            Return Me._PercentageTax
        End Get
        Set
            If (Me._PercentageTax.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._PercentageTax = value
                Me.SendPropertyChanged("PercentageTax")
            End If
        End Set
    End Property

    <Column(Storage:="_TaxValue", DbType:="Money")> _
    Public Property TaxValue() As Nullable(Of Decimal)
        Get
            Return Me._TaxValue
        End Get
        Set
            If (Me._TaxValue.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._TaxValue = value
                Me.SendPropertyChanged("TaxValue")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesTaxAccountNo", DbType:="Char(10)")> _
    Public Property SalesTaxAccountNo() As String
        Get
            Return Me._SalesTaxAccountNo
        End Get
        Set
            If (String.Equals(Me._SalesTaxAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesTaxAccountNo = value
                Me.SendPropertyChanged("SalesTaxAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable BigInt; Nothing is written as NULL and compares equal only to another Nothing.
    ''' </summary>
    <Column(Storage:="_VoucherNo", DbType:="BigInt")> _
    Public Property VoucherNo() As Nullable(Of Long)
        Get
            Return Me._VoucherNo
        End Get
        Set
            If (Me._VoucherNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._VoucherNo = value
                Me.SendPropertyChanged("VoucherNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The line's cost per unit, from the cost record SavePOSSales makes for it.
    ''' </summary>
    <Column(Storage:="_HargaBeli", DbType:="Money")> _
    Public Property HargaBeli() As Nullable(Of Decimal)
        Get
            Return Me._HargaBeli
        End Get
        Set
            If (Me._HargaBeli.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._HargaBeli = value
                Me.SendPropertyChanged("HargaBeli")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Leaves every field at its type default: strings and nullables Nothing, numbers 0, IsTaxable
    ''' False, dates Date.MinValue. LINQ to SQL uses a parameterless constructor when it builds
    ''' objects from query results.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Raises PropertyChanging with the shared empty-name arguments, and does nothing when no
    ''' handler is attached. Every setter calls it before writing its field, so listeners still
    ''' observe the old value. A subclass can override it to hook the notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raises PropertyChanged after the field is written, building a new argument object on every
    ''' call. The name comes from a string literal in each setter, so renaming a property without
    ''' its literal sends listeners the old name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
