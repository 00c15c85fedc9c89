' Describes one user row, covering credentials, role, suspension, expiry, branch and warehouse
' values, for LINQ to SQL, which maps each property through the Column attributes from the
' namespace imported here. Each attribute names the private field as Storage, so LINQ to SQL
' writes that field directly when it materializes a row and bypasses the setters. Each setter
' assigns only when the new value differs from the current one, and no other state or call order
' is involved.
Imports System.Data.Linq.Mapping

Public Class SPLoginResult
    Private _UserName As String
    Private _Password As String
    Private _RoleNo As Integer
    Private _LoginTypeNo As Byte
    Private _IsSuspended As Boolean
    Private _Pin As String
    Private _ExpiredDate As Nullable(Of Date)
    Private _UserSourceNo As Nullable(Of Integer)
    Private _UserRefNo As String
    Private _InitialCode As String
    Private _WarehouseNo As String
    Private _BranchNo As Nullable(Of Integer)
    Private _UUID As String
    Private _RegID As String

    ''' <summary>
    ''' NOT NULL with CanBeNull False marks UserName (and Password) as required in the mapping;
    ''' string columns without NOT NULL, such as Pin or UUID, may come back as Nothing.
    ''' </summary>
    <Column(Storage:="_UserName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals accepts Nothing on either side: Nothing over Nothing skips the
            ' write, while Nothing against text counts as a change. The comparison is ordinal and
            ' case-sensitive, so "abc" replacing "ABC" is stored.
            If String.Equals(Me._UserName, value) = False Then
                Me._UserName = value
            End If
        End Set
    End Property

    <Column(Storage:="_Password", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property Password() As String
        Get
            Return Me._Password
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._Password, value) = False Then
                Me._Password = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable value columns start at 0 or False until a row is loaded, so a fresh object
    ''' reads as role 0 and not suspended.
    ''' </summary>
    <Column(Storage:="_RoleNo", DbType:="Int NOT NULL")>
    Public Property RoleNo() As Integer
        Get
            Return Me._RoleNo
        End Get
        Set(ByVal value As Integer)
            If (Me._RoleNo <> value) Then
                Me._RoleNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt maps to Byte, so LoginTypeNo holds only 0 through 255.
    ''' </summary>
    <Column(Storage:="_LoginTypeNo", DbType:="TinyInt NOT NULL")>
    Public Property LoginTypeNo() As Byte
        Get
            Return Me._LoginTypeNo
        End Get
        Set(ByVal value As Byte)
            If (Me._LoginTypeNo <> value) Then
                Me._LoginTypeNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_IsSuspended", DbType:="Bit NOT NULL")>
    Public Property IsSuspended() As Boolean
        Get
            Return Me._IsSuspended
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsSuspended <> value) Then
                Me._IsSuspended = value
            End If
        End Set
    End Property

    <Column(Storage:="_Pin", DbType:="VarChar(200)")>
    Public Property Pin() As String
        Get
            Return Me._Pin
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._Pin, value) = False Then
                Me._Pin = value
            End If
        End Set
    End Property

    <Column(Storage:="_ExpiredDate", DbType:="Date")>
    Public Property ExpiredDate() As Nullable(Of Date)
        Get
            Return Me._ExpiredDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' Nullable Equals treats two empty values as equal and an empty value as unequal to
            ' any date, so clearing an already empty ExpiredDate writes nothing.
            If Me._ExpiredDate.Equals(value) = False Then
                Me._ExpiredDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_UserSourceNo", DbType:="Int")>
    Public Property UserSourceNo() As Nullable(Of Integer)
        Get
            Return Me._UserSourceNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Me._UserSourceNo.Equals(value) = False Then
                Me._UserSourceNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_UserRefNo", DbType:="VarChar(100)")>
    Public Property UserRefNo() As String
        Get
            Return Me._UserRefNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._UserRefNo, value) = False Then
                Me._UserRefNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts strings of any length; the five-character size appears only in the DbType
    ''' text, and VarChar values come back without padding.
    ''' </summary>
    <Column(Storage:="_InitialCode", DbType:="VarChar(5)")>
    Public Property InitialCode() As String
        Get
            Return Me._InitialCode
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._InitialCode, value) = False Then
                Me._InitialCode = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(5) is fixed-width, so SQL Server returns shorter codes padded with trailing spaces;
    ''' "A1" reads back as "A1   ", and String.Equals treats the two as different.
    ''' </summary>
    <Column(Storage:="_WarehouseNo", DbType:="Char(5)")>
    Public Property WarehouseNo() As String
        Get
            Return Me._WarehouseNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._WarehouseNo, value) = False Then
                Me._WarehouseNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_BranchNo", DbType:="Int")>
    Public Property BranchNo() As Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Me._BranchNo.Equals(value) = False Then
                Me._BranchNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_UUID", DbType:="VarChar(50)")>
    Public Property UUID() As String
        Get
            Return Me._UUID
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._UUID, value) = False Then
                Me._UUID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) places no fixed length limit on RegID, unlike the sized types of the other
    ''' string columns.
    ''' </summary>
    <Column(Storage:="_RegID", DbType:="VarChar(MAX)")>
    Public Property RegID() As String
        Get
            Return Me._RegID
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._RegID, value) = False Then
                Me._RegID = value
            End If
        End Set
    End Property

End Class
