' Maps rows of dbo.ServiceWorkOrderInherit into one flat object. It holds the order's identifiers,
' dates, title and remarks, customer contact details, audit columns, status, totals and print
' counters. Beside these sit the numbers, IDs and names of the related salesman, customer,
' technician, product, sale and ticket. Unlike the other entity classes it implements no change
' notification: each setter only compares and assigns. No column is marked IsPrimaryKey, and LINQ
' to SQL refuses insert, update and delete for a mapped type without a primary key. Instances
' therefore come from queries, and setter changes stay in memory.
Imports System.Data.Linq.Mapping

''' <summary>
''' The Table name, including the dbo schema, goes verbatim into the SQL that LINQ to SQL generates,
''' so a rename of the database object must be mirrored here.
''' </summary>
<Table(Name:="dbo.ServiceWorkOrderInherit")> _
Public Class ServiceWorkOrderInherit
    ''' <summary>
    ''' These fields are the Storage targets of the Column attributes. LINQ to SQL writes them
    ''' directly when it materializes a row, which bypasses the setters, so the compare-then-assign
    ''' logic applies only to assignments made in code.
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

    ''' <summary>
    ''' CreatedOn and UpdateOn are plain Date and map to NOT NULL columns. A new instance starts at
    ''' the default Date, which lies below the lowest value SQL Server's datetime type accepts.
    ''' </summary>
    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _ServiceWorkOrderTitle As String

    Private _Remarks As String

    ''' <summary>
    ''' TinyInt maps to Byte, so status numbers range from 0 to 255. The matching display text sits
    ''' in _ServiceWorkOrderStatusName in the same row.
    ''' </summary>
    Private _ServiceWorkOrderStatusNo As Byte

    ''' <summary>
    ''' Nullable fields mirror columns without NOT NULL. Nothing means the row held SQL NULL, which
    ''' differs from 0.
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

    Private _SalesmanName As String

    Private _CustomerName As String

    Private _TechnicianName As String

    Private _ServiceWorkOrderStatusName As String

    Private _ProductID As String

    Private _ProductName As String

    ''' <summary>
    ''' These counters are non-nullable Integers mapped to Int NOT NULL, so a fresh instance reads 0
    ''' for both.
    ''' </summary>
    Private _TotalPrint As Integer

    Private _TotalGeneratedFaktur As Integer

    Private _JumlahHariIndent As System.Nullable(Of Integer)

    Private _IndentDate As System.Nullable(Of Date)

    Private _TanggalAkhirIndent As System.Nullable(Of Date)

    Private _SalesID As String

    Private _SalesDate As System.Nullable(Of Date)

    Private _TicketID As String

    ''' <summary>
    ''' LINQ to SQL creates each instance through this public parameterless constructor and only
    ''' then fills the storage fields from the row.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Char(10) pads shorter values with trailing spaces. A number read from the database may
    ''' therefore not equal, under the ordinal String.Equals, the same number typed without padding.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property ServiceWorkOrderNo() As String
        Get
            Return Me._ServiceWorkOrderNo
        End Get
        Set
            ' Without change events the comparison only skips a redundant write: assigning an
            ' equal string would leave the field as it was anyway.
            If (String.Equals(Me._ServiceWorkOrderNo, value) = false) Then
                Me._ServiceWorkOrderNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_ServiceWorkOrderID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property ServiceWorkOrderID() As String
        Get
            Return Me._ServiceWorkOrderID
        End Get
        Set
            If (String.Equals(Me._ServiceWorkOrderID, value) = false) Then
                Me._ServiceWorkOrderID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column type is Date, not DateTime, so values read from it always carry midnight as the
    ''' time of day.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderDate", DbType:="Date NOT NULL")>  _
    Public Property ServiceWorkOrderDate() As Date
        Get
            Return Me._ServiceWorkOrderDate
        End Get
        Set
            ' Date equality compares ticks, so the same calendar day with a different time counts
            ' as different here.
            If ((Me._ServiceWorkOrderDate = value)  _
                        = false) Then
                Me._ServiceWorkOrderDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_SalesmanNo", DbType:="Char(10)")>  _
    Public Property SalesmanNo() As String
        Get
            Return Me._SalesmanNo
        End Get
        Set
            If (String.Equals(Me._SalesmanNo, value) = false) Then
                Me._SalesmanNo = value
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

    ''' <summary>
    ''' Alias is a Visual Basic keyword, so the property is bracketed. Name:="Alias" fixes the
    ''' column name explicitly rather than relying on the member name.
    ''' </summary>
    <Column(Name:="Alias", Storage:="_Alias", DbType:="VarChar(200)")>  _
    Public Property [Alias]() As String
        Get
            Return Me._Alias
        End Get
        Set
            If (String.Equals(Me._Alias, value) = false) Then
                Me._Alias = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' HP and HP2 are VarChar(15), so a value longer than 15 characters does not fit these columns.
    ''' </summary>
    <Column(Storage:="_HP", DbType:="VarChar(15)")>  _
    Public Property HP() As String
        Get
            Return Me._HP
        End Get
        Set
            If (String.Equals(Me._HP, value) = false) Then
                Me._HP = value
            End If
        End Set
    End Property

    <Column(Storage:="_HP2", DbType:="VarChar(15)")>  _
    Public Property HP2() As String
        Get
            Return Me._HP2
        End Get
        Set
            If (String.Equals(Me._HP2, value) = false) Then
                Me._HP2 = value
            End If
        End Set
    End Property

    <Column(Storage:="_Address", DbType:="VarChar(200)")>  _
    Public Property Address() As String
        Get
            Return Me._Address
        End Get
        Set
            If (String.Equals(Me._Address, value) = false) Then
                Me._Address = value
            End If
        End Set
    End Property

    <Column(Storage:="_Email", DbType:="VarChar(100)")>  _
    Public Property Email() As String
        Get
            Return Me._Email
        End Get
        Set
            If (String.Equals(Me._Email, value) = false) Then
                Me._Email = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=false matches the NOT NULL column. Rows read from the database always supply a
    ''' string here, though code may still assign Nothing in memory.
    ''' </summary>
    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = false) Then
                Me._CreatedBy = value
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            If ((Me._CreatedOn = value)  _
                        = false) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateBy and UpdateOn are both NOT NULL, so every row read back carries an updater and an
    ''' update time.
    ''' </summary>
    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If (String.Equals(Me._UpdateBy, value) = false) Then
                Me._UpdateBy = value
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>  _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((Me._UpdateOn = value)  _
                        = false) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property

    <Column(Storage:="_ServiceWorkOrderTitle", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property ServiceWorkOrderTitle() As String
        Get
            Return Me._ServiceWorkOrderTitle
        End Get
        Set
            If (String.Equals(Me._ServiceWorkOrderTitle, value) = false) Then
                Me._ServiceWorkOrderTitle = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) puts no fixed length limit on Remarks, unlike the VarChar(200) title above.
    ''' </summary>
    <Column(Storage:="_Remarks", DbType:="VarChar(MAX)")>  _
    Public Property Remarks() As String
        Get
            Return Me._Remarks
        End Get
        Set
            If (String.Equals(Me._Remarks, value) = false) Then
                Me._Remarks = value
            End If
        End Set
    End Property

    <Column(Storage:="_ServiceWorkOrderStatusNo", DbType:="TinyInt NOT NULL")>  _
    Public Property ServiceWorkOrderStatusNo() As Byte
        Get
            Return Me._ServiceWorkOrderStatusNo
        End Get
        Set
            ' Byte comparison is by value; assigning the current status number is a no-op.
            If ((Me._ServiceWorkOrderStatusNo = value)  _
                        = false) Then
                Me._ServiceWorkOrderStatusNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_TotalEstimatedDays", DbType:="Int")>  _
    Public Property TotalEstimatedDays() As System.Nullable(Of Integer)
        Get
            Return Me._TotalEstimatedDays
        End Get
        Set
            ' Nullable Equals: Nothing against Nothing is equal and skips the write. Nothing
            ' against 3, or 3 against 4, is not equal and the value is stored.
            If (Me._TotalEstimatedDays.Equals(value) = false) Then
                Me._TotalEstimatedDays = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The SQL money type keeps four decimal places, so totals read back from this column have at
    ''' most four digits after the point.
    ''' </summary>
    <Column(Storage:="_TotalPrice", DbType:="Money")>  _
    Public Property TotalPrice() As System.Nullable(Of Decimal)
        Get
            Return Me._TotalPrice
        End Get
        Set
            If (Me._TotalPrice.Equals(value) = false) Then
                Me._TotalPrice = value
            End If
        End Set
    End Property

    <Column(Storage:="_LastRemarks", DbType:="VarChar(MAX)")>  _
    Public Property LastRemarks() As String
        Get
            Return Me._LastRemarks
        End Get
        Set
            If (String.Equals(Me._LastRemarks, value) = false) Then
                Me._LastRemarks = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' SalesNo, TicketNo, CustomerDownPaymentNo, ProductNo, ProductSerialNumberNo and TechnicianNo
    ''' are all nullable Char(10), so each can be Nothing or a space-padded ten-character value.
    ''' </summary>
    <Column(Storage:="_SalesNo", DbType:="Char(10)")>  _
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set
            If (String.Equals(Me._SalesNo, value) = false) Then
                Me._SalesNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_TicketNo", DbType:="Char(10)")>  _
    Public Property TicketNo() As String
        Get
            Return Me._TicketNo
        End Get
        Set
            If (String.Equals(Me._TicketNo, value) = false) Then
                Me._TicketNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerDownPaymentNo", DbType:="Char(10)")>  _
    Public Property CustomerDownPaymentNo() As String
        Get
            Return Me._CustomerDownPaymentNo
        End Get
        Set
            If (String.Equals(Me._CustomerDownPaymentNo, value) = false) Then
                Me._CustomerDownPaymentNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_ProductNo", DbType:="Char(10)")>  _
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

    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10)")>  _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberNo, value) = false) Then
                Me._ProductSerialNumberNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' ProductSerialNumberID is VarChar(200), so unlike the Char(10) numbers it keeps its length
    ''' without padding.
    ''' </summary>
    <Column(Storage:="_ProductSerialNumberID", DbType:="VarChar(200)")>  _
    Public Property ProductSerialNumberID() As String
        Get
            Return Me._ProductSerialNumberID
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberID, value) = false) Then
                Me._ProductSerialNumberID = value
            End If
        End Set
    End Property

    <Column(Storage:="_TechnicianNo", DbType:="Char(10)")>  _
    Public Property TechnicianNo() As String
        Get
            Return Me._TechnicianNo
        End Get
        Set
            If (String.Equals(Me._TechnicianNo, value) = false) Then
                Me._TechnicianNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' SalesmanName and TechnicianName are nullable, so an order with no salesman or technician
    ''' reads them as Nothing.
    ''' </summary>
    <Column(Storage:="_SalesmanName", DbType:="VarChar(100)")>  _
    Public Property SalesmanName() As String
        Get
            Return Me._SalesmanName
        End Get
        Set
            If (String.Equals(Me._SalesmanName, value) = false) Then
                Me._SalesmanName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CustomerName is NOT NULL, unlike the other related names, so every row read back carries a
    ''' customer name.
    ''' </summary>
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

    <Column(Storage:="_TechnicianName", DbType:="VarChar(100)")>  _
    Public Property TechnicianName() As String
        Get
            Return Me._TechnicianName
        End Get
        Set
            If (String.Equals(Me._TechnicianName, value) = false) Then
                Me._TechnicianName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The status name is required, so each row carries display text alongside the numeric
    ''' ServiceWorkOrderStatusNo.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderStatusName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property ServiceWorkOrderStatusName() As String
        Get
            Return Me._ServiceWorkOrderStatusName
        End Get
        Set
            If (String.Equals(Me._ServiceWorkOrderStatusName, value) = false) Then
                Me._ServiceWorkOrderStatusName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' ProductID and ProductName are nullable VarChar(100) and read as Nothing when the order has
    ''' no product.
    ''' </summary>
    <Column(Storage:="_ProductID", DbType:="VarChar(100)")>  _
    Public Property ProductID() As String
        Get
            Return Me._ProductID
        End Get
        Set
            If (String.Equals(Me._ProductID, value) = false) Then
                Me._ProductID = value
            End If
        End Set
    End Property

    <Column(Storage:="_ProductName", DbType:="VarChar(100)")>  _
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

    ''' <summary>
    ''' TotalPrint is non-nullable, so a stored count of zero reads back as 0, never Nothing.
    ''' </summary>
    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>  _
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set
            If ((Me._TotalPrint = value)  _
                        = false) Then
                Me._TotalPrint = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same shape as TotalPrint: Int NOT NULL mapped to Integer, compared by value before
    ''' assignment.
    ''' </summary>
    <Column(Storage:="_TotalGeneratedFaktur", DbType:="Int NOT NULL")>  _
    Public Property TotalGeneratedFaktur() As Integer
        Get
            Return Me._TotalGeneratedFaktur
        End Get
        Set
            If ((Me._TotalGeneratedFaktur = value)  _
                        = false) Then
                Me._TotalGeneratedFaktur = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Integer mapped to a nullable Int column; an absent value reads back as Nothing, not
    ''' 0.
    ''' </summary>
    <Column(Storage:="_JumlahHariIndent", DbType:="Int")>  _
    Public Property JumlahHariIndent() As System.Nullable(Of Integer)
        Get
            Return Me._JumlahHariIndent
        End Get
        Set
            If (Me._JumlahHariIndent.Equals(value) = false) Then
                Me._JumlahHariIndent = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column, so a value read back has no time of day. Nothing reflects SQL NULL.
    ''' </summary>
    <Column(Storage:="_IndentDate", DbType:="Date")>  _
    Public Property IndentDate() As System.Nullable(Of Date)
        Get
            Return Me._IndentDate
        End Get
        Set
            If (Me._IndentDate.Equals(value) = false) Then
                Me._IndentDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_TanggalAkhirIndent", DbType:="Date")>  _
    Public Property TanggalAkhirIndent() As System.Nullable(Of Date)
        Get
            Return Me._TanggalAkhirIndent
        End Get
        Set
            ' Nullable Equals compares both presence and value, so two dates on the same day but
            ' with different times count as different.
            If (Me._TanggalAkhirIndent.Equals(value) = false) Then
                Me._TanggalAkhirIndent = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' SalesID and SalesDate are both nullable and can be Nothing together or independently;
    ''' nothing here ties them.
    ''' </summary>
    <Column(Storage:="_SalesID", DbType:="VarChar(100)")>  _
    Public Property SalesID() As String
        Get
            Return Me._SalesID
        End Get
        Set
            If (String.Equals(Me._SalesID, value) = false) Then
                Me._SalesID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like IndentDate this is a Date column, so values read back are whole days at midnight.
    ''' </summary>
    <Column(Storage:="_SalesDate", DbType:="Date")>  _
    Public Property SalesDate() As System.Nullable(Of Date)
        Get
            Return Me._SalesDate
        End Get
        Set
            If (Me._SalesDate.Equals(value) = false) Then
                Me._SalesDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TicketID allows 50 characters, half the length of the VarChar(100) ID columns above.
    ''' </summary>
    <Column(Storage:="_TicketID", DbType:="VarChar(50)")>  _
    Public Property TicketID() As String
        Get
            Return Me._TicketID
        End Get
        Set
            If (String.Equals(Me._TicketID, value) = false) Then
                Me._TicketID = value
            End If
        End Set
    End Property
End Class
