' Maps one row of the dbo.ServiceWorkOrders table to an object that LINQ to SQL can query, insert
' and update, with one property per column. Each Column attribute names a private field as
' Storage, so rows loaded from the database fill the fields directly, while code that assigns a
' property goes through its setter. Every setter follows the same order: compare the new value
' with the stored one, and only on a real difference raise PropertyChanging, store the value, then
' raise PropertyChanged with the property's name. Within this class the events are raised only
' from the two protected Send methods, so a subclass can override them to observe every change.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq
<Table(name:="dbo.ServiceWorkOrders")> _
Public Class ServiceWorkOrder
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so no object is allocated per change. The cost is that a handler cannot tell from these args
    ''' which property is about to change and must wait for the matching PropertyChanged.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' The primary key field. LINQ to SQL uses the key to match a loaded object to its row when it
    ''' sends an update or a delete.
    ''' </summary>
    Private _ServiceWorkOrderNo As String
    
    Private _ServiceWorkOrderID As String
    
    Private _ServiceWorkOrderDate As Date
    
    Private _SalesmanNo As String
    
    Private _CustomerNo As String
    
    Private _Alias As String
    
    Private _HP As String
    
    Private _HP2 As String
    
    Private _Address As String
    
    Private _Email As String
    
    Private _CreatedBy As String
    
    Private _CreatedOn As Date
    
    Private _UpdateBy As String
    
    Private _UpdateOn As Date
    
    Private _ServiceWorkOrderTitle As String
    
    Private _Remarks As String
    
    Private _ServiceWorkOrderStatusNo As Byte
    
    ''' <summary>
    ''' Nullable fields back columns that allow NULL, so Nothing here stands for NULL rather than
    ''' for 0.
    ''' </summary>
    Private _TotalEstimatedDays As System.Nullable(Of Integer)
    
    Private _TotalPrice As System.Nullable(Of Decimal)
    
    Private _LastRemarks As String
    
    Private _SalesNo As String

    Private _TicketNo As String

    Private _CustomerDownPaymentNo As String

    Private _ProductNo As String

    Private _ProductSerialNumberNo As String

    Private _ProductSerialNumberID As String

    Private _TechnicianNo As String

    ''' <summary>
    ''' Plain Integer fields back NOT NULL Int columns. They start at 0 on a new instance, and 0 is
    ''' what an insert sends unless a caller sets them.
    ''' </summary>
    Private _TotalPrint As Integer

    Private _TotalGeneratedFaktur As Integer

    Private _JumlahHariIndent As Nullable(Of Integer)

    Private _IndentDate As Nullable(Of Date)

    Private _LastUpdateStatusDate As Nullable(Of Date)

    ''' <summary>
    ''' Raised before a field is overwritten. LINQ to SQL listens to this event to copy the entity's
    ''' original values before the first change, which is why it must fire before the assignment.
    ''' </summary>
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes")>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    ''' <summary>
    ''' Raised after the field holds its new value and carries the property's name, for data binding
    ''' and other observers.
    ''' </summary>
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes")>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' LINQ to SQL needs a parameterless constructor because it creates instances itself when it
    ''' materializes query results.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Char(10) is fixed length, so SQL Server returns shorter keys padded with trailing spaces.
    ''' String.Equals compares ordinally, so assigning "SWO1" to an object loaded with "SWO1      "
    ''' counts as a change and raises both events.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property ServiceWorkOrderNo() As String
        Get
            Return Me._ServiceWorkOrderNo
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side. Nothing against Nothing is
            ' equal and raises nothing, while Nothing against an empty string is not equal, so
            ' switching between those two values is reported as a change.
            If (String.Equals(Me._ServiceWorkOrderNo, value) = false) Then
                ' Changing comes before the assignment so that listeners still see the old value.
                ' If these lines were swapped, the change tracker would copy the new value as the
                ' original.
                Me.SendPropertyChanging
                Me._ServiceWorkOrderNo = value
                Me.SendPropertyChanged("ServiceWorkOrderNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CanBeNull false only informs the mapping. The setter itself accepts Nothing, so a null can
    ''' reach this NOT NULL column on submit.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property ServiceWorkOrderID() As String
        Get
            Return Me._ServiceWorkOrderID
        End Get
        Set
            If (String.Equals(Me._ServiceWorkOrderID, value) = false) Then
                Me.SendPropertyChanging
                Me._ServiceWorkOrderID = value
                Me.SendPropertyChanged("ServiceWorkOrderID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column type Date keeps only the calendar day, so a time of day assigned here does not
    ''' survive a save and reload.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderDate", DbType:="Date NOT NULL")> _
    Public Property ServiceWorkOrderDate() As Date
        Get
            Return Me._ServiceWorkOrderDate
        End Get
        Set
            ' For Date, the = operator compares the full tick value. Two values on the same day
            ' but at different times therefore count as different and raise events.
            If ((Me._ServiceWorkOrderDate = value) = false) Then
                Me.SendPropertyChanging
                Me._ServiceWorkOrderDate = value
                Me.SendPropertyChanged("ServiceWorkOrderDate")
            End If
        End Set
    End Property
    
    <Column(Storage:="_SalesmanNo", DbType:="Char(10)")> _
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
    
    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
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
    ''' The property name is bracketed because Alias is a Visual Basic keyword. Name in the
    ''' attribute keeps the column name explicit, and the setter passes the name to
    ''' SendPropertyChanged without brackets.
    ''' </summary>
    <Column(Name:="Alias", Storage:="_Alias", DbType:="VarChar(200)")> _
    Public Property [Alias]() As String
        Get
            Return Me._Alias
        End Get
        Set
            If (String.Equals(Me._Alias, value) = false) Then
                Me.SendPropertyChanging
                Me._Alias = value
                Me.SendPropertyChanged("Alias")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The setter does not check length, so strings longer than the VarChar width pass through here
    ''' and are left for the database to reject.
    ''' </summary>
    <Column(Storage:="_HP", DbType:="VarChar(15)")> _
    Public Property HP() As String
        Get
            Return Me._HP
        End Get
        Set
            If (String.Equals(Me._HP, value) = false) Then
                Me.SendPropertyChanging
                Me._HP = value
                Me.SendPropertyChanged("HP")
            End If
        End Set
    End Property
    
    <Column(Storage:="_HP2", DbType:="VarChar(15)")> _
    Public Property HP2() As String
        Get
            Return Me._HP2
        End Get
        Set
            If (String.Equals(Me._HP2, value) = false) Then
                Me.SendPropertyChanging
                Me._HP2 = value
                Me.SendPropertyChanged("HP2")
            End If
        End Set
    End Property
    
    <Column(Storage:="_Address", DbType:="VarChar(200)")> _
    Public Property Address() As String
        Get
            Return Me._Address
        End Get
        Set
            If (String.Equals(Me._Address, value) = false) Then
                Me.SendPropertyChanging
                Me._Address = value
                Me.SendPropertyChanged("Address")
            End If
        End Set
    End Property
    
    <Column(Storage:="_Email", DbType:="VarChar(100)")> _
    Public Property Email() As String
        Get
            Return Me._Email
        End Get
        Set
            If (String.Equals(Me._Email, value) = false) Then
                Me.SendPropertyChanging
                Me._Email = value
                Me.SendPropertyChanged("Email")
            End If
        End Set
    End Property
    
    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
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
    ''' Unlike ServiceWorkOrderDate, this DateTime column keeps the time of day as well as the date.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            If ((Me._CreatedOn = value) = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nothing in this class stamps UpdateBy or UpdateOn. Whatever the caller last assigned is what
    ''' gets saved.
    ''' </summary>
    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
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
    
    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((Me._UpdateOn = value) = false) Then
                Me.SendPropertyChanging
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property
    
    <Column(Storage:="_ServiceWorkOrderTitle", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)> _
    Public Property ServiceWorkOrderTitle() As String
        Get
            Return Me._ServiceWorkOrderTitle
        End Get
        Set
            If (String.Equals(Me._ServiceWorkOrderTitle, value) = false) Then
                Me.SendPropertyChanging
                Me._ServiceWorkOrderTitle = value
                Me.SendPropertyChanged("ServiceWorkOrderTitle")
            End If
        End Set
    End Property
    
    <Column(Storage:="_Remarks", DbType:="VarChar(MAX)")> _
    Public Property Remarks() As String
        Get
            Return Me._Remarks
        End Get
        Set
            If (String.Equals(Me._Remarks, value) = false) Then
                Me.SendPropertyChanging
                Me._Remarks = value
                Me.SendPropertyChanged("Remarks")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' TinyInt matches Byte's range of 0 to 255, so any Byte fits. The = test here is a plain
    ''' numeric comparison.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderStatusNo", DbType:="TinyInt NOT NULL")> _
    Public Property ServiceWorkOrderStatusNo() As Byte
        Get
            Return Me._ServiceWorkOrderStatusNo
        End Get
        Set
            If ((Me._ServiceWorkOrderStatusNo = value) = false) Then
                Me.SendPropertyChanging
                Me._ServiceWorkOrderStatusNo = value
                Me.SendPropertyChanged("ServiceWorkOrderStatusNo")
            End If
        End Set
    End Property
    
    <Column(Storage:="_TotalEstimatedDays", DbType:="Int")> _
    Public Property TotalEstimatedDays() As System.Nullable(Of Integer)
        Get
            Return Me._TotalEstimatedDays
        End Get
        Set
            ' Nullable.Equals is used because (a = b) = False would evaluate to Nothing whenever
            ' either side is Nothing, and the If would then skip the update. With Equals, Nothing
            ' against Nothing is equal, while Nothing against 0 is not: setting 0 on a fresh
            ' object raises both events.
            If (Me._TotalEstimatedDays.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._TotalEstimatedDays = value
                Me.SendPropertyChanged("TotalEstimatedDays")
            End If
        End Set
    End Property
    
    <Column(Storage:="_TotalPrice", DbType:="Money")> _
    Public Property TotalPrice() As System.Nullable(Of Decimal)
        Get
            Return Me._TotalPrice
        End Get
        Set
            ' Equals on the boxed Decimal compares numeric value, not scale. With 1.0 stored,
            ' assigning 1.00 counts as equal and raises nothing. Money keeps four decimal places,
            ' so any further digits are rounded away on save.
            If (Me._TotalPrice.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._TotalPrice = value
                Me.SendPropertyChanged("TotalPrice")
            End If
        End Set
    End Property
    
    <Column(Storage:="_LastRemarks", DbType:="VarChar(MAX)")> _
    Public Property LastRemarks() As String
        Get
            Return Me._LastRemarks
        End Get
        Set
            If (String.Equals(Me._LastRemarks, value) = false) Then
                Me.SendPropertyChanging
                Me._LastRemarks = value
                Me.SendPropertyChanged("LastRemarks")
            End If
        End Set
    End Property
    
    <Column(Storage:="_SalesNo", DbType:="Char(10)")> _
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set
            If (String.Equals(Me._SalesNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    <Column(Storage:="_TicketNo", DbType:="Char(10)")> _
    Public Property TicketNo() As String
        Get
            Return Me._TicketNo
        End Get
        Set
            If (String.Equals(Me._TicketNo, value) = false) Then
                Me.SendPropertyChanging
                Me._TicketNo = value
                Me.SendPropertyChanged("TicketNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerDownPaymentNo", DbType:="Char(10)")> _
    Public Property CustomerDownPaymentNo() As String
        Get
            Return Me._CustomerDownPaymentNo
        End Get
        Set
            If (String.Equals(Me._CustomerDownPaymentNo, value) = false) Then
                Me.SendPropertyChanging
                Me._CustomerDownPaymentNo = value
                Me.SendPropertyChanged("CustomerDownPaymentNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductNo", DbType:="Char(10)")> _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set
            If (String.Equals(Me._ProductNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10)")> _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductSerialNumberID", DbType:="VarChar(200)")> _
    Public Property ProductSerialNumberID() As String
        Get
            Return Me._ProductSerialNumberID
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberID, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductSerialNumberID = value
                Me.SendPropertyChanged("ProductSerialNumberID")
            End If
        End Set
    End Property

    <Column(Storage:="_TechnicianNo", DbType:="Char(10)")> _
    Public Property TechnicianNo() As String
        Get
            Return Me._TechnicianNo
        End Get
        Set
            If (String.Equals(Me._TechnicianNo, value) = false) Then
                Me.SendPropertyChanging
                Me._TechnicianNo = value
                Me.SendPropertyChanged("TechnicianNo")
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
                Me.SendPropertyChanging
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalGeneratedFaktur", DbType:="Int NOT NULL")> _
    Public Property TotalGeneratedFaktur() As Integer
        Get
            Return Me._TotalGeneratedFaktur
        End Get
        Set
            If ((Me._TotalGeneratedFaktur = value) = False) Then
                Me.SendPropertyChanging
                Me._TotalGeneratedFaktur = value
                Me.SendPropertyChanged("TotalGeneratedFaktur")
            End If
        End Set
    End Property

    <Column(Storage:="_JumlahHariIndent", DbType:="Int")> _
    Public Property JumlahHariIndent() As System.Nullable(Of Integer)
        Get
            Return Me._JumlahHariIndent
        End Get
        Set
            If (Me._JumlahHariIndent.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._JumlahHariIndent = value
                Me.SendPropertyChanged("JumlahHariIndent")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Date column, so only the day is kept, unlike LastUpdateStatusDate below, which is
    ''' DateTime.
    ''' </summary>
    <Column(Storage:="_IndentDate", DbType:="Date")> _
    Public Property IndentDate() As System.Nullable(Of Date)
        Get
            Return Me._IndentDate
        End Get
        Set
            If (Me._IndentDate.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._IndentDate = value
                Me.SendPropertyChanged("IndentDate")
            End If
        End Set
    End Property

    <Column(Storage:="_LastUpdateStatusDate", DbType:="DateTime")> _
    Public Property LastUpdateStatusDate() As System.Nullable(Of Date)
        Get
            Return Me._LastUpdateStatusDate
        End Get
        Set
            If (Me._LastUpdateStatusDate.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._LastUpdateStatusDate = value
                Me.SendPropertyChanged("LastUpdateStatusDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This method is Overridable, so a subclass can hook every change. The Nothing test on the
    ''' event's hidden delegate field skips raising the event when no handler is attached. Setters
    ''' pass no name, which pairs with the shared empty args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Builds fresh args on each call, carrying the literal name the setter passed, for example
    ''' "TotalPrice". Because the names are string literals, renaming a property also requires
    ''' updating its literal so that bindings keep matching.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
