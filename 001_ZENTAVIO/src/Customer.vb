' Maps one row of the dbo.Customers table to a LINQ to SQL entity, with each property wrapping a
' private field named in its Column attribute. When LINQ to SQL loads a row it fills those fields
' directly through the Storage names, so loading raises no events. Code that assigns a value goes
' through the setter instead. Every setter compares the incoming value with the stored one and,
' only when they differ, raises PropertyChanging, stores the value, then raises PropertyChanged
' with the property's name. The two helper methods at the bottom are the only places either event
' is raised, so every change notification passes through them.
Imports System.ComponentModel

Imports VGTextLib
Imports VGSystemLib
Imports VGDocumentLib

Imports System
Imports System.Data

''' <summary>
''' Binds the class to dbo.Customers, and only members that carry a Column attribute are mapped. A
''' new column therefore needs both a backing field and an attributed property before it is loaded
''' or saved.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Customers")>
Public Class Customer
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' A single shared argument object serves every PropertyChanging raise, so no allocation
    ''' happens per assignment. As a result, listeners receive an empty property name and cannot
    ''' tell from this event alone which member is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Dim at class level declares private fields. Each name is quoted verbatim as a Storage string
    ''' in a Column attribute and resolved by reflection. Renaming a field without updating that
    ''' string compiles cleanly but breaks the mapping when the model is first used.
    ''' </summary>
    Dim _CustomerNo As String
    Dim _CustomerID As String
    Dim _CustomerName As String
    Dim _ParentCustomerNo As String
    Dim _MemberNo As String
    ''' <summary>
    ''' On a new Customer, _CustomerTypeNo, _CurrencyNo and the other non-nullable value fields
    ''' start at 0, False or the zero Date. Their columns are NOT NULL, so that default is what an
    ''' insert writes unless a caller assigns something else.
    ''' </summary>
    Dim _CustomerTypeNo As Integer
    Dim _CompanyName As String
    Dim _Address As String
    ''' <summary>
    ''' Nullable fields pair with columns that lack NOT NULL, and a Nothing value is written as SQL
    ''' NULL. Nothing and 0 therefore stay distinct states in both memory and the table.
    ''' </summary>
    Dim _BirthDate As Nullable(Of Date)
    Dim _Phone As String
    Dim _HP As String
    Dim _Fax As String
    Dim _Email As String
    Dim _CurrencyNo As Integer
    Dim _OpeningBalance As Decimal
    Dim _OpeningDate As Nullable(Of Date)
    Dim _DP As Decimal
    Dim _Balance As Decimal
    Dim _TotalPoint As Integer
    Dim _IsSuspended As Boolean
    ''' <summary>
    ''' Byte fields mirror TinyInt columns, so both sides hold only 0 to 255. A larger number fails
    ''' when it is converted to Byte, before the setter's comparison even runs.
    ''' </summary>
    Dim _TermNo As Byte
    Dim _DefaultDiscount As String
    Dim _DiscountFormula As String
    Dim _UseFormula As Boolean
    Dim _SalesPriceLevel As Byte
    Dim _TaxNo As Nullable(Of Integer)
    Dim _SalesmanNo As String
    Dim _RegionNo As Nullable(Of Integer)
    Dim _LimitBalance As Decimal
    Dim _OverdueDays As Integer
    Dim _NPWP As String
    Dim _NPPKP As String
    Dim _DPAccountNo As String
    Dim _SalesReturnAccountNo As String
    Dim _ForeignExchangeAccountNo As String
    Dim _SalesDiscountAccountNo As String
    Dim _ARAccountNo As String
    Dim _FineAccountNo As String
    Dim _FineDiscountAccountNo As String
    Dim _PaymentDiscountAccountNo As String
    Dim _Description As String
    Dim _CreatedBy As String
    ''' <summary>
    ''' _CreatedOn and _UpdateOn start at the zero Date, year 1, on a new instance. That lies below
    ''' the lowest value SQL Server's DateTime type accepts, so both must be assigned before an
    ''' insert.
    ''' </summary>
    Dim _CreatedOn As Date
    Dim _UpdateBy As String
    Dim _UpdateOn As Date
    Dim _FileName As String
    Dim _PlacementCustomerNo As String
    Dim _LevelNo As Nullable(Of Integer)
    Dim _PlacementNo As Nullable(Of Integer)
    Dim _TaxCalcTypeNo As Byte
    Dim _HP2 As String
    Dim _HP3 As String
    Dim _ProspectiveCustomerNo As Nullable(Of Integer)
    Dim _State As Nullable(Of Byte)

    ''' <summary>
    ''' LINQ to SQL creates entities through this parameterless constructor and then fills the
    ''' storage fields. Any work added here therefore also runs once for every row loaded from the
    ''' table.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' CustomerNo is the primary key. LINQ to SQL keys its identity cache on it and uses it to find
    ''' the row for updates and deletes, so it must be set before an insert and should not be
    ''' changed on an entity a DataContext already tracks.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property CustomerNo() As String
        Get
            ' Getters only return the field, so reading a property never raises an event or marks
            ' the entity as changed.
            Return Me._CustomerNo
        End Get
        Set(ByVal value As String)
            ' The Shared String.Equals overload accepts Nothing on either side and compares
            ' ordinally and case-sensitively. For example, Nothing to Nothing raises nothing,
            ' Nothing to an empty string raises both events, and abc to ABC counts as a change.
            If (String.Equals(Me._CustomerNo, value) = False) Then
                ' The changing event must fire while the field still holds the old value, so a
                ' tracker capturing originals here records the pre-change state. Swapping this
                ' call with the assignment below would make the tracker record the new value as
                ' the original.
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                ' The literal must equal the property name exactly, because bound views match
                ' PropertyChanged by name. A misspelt name leaves the bound control showing the
                ' old value.
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False tells LINQ to SQL that this String is required, matching NOT NULL. String
    ''' members otherwise count as nullable in the mapping, so the same flag appears on every
    ''' required text column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerID() As String
        Get
            Return Me._CustomerID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerID, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerID = value
                Me.SendPropertyChanged("CustomerID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerName() As String
        Get
            Return Me._CustomerName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerName, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerName = value
                Me.SendPropertyChanged("CustomerName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed width, so SQL Server pads shorter values with trailing spaces. Storing A1
    ''' and reading it back gives A1 plus eight spaces. A later assignment of the unpadded A1 then
    ''' compares unequal in the setter and is reported as a change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ParentCustomerNo", DbType:="Char(10)")>
    Public Property ParentCustomerNo() As String
        Get
            Return Me._ParentCustomerNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ParentCustomerNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ParentCustomerNo = value
                Me.SendPropertyChanged("ParentCustomerNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MemberNo", DbType:="VarChar(50)")>
    Public Property MemberNo() As String
        Get
            Return Me._MemberNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._MemberNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._MemberNo = value
                Me.SendPropertyChanged("MemberNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CustomerTypeNo and the CustomerType text further down are separate mapped values. Setting
    ''' this number does not update that text, and no code here keeps the two in step.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerTypeNo", DbType:="Int NOT NULL")>
    Public Property CustomerTypeNo() As Integer
        Get
            Return Me._CustomerTypeNo
        End Get
        Set(ByVal value As Integer)
            ' Value-typed properties compare with = instead of String.Equals. The trailing = False
            ' turns the equality test into a changed test.
            If ((Me._CustomerTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerTypeNo = value
                Me.SendPropertyChanged("CustomerTypeNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CompanyName", DbType:="VarChar(100)")>
    Public Property CompanyName() As String
        Get
            Return Me._CompanyName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CompanyName, value) = False) Then
                Me.SendPropertyChanging()
                Me._CompanyName = value
                Me.SendPropertyChanged("CompanyName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Address", DbType:="VarChar(200)")>
    Public Property Address() As String
        Get
            Return Me._Address
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Address, value) = False) Then
                Me.SendPropertyChanging()
                Me._Address = value
                Me.SendPropertyChanged("Address")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BirthDate", DbType:="Date")>
    Public Property BirthDate() As Nullable(Of Date)
        Get
            Return Me._BirthDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' Nullable(Of Date).Equals treats two empty values as equal and an empty value versus
            ' a filled one as different. Clearing an already empty BirthDate raises nothing, while
            ' setting any date on an empty one raises both events.
            If (Me._BirthDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._BirthDate = value
                Me.SendPropertyChanged("BirthDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Phone", DbType:="VarChar(100)")>
    Public Property Phone() As String
        Get
            Return Me._Phone
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Phone, value) = False) Then
                Me.SendPropertyChanging()
                Me._Phone = value
                Me.SendPropertyChanged("Phone")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(15) is the narrowest text column here, and HP2 and HP3 share the width. The setter
    ''' does not check length, so a longer string reaches the database unchanged.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HP", DbType:="VarChar(15)")>
    Public Property HP() As String
        Get
            Return Me._HP
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._HP, value) = False) Then
                Me.SendPropertyChanging()
                Me._HP = value
                Me.SendPropertyChanged("HP")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Fax", DbType:="VarChar(100)")>
    Public Property Fax() As String
        Get
            Return Me._Fax
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Fax, value) = False) Then
                Me.SendPropertyChanging()
                Me._Fax = value
                Me.SendPropertyChanged("Fax")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Email", DbType:="VarChar(100)")>
    Public Property Email() As String
        Get
            Return Me._Email
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Email, value) = False) Then
                Me.SendPropertyChanging()
                Me._Email = value
                Me.SendPropertyChanged("Email")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyNo", DbType:="Int NOT NULL")>
    Public Property CurrencyNo() As Integer
        Get
            Return Me._CurrencyNo
        End Get
        Set(ByVal value As Integer)
            ' CurrencyNo is a plain Integer with no association attribute. Changing it leaves
            ' CurrencySymbol as it was, because the two are stored and notified independently.
            If ((Me._CurrencyNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._CurrencyNo = value
                Me.SendPropertyChanged("CurrencyNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningBalance", DbType:="Money NOT NULL")>
    Public Property OpeningBalance() As Decimal
        Get
            Return Me._OpeningBalance
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores trailing zeros, so with 100.0 stored, assigning 100.00
            ' compares equal and raises nothing. The Money column keeps four decimal places, so an
            ' assigned 1.23456 comes back from the table as 1.2346.
            If ((Me._OpeningBalance = value) = False) Then
                Me.SendPropertyChanging()
                Me._OpeningBalance = value
                Me.SendPropertyChanged("OpeningBalance")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningDate", DbType:="Date")>
    Public Property OpeningDate() As Nullable(Of Date)
        Get
            Return Me._OpeningDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' Uses the same Nullable.Equals test as BirthDate. Date equality compares ticks only,
            ' so two values that differ only in Kind count as equal and raise no events.
            If (Me._OpeningDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._OpeningDate = value
                Me.SendPropertyChanged("OpeningDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DP", DbType:="Money NOT NULL")>
    Public Property DP() As Decimal
        Get
            Return Me._DP
        End Get
        Set(ByVal value As Decimal)
            If ((Me._DP = value) = False) Then
                Me.SendPropertyChanging()
                Me._DP = value
                Me.SendPropertyChanged("DP")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Balance is stored exactly as assigned. No member of this class recomputes it from
    ''' OpeningBalance, DP or any other field.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Balance", DbType:="Money NOT NULL")>
    Public Property Balance() As Decimal
        Get
            Return Me._Balance
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Balance = value) = False) Then
                Me.SendPropertyChanging()
                Me._Balance = value
                Me.SendPropertyChanged("Balance")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any Integer, including a negative one, is accepted. No range is enforced on this side, and
    ''' the setter only compares and stores.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPoint", DbType:="Int NOT NULL")>
    Public Property TotalPoint() As Integer
        Get
            Return Me._TotalPoint
        End Get
        Set(ByVal value As Integer)
            If ((Me._TotalPoint = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalPoint = value
                Me.SendPropertyChanged("TotalPoint")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to a plain Boolean, so there is no third unknown state. A new Customer
    ''' starts with False until a caller assigns True.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsSuspended", DbType:="Bit NOT NULL")>
    Public Property IsSuspended() As Boolean
        Get
            Return Me._IsSuspended
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsSuspended = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsSuspended = value
                Me.SendPropertyChanged("IsSuspended")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TermNo", DbType:="TinyInt NOT NULL")>
    Public Property TermNo() As Byte
        Get
            Return Me._TermNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._TermNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._TermNo = value
                Me.SendPropertyChanged("TermNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column rejects NULL, so DefaultDiscount must hold a string before an insert. An empty
    ''' string is accepted as a value, but Nothing is not.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultDiscount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property DefaultDiscount() As String
        Get
            Return Me._DefaultDiscount
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DefaultDiscount, value) = False) Then
                Me.SendPropertyChanging()
                Me._DefaultDiscount = value
                Me.SendPropertyChanged("DefaultDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) carries no length limit on this side, unlike the 50-character DefaultDiscount.
    ''' UseFormula is stored independently, and nothing in this class ties it to whether a formula
    ''' is present.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountFormula", DbType:="VarChar(MAX)")>
    Public Property DiscountFormula() As String
        Get
            Return Me._DiscountFormula
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DiscountFormula, value) = False) Then
                Me.SendPropertyChanging()
                Me._DiscountFormula = value
                Me.SendPropertyChanged("DiscountFormula")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UseFormula", DbType:="Bit NOT NULL")>
    Public Property UseFormula() As Boolean
        Get
            Return Me._UseFormula
        End Get
        Set(ByVal value As Boolean)
            If ((Me._UseFormula = value) = False) Then
                Me.SendPropertyChanging()
                Me._UseFormula = value
                Me.SendPropertyChanged("UseFormula")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like TermNo, the level is a Byte limited to 0 to 255, and a new Customer carries 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesPriceLevel", DbType:="TinyInt NOT NULL")>
    Public Property SalesPriceLevel() As Byte
        Get
            Return Me._SalesPriceLevel
        End Get
        Set(ByVal value As Byte)
            If ((Me._SalesPriceLevel = value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesPriceLevel = value
                Me.SendPropertyChanged("SalesPriceLevel")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")>
    Public Property TaxNo() As Nullable(Of Integer)
        Get
            Return Me._TaxNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' When both sides have values, Nullable(Of Integer).Equals compares the wrapped
            ' numbers. For example, 5 to 5 raises nothing, while 5 to Nothing or Nothing to 5
            ' raises both events.
            If (Me._TaxNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._TaxNo = value
                Me.SendPropertyChanged("TaxNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same Char(10) padding rule as ParentCustomerNo applies here, and to each account-number
    ''' column below. Comparisons against unpadded input report a change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanNo", DbType:="Char(10)")>
    Public Property SalesmanNo() As String
        Get
            Return Me._SalesmanNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesmanNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesmanNo = value
                Me.SendPropertyChanged("SalesmanNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RegionNo", DbType:="Int")>
    Public Property RegionNo() As Nullable(Of Integer)
        Get
            Return Me._RegionNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._RegionNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._RegionNo = value
                Me.SendPropertyChanged("RegionNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' LimitBalance is stored independently of Balance. No code in this class compares the two when
    ''' either one is set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LimitBalance", DbType:="Money NOT NULL")>
    Public Property LimitBalance() As Decimal
        Get
            Return Me._LimitBalance
        End Get
        Set(ByVal value As Decimal)
            If ((Me._LimitBalance = value) = False) Then
                Me.SendPropertyChanging()
                Me._LimitBalance = value
                Me.SendPropertyChanged("LimitBalance")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OverdueDays", DbType:="Int NOT NULL")>
    Public Property OverdueDays() As Integer
        Get
            Return Me._OverdueDays
        End Get
        Set(ByVal value As Integer)
            If ((Me._OverdueDays = value) = False) Then
                Me.SendPropertyChanging()
                Me._OverdueDays = value
                Me.SendPropertyChanged("OverdueDays")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NPWP", DbType:="VarChar(100)")>
    Public Property NPWP() As String
        Get
            Return Me._NPWP
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._NPWP, value) = False) Then
                Me.SendPropertyChanging()
                Me._NPWP = value
                Me.SendPropertyChanged("NPWP")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NPPKP", DbType:="VarChar(100)")>
    Public Property NPPKP() As String
        Get
            Return Me._NPPKP
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._NPPKP, value) = False) Then
                Me.SendPropertyChanging()
                Me._NPPKP = value
                Me.SendPropertyChanged("NPPKP")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The account-number properties from here through PaymentDiscountAccountNo are nullable
    ''' Char(10) columns. Each is independent and none is validated or cross-checked in this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DPAccountNo", DbType:="Char(10)")>
    Public Property DPAccountNo() As String
        Get
            Return Me._DPAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DPAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._DPAccountNo = value
                Me.SendPropertyChanged("DPAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesReturnAccountNo", DbType:="Char(10)")>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ForeignExchangeAccountNo", DbType:="Char(10)")>
    Public Property ForeignExchangeAccountNo() As String
        Get
            Return Me._ForeignExchangeAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ForeignExchangeAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ForeignExchangeAccountNo = value
                Me.SendPropertyChanged("ForeignExchangeAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDiscountAccountNo", DbType:="Char(10)")>
    Public Property SalesDiscountAccountNo() As String
        Get
            Return Me._SalesDiscountAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesDiscountAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesDiscountAccountNo = value
                Me.SendPropertyChanged("SalesDiscountAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ARAccountNo", DbType:="Char(10)")>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FineAccountNo", DbType:="Char(10)")>
    Public Property FineAccountNo() As String
        Get
            Return Me._FineAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FineAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._FineAccountNo = value
                Me.SendPropertyChanged("FineAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FineDiscountAccountNo", DbType:="Char(10)")>
    Public Property FineDiscountAccountNo() As String
        Get
            Return Me._FineDiscountAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FineDiscountAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._FineDiscountAccountNo = value
                Me.SendPropertyChanged("FineDiscountAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaymentDiscountAccountNo", DbType:="Char(10)")>
    Public Property PaymentDiscountAccountNo() As String
        Get
            Return Me._PaymentDiscountAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PaymentDiscountAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PaymentDiscountAccountNo = value
                Me.SendPropertyChanged("PaymentDiscountAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves Description out of the optimistic-concurrency WHERE clause that
    ''' LINQ to SQL builds for updates and deletes. SQL Server cannot compare Text values with =, so
    ''' including it would make those statements fail. As a result, a concurrent edit that touches
    ''' only this column goes undetected.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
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
    ''' CreatedBy and UpdateBy are required strings but behave like every other property here.
    ''' Stamping them, along with CreatedOn and UpdateOn, is left to whichever caller saves the
    ''' entity.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This maps to DateTime, which keeps the time of day. BirthDate and OpeningDate map to Date,
    ''' so any time part assigned to those two is dropped by the column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If ((Me._CreatedOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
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
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server DateTime rounds to steps of about three milliseconds. For example, 12:00:00.001
    ''' is stored as 12:00:00.000, so comparing a reloaded UpdateOn with the Date originally
    ''' assigned can report a difference.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If ((Me._UpdateOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FileName", DbType:="VarChar(250)")>
    Public Property FileName() As String
        Get
            Return Me._FileName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FileName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FileName = value
                Me.SendPropertyChanged("FileName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like ParentCustomerNo, this holds another customer's number as plain text. Without an
    ''' association attribute, LINQ to SQL neither loads nor checks the referenced row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PlacementCustomerNo", DbType:="Char(10)")>
    Public Property PlacementCustomerNo() As String
        Get
            Return Me._PlacementCustomerNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PlacementCustomerNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PlacementCustomerNo = value
                Me.SendPropertyChanged("PlacementCustomerNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LevelNo", DbType:="Int")>
    Public Property LevelNo() As Nullable(Of Integer)
        Get
            Return Me._LevelNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._LevelNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._LevelNo = value
                Me.SendPropertyChanged("LevelNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PlacementNo", DbType:="Int")>
    Public Property PlacementNo() As Nullable(Of Integer)
        Get
            Return Me._PlacementNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._PlacementNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._PlacementNo = value
                Me.SendPropertyChanged("PlacementNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxCalcTypeNo", DbType:="TinyInt NOT NULL")>
    Public Property TaxCalcTypeNo() As Byte
        Get
            Return Me._TaxCalcTypeNo
        End Get
        Set(ByVal value As Byte)
            ' TaxCalcTypeNo follows the same Byte rules as TermNo. The stored number is not
            ' checked against any list of allowed values here.
            If ((Me._TaxCalcTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._TaxCalcTypeNo = value
                Me.SendPropertyChanged("TaxCalcTypeNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HP2", DbType:="VarChar(15)")>
    Public Property HP2() As String
        Get
            Return Me._HP2
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._HP2, value) = False) Then
                Me.SendPropertyChanging()
                Me._HP2 = value
                Me.SendPropertyChanged("HP2")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HP3", DbType:="VarChar(15)")>
    Public Property HP3() As String
        Get
            Return Me._HP3
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._HP3, value) = False) Then
                Me.SendPropertyChanging()
                Me._HP3 = value
                Me.SendPropertyChanged("HP3")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProspectiveCustomerNo", DbType:="Int")>
    Public Property ProspectiveCustomerNo() As Nullable(Of Integer)
        Get
            Return Me._ProspectiveCustomerNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._ProspectiveCustomerNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ProspectiveCustomerNo = value
                Me.SendPropertyChanged("ProspectiveCustomerNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Byte) over a nullable TinyInt keeps Nothing distinct from 0. Setting 0 on an
    ''' empty State counts as a change and raises both events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_State", DbType:="TinyInt")>
    Public Property State() As Nullable(Of Byte)
        Get
            Return Me._State
        End Get
        Set(ByVal value As Nullable(Of Byte))
            If (Me._State.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._State = value
                Me.SendPropertyChanged("State")
            End If
        End Set
    End Property

    ''' <summary>
    ''' These two fields sit apart from the block above but are mapped exactly like it, so they take
    ''' part in loads and saves of dbo.Customers. Removing the Column attribute would turn them into
    ''' in-memory values only.
    ''' </summary>
    Private _CustomerType As String

    ''' <summary>
    ''' The trailing underscore is VB line continuation, joining the attribute to the property. The
    ''' properties above rely on implicit continuation instead, and both forms attach the attribute
    ''' the same way.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerType", DbType:="VarChar(100)")> _
    Public Property CustomerType() As String
        Get
            Return Me._CustomerType
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerType, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerType = value
                Me.SendPropertyChanged("CustomerType")
            End If
        End Set
    End Property

    Private _CurrencySymbol As String

    ''' <summary>
    ''' VarChar(5) limits the column to five characters. The setter does not check length, so a
    ''' longer symbol reaches the database unchanged.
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

    ''' <summary>
    ''' Declaring these events makes VB generate hidden delegate fields named PropertyChangingEvent
    ''' and PropertyChangedEvent. The two helpers below test those fields before raising.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a subclass can hook or suppress the notification. Every setter calls this
    ''' without arguments, so an override cannot learn which property is changing from the call
    ''' itself.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' The raise is skipped when nobody has subscribed, which keeps setters cheap on entities
        ' that no DataContext or view is watching.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing helper, this builds fresh arguments on each call and carries the
    ''' property name, so subscribers can refresh just that property. By convention an empty or
    ''' Nothing name means all properties changed, but no setter here passes one.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
