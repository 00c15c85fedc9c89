' Maps one row of the dbo.SalesmanAttendanceInherit source onto a plain object for LINQ to SQL,
' using a Table attribute for the source and one Column attribute per property. A DataContext
' fills the private fields named in Storage directly during a query, so the setters matter only
' when other code assigns values. No column is marked IsPrimaryKey, so rows come back untracked
' and cannot be inserted, updated or deleted through a DataContext. Each setter compares the new
' value with the field and assigns only on a difference, with no event raised.
Imports System.Data.Linq.Mapping
''' <summary>
''' The schema-qualified name is placed in generated SQL verbatim, so it must match the database
''' object exactly.
''' </summary>
<Table(Name:="dbo.SalesmanAttendanceInherit")>
Public Class SalesmanAttendanceInherit
    ''' <summary>
    ''' A new instance starts with Nothing strings, zero numbers and dates at 1 January 0001 until a
    ''' query or a caller fills it.
    ''' </summary>
    Private _StartVisitDate As Date
    ''' <summary>
    ''' Long matches BigInt, so the full 64-bit range round-trips without truncation.
    ''' </summary>
    Private _No As Long
    Private _EndVisitDate As Date
    Private _SalesmanNo As String
    ''' <summary>
    ''' Int NOT NULL maps to a plain Integer, so a missing value shows up as 0 rather than Nothing.
    ''' </summary>
    Private _ProspectiveCustomerNo As Integer
    Private _Title As String
    Private _Offering As String
    Private _Responses As String
    Private _ResponseStateNo As Byte
    ''' <summary>
    ''' RejectReasonNo is nullable, and _RejectReasonName and _RejectReasonRemarks are separate
    ''' fields; the class does not require them to be filled together.
    ''' </summary>
    Private _RejectReasonNo As Nullable(Of Integer)
    Private _RejectReasonRemarks As String
    Private _CreatedBy As String
    Private _CreatedOn As Date
    Private _UpdateBy As String
    Private _UpdateOn As Date
    Private _FollowUpByNo As Byte
    Private _AccompanyBy As String
    ''' <summary>
    ''' A nullable Date lets "no next visit planned" arrive as Nothing instead of a placeholder
    ''' date.
    ''' </summary>
    Private _ExpectedNextVisitDate As Nullable(Of Date)
    Private _SalesmanName As String
    Private _ProspectiveCustomerName As String
    Private _CompanyName As String
    Private _RejectReasonName As String
    Private _ReasonStateName As String
    Private _FollowUpByName As String
    Private _OfferedProduct As String

    ''' <summary>
    ''' DateTime keeps the time of day, which the start and end of a visit need, and SQL Server
    ''' rounds it to about a third of a millisecond.
    ''' </summary>
    <Column(Storage:="_StartVisitDate", DbType:="DateTime NOT NULL")>
    Public Property StartVisitDate() As Date
        Get
            Return Me._StartVisitDate
        End Get
        Set(value As Date)
            ' Date.Equals compares ticks only, so a value that differs only in Kind is treated as
            ' unchanged and not stored.
            If (Date.Equals(Me._StartVisitDate, value) = False) Then
                Me._StartVisitDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_No", DbType:="BigInt NOT NULL")>
    Public Property No() As Long
        Get
            Return Me._No
        End Get
        Set(value As Long)
            If ((Me._No = value) = False) Then
                Me._No = value
            End If
        End Set
    End Property

    <Column(Storage:="_EndVisitDate", DbType:="DateTime NOT NULL")>
    Public Property EndVisitDate() As Date
        Get
            Return Me._EndVisitDate
        End Get
        Set(value As Date)
            If (Date.Equals(Me._EndVisitDate, value) = False) Then
                Me._EndVisitDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) pads short values with trailing spaces, so a salesman number read back may not
    ''' equal the unpadded string under the ordinal String.Equals.
    ''' </summary>
    <Column(Storage:="_SalesmanNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SalesmanNo() As String
        Get
            Return Me._SalesmanNo
        End Get
        Set(value As String)
            If (String.Equals(Me._SalesmanNo, value) = False) Then
                Me._SalesmanNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_ProspectiveCustomerNo", DbType:="Int NOT NULL")>
    Public Property ProspectiveCustomerNo() As Integer
        Get
            Return Me._ProspectiveCustomerNo
        End Get
        Set(value As Integer)
            If ((Me._ProspectiveCustomerNo = value) = False) Then
                Me._ProspectiveCustomerNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(MAX) stores Unicode text with no practical length limit, and CanBeNull:=False tells
    ''' LINQ to SQL that Nothing is not a valid title.
    ''' </summary>
    <Column(Storage:="_Title", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property Title() As String
        Get
            Return Me._Title
        End Get
        Set(value As String)
            If (String.Equals(Me._Title, value) = False) Then
                Me._Title = value
            End If
        End Set
    End Property

    <Column(Storage:="_Offering", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property Offering() As String
        Get
            Return Me._Offering
        End Get
        Set(value As String)
            If (String.Equals(Me._Offering, value) = False) Then
                Me._Offering = value
            End If
        End Set
    End Property

    <Column(Storage:="_Responses", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property Responses() As String
        Get
            Return Me._Responses
        End Get
        Set(value As String)
            If (String.Equals(Me._Responses, value) = False) Then
                Me._Responses = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt maps to Byte, which limits the response state number to 0 through 255.
    ''' </summary>
    <Column(Storage:="_ResponseStateNo", DbType:="TinyInt NOT NULL")>
    Public Property ResponseStateNo() As Byte
        Get
            Return Me._ResponseStateNo
        End Get
        Set(value As Byte)
            If ((Me._ResponseStateNo = value) = False) Then
                Me._ResponseStateNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_RejectReasonNo", DbType:="Int")>
    Public Property RejectReasonNo() As Nullable(Of Integer)
        Get
            Return Me._RejectReasonNo
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal and one empty value as different,
            ' so assigning Nothing over a reason number clears it.
            If (Me._RejectReasonNo.Equals(value) = False) Then
                Me._RejectReasonNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_RejectReasonRemarks", DbType:="NVarChar(MAX)")>
    Public Property RejectReasonRemarks() As String
        Get
            Return Me._RejectReasonRemarks
        End Get
        Set(value As String)
            If (String.Equals(Me._RejectReasonRemarks, value) = False) Then
                Me._RejectReasonRemarks = value
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me._CreatedBy = value
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(value As Date)
            If (Date.Equals(Me._CreatedOn, value) = False) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy() As String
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
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(value As Date)
            If (Date.Equals(Me._UpdateOn, value) = False) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' FollowUpByNo is a required TinyInt, while FollowUpByName below may be NULL; the number alone
    ''' is guaranteed to be present.
    ''' </summary>
    <Column(Storage:="_FollowUpByNo", DbType:="TinyInt NOT NULL")>
    Public Property FollowUpByNo() As Byte
        Get
            Return Me._FollowUpByNo
        End Get
        Set(value As Byte)
            If ((Me._FollowUpByNo = value) = False) Then
                Me._FollowUpByNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_AccompanyBy", DbType:="NVarChar(MAX)")>
    Public Property AccompanyBy() As String
        Get
            Return Me._AccompanyBy
        End Get
        Set(value As String)
            If (String.Equals(Me._AccompanyBy, value) = False) Then
                Me._AccompanyBy = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The SQL Date type drops the time of day, so only the calendar day of the expected next visit
    ''' survives a round trip.
    ''' </summary>
    <Column(Storage:="_ExpectedNextVisitDate", DbType:="Date")>
    Public Property ExpectedNextVisitDate() As Nullable(Of Date)
        Get
            Return Me._ExpectedNextVisitDate
        End Get
        Set(value As Nullable(Of Date))
            If (Me._ExpectedNextVisitDate.Equals(value) = False) Then
                Me._ExpectedNextVisitDate = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' SalesmanName may be NULL even though SalesmanNo may not, so callers reading it need to
    ''' handle Nothing.
    ''' </summary>
    <Column(Storage:="_SalesmanName", DbType:="VarChar(100)")>
    Public Property SalesmanName() As String
        Get
            Return Me._SalesmanName
        End Get
        Set(value As String)
            If (String.Equals(Me._SalesmanName, value) = False) Then
                Me._SalesmanName = value
            End If
        End Set
    End Property

    <Column(Storage:="_ProspectiveCustomerName", DbType:="NVarChar(100)")>
    Public Property ProspectiveCustomerName() As String
        Get
            Return Me._ProspectiveCustomerName
        End Get
        Set(value As String)
            If (String.Equals(Me._ProspectiveCustomerName, value) = False) Then
                Me._ProspectiveCustomerName = value
            End If
        End Set
    End Property

    <Column(Storage:="_CompanyName", DbType:="NVarChar(100)")>
    Public Property CompanyName() As String
        Get
            Return Me._CompanyName
        End Get
        Set(value As String)
            If (String.Equals(Me._CompanyName, value) = False) Then
                Me._CompanyName = value
            End If
        End Set
    End Property

    <Column(Storage:="_RejectReasonName", DbType:="NVarChar(100)")>
    Public Property RejectReasonName() As String
        Get
            Return Me._RejectReasonName
        End Get
        Set(value As String)
            If (String.Equals(Me._RejectReasonName, value) = False) Then
                Me._RejectReasonName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' ReasonStateName is declared NOT NULL, unlike the other name columns here, so LINQ to SQL
    ''' expects a value in every row.
    ''' </summary>
    <Column(Storage:="_ReasonStateName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property ReasonStateName() As String
        Get
            Return Me._ReasonStateName
        End Get
        Set(value As String)
            If (String.Equals(Me._ReasonStateName, value) = False) Then
                Me._ReasonStateName = value
            End If
        End Set
    End Property

    <Column(Storage:="_FollowUpByName", DbType:="VarChar(100)")>
    Public Property FollowUpByName() As String
        Get
            Return Me._FollowUpByName
        End Get
        Set(value As String)
            If (String.Equals(Me._FollowUpByName, value) = False) Then
                Me._FollowUpByName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) is non-Unicode, unlike the NVarChar text columns above, so characters outside
    ''' the database code page may not survive storage.
    ''' </summary>
    <Column(Storage:="_OfferedProduct", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property OfferedProduct() As String
        Get
            Return Me._OfferedProduct
        End Get
        Set(value As String)
            If (String.Equals(Me._OfferedProduct, value) = False) Then
                Me._OfferedProduct = value
            End If
        End Set
    End Property
End Class
