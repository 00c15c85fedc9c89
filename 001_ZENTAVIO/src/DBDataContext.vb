' LINQ to SQL entity classes that map five tables: sales teams, sales guests, customer finger
' templates, finger types and role-to-kitchen-category pairings. No associations link the classes.
' Each Column attribute names a private field through Storage, so LINQ to SQL reads and writes
' those fields directly when it loads rows, and the public setters run only when application code
' assigns a value. Every setter does the same three steps when the value really differs: it raises
' PropertyChanging, assigns the field, then raises PropertyChanged with the property name. A
' DataContext tracking the entity relies on that order so it can copy the original values before
' any field changes.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.SalesTeams")>
Public Class SalesTeam
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared, immutable args object is reused for every PropertyChanging raise on every
    ''' instance, so no allocation happens per change. Because its property name is empty, listeners
    ''' learn only that some property of the object is about to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Until a setter runs or LINQ to SQL loads a row, these fields hold their type defaults: 0,
    ''' Nothing and False.
    ''' </summary>
    Private _SalesTeamNo As Integer
    Private _SalesTeamName As String
    Private _Commission As String
    Private _CommissionFormula As String
    Private _UseFormula As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' This is the sole primary key and it has no IsDbGenerated flag, so the caller must supply the
    ''' number before insert. If nothing is assigned, 0 is sent. LINQ to SQL refuses a key change on
    ''' an entity it already tracks, so re-keying means delete and insert.
    ''' </summary>
    <Column(Storage:="_SalesTeamNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property SalesTeamNo() As Integer
        Get
            Return Me._SalesTeamNo
        End Get
        Set(value As Integer)
            ' This guard keeps a same-value assignment silent, so the entity is not marked as
            ' modified and no UPDATE is issued for it.
            If (Me._SalesTeamNo <> value) Then

                ' Notifying before the assignment lets the change tracker snapshot the old value;
                ' swapping these two lines would snapshot the new one.
                Me.SendPropertyChanging()
                Me._SalesTeamNo = value
                Me.SendPropertyChanged("SalesTeamNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False is mapping metadata only, and the setter itself accepts Nothing. A Nothing
    ''' value reaches the NOT NULL column and fails there when changes are submitted.
    ''' </summary>
    <Column(Storage:="_SalesTeamName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property SalesTeamName() As String
        Get
            Return Me._SalesTeamName
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally.
            ' Nothing to "" counts as a change, and so does "abc" to "ABC".
            If (Not String.Equals(Me._SalesTeamName, value)) Then

                Me.SendPropertyChanging()
                Me._SalesTeamName = value
                Me.SendPropertyChanged("SalesTeamName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Commission is stored as text of up to 50 characters, not as a number, so any arithmetic on
    ''' it has to parse the string first.
    ''' </summary>
    <Column(Storage:="_Commission", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property Commission() As String
        Get
            Return Me._Commission
        End Get
        Set(value As String)
            If (Not String.Equals(Me._Commission, value)) Then

                Me.SendPropertyChanging()
                Me._Commission = value
                Me.SendPropertyChanged("Commission")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Without NOT NULL and with CanBeNull left at its default, this column accepts Nothing, unlike
    ''' the other string columns of this class.
    ''' </summary>
    <Column(Storage:="_CommissionFormula", DbType:="VarChar(MAX)")>
    Public Property CommissionFormula() As String
        Get
            Return Me._CommissionFormula
        End Get
        Set(value As String)
            If (Not String.Equals(Me._CommissionFormula, value)) Then

                Me.SendPropertyChanging()
                Me._CommissionFormula = value
                Me.SendPropertyChanged("CommissionFormula")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a required bit column. A new entity that is never assigned sends False.
    ''' </summary>
    <Column(Storage:="_UseFormula", DbType:="Bit NOT NULL")>
    Public Property UseFormula() As Boolean
        Get
            Return Me._UseFormula
        End Get
        Set(value As Boolean)
            If (Me._UseFormula <> value) Then

                Me.SendPropertyChanging()
                Me._UseFormula = value
                Me.SendPropertyChanged("UseFormula")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VB generates a hidden delegate field named PropertyChangingEvent for this event, and
    ''' SendPropertyChanging tests that field.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' This is Overridable so a subclass can add work around the notification. Every setter calls
    ''' it before the field changes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing notification, this one builds new args on each call so that listeners
    ''' receive the exact property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        ' With no subscriber, the delegate field is Nothing and nothing is raised or allocated.
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

<Table(Name:="dbo.SalesGuest")>
Public Class SalesGuest
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _SalesNo As String
    Private _ReferralNo As String
    Private _GuestName As String
    Private _GuestAddress As String
    Private _GuestContact As String
    Private _IsMale As Boolean
    Private _Description As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The key is a fixed-length Char(10). SQL Server pads shorter values with trailing spaces, so
    ''' "S1" saved comes back as "S1" followed by eight spaces. Assigning "S1" again then counts as
    ''' a change under the ordinal comparison in the setter.
    ''' </summary>
    <Column(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set(value As String)
            If (Not String.Equals(Me._SalesNo, value)) Then

                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ReferralNo is also Char(10) and required, so the same padding applies. Every guest row must
    ''' carry a value here even though it is not part of the key.
    ''' </summary>
    <Column(Storage:="_ReferralNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ReferralNo() As String
        Get
            Return Me._ReferralNo
        End Get
        Set(value As String)
            If (Not String.Equals(Me._ReferralNo, value)) Then

                Me.SendPropertyChanging()
                Me._ReferralNo = value
                Me.SendPropertyChanged("ReferralNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guest name, address and contact are all required text columns. Their lengths are capped by
    ''' the database (50, 200 and 50), and the setters do not check them.
    ''' </summary>
    <Column(Storage:="_GuestName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property GuestName() As String
        Get
            Return Me._GuestName
        End Get
        Set(value As String)
            If (Not String.Equals(Me._GuestName, value)) Then

                Me.SendPropertyChanging()
                Me._GuestName = value
                Me.SendPropertyChanged("GuestName")
            End If
        End Set
    End Property

    <Column(Storage:="_GuestAddress", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property GuestAddress() As String
        Get
            Return Me._GuestAddress
        End Get
        Set(value As String)
            If (Not String.Equals(Me._GuestAddress, value)) Then

                Me.SendPropertyChanging()
                Me._GuestAddress = value
                Me.SendPropertyChanged("GuestAddress")
            End If
        End Set
    End Property

    <Column(Storage:="_GuestContact", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property GuestContact() As String
        Get
            Return Me._GuestContact
        End Get
        Set(value As String)
            If (Not String.Equals(Me._GuestContact, value)) Then

                Me.SendPropertyChanging()
                Me._GuestContact = value
                Me.SendPropertyChanged("GuestContact")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a required bit column. It defaults to False on a new object unless it is assigned.
    ''' </summary>
    <Column(Storage:="_IsMale", DbType:="Bit NOT NULL")>
    Public Property IsMale() As Boolean
        Get
            Return Me._IsMale
        End Get
        Set(value As Boolean)
            If (Me._IsMale <> value) Then

                Me.SendPropertyChanging()
                Me._IsMale = value
                Me.SendPropertyChanged("IsMale")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the only column of this class that may hold Nothing. Its size is unbounded
    ''' (VarChar(MAX)).
    ''' </summary>
    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (Not String.Equals(Me._Description, value)) Then

                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()

        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' Three columns form the key: CustomerNo, DeviceNo and FingerTypeNo. One customer therefore has at
''' most one template per device and finger type. Example: customer "C1" enrolled for finger type 3
''' on devices 1 and 2 yields two distinct rows.
''' </summary>
<Table(Name:="dbo.CustomerFingers")>
Public Class CustomerFinger
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _CustomerNo As String
    ''' <summary>
    ''' Byte maps to TinyInt, so device numbers are limited to 0 through 255.
    ''' </summary>
    Private _DeviceNo As Byte
    Private _FingerTypeNo As Integer
    ''' <summary>
    ''' The template is held as a LINQ Binary, which wraps the bytes read from the Image column.
    ''' </summary>
    Private _FingerTemplate As Binary

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(value As String)
            If (Not String.Equals(Me._CustomerNo, value)) Then

                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    <Column(Storage:="_DeviceNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property DeviceNo() As Byte
        Get
            Return Me._DeviceNo
        End Get
        Set(value As Byte)
            If (Me._DeviceNo <> value) Then

                Me.SendPropertyChanging()
                Me._DeviceNo = value
                Me.SendPropertyChanged("DeviceNo")
            End If
        End Set
    End Property

    <Column(Storage:="_FingerTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property FingerTypeNo() As Integer
        Get
            Return Me._FingerTypeNo
        End Get
        Set(value As Integer)
            If (Me._FingerTypeNo <> value) Then

                Me.SendPropertyChanging()
                Me._FingerTypeNo = value
                Me.SendPropertyChanged("FingerTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves this column out of the optimistic-concurrency WHERE clause on
    ''' update and delete. SQL Server cannot compare image values with =. Concurrency is therefore
    ''' checked only through the other mapped columns.
    ''' </summary>
    <Column(Storage:="_FingerTemplate", DbType:="Image NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
    Public Property FingerTemplate() As Binary
        Get
            Return Me._FingerTemplate
        End Get
        Set(value As Binary)
            ' Binary overrides Equals to compare byte contents. Assigning a new Binary with
            ' identical bytes raises no events and marks nothing modified.
            If (Not Object.Equals(Me._FingerTemplate, value)) Then

                Me.SendPropertyChanging()
                Me._FingerTemplate = value
                Me.SendPropertyChanged("FingerTemplate")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()

        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' This is a lookup table keyed by FingerTypeNo. CustomerFinger carries a FingerTypeNo of the same
''' type, but no association attribute ties the two, so any join must be written in the query.
''' </summary>
<Table(Name:="dbo.FingerTypes")>
Public Class FingerType
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _FingerTypeNo As Integer
    Private _FingerTypeName As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' This key is not database-generated either. The caller assigns the number, and changing it on
    ''' a tracked entity is rejected at submit.
    ''' </summary>
    <Column(Storage:="_FingerTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property FingerTypeNo() As Integer
        Get
            Return Me._FingerTypeNo
        End Get
        Set(value As Integer)
            If (Me._FingerTypeNo <> value) Then

                Me.SendPropertyChanging()
                Me._FingerTypeNo = value
                Me.SendPropertyChanged("FingerTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The display name is required and limited to 50 characters by the column.
    ''' </summary>
    <Column(Storage:="_FingerTypeName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property FingerTypeName() As String
        Get
            Return Me._FingerTypeName
        End Get
        Set(value As String)
            If (Not String.Equals(Me._FingerTypeName, value)) Then

                Me.SendPropertyChanging()
                Me._FingerTypeName = value
                Me.SendPropertyChanged("FingerTypeName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()

        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' This is a pairing table whose two integer columns together form the key, so each row is one
''' role-category link. Linking role 2 to categories 5 and 7 takes two rows, and inserting the same
''' pair twice violates the key.
''' </summary>
<Table(Name:="dbo.RoleKitchenCategories")>
Public Class RoleKitchenCategory
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _RoleNo As Integer
    Private _CategoryNo As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Both halves of the composite key are required integers. Moving a link to another role or
    ''' category means deleting the row and inserting a new one, because key members of a tracked
    ''' entity cannot change.
    ''' </summary>
    <Column(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property RoleNo() As Integer
        Get
            Return Me._RoleNo
        End Get
        Set(value As Integer)
            If (Me._RoleNo <> value) Then

                Me.SendPropertyChanging()
                Me._RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CategoryNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property CategoryNo() As Integer
        Get
            Return Me._CategoryNo
        End Get
        Set(value As Integer)
            If (Me._CategoryNo <> value) Then

                Me.SendPropertyChanging()
                Me._CategoryNo = value
                Me.SendPropertyChanged("CategoryNo")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' This follows the same notification pattern as the other classes. The shared empty args are
    ''' used here too, so listeners cannot tell which key member is changing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
