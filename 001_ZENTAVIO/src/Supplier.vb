''' <summary>
''' Maps one row of the dbo.Suppliers table to an object that LINQ to SQL can load, track and save.
''' Each column has a private backing field named in its Column attribute's Storage, so rows loaded
''' from the database are written straight into the fields and bypass the setters. Each property
''' setter follows the same sequence: it compares the old and new value and returns if they are
''' equal; otherwise it raises PropertyChanging, stores the value, then raises PropertyChanged with
''' the property's name. The two events are how a tracking DataContext and any data-bound UI learn
''' that a value changed and which members must be written back on submit.
''' </summary>
<Global.System.Data.Linq.Mapping.Table(Name:="dbo.Suppliers")>
Public Class Supplier
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' These backing fields are what the Storage names in the Column attributes point to, so
    ''' renaming one without updating its attribute breaks the mapping. Before a row is loaded they
    ''' hold type defaults: Nothing for strings and nullables, 0 for numbers, False for booleans and
    ''' 1 January of year 1 for dates.
    ''' </summary>
    Private _SupplierNo As String
    Private _SupplierID As String
    Private _SupplierName As String
    Private _SupplierTypeNo As Integer
    Private _CompanyName As String
    Private _Address As String
    Private _BirthDate As System.Nullable(Of Date)
    Private _Phone As String
    Private _HP As String
    Private _Fax As String
    Private _CurrencyNo As Integer
    Private _OpeningBalance As Decimal
    Private _OpeningDate As System.Nullable(Of Date)
    Private _DP As Decimal
    Private _Balance As Decimal
    Private _IsSuspended As Boolean
    Private _TermNo As Byte
    Private _TaxNo As System.Nullable(Of Integer)
    Private _LimitBalance As Decimal
    Private _OverdueDays As Integer
    Private _TKP As String
    Private _DPAccountNo As String
    Private _PurchaseAccountNo As String
    Private _PurchaseReturnAccountNo As String
    Private _ForeignExchangeAccountNo As String
    Private _PurchaseDiscountAccountNo As String
    Private _Description As String
    Private _CreatedBy As String
    Private _CreatedOn As Date
    Private _UpdateBy As String
    Private _UpdateOn As Date
    Private _FileName As String
    Private _HP2 As String
    Private _HP3 As String
    Private _Email As String

    ''' <summary>
    ''' SupplierNo is the only member marked IsPrimaryKey, so LINQ to SQL identifies and caches
    ''' Supplier objects by this value. Treat it as fixed once an entity is attached, because LINQ
    ''' to SQL rejects a change to identity members of a tracked object.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SupplierNo() As String
        Get
            Return Me._SupplierNo
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side, so going from Nothing to ""
            ' counts as a change, while Nothing to Nothing does not. The comparison is ordinal and
            ' case-sensitive, so "s001" replacing "S001" raises both events.
            If (String.Equals(Me._SupplierNo, value) = False) Then
                ' PropertyChanging must be raised before the field is overwritten, because a
                ' tracking context uses it to keep the original value. If the order were reversed,
                ' the old value would already be lost and the change could not be detected or
                ' checked.
                Me.SendPropertyChanging()
                Me._SupplierNo = value
                ' The name passed here must match the property name exactly, or bound controls
                ' will not refresh this property.
                Me.SendPropertyChanged("SupplierNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_SupplierID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property SupplierID() As String
        Get
            Return Me._SupplierID
        End Get
        Set(value As String)
            If (String.Equals(Me._SupplierID, value) = False) Then
                Me.SendPropertyChanging()
                Me._SupplierID = value
                Me.SendPropertyChanged("SupplierID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_SupplierName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property SupplierName() As String
        Get
            Return Me._SupplierName
        End Get
        Set(value As String)
            If (String.Equals(Me._SupplierName, value) = False) Then
                Me.SendPropertyChanging()
                Me._SupplierName = value
                Me.SendPropertyChanged("SupplierName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL matches a non-nullable Integer. A new Supplier therefore starts with 0 here
    ''' unless a value is assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_SupplierTypeNo", DbType:="Int NOT NULL")>
    Public Property SupplierTypeNo() As Integer
        Get
            Return Me._SupplierTypeNo
        End Get
        Set(value As Integer)
            ' The compare-then-raise guard keeps assignments of the same value from producing
            ' events or marking the row as changed. For example, setting 3 when the field already
            ' holds 3 does nothing.
            If ((Me._SupplierTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._SupplierTypeNo = value
                Me.SendPropertyChanged("SupplierTypeNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_CompanyName", DbType:="VarChar(100)")>
    Public Property CompanyName() As String
        Get
            Return Me._CompanyName
        End Get
        Set(value As String)
            If (String.Equals(Me._CompanyName, value) = False) Then
                Me.SendPropertyChanging()
                Me._CompanyName = value
                Me.SendPropertyChanged("CompanyName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_Address", DbType:="VarChar(100)")>
    Public Property Address() As String
        Get
            Return Me._Address
        End Get
        Set(value As String)
            If (String.Equals(Me._Address, value) = False) Then
                Me.SendPropertyChanging()
                Me._Address = value
                Me.SendPropertyChanged("Address")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date column is nullable, so the property uses Nullable(Of Date), and Nothing stands for
    ''' a database NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_BirthDate", DbType:="Date")>
    Public Property BirthDate() As System.Nullable(Of Date)
        Get
            Return Me._BirthDate
        End Get
        Set(value As System.Nullable(Of Date))
            ' Nullable Equals treats two empty values as equal and an empty value as different
            ' from any date. Setting Nothing over Nothing is skipped, but Nothing over a stored
            ' date raises both events.
            If (Me._BirthDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._BirthDate = value
                Me.SendPropertyChanged("BirthDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_Phone", DbType:="VarChar(100)")>
    Public Property Phone() As String
        Get
            Return Me._Phone
        End Get
        Set(value As String)
            If (String.Equals(Me._Phone, value) = False) Then
                Me.SendPropertyChanging()
                Me._Phone = value
                Me.SendPropertyChanged("Phone")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_HP", DbType:="VarChar(15)")>
    Public Property HP() As String
        Get
            Return Me._HP
        End Get
        Set(value As String)
            If (String.Equals(Me._HP, value) = False) Then
                Me.SendPropertyChanging()
                Me._HP = value
                Me.SendPropertyChanged("HP")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_Fax", DbType:="VarChar(100)")>
    Public Property Fax() As String
        Get
            Return Me._Fax
        End Get
        Set(value As String)
            If (String.Equals(Me._Fax, value) = False) Then
                Me.SendPropertyChanging()
                Me._Fax = value
                Me.SendPropertyChanged("Fax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like SupplierTypeNo, this column is NOT NULL and defaults to 0 on a new object.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_CurrencyNo", DbType:="Int NOT NULL")>
    Public Property CurrencyNo() As Integer
        Get
            Return Me._CurrencyNo
        End Get
        Set(value As Integer)
            If ((Me._CurrencyNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._CurrencyNo = value
                Me.SendPropertyChanged("CurrencyNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL maps to a non-nullable Decimal, and the opening balance starts at 0 until it
    ''' is set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_OpeningBalance", DbType:="Money NOT NULL")>
    Public Property OpeningBalance() As Decimal
        Get
            Return Me._OpeningBalance
        End Get
        Set(value As Decimal)
            ' Decimal equality ignores trailing zeros, so assigning 1.00 when the field holds 1.0
            ' is treated as no change and raises nothing.
            If ((Me._OpeningBalance = value) = False) Then
                Me.SendPropertyChanging()
                Me._OpeningBalance = value
                Me.SendPropertyChanged("OpeningBalance")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_OpeningDate", DbType:="Date")>
    Public Property OpeningDate() As System.Nullable(Of Date)
        Get
            Return Me._OpeningDate
        End Get
        Set(value As System.Nullable(Of Date))
            If (Me._OpeningDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._OpeningDate = value
                Me.SendPropertyChanged("OpeningDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server money keeps four decimal places. A Decimal such as 10.123456 assigned here is
    ''' stored as 10.1235, so a value read back later may differ from the one set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_DP", DbType:="Money NOT NULL")>
    Public Property DP() As Decimal
        Get
            Return Me._DP
        End Get
        Set(value As Decimal)
            If ((Me._DP = value) = False) Then
                Me.SendPropertyChanging()
                Me._DP = value
                Me.SendPropertyChanged("DP")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Balance is an ordinary mapped column. Nothing in this class computes it from OpeningBalance
    ''' or any other member.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_Balance", DbType:="Money NOT NULL")>
    Public Property Balance() As Decimal
        Get
            Return Me._Balance
        End Get
        Set(value As Decimal)
            If ((Me._Balance = value) = False) Then
                Me.SendPropertyChanging()
                Me._Balance = value
                Me.SendPropertyChanged("Balance")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_IsSuspended", DbType:="Bit NOT NULL")>
    Public Property IsSuspended() As Boolean
        Get
            Return Me._IsSuspended
        End Get
        Set(value As Boolean)
            If ((Me._IsSuspended = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsSuspended = value
                Me.SendPropertyChanged("IsSuspended")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt holds 0 to 255, which is also the range of Byte. A larger number fails when it is
    ''' converted to Byte, before this setter is reached.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_TermNo", DbType:="TinyInt NOT NULL")>
    Public Property TermNo() As Byte
        Get
            Return Me._TermNo
        End Get
        Set(value As Byte)
            If ((Me._TermNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._TermNo = value
                Me.SendPropertyChanged("TermNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TaxNo is the only nullable integer column; Nothing here is written as NULL rather than 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_TaxNo", DbType:="Int")>
    Public Property TaxNo() As System.Nullable(Of Integer)
        Get
            Return Me._TaxNo
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._TaxNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._TaxNo = value
                Me.SendPropertyChanged("TaxNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Together with OverdueDays, this is a plain NOT NULL column. No check in this class relates
    ''' it to Balance.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_LimitBalance", DbType:="Money NOT NULL")>
    Public Property LimitBalance() As Decimal
        Get
            Return Me._LimitBalance
        End Get
        Set(value As Decimal)
            If ((Me._LimitBalance = value) = False) Then
                Me.SendPropertyChanging()
                Me._LimitBalance = value
                Me.SendPropertyChanged("LimitBalance")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_OverdueDays", DbType:="Int NOT NULL")>
    Public Property OverdueDays() As Integer
        Get
            Return Me._OverdueDays
        End Get
        Set(value As Integer)
            If ((Me._OverdueDays = value) = False) Then
                Me.SendPropertyChanging()
                Me._OverdueDays = value
                Me.SendPropertyChanged("OverdueDays")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_TKP", DbType:="VarChar(100)")>
    Public Property TKP() As String
        Get
            Return Me._TKP
        End Get
        Set(value As String)
            If (String.Equals(Me._TKP, value) = False) Then
                Me.SendPropertyChanging()
                Me._TKP = value
                Me.SendPropertyChanged("TKP")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed-width, so SQL Server pads stored values with spaces. For example, "A1" may
    ''' come back as "A1" followed by eight spaces, and the ordinal comparison in the setter sees
    ''' that as different from "A1".
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_DPAccountNo", DbType:="Char(10)")>
    Public Property DPAccountNo() As String
        Get
            Return Me._DPAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._DPAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._DPAccountNo = value
                Me.SendPropertyChanged("DPAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_PurchaseAccountNo", DbType:="Char(10)")>
    Public Property PurchaseAccountNo() As String
        Get
            Return Me._PurchaseAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._PurchaseAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseAccountNo = value
                Me.SendPropertyChanged("PurchaseAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_PurchaseReturnAccountNo", DbType:="Char(10)")>
    Public Property PurchaseReturnAccountNo() As String
        Get
            Return Me._PurchaseReturnAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._PurchaseReturnAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseReturnAccountNo = value
                Me.SendPropertyChanged("PurchaseReturnAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_ForeignExchangeAccountNo", DbType:="Char(10)")>
    Public Property ForeignExchangeAccountNo() As String
        Get
            Return Me._ForeignExchangeAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ForeignExchangeAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ForeignExchangeAccountNo = value
                Me.SendPropertyChanged("ForeignExchangeAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_PurchaseDiscountAccountNo", DbType:="Char(10)")>
    Public Property PurchaseDiscountAccountNo() As String
        Get
            Return Me._PurchaseDiscountAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._PurchaseDiscountAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseDiscountAccountNo = value
                Me.SendPropertyChanged("PurchaseDiscountAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never keeps Description out of the optimistic concurrency check. The other
    ''' columns keep the default check, in which their original values go into the UPDATE's WHERE
    ''' clause. SQL Server cannot compare Text values with =, so Description could not take part in
    ''' that check anyway.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False declares the column non-null. A new object still starts with Nothing here,
    ''' so a value must be assigned before the row is inserted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime NOT NULL has a minimum of 1 January 1753, while an unset Date is 1 January of year
    ''' 1. CreatedOn must therefore be set before submitting, or the database rejects the value as
    ''' out of range.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(value As Date)
            ' Date equality compares ticks only, so two values with the same ticks but different
            ' Kind count as equal and raise no events.
            If ((Me._CreatedOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same non-null rule as CreatedBy applies; both audit strings start as Nothing on a new
    ''' object.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateOn has the same DateTime NOT NULL range limit as CreatedOn and needs a real date
    ''' before each insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(value As Date)
            If ((Me._UpdateOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(250) limits the stored length; nothing in this setter trims or checks it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_FileName", DbType:="VarChar(250)")>
    Public Property FileName() As String
        Get
            Return Me._FileName
        End Get
        Set(value As String)
            If (String.Equals(Me._FileName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FileName = value
                Me.SendPropertyChanged("FileName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_HP2", DbType:="VarChar(15)")>
    Public Property HP2() As String
        Get
            Return Me._HP2
        End Get
        Set(value As String)
            If (String.Equals(Me._HP2, value) = False) Then
                Me.SendPropertyChanging()
                Me._HP2 = value
                Me.SendPropertyChanged("HP2")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_HP3", DbType:="VarChar(15)")>
    Public Property HP3() As String
        Get
            Return Me._HP3
        End Get
        Set(value As String)
            If (String.Equals(Me._HP3, value) = False) Then
                Me.SendPropertyChanging()
                Me._HP3 = value
                Me.SendPropertyChanged("HP3")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_Email", DbType:="VarChar(100)")>
    Public Property Email() As String
        Get
            Return Me._Email
        End Get
        Set(value As String)
            If (String.Equals(Me._Email, value) = False) Then
                Me.SendPropertyChanging()
                Me._Email = value
                Me.SendPropertyChanged("Email")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This field and CurrencySymbol are declared next to their properties instead of in the block
    ''' above, but they map in the same way. A query that fills Supplier objects must supply columns
    ''' with these names.
    ''' </summary>
    Private _SupplierType As String

    ''' <summary>
    ''' Unlike the earlier attributes, this one sets no CanBeNull or NOT NULL, so Nothing is
    ''' accepted and the column is treated as nullable.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierType", DbType:="VarChar(100)")> _
    Public Property SupplierType() As String
        Get
            Return Me._SupplierType
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SupplierType, value) = False) Then
                Me.SendPropertyChanging()
                Me._SupplierType = value
                Me.SendPropertyChanged("SupplierType")
            End If
        End Set
    End Property

    Private _CurrencySymbol As String

    ''' <summary>
    ''' VarChar(5) caps the stored symbol at five characters. The setter uses the same guarded
    ''' notification as every other property.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencySymbol", DbType:="VarChar(5)")> _
    Public Property CurrencySymbol() As String
        Get
            Return Me._CurrencySymbol
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CurrencySymbol, value) = False) Then
                Me.SendPropertyChanging()
                Me._CurrencySymbol = value
                Me.SendPropertyChanged("CurrencySymbol")
            End If
        End Set
    End Property


#Region "typical code"
#Region "INotifyPropertyChanging Members"
    ''' <summary>
    ''' A tracking DataContext subscribes to this event to learn when an entity is about to change.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' A single shared empty-name argument is reused for every change, so listeners to
    ''' PropertyChanging cannot tell which property is about to change. This also avoids creating a
    ''' new object on each assignment.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' This is Overridable, so a derived class can add work before the change. Any override should
    ''' still raise the event, or tracking stops noticing edits.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' RaiseEvent does nothing when no handler is attached, so a detached Supplier can be
        ' edited freely without events going anywhere.
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub
#End Region
#Region "INotifyPropertyChanged Members"

    ''' <summary>
    ''' Data binding and other observers use this event. Unlike PropertyChanging, it carries the
    ''' name of the property that changed.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        ' A new argument object is created on every call because the property name differs each
        ' time. Passing Nothing or an empty string here would signal that all properties changed.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

#End Region


#End Region

End Class
