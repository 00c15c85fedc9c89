' Maps one row of dbo.PurchaseOrder to an object for LINQ to SQL, with one property per column and
' that column's SQL type and nullability given in its ColumnAttribute. Every setter takes the same
' path: compare the stored field with the incoming value, and only if they differ raise
' PropertyChanging, write the field, then raise PropertyChanged with the property's name. A
' tracking DataContext relies on that order to copy original values before the first edit, and
' compares them at SubmitChanges to build the UPDATE. Besides their own backing fields, the
' properties share only the two Send methods, the two events and one reusable
' PropertyChangingEventArgs.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' The Table name binds the class to dbo.PurchaseOrder; every property carrying a ColumnAttribute
''' takes part in the generated SELECT, INSERT and UPDATE, while members without one are ignored by
''' LINQ to SQL.
''' </summary>
<Table(Name:="dbo.PurchaseOrder")> _
Public Class PurchaseOrder
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One instance with an empty property name is reused for every PropertyChanging event, so a
    ''' set allocates nothing for it; the empty name tells listeners the object as a whole is about
    ''' to change rather than naming one column.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Each backing field is named in a ColumnAttribute's Storage, so LINQ to SQL fills it directly
    ''' when loading a row, bypassing the setter and raising no change events; renaming a field
    ''' without also changing Storage breaks that mapping.
    ''' </summary>
    Private _PurchaseOrderNo As String

    Private _PurchaseOrderID As String

    ''' <summary>
    ''' Date fields start at Date.MinValue in a new object; the Date columns accept that value, but
    ''' CreatedOn and UpdateOn map to DateTime, whose lower bound is the year 1753, so those two
    ''' must be set before an insert.
    ''' </summary>
    Private _OrderDate As Date

    Private _ExpectedDate As Date

    Private _TermNo As Byte

    ''' <summary>
    ''' Nullable fields match columns declared without NOT NULL; Nothing here is written as SQL
    ''' NULL.
    ''' </summary>
    Private _ShipmentNo As Nullable(Of Integer)

    Private _ShippingTypeNo As Nullable(Of Byte)

    Private _ShipTo As String

    Private _SupplierNo As String

    Private _CurrencyConvertion As Decimal

    Private _SubTotal As Decimal

    Private _Discount As String

    Private _DiscountValue As Nullable(Of Decimal)

    Private _IsTaxable As Boolean

    Private _TaxNo As Nullable(Of Integer)

    Private _PercentageTax As Nullable(Of Decimal)

    Private _TaxValue As Nullable(Of Decimal)

    Private _Freight As Decimal

    Private _GrandTotal As Decimal

    Private _Description As String

    Private _POStatusNo As Byte

    Private _IsClosed As Boolean

    Private _TotalPrint As Integer

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _HasValidate As Boolean

    Private _ValidateBy As String

    Private _ValidateOn As Nullable(Of Date)

    Private _ProgressPercentage As Decimal

    Private _AuthorizationBy As String

    Private _AuthorizationOn As Nullable(Of Date)

    Private _BranchNo As Nullable(Of Integer)

    ''' <summary>
    ''' Leaves every field at its default: strings Nothing, numbers zero, Booleans False, Dates
    ''' MinValue, Nullables empty, so NOT NULL string columns such as PurchaseOrderNo, SupplierNo,
    ''' Discount and CreatedBy must be assigned before an insert or the database rejects the row.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' IsPrimaryKey makes this the identity LINQ to SQL uses to locate the row in UPDATE and DELETE
    ''' and to keep one object per key in its cache. Char(10) pads shorter text with trailing
    ''' spaces, so a key saved as "PO1" reloads as "PO1" plus seven spaces and no longer equals the
    ''' unpadded string under String.Equals.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property PurchaseOrderNo() As String
        Get
            Return Me._PurchaseOrderNo
        End Get
        Set
            ' The shared static String.Equals handles Nothing on either side without throwing:
            ' Nothing against Nothing counts as equal and raises nothing, while Nothing against an
            ' empty string differs. The comparison is ordinal and case-sensitive, so changing "a"
            ' to "A" fires both events.
            If (String.Equals(Me._PurchaseOrderNo, value) = false) Then
                ' Raised before the field changes so a tracking DataContext can snapshot the old
                ' values; if the assignment came first, the snapshot would already hold the new
                ' value and SubmitChanges would find nothing to update.
                Me.SendPropertyChanging
                Me._PurchaseOrderNo = value
                ' Raised after the write so listeners read the new value; the name passed must
                ' match the property name exactly, since data binding matches on that string.
                Me.SendPropertyChanged("PurchaseOrderNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar keeps the text at the length given, up to 100 characters; a longer string passes
    ''' this setter and fails only when SQL Server stores it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseOrderID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property PurchaseOrderID() As String
        Get
            Return Me._PurchaseOrderID
        End Get
        Set
            If (String.Equals(Me._PurchaseOrderID, value) = false) Then
                Me.SendPropertyChanging
                Me._PurchaseOrderID = value
                Me.SendPropertyChanged("PurchaseOrderID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date column keeps no time of day, so a value with a time part is saved as that day's
    ''' midnight and, once reloaded, no longer equals the value first assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderDate", DbType:="Date NOT NULL")>  _
    Public Property OrderDate() As Date
        Get
            Return Me._OrderDate
        End Get
        Set
            ' Date's = compares tick counts only, so two values with equal ticks but a different
            ' DateTimeKind count as equal and raise no events.
            If ((Me._OrderDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._OrderDate = value
                Me.SendPropertyChanged("OrderDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExpectedDate", DbType:="Date NOT NULL")>  _
    Public Property ExpectedDate() As Date
        Get
            Return Me._ExpectedDate
        End Get
        Set
            If ((Me._ExpectedDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ExpectedDate = value
                Me.SendPropertyChanged("ExpectedDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt maps to Byte, limiting the value to 0 through 255; a caller narrowing a wider number
    ''' with VB conversion gets an OverflowException for 256.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TermNo", DbType:="TinyInt NOT NULL")>  _
    Public Property TermNo() As Byte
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentNo", DbType:="Int")>  _
    Public Property ShipmentNo() As Nullable(Of Integer)
        Get
            Return Me._ShipmentNo
        End Get
        Set
            ' Nullable.Equals treats two empty values as equal and an empty value as unequal to
            ' any number, so going from Nothing to 0 raises both events even though 0 is Integer's
            ' default.
            If (Me._ShipmentNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ShipmentNo = value
                Me.SendPropertyChanged("ShipmentNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingTypeNo", DbType:="TinyInt")>  _
    Public Property ShippingTypeNo() As Nullable(Of Byte)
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipTo", DbType:="VarChar(200)")>  _
    Public Property ShipTo() As String
        Get
            Return Me._ShipTo
        End Get
        Set
            If (String.Equals(Me._ShipTo, value) = false) Then
                Me.SendPropertyChanging
                Me._ShipTo = value
                Me.SendPropertyChanged("ShipTo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' No association attribute links this column to another entity, so on this object it is only a
    ''' ten-character code, padded like the key when shorter.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property SupplierNo() As String
        Get
            Return Me._SupplierNo
        End Get
        Set
            If (String.Equals(Me._SupplierNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SupplierNo = value
                Me.SendPropertyChanged("SupplierNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>  _
    Public Property CurrencyConvertion() As Decimal
        Get
            Return Me._CurrencyConvertion
        End Get
        Set
            ' Decimal = ignores scale, so 1.5 and 1.50 count as equal and setting one over the
            ' other raises no events; the Money column keeps four decimal places, so extra digits
            ' do not survive a round trip.
            If ((Me._CurrencyConvertion = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CurrencyConvertion = value
                Me.SendPropertyChanged("CurrencyConvertion")
            End If
        End Set
    End Property

    ''' <summary>
    ''' No setter here recomputes another: SubTotal, DiscountValue, TaxValue, Freight and GrandTotal
    ''' are each stored as given, so whatever code sets them must keep the totals consistent.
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountValue", DbType:="Money")>  _
    Public Property DiscountValue() As Nullable(Of Decimal)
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")>  _
    Public Property TaxNo() As Nullable(Of Integer)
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
    ''' Decimal(18,5) holds five decimal places and thirteen integer digits; 11.5 is stored as
    ''' 11.50000 and still reloads equal under Decimal comparison.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>  _
    Public Property PercentageTax() As Nullable(Of Decimal)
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxValue", DbType:="Money")>  _
    Public Property TaxValue() As Nullable(Of Decimal)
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Freight", DbType:="Money NOT NULL")>  _
    Public Property Freight() As Decimal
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
    ''' UpdateCheck.Never leaves Description out of the optimistic-concurrency check, because SQL
    ''' Server cannot compare Text values with =. Every other column here keeps the default check,
    ''' so an UPDATE matches only while those columns still hold the values first read; otherwise
    ''' SubmitChanges reports a change conflict.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POStatusNo", DbType:="TinyInt NOT NULL")>  _
    Public Property POStatusNo() As Byte
        Get
            Return Me._POStatusNo
        End Get
        Set
            If ((Me._POStatusNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._POStatusNo = value
                Me.SendPropertyChanged("POStatusNo")
            End If
        End Set
    End Property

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
    ''' Holds a plain count with no increment logic; a caller must read, add one and assign, and the
    ''' concurrency check on this column makes two overlapping increments conflict rather than
    ''' silently losing one.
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
    ''' SQL Server's DateTime rounds to steps of about three milliseconds, so a value set at full
    ''' precision may reload slightly different and then compare unequal here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
    Public Property CreatedOn() As Date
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
    ''' Nothing in this class stamps UpdateOn or UpdateBy when another property changes; they are
    ''' stored exactly as the caller sets them.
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")>  _
    Public Property HasValidate() As Boolean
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateBy", DbType:="VarChar(100)")>  _
    Public Property ValidateBy() As String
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

    ''' <summary>
    ''' The validation flag, name and time are independent columns; no setter keeps them in step, so
    ''' ValidateOn may be empty while HasValidate is True.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")>  _
    Public Property ValidateOn() As Nullable(Of Date)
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProgressPercentage", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property ProgressPercentage() As Decimal
        Get
            Return Me._ProgressPercentage
        End Get
        Set
            If ((Me._ProgressPercentage = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ProgressPercentage = value
                Me.SendPropertyChanged("ProgressPercentage")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationBy", DbType:="VarChar(100)")>  _
    Public Property AuthorizationBy() As String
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
    ''' Nullable like ValidateOn, so an empty value saves as NULL; AuthorizationBy and
    ''' AuthorizationOn are likewise set separately.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationOn", DbType:="DateTime")>  _
    Public Property AuthorizationOn() As Nullable(Of Date)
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")>  _
    Public Property BranchNo() As Nullable(Of Integer)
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
    ''' Declaring these events makes VB create the hidden PropertyChangingEvent and
    ''' PropertyChangedEvent delegate fields that the Send methods test.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable, so a subclass can add work around the notice; an override that never raises the
    ''' event leaves a tracking DataContext unaware of edits.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' The hidden delegate field stays Nothing until a handler is attached, so an object no
        ' context or binding is watching raises nothing.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' Testing first means no PropertyChangedEventArgs is allocated when nobody listens;
        ' otherwise each raise builds a new one carrying the name.
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
