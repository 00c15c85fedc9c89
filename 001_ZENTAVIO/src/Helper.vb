' Maps rows from two database sources, dbo.TechnicianFieldReportInherit and dbo.TicketInherit,
' onto plain classes through LINQ to SQL attributes, so a DataContext query can return them as
' typed objects. Each class keeps one private backing field per column, and each Column attribute
' names that field as its Storage. When rows are materialized, values are written straight into
' the fields; when other code sets a property, the value goes through the setter. Every setter
' compares the incoming value with the stored one and assigns only on a difference, and nothing
' else happens because neither class raises change events. The two classes share no state; they
' only repeat several column names and types, such as TicketNo, CustomerNo, Email and
' TechnicianFieldReportNo.
Imports System.Data.Linq.Mapping
''' <summary>
''' The Table attribute binds the class to this database object by name. No member sets
''' IsPrimaryKey, so a DataContext can read rows into this class through queries, but it cannot
''' insert, update or delete them through this mapping.
''' </summary>
<Table(Name:="dbo.TechnicianFieldReportInherit")>
Public Class TechnicianFieldReportInherit
    ''' <summary>
    ''' There is one backing field per mapped column. These fields are the Storage targets, so
    ''' loaded values bypass the setters. Non-nullable value fields start at their defaults on a new
    ''' instance: 0 for Long and Date.MinValue for Date. They hold those values until set or loaded.
    ''' </summary>
    Private _TechnicianFieldReportNo As Long
    Private _CustomerNo As String
    Private _FieldReportDate As Date
    ''' <summary>
    ''' Fields declared as Nullable correspond to columns without NOT NULL, and Nothing here stands
    ''' for a database NULL. The String fields can hold Nothing whether or not their column allows
    ''' NULL.
    ''' </summary>
    Private _JobTypeNo As System.Nullable(Of Integer)
    Private _JobTitle As String
    Private _JobDescription As String
    Private _Question As String
    Private _FileName As String
    Private _ApprovedBy As String
    Private _CreatedBy As String
    Private _CreatedOn As Date
    Private _UpdateBy As String
    Private _UpdateOn As Date
    Private _JobTypeName As String
    Private _CustomerID As String
    Private _CustomerName As String
    Private _Address As String
    Private _CompanyName As String
    Private _BirthDate As System.Nullable(Of Date)
    Private _Phone As String
    Private _HP As String
    Private _Fax As String
    Private _Email As String
    Private _HP2 As String
    Private _ServiceWorkOrderNo As String
    Private _TicketNo As String
    Private _TicketID As String
    Private _ServiceWorkOrderID As String
    Private _TechnicianID As String
    Private _TechnicianName As String

    ''' <summary>
    ''' Storage points LINQ to SQL at the private field, so reading a row never runs the setter
    ''' below.
    ''' </summary>
    <Column(Storage:="_TechnicianFieldReportNo", DbType:="BigInt NOT NULL")>
    Public Property TechnicianFieldReportNo As Long
        Get
            Return Me._TechnicianFieldReportNo
        End Get
        Set(value As Long)
            ' The guard only skips a redundant write. For example, with the field at 7, setting 7
            ' leaves it untouched, while setting 8 stores 8. Either way no event or flag records
            ' the change.
            If (Me._TechnicianFieldReportNo <> value) Then
                Me._TechnicianFieldReportNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed width, so SQL Server pads shorter values with trailing spaces. A value
    ''' written as "C001" can read back as "C001" followed by six spaces. Compare such values after
    ''' trimming.
    ''' </summary>
    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerNo As String
        Get
            Return Me._CustomerNo
        End Get
        Set(value As String)
            ' The shared String.Equals overload accepts Nothing on either side. Nothing against
            ' Nothing is True, so nothing is assigned; Nothing against "A" is False, so the value
            ' is stored. The comparison is ordinal and case-sensitive, so "abc" replacing "ABC"
            ' counts as a change.
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me._CustomerNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date column type keeps only the calendar day. A value carrying 14:30 is stored as that
    ''' day at midnight, so the in-memory value and a later reload can differ.
    ''' </summary>
    <Column(Storage:="_FieldReportDate", DbType:="Date NOT NULL")>
    Public Property FieldReportDate As Date
        Get
            Return Me._FieldReportDate
        End Get
        Set(value As Date)
            ' Date equality compares full ticks, so two values on the same day with different
            ' times count as different and the later one is stored.
            If (Me._FieldReportDate <> value) Then
                Me._FieldReportDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the first Nullable column in the class. The Int column allows NULL, and Nothing
    ''' means no job type is recorded.
    ''' </summary>
    <Column(Storage:="_JobTypeNo", DbType:="Int")>
    Public Property JobTypeNo As System.Nullable(Of Integer)
        Get
            Return Me._JobTypeNo
        End Get
        Set(value As System.Nullable(Of Integer))
            ' Nullable.Equals treats two empty values as equal. If the field is Nothing and
            ' Nothing is set, nothing changes. If the field holds 3 and Nothing is set, Equals is
            ' False and the field becomes empty.
            If (Me._JobTypeNo.Equals(value) = False) Then
                Me._JobTypeNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) imposes no practical length limit, and CanBeNull:=False declares the member as
    ''' never NULL. The setter itself still accepts Nothing, so keeping that rule falls to callers.
    ''' </summary>
    <Column(Storage:="_JobTitle", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property JobTitle As String
        Get
            Return Me._JobTitle
        End Get
        Set(value As String)
            If (String.Equals(Me._JobTitle, value) = False) Then
                Me._JobTitle = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column has the same unbounded, non-null mapping as JobTitle. The two are stored
    ''' independently, and nothing here derives one from the other.
    ''' </summary>
    <Column(Storage:="_JobDescription", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property JobDescription As String
        Get
            Return Me._JobDescription
        End Get
        Set(value As String)
            If (String.Equals(Me._JobDescription, value) = False) Then
                Me._JobDescription = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the neighbouring text columns, Question has no NOT NULL, so a missing value loads as
    ''' Nothing rather than an empty string.
    ''' </summary>
    <Column(Storage:="_Question", DbType:="VarChar(MAX)")>
    Public Property Question As String
        Get
            Return Me._Question
        End Get
        Set(value As String)
            If (String.Equals(Me._Question, value) = False) Then
                Me._Question = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only the name string is mapped here. Nothing in this class opens, checks or reads a file by
    ''' this value.
    ''' </summary>
    <Column(Storage:="_FileName", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property FileName As String
        Get
            Return Me._FileName
        End Get
        Set(value As String)
            If (String.Equals(Me._FileName, value) = False) Then
                Me._FileName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is limited to 50 characters by the database, not by the setter, which stores a
    ''' string of any length.
    ''' </summary>
    <Column(Storage:="_ApprovedBy", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property ApprovedBy As String
        Get
            Return Me._ApprovedBy
        End Get
        Set(value As String)
            If (String.Equals(Me._ApprovedBy, value) = False) Then
                Me._ApprovedBy = value
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy As String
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
    ''' SQL Server datetime keeps time to roughly 1/300 of a second. A value ending in .001 seconds
    ''' can come back as .000, so an exact comparison after a round trip may fail.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(value As Date)
            If (Me._CreatedOn <> value) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The audit pair UpdateBy and UpdateOn is plain data. No setter here fills them automatically
    ''' when another property changes.
    ''' </summary>
    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy As String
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
    Public Property UpdateOn As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(value As Date)
            If (Me._UpdateOn <> value) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' JobTypeName is nullable while JobTypeNo is a number. This class keeps both side by side and
    ''' does not look one up from the other.
    ''' </summary>
    <Column(Storage:="_JobTypeName", DbType:="VarChar(100)")>
    Public Property JobTypeName As String
        Get
            Return Me._JobTypeName
        End Get
        Set(value As String)
            If (String.Equals(Me._JobTypeName, value) = False) Then
                Me._JobTypeName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CustomerID is a VarChar(100) column separate from the Char(10) CustomerNo. The two are set
    ''' independently, and no code here checks that they agree.
    ''' </summary>
    <Column(Storage:="_CustomerID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerID As String
        Get
            Return Me._CustomerID
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerID, value) = False) Then
                Me._CustomerID = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' This member is declared non-null, unlike Address and CompanyName below, which load as
    ''' Nothing when the source column is NULL.
    ''' </summary>
    <Column(Storage:="_CustomerName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerName As String
        Get
            Return Me._CustomerName
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerName, value) = False) Then
                Me._CustomerName = value
            End If
        End Set
    End Property
    <Column(Storage:="_Address", DbType:="VarChar(200)")>
    Public Property Address As String
        Get
            Return Me._Address
        End Get
        Set(value As String)
            If (String.Equals(Me._Address, value) = False) Then
                Me._Address = value
            End If
        End Set
    End Property
    <Column(Storage:="_CompanyName", DbType:="VarChar(100)")>
    Public Property CompanyName As String
        Get
            Return Me._CompanyName
        End Get
        Set(value As String)
            If (String.Equals(Me._CompanyName, value) = False) Then
                Me._CompanyName = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date is used without time, as with FieldReportDate. Nothing means no value is recorded, and
    ''' an Equals comparison of two empty values is True.
    ''' </summary>
    <Column(Storage:="_BirthDate", DbType:="Date")>
    Public Property BirthDate As System.Nullable(Of Date)
        Get
            Return Me._BirthDate
        End Get
        Set(value As System.Nullable(Of Date))
            If (Me._BirthDate.Equals(value) = False) Then
                Me._BirthDate = value
            End If
        End Set
    End Property
    <Column(Storage:="_Phone", DbType:="VarChar(100)")>
    Public Property Phone As String
        Get
            Return Me._Phone
        End Get
        Set(value As String)
            If (String.Equals(Me._Phone, value) = False) Then
                Me._Phone = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The database caps this column at 15 characters. The setter does not enforce that limit, so a
    ''' longer string stays in memory unchanged.
    ''' </summary>
    <Column(Storage:="_HP", DbType:="VarChar(15)")>
    Public Property HP As String
        Get
            Return Me._HP
        End Get
        Set(value As String)
            If (String.Equals(Me._HP, value) = False) Then
                Me._HP = value
            End If
        End Set
    End Property
    <Column(Storage:="_Fax", DbType:="VarChar(100)")>
    Public Property Fax As String
        Get
            Return Me._Fax
        End Get
        Set(value As String)
            If (String.Equals(Me._Fax, value) = False) Then
                Me._Fax = value
            End If
        End Set
    End Property
    <Column(Storage:="_Email", DbType:="VarChar(100)")>
    Public Property Email As String
        Get
            Return Me._Email
        End Get
        Set(value As String)
            If (String.Equals(Me._Email, value) = False) Then
                Me._Email = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' HP2 has the same VarChar(15) mapping and unchanged-value guard as HP. The two are stored
    ''' independently.
    ''' </summary>
    <Column(Storage:="_HP2", DbType:="VarChar(15)")>
    Public Property HP2 As String
        Get
            Return Me._HP2
        End Get
        Set(value As String)
            If (String.Equals(Me._HP2, value) = False) Then
                Me._HP2 = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' This column is fixed-width Char(10) like CustomerNo but nullable, so a loaded value is
    ''' either Nothing or padded to ten characters.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderNo", DbType:="Char(10)")>
    Public Property ServiceWorkOrderNo As String
        Get
            Return Me._ServiceWorkOrderNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ServiceWorkOrderNo, value) = False) Then
                Me._ServiceWorkOrderNo = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' TicketNo has the same name and Char(10) type as the key column of TicketInherit below. No
    ''' code here loads or checks a matching ticket.
    ''' </summary>
    <Column(Storage:="_TicketNo", DbType:="Char(10)")>
    Public Property TicketNo As String
        Get
            Return Me._TicketNo
        End Get
        Set(value As String)
            If (String.Equals(Me._TicketNo, value) = False) Then
                Me._TicketNo = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' TicketID is a nullable VarChar(50) in this class, whereas TicketInherit declares its
    ''' TicketID as NOT NULL.
    ''' </summary>
    <Column(Storage:="_TicketID", DbType:="VarChar(50)")>
    Public Property TicketID As String
        Get
            Return Me._TicketID
        End Get
        Set(value As String)
            If (String.Equals(Me._TicketID, value) = False) Then
                Me._TicketID = value
            End If
        End Set
    End Property
    <Column(Storage:="_ServiceWorkOrderID", DbType:="VarChar(100)")>
    Public Property ServiceWorkOrderID As String
        Get
            Return Me._ServiceWorkOrderID
        End Get
        Set(value As String)
            If (String.Equals(Me._ServiceWorkOrderID, value) = False) Then
                Me._ServiceWorkOrderID = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' TechnicianID and TechnicianName are both declared non-null. A report row loaded through this
    ''' mapping is expected to carry both.
    ''' </summary>
    <Column(Storage:="_TechnicianID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property TechnicianID As String
        Get
            Return Me._TechnicianID
        End Get
        Set(value As String)
            If (String.Equals(Me._TechnicianID, value) = False) Then
                Me._TechnicianID = value
            End If
        End Set
    End Property
    <Column(Storage:="_TechnicianName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property TechnicianName As String
        Get
            Return Me._TechnicianName
        End Get
        Set(value As String)
            If (String.Equals(Me._TechnicianName, value) = False) Then
                Me._TechnicianName = value
            End If
        End Set
    End Property

End Class
''' <summary>
''' This class binds to a second database object by name. As above, no member is marked
''' IsPrimaryKey, so it supports reading through a DataContext only.
''' </summary>
<Table(Name:="dbo.TicketInherit")>
Public Class TicketInherit
    ''' <summary>
    ''' Backing fields mix String, Byte, DateTime and Nullable types. DateTime and Date are the same
    ''' .NET type in Visual Basic, so both spellings map identically.
    ''' </summary>
    Private _TicketNo As String
    Private _TicketID As String
    Private _CustomerNo As String
    Private _TicketDate As DateTime
    ''' <summary>
    ''' Byte matches TinyInt exactly: both cover 0 to 255, so any stored value loads without
    ''' overflow.
    ''' </summary>
    Private _TicketStatusNo As Byte
    Private _TicketCategoryNo As Byte
    Private _TicketSubject As String
    Private _TicketMessage As String
    Private _TicketDays As System.Nullable(Of Integer)
    Private _ExpiredDate As System.Nullable(Of Date)
    Private _CreatedBy As String
    Private _CreatedOn As DateTime
    Private _UpdateBy As String
    Private _UpdateOn As DateTime
    Private _TicketStatusName As String
    Private _TicketCategoryName As String
    Private _CustomerName As String
    Private _ReadOn As System.Nullable(Of Date)
    Private _ReadBy As String
    Private _IsRead As Boolean
    Private _PriorityNo As Byte
    Private _TicketDestinationNo As Byte
    Private _TicketFromNo As Byte
    Private _PriorityName As String
    Private _Email As String
    Private _Alias As String
    Private _Address As String
    Private _HP2 As String
    Private _HP As String
    Private _ProductSerialNumberID As String
    Private _ProductSerialNumberNo As String
    Private _ProductNo As String
    Private _CustomerDownPaymentNo As String
    ''' <summary>
    ''' DPLeft is a Nullable Decimal mapped to Money, which keeps four decimal places. A value such
    ''' as 12.34567 is stored as 12.3457.
    ''' </summary>
    Private _DPLeft As System.Nullable(Of Decimal)
    Private _IsChequeVoid As System.Nullable(Of Boolean)
    Private _ProductID As String
    Private _ProductName As String
    Private _ResponseIsRead As System.Nullable(Of Boolean)
    Private _ISProcess As System.Nullable(Of Integer)
    ''' <summary>
    ''' This field is a nullable Long, while the same-named column in TechnicianFieldReportInherit
    ''' is a non-null Long. Nothing means this ticket row carries no such number.
    ''' </summary>
    Private _TechnicianFieldReportNo As System.Nullable(Of Long)

    ''' <summary>
    ''' TicketNo is fixed-width Char(10), so loaded values can carry trailing spaces up to ten
    ''' characters. The ordinal compare in the setter treats "T1" and a padded "T1" as different.
    ''' </summary>
    <Column(Storage:="_TicketNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property TicketNo As String
        Get
            Return Me._TicketNo
        End Get
        Set
            If (String.Equals(Me._TicketNo, value) = False) Then
                Me._TicketNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_TicketID", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property TicketID As String
        Get
            Return Me._TicketID
        End Get
        Set
            If (String.Equals(Me._TicketID, value) = False) Then
                Me._TicketID = value
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerNo As String
        Get
            Return Me._CustomerNo
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me._CustomerNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TicketDate is mapped as a full DateTime, so it keeps the time of day, unlike the Date-only
    ''' ExpiredDate.
    ''' </summary>
    <Column(Storage:="_TicketDate", DbType:="DateTime NOT NULL")>
    Public Property TicketDate As DateTime
        Get
            Return Me._TicketDate
        End Get
        Set
            If (Me._TicketDate <> value) Then
                Me._TicketDate = value
            End If
        End Set
    End Property
    <Column(Storage:="_TicketStatusNo", DbType:="TinyInt NOT NULL")>
    Public Property TicketStatusNo As Byte
        Get
            Return Me._TicketStatusNo
        End Get
        Set
            ' Byte values compare numerically. Setting 2 over 2 is skipped, and setting 0 over 2
            ' stores 0 with no range check beyond the 0 to 255 of the type.
            If (Me._TicketStatusNo <> value) Then
                Me._TicketStatusNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_TicketCategoryNo", DbType:="TinyInt NOT NULL")>
    Public Property TicketCategoryNo As Byte
        Get
            Return Me._TicketCategoryNo
        End Get
        Set
            If (Me._TicketCategoryNo <> value) Then
                Me._TicketCategoryNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_TicketSubject", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property TicketSubject As String
        Get
            Return Me._TicketSubject
        End Get
        Set
            If (String.Equals(Me._TicketSubject, value) = False) Then
                Me._TicketSubject = value
            End If
        End Set
    End Property

    <Column(Storage:="_TicketMessage", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property TicketMessage As String
        Get
            Return Me._TicketMessage
        End Get
        Set
            If (String.Equals(Me._TicketMessage, value) = False) Then
                Me._TicketMessage = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TicketDays and ExpiredDate are separate nullable columns. Nothing in this class computes one
    ''' from the other, so setting TicketDays to 30 leaves ExpiredDate as it was.
    ''' </summary>
    <Column(Storage:="_TicketDays", DbType:="Int")>
    Public Property TicketDays As System.Nullable(Of Integer)
        Get
            Return Me._TicketDays
        End Get
        Set
            If (Me._TicketDays.Equals(value) = False) Then
                Me._TicketDays = value
            End If
        End Set
    End Property

    <Column(Storage:="_ExpiredDate", DbType:="Date")>
    Public Property ExpiredDate As System.Nullable(Of Date)
        Get
            Return Me._ExpiredDate
        End Get
        Set
            ' Nullable(Of Date).Equals compares full values. An empty field and an empty value are
            ' equal, and any two different dates, including the same day at different times, are
            ' not.
            If (Me._ExpiredDate.Equals(value) = False) Then
                Me._ExpiredDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me._CreatedBy = value
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn As DateTime
        Get
            Return Me._CreatedOn
        End Get
        Set
            If (Me._CreatedOn <> value) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me._UpdateBy = value
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn As DateTime
        Get
            Return Me._UpdateOn
        End Get
        Set
            If (Me._UpdateOn <> value) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TicketStatusName is nullable, but TicketCategoryName below is declared non-null. A status
    ''' name can be missing on a loaded row even when the number is set.
    ''' </summary>
    <Column(Storage:="_TicketStatusName", DbType:="VarChar(50)")>
    Public Property TicketStatusName As String
        Get
            Return Me._TicketStatusName
        End Get
        Set
            If (String.Equals(Me._TicketStatusName, value) = False) Then
                Me._TicketStatusName = value
            End If
        End Set
    End Property

    <Column(Storage:="_TicketCategoryName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property TicketCategoryName As String
        Get
            Return Me._TicketCategoryName
        End Get
        Set
            If (String.Equals(Me._TicketCategoryName, value) = False) Then
                Me._TicketCategoryName = value
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerName As String
        Get
            Return Me._CustomerName
        End Get
        Set
            If (String.Equals(Me._CustomerName, value) = False) Then
                Me._CustomerName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' ReadOn, ReadBy and IsRead are independent columns. Setting IsRead to True here leaves ReadOn
    ''' and ReadBy unchanged, so callers must set all three together.
    ''' </summary>
    <Column(Storage:="_ReadOn", DbType:="DateTime")>
    Public Property ReadOn As System.Nullable(Of Date)
        Get
            Return Me._ReadOn
        End Get
        Set
            If (Me._ReadOn.Equals(value) = False) Then
                Me._ReadOn = value
            End If
        End Set
    End Property

    <Column(Storage:="_ReadBy", DbType:="VarChar(100)")>
    Public Property ReadBy As String
        Get
            Return Me._ReadBy
        End Get
        Set
            If (String.Equals(Me._ReadBy, value) = False) Then
                Me._ReadBy = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The non-nullable Bit maps to Boolean, and a new instance starts at False until a row is
    ''' loaded or the property is set.
    ''' </summary>
    <Column(Storage:="_IsRead", DbType:="Bit NOT NULL")>
    Public Property IsRead As Boolean
        Get
            Return Me._IsRead
        End Get
        Set
            If (Me._IsRead <> value) Then
                Me._IsRead = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' PriorityNo and PriorityName are stored separately. Changing the number does not refresh the
    ''' name.
    ''' </summary>
    <Column(Storage:="_PriorityNo", DbType:="TinyInt NOT NULL")>
    Public Property PriorityNo As Byte
        Get
            Return Me._PriorityNo
        End Get
        Set
            If (Me._PriorityNo <> value) Then
                Me._PriorityNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_TicketDestinationNo", DbType:="TinyInt NOT NULL")>
    Public Property TicketDestinationNo As Byte
        Get
            Return Me._TicketDestinationNo
        End Get
        Set
            If (Me._TicketDestinationNo <> value) Then
                Me._TicketDestinationNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TicketDestinationNo and TicketFromNo share the TinyInt mapping. They are plain numbers here,
    ''' and no code maps them to names.
    ''' </summary>
    <Column(Storage:="_TicketFromNo", DbType:="TinyInt NOT NULL")>
    Public Property TicketFromNo As Byte
        Get
            Return Me._TicketFromNo
        End Get
        Set
            If (Me._TicketFromNo <> value) Then
                Me._TicketFromNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_PriorityName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property PriorityName As String
        Get
            Return Me._PriorityName
        End Get
        Set
            If (String.Equals(Me._PriorityName, value) = False) Then
                Me._PriorityName = value
            End If
        End Set
    End Property

    <Column(Storage:="_Email", DbType:="VarChar(100)")>
    Public Property Email As String
        Get
            Return Me._Email
        End Get
        Set
            If (String.Equals(Me._Email, value) = False) Then
                Me._Email = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The brackets escape Alias, which is a Visual Basic keyword. Name:="Alias" fixes the database
    ''' column name explicitly, independent of how the member is spelled.
    ''' </summary>
    <Column(Storage:="_Alias", DbType:="VarChar(100)", Name:="Alias")>
    Public Property [Alias] As String
        Get
            Return Me._Alias
        End Get
        Set
            If (String.Equals(Me._Alias, value) = False) Then
                Me._Alias = value
            End If
        End Set
    End Property
    <Column(Storage:="_Address", DbType:="VarChar(200)")>
    Public Property Address As String
        Get
            Return Me._Address
        End Get
        Set
            If (String.Equals(Me._Address, value) = False) Then
                Me._Address = value
            End If
        End Set
    End Property
    <Column(Storage:="_HP2", DbType:="VarChar(15)")>
    Public Property HP2 As String
        Get
            Return Me._HP2
        End Get
        Set
            If (String.Equals(Me._HP2, value) = False) Then
                Me._HP2 = value
            End If
        End Set
    End Property

    <Column(Storage:="_HP", DbType:="VarChar(15)")>
    Public Property HP As String
        Get
            Return Me._HP
        End Get
        Set
            If (String.Equals(Me._HP, value) = False) Then
                Me._HP = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Product identifiers appear as a VarChar(200) ID and a Char(10) number. Both are nullable, so
    ''' a ticket may load with either, both or neither.
    ''' </summary>
    <Column(Storage:="_ProductSerialNumberID", DbType:="VarChar(200)")>
    Public Property ProductSerialNumberID As String
        Get
            Return Me._ProductSerialNumberID
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberID, value) = False) Then
                Me._ProductSerialNumberID = value
            End If
        End Set
    End Property
    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10)")>
    Public Property ProductSerialNumberNo As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberNo, value) = False) Then
                Me._ProductSerialNumberNo = value
            End If
        End Set
    End Property
    <Column(Storage:="_ProductNo", DbType:="Char(10)")>
    Public Property ProductNo As String
        Get
            Return Me._ProductNo
        End Get
        Set
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me._ProductNo = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' CustomerDownPaymentNo is nullable Char(10), so a loaded value is Nothing or padded to ten
    ''' characters like the other Char columns.
    ''' </summary>
    <Column(Storage:="_CustomerDownPaymentNo", DbType:="Char(10)")>
    Public Property CustomerDownPaymentNo As String
        Get
            Return Me._CustomerDownPaymentNo
        End Get
        Set
            If (String.Equals(Me._CustomerDownPaymentNo, value) = False) Then
                Me._CustomerDownPaymentNo = value
            End If
        End Set
    End Property
    <Column(Storage:="_DPLeft", DbType:="Money")>
    Public Property DPLeft As System.Nullable(Of Decimal)
        Get
            Return Me._DPLeft
        End Get
        Set
            ' Decimal equality compares numeric value, not scale. With the field at 1.0, setting
            ' 1.00 finds them equal and keeps 1.0, so the stored scale does not change.
            If (Me._DPLeft.Equals(value) = False) Then
                Me._DPLeft = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' A nullable Bit gives three states: True, False, and Nothing for NULL. Code testing it must
    ''' handle Nothing before reading Value.
    ''' </summary>
    <Column(Storage:="_IsChequeVoid", DbType:="Bit")>
    Public Property IsChequeVoid As System.Nullable(Of Boolean)
        Get
            Return Me._IsChequeVoid
        End Get
        Set
            If (Me._IsChequeVoid.Equals(value) = False) Then
                Me._IsChequeVoid = value
            End If
        End Set
    End Property
    <Column(Storage:="_ProductID", DbType:="VarChar(100)")>
    Public Property ProductID As String
        Get
            Return Me._ProductID
        End Get
        Set
            If (String.Equals(Me._ProductID, value) = False) Then
                Me._ProductID = value
            End If
        End Set
    End Property
    <Column(Storage:="_ProductName", DbType:="VarChar(100)")>
    Public Property ProductName As String
        Get
            Return Me._ProductName
        End Get
        Set
            If (String.Equals(Me._ProductName, value) = False) Then
                Me._ProductName = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' ResponseIsRead is tri-state like IsChequeVoid and is kept apart from the non-nullable IsRead
    ''' above.
    ''' </summary>
    <Column(Storage:="_ResponseIsRead", DbType:="Bit")>
    Public Property ResponseIsRead As System.Nullable(Of Boolean)
        Get
            Return Me._ResponseIsRead
        End Get
        Set
            If (Me._ResponseIsRead.Equals(value) = False) Then
                Me._ResponseIsRead = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is Int, not Bit, so any integer is accepted. Nothing in this class limits it to 0
    ''' or 1.
    ''' </summary>
    <Column(Storage:="_ISProcess", DbType:="Int")>
    Public Property ISProcess As System.Nullable(Of Integer)
        Get
            Return Me._ISProcess
        End Get
        Set
            If (Me._ISProcess.Equals(value) = False) Then
                Me._ISProcess = value
            End If
        End Set
    End Property
    <Column(Storage:="_TechnicianFieldReportNo", DbType:="BigInt")>
    Public Property TechnicianFieldReportNo As System.Nullable(Of Long)
        Get
            Return Me._TechnicianFieldReportNo
        End Get
        Set
            ' Nullable(Of Long).Equals treats Nothing and Nothing as equal. Moving from 5 to
            ' Nothing, or from Nothing to 5, is a change and is stored.
            If (Me._TechnicianFieldReportNo.Equals(value) = False) Then
                Me._TechnicianFieldReportNo = value
            End If
        End Set
    End Property

End Class
