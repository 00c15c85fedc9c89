' Maps rows of the dbo.ProspectiveCustomerInherit table onto a plain object, with one private
' field per column, for LINQ to SQL to fill. Every setter writes only when the new value differs,
' and none raises a notification, so a DataContext sees edits only by comparing against its own
' copy of the original values. Each Column names its Storage field, so LINQ to SQL writes loaded
' values straight into the fields and the setters run only when application code assigns. No
' column is marked IsPrimaryKey, and LINQ to SQL refuses inserts, updates and deletes on such a
' mapping, so as written the type serves reads.
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.ProspectiveCustomerInherit")> _
Public Class ProspectiveCustomerInherit


    ''' <summary>
    ''' Non-nullable Integer matching the Int NOT NULL column; a new instance starts at 0.
    ''' </summary>
    Private _ProspectiveCustomerNo As Integer

    Private _ProspectiveCustomerName As String

    Private _CompanyName As String

    Private _Address As String

    ''' <summary>
    ''' Nullable(Of Date) lets a NULL in the Date column arrive as an empty value instead of a
    ''' default date; _RegionNo, _TotalVisit and _Lastvisit work the same way.
    ''' </summary>
    Private _BirthDate As System.Nullable(Of Date)

    Private _Phone As String

    Private _HP As String

    Private _Fax As String

    Private _Email As String

    ''' <summary>
    ''' _IsSuspended, _CreatedOn and _UpdateOn are value types backing NOT NULL columns, so a fresh
    ''' instance holds False and Date.MinValue until it is loaded or set.
    ''' </summary>
    Private _IsSuspended As Boolean

    Private _SalesmanNo As String

    Private _RegionNo As System.Nullable(Of Integer)

    Private _Description As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _HP2 As String

    Private _HP3 As String

    Private _SalesmanName As String

    Private _TotalVisit As System.Nullable(Of Integer)

    Private _Lastvisit As System.Nullable(Of Date)

    Private _LastVisitStatus As String

    Private _LastVIsitBy As String

    Private _RegionName As String

    Private _RegionID As String

    ''' <summary>
    ''' LINQ to SQL needs a public parameterless constructor so it can create one instance per row
    ''' before filling the fields. No field has an initializer, so every field starts at its type
    ''' default.
    ''' </summary>
    Public Sub New()

    End Sub


    <Column(Storage:="_ProspectiveCustomerNo", DbType:="Int NOT NULL")> _
    Public Property ProspectiveCustomerNo() As Integer
        Get
            Return Me._ProspectiveCustomerNo
        End Get
        Set(ByVal value As Integer)
            ' (a = b) = False means a <> b, so assigning an equal value leaves the field
            ' untouched; every setter below uses this guard.
            If ((Me._ProspectiveCustomerNo = value) _
                        = False) Then
                Me._ProspectiveCustomerNo = value

            End If
        End Set
    End Property

    <Column(Storage:="_ProspectiveCustomerName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property ProspectiveCustomerName() As String
        Get
            Return Me._ProspectiveCustomerName
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals overload accepts Nothing on either side without throwing.
            ' It compares ordinally and with case, so "acme" to "Acme" counts as a change, and so
            ' does Nothing to an empty string.
            If (String.Equals(Me._ProspectiveCustomerName, value) = False) Then
                Me._ProspectiveCustomerName = value

            End If
        End Set
    End Property

    <Column(Storage:="_CompanyName", DbType:="NVarChar(100)")> _
    Public Property CompanyName() As String
        Get
            Return Me._CompanyName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CompanyName, value) = False) Then
                Me._CompanyName = value

            End If
        End Set
    End Property

    <Column(Storage:="_Address", DbType:="NVarChar(200)")> _
    Public Property Address() As String
        Get
            Return Me._Address
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Address, value) = False) Then
                Me._Address = value

            End If
        End Set
    End Property

    <Column(Storage:="_BirthDate", DbType:="Date")> _
    Public Property BirthDate() As System.Nullable(Of Date)
        Get
            Return Me._BirthDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Nullable.Equals treats two empty values as equal and an empty value against a set
            ' date as different, so clearing an already empty BirthDate does nothing and the call
            ' never throws on an empty field.
            If (Me._BirthDate.Equals(value) = False) Then
                Me._BirthDate = value

            End If
        End Set
    End Property

    <Column(Storage:="_Phone", DbType:="NVarChar(100)")> _
    Public Property Phone() As String
        Get
            Return Me._Phone
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Phone, value) = False) Then
                Me._Phone = value

            End If
        End Set
    End Property

    <Column(Storage:="_HP", DbType:="NVarChar(50)")> _
    Public Property HP() As String
        Get
            Return Me._HP
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._HP, value) = False) Then
                Me._HP = value

            End If
        End Set
    End Property

    <Column(Storage:="_Fax", DbType:="NVarChar(100)")> _
    Public Property Fax() As String
        Get
            Return Me._Fax
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Fax, value) = False) Then
                Me._Fax = value

            End If
        End Set
    End Property

    <Column(Storage:="_Email", DbType:="NVarChar(100)")> _
    Public Property Email() As String
        Get
            Return Me._Email
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Email, value) = False) Then
                Me._Email = value

            End If
        End Set
    End Property

    <Column(Storage:="_IsSuspended", DbType:="Bit NOT NULL")> _
    Public Property IsSuspended() As Boolean
        Get
            Return Me._IsSuspended
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsSuspended = value) _
                        = False) Then
                Me._IsSuspended = value

            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed width, so SQL Server pads shorter values with spaces. "S1" reads back as
    ''' "S1" plus eight spaces, and String.Equals against the unpadded "S1" then reports a
    ''' difference.
    ''' </summary>
    <Column(Storage:="_SalesmanNo", DbType:="Char(10)")> _
    Public Property SalesmanNo() As String
        Get
            Return Me._SalesmanNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesmanNo, value) = False) Then
                Me._SalesmanNo = value

            End If
        End Set
    End Property

    <Column(Storage:="_RegionNo", DbType:="Int")> _
    Public Property RegionNo() As System.Nullable(Of Integer)
        Get
            Return Me._RegionNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._RegionNo.Equals(value) = False) Then
                Me._RegionNo = value

            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server cannot compare Text columns with =, so UpdateCheck.Never keeps Description out of
    ''' the WHERE clause LINQ to SQL builds for optimistic concurrency.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me._Description = value

            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False marks the string as required; string columns without it default to nullable
    ''' in LINQ to SQL.
    ''' </summary>
    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me._CreatedBy = value

            End If
        End Set
    End Property

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            ' Date.Compare looks only at ticks and ignores Kind. A Utc value with the same ticks
            ' as a stored Local value compares as 0, so the field keeps its old Kind.
            If ((Date.Compare(Me._CreatedOn, value) = 0) _
                        = False) Then
                Me._CreatedOn = value

            End If
        End Set
    End Property

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me._UpdateBy = value

            End If
        End Set
    End Property

    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If ((Date.Compare(Me._UpdateOn, value) = 0) _
                        = False) Then
                Me._UpdateOn = value

            End If
        End Set
    End Property

    <Column(Storage:="_HP2", DbType:="VarChar(15)")> _
    Public Property HP2() As String
        Get
            Return Me._HP2
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._HP2, value) = False) Then
                Me._HP2 = value

            End If
        End Set
    End Property

    <Column(Storage:="_HP3", DbType:="VarChar(15)")> _
    Public Property HP3() As String
        Get
            Return Me._HP3
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._HP3, value) = False) Then
                Me._HP3 = value

            End If
        End Set
    End Property

    <Column(Storage:="_SalesmanName", DbType:="VarChar(100)")> _
    Public Property SalesmanName() As String
        Get
            Return Me._SalesmanName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesmanName, value) = False) Then
                Me._SalesmanName = value

            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty Nullable(Of Integer) here means the column was NULL, not zero. Reading .Value on it
    ''' throws InvalidOperationException, so callers check HasValue or use GetValueOrDefault.
    ''' </summary>
    <Column(Storage:="_TotalVisit", DbType:="Int")> _
    Public Property TotalVisit() As System.Nullable(Of Integer)
        Get
            Return Me._TotalVisit
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._TotalVisit.Equals(value) = False) Then
                Me._TotalVisit = value

            End If
        End Set
    End Property

    ''' <summary>
    ''' Lastvisit maps to DateTime while BirthDate maps to Date, so this value keeps the time of day
    ''' and BirthDate holds only the day.
    ''' </summary>
    <Column(Storage:="_Lastvisit", DbType:="DateTime")> _
    Public Property Lastvisit() As System.Nullable(Of Date)
        Get
            Return Me._Lastvisit
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._Lastvisit.Equals(value) = False) Then
                Me._Lastvisit = value

            End If
        End Set
    End Property

    <Column(Storage:="_LastVisitStatus", DbType:="VarChar(100)")> _
    Public Property LastVisitStatus() As String
        Get
            Return Me._LastVisitStatus
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._LastVisitStatus, value) = False) Then
                Me._LastVisitStatus = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column sets Storage but no Name, so the mapped column name is the property name as written,
    ''' odd casing included. Renaming the property changes which column LINQ to SQL reads.
    ''' </summary>
    <Column(Storage:="_LastVIsitBy", DbType:="VarChar(100)")> _
    Public Property LastVIsitBy() As String
        Get
            Return Me._LastVIsitBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._LastVIsitBy, value) = False) Then
                Me._LastVIsitBy = value

            End If
        End Set
    End Property

    <Column(Storage:="_RegionName", DbType:="VarChar(100)")> _
    Public Property RegionName() As String
        Get
            Return Me._RegionName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RegionName, value) = False) Then
                Me._RegionName = value

            End If
        End Set
    End Property


    ''' <summary>
    ''' RegionID is a VarChar string and RegionNo a nullable Int; they are separate columns, and
    ''' nothing here keeps them consistent with each other.
    ''' </summary>
    <Column(Storage:="_RegionID", DbType:="VarChar(100)")> _
    Public Property RegionID() As String
        Get
            Return Me._RegionID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RegionID, value) = False) Then
                Me._RegionID = value

            End If
        End Set
    End Property

End Class
