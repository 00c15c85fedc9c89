' Maps one row of dbo.Users onto a LINQ to SQL entity with the same guarded-setter pattern as
' Ticket. Each property writes its private field only when the new value differs, wrapped by
' SendPropertyChanging before and SendPropertyChanged after, so a DataContext sees the entity as
' modified before the first edit and bindings learn which property changed. String fields compare
' with String.Equals, nullable fields with Nullable equality, and the two XML columns with
' Object.Equals.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Data.SqlClient
Imports System.ComponentModel

''' <summary>
''' Bound to dbo.Users. Instances become tracked only when a DataContext loads them or receives them
''' through InsertOnSubmit.
''' </summary>
<Table(Name:="dbo.Users")>
Public Class User
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' One shared argument object with an empty property name is reused for every PropertyChanging
    ''' notification on every user.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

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
    ''' XML columns are materialized as XElement trees, so Desktop and DesktopASP hold whole
    ''' documents rather than strings.
    ''' </summary>
    Private _Desktop As System.Xml.Linq.XElement

    Private _DesktopASP As System.Xml.Linq.XElement

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    ''' <summary>
    ''' UserName is the primary key, so LINQ to SQL identifies and caches each user by this string
    ''' and uses it in the WHERE clause of updates and deletes.
    ''' </summary>
    <Column(Storage:="_UserName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set(ByVal value As String)
            ' Ordinal comparison: renaming "admin" to "Admin" counts as a change, and Nothing over
            ' Nothing does not.
            If (String.Equals(Me._UserName, value) = False) Then
                Me.SendPropertyChanging()
                Me._UserName = value
                Me.SendPropertyChanged("UserName")
            End If
        End Set
    End Property


    <Column(Storage:="_Password", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property Password() As String
        Get
            Return Me._Password
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Password, value) = False) Then
                Me.SendPropertyChanging()
                Me._Password = value
                Me.SendPropertyChanged("Password")
            End If
        End Set
    End Property


    ''' <summary>
    ''' RoleNo is a full Int, unlike the TinyInt code columns, so it maps to Integer rather than
    ''' Byte.
    ''' </summary>
    <Column(Storage:="_RoleNo", DbType:="Int NOT NULL")>
    Public Property RoleNo() As Integer
        Get
            Return Me._RoleNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._RoleNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property


    <Column(Storage:="_LoginTypeNo", DbType:="TinyInt NOT NULL")>
    Public Property LoginTypeNo() As Byte
        Get
            Return Me._LoginTypeNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._LoginTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._LoginTypeNo = value
                Me.SendPropertyChanged("LoginTypeNo")
            End If
        End Set
    End Property


    <Column(Storage:="_IsSuspended", DbType:="Bit NOT NULL")>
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


    ''' <summary>
    ''' Nullable column; Nothing stores NULL, and "" counts as a different value from Nothing.
    ''' </summary>
    <Column(Storage:="_Pin", DbType:="VarChar(200)")>
    Public Property Pin() As String
        Get
            Return Me._Pin
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Pin, value) = False) Then
                Me.SendPropertyChanging()
                Me._Pin = value
                Me.SendPropertyChanged("Pin")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Date column: only the day is stored, so a time of day assigned here is lost when the row is
    ''' read back.
    ''' </summary>
    <Column(Storage:="_ExpiredDate", DbType:="Date")>
    Public Property ExpiredDate() As Nullable(Of Date)
        Get
            Return Me._ExpiredDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._ExpiredDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ExpiredDate = value
                Me.SendPropertyChanged("ExpiredDate")
            End If
        End Set
    End Property


    <Column(Storage:="_UserSourceNo", DbType:="Int")>
    Public Property UserSourceNo() As Nullable(Of Integer)
        Get
            Return Me._UserSourceNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable equality: two empty values are equal, and Nothing differs from any number,
            ' so clearing a value of 2 raises both events.
            If (Me._UserSourceNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._UserSourceNo = value
                Me.SendPropertyChanged("UserSourceNo")
            End If
        End Set
    End Property


    <Column(Storage:="_UserRefNo", DbType:="VarChar(100)")>
    Public Property UserRefNo() As String
        Get
            Return Me._UserRefNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UserRefNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._UserRefNo = value
                Me.SendPropertyChanged("UserRefNo")
            End If
        End Set
    End Property


    <Column(Storage:="_InitialCode", DbType:="VarChar(5)")>
    Public Property InitialCode() As String
        Get
            Return Me._InitialCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._InitialCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._InitialCode = value
                Me.SendPropertyChanged("InitialCode")
            End If
        End Set
    End Property


    <Column(Storage:="_WarehouseNo", DbType:="Char(5)")>
    Public Property WarehouseNo() As String
        Get
            Return Me._WarehouseNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WarehouseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WarehouseNo = value
                Me.SendPropertyChanged("WarehouseNo")
            End If
        End Set
    End Property


    <Column(Storage:="_BranchNo", DbType:="Int")>
    Public Property BranchNo() As Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._BranchNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property


    <Column(Storage:="_UUID", DbType:="VarChar(50)")>
    Public Property UUID() As String
        Get
            Return Me._UUID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UUID, value) = False) Then
                Me.SendPropertyChanging()
                Me._UUID = value
                Me.SendPropertyChanged("UUID")
            End If
        End Set
    End Property


    <Column(Storage:="_RegID", DbType:="VarChar(MAX)")>
    Public Property RegID() As String
        Get
            Return Me._RegID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RegID, value) = False) Then
                Me.SendPropertyChanging()
                Me._RegID = value
                Me.SendPropertyChanged("RegID")
            End If
        End Set
    End Property


    ''' <summary>
    ''' UpdateCheck.Never leaves this column out of the optimistic concurrency comparison. SQL
    ''' Server cannot compare Xml values in a WHERE clause, so including it would break updates.
    ''' </summary>
    <Column(Storage:="_Desktop", DbType:="Xml", UpdateCheck:=UpdateCheck.Never)>
    Public Property Desktop() As System.Xml.Linq.XElement
        Get
            Return Me._Desktop
        End Get
        Set(ByVal value As System.Xml.Linq.XElement)
            ' XElement does not override Equals, so this is a reference check. Editing the stored
            ' element in place never reaches the setter, and assigning a different element with
            ' identical content still raises both events.
            If (Object.Equals(Me._Desktop, value) = False) Then
                Me.SendPropertyChanging()
                Me._Desktop = value
                Me.SendPropertyChanged("Desktop")
            End If
        End Set
    End Property


    <Column(Storage:="_DesktopASP", DbType:="Xml", UpdateCheck:=UpdateCheck.Never)>
    Public Property DesktopASP() As System.Xml.Linq.XElement
        Get
            Return Me._DesktopASP
        End Get
        Set(ByVal value As System.Xml.Linq.XElement)
            ' Same reference comparison as Desktop: replacing the element object is what marks the
            ' user as modified.
            If (Object.Equals(Me._DesktopASP, value) = False) Then
                Me.SendPropertyChanging()
                Me._DesktopASP = value
                Me.SendPropertyChanged("DesktopASP")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared after the other members, but placement does not matter, because the Storage name in
    ''' the attribute below is what links this field to its column.
    ''' </summary>
    Private _Email As String

    ''' <summary>
    ''' The fully qualified ColumnAttribute is the same attribute as the short Column form used
    ''' above, and the trailing underscore continues the line onto the property declaration.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Email", DbType:="VarChar(100)")> _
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


    ''' <summary>
    ''' Called by every setter before its field changes, so a change-tracking listener sees the old
    ''' values. Overridable so a derived type can add its own handling.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Raises PropertyChanged with the specific property name after the write; each call allocates
    ''' new arguments because the name varies.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
