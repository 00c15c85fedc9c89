' Maps one row of dbo.CustomerDetails to an object for LINQ to SQL: a contact person with names, a
' position, and phone, fax, pager and e-mail fields. Every property uses the same setter pattern:
' an ordinal String.Equals check, then SendPropertyChanging, the field assignment, and
' SendPropertyChanged with the property's own name. Both notifications come from this class's two
' protected overridable methods, which a subclass can replace to change how they go out. The two
' events let a listening DataContext learn which rows changed before SubmitChanges writes them.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.CustomerDetails")>
Public Class CustomerDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared across all instances; the changing event carries no property name, so a listener
    ''' learns only that some mapped field of the sender is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)


    Private _CustomerDetailNo As String

    Private _CustomerNo As String

    Private _FirstName As String

    Private _LastName As String

    Private _PostitionName As String

    Private _ContactBisnis1 As String

    Private _ContactBisnis2 As String

    Private _ContactExt1 As String

    Private _ContactExt2 As String

    Private _HP As String

    Private _Fax As String

    Private _Pager As String

    Private _PhoneHome As String

    Private _Email As String

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' CustomerDetailNo alone is the primary key, so LINQ to SQL uses it to match this object with
    ''' its row; Char(15) is fixed width, so a shorter value read back from SQL Server arrives
    ''' padded with trailing spaces to 15 characters.
    ''' </summary>
    <Column(Storage:="_CustomerDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property CustomerDetailNo() As String
        Get
            Return Me._CustomerDetailNo
        End Get
        Set
            ' String.Equals is null-safe and ordinal: going from Nothing to a value, or changing
            ' only letter case, counts as a change and raises both events.
            If (String.Equals(Me._CustomerDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._CustomerDetailNo = value
                Me.SendPropertyChanged("CustomerDetailNo")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Char(10) pads on read: a four-character number comes back as ten characters, so assigning
    ''' the unpadded four-character string again fails the ordinal comparison and marks the row
    ''' changed.
    ''' </summary>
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

    <Column(Storage:="_FirstName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property FirstName() As String
        Get
            Return Me._FirstName
        End Get
        Set
            If (String.Equals(Me._FirstName, value) = false) Then
                Me.SendPropertyChanging
                Me._FirstName = value
                Me.SendPropertyChanged("FirstName")
            End If

        End Set
    End Property

    <Column(Storage:="_LastName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property LastName() As String
        Get
            Return Me._LastName
        End Get
        Set
            If (String.Equals(Me._LastName, value) = false) Then
                Me.SendPropertyChanging
                Me._LastName = value
                Me.SendPropertyChanged("LastName")
            End If

        End Set
    End Property

    ''' <summary>
    ''' No CanBeNull is given, so LINQ to SQL allows Nothing for this String column, matching the
    ''' nullable VarChar(100); the same holds for the contact columns below.
    ''' </summary>
    <Column(Storage:="_PostitionName", DbType:="VarChar(100)")> _
    Public Property PostitionName() As String
        Get
            Return Me._PostitionName
        End Get
        Set
            If (String.Equals(Me._PostitionName, value) = false) Then
                Me.SendPropertyChanging
                Me._PostitionName = value
                Me.SendPropertyChanged("PostitionName")
            End If

        End Set
    End Property

    <Column(Storage:="_ContactBisnis1", DbType:="VarChar(100)")> _
    Public Property ContactBisnis1() As String
        Get
            Return Me._ContactBisnis1
        End Get
        Set
            If (String.Equals(Me._ContactBisnis1, value) = false) Then
                Me.SendPropertyChanging
                Me._ContactBisnis1 = value
                Me.SendPropertyChanged("ContactBisnis1")
            End If

        End Set
    End Property

    <Column(Storage:="_ContactBisnis2", DbType:="VarChar(100)")> _
    Public Property ContactBisnis2() As String
        Get
            Return Me._ContactBisnis2
        End Get
        Set
            If (String.Equals(Me._ContactBisnis2, value) = false) Then
                Me.SendPropertyChanging
                Me._ContactBisnis2 = value
                Me.SendPropertyChanged("ContactBisnis2")
            End If

        End Set
    End Property

    <Column(Storage:="_ContactExt1", DbType:="VarChar(100)")> _
    Public Property ContactExt1 As String
        Get
            Return Me._ContactExt1
        End Get
        Set
            If (String.Equals(Me._ContactExt1, value) = false) Then
                Me.SendPropertyChanging
                Me._ContactExt1 = value
                Me.SendPropertyChanged("ContactExt1")
            End If

        End Set
    End Property

    <Column(Storage:="_ContactExt2", DbType:="VarChar(100)")> _
    Public Property ContactExt2 As String
        Get
            Return Me._ContactExt2
        End Get
        Set
            If (String.Equals(Me._ContactExt2, value) = false) Then
                Me.SendPropertyChanging
                Me._ContactExt2 = value
                Me.SendPropertyChanged("ContactExt2")
            End If

        End Set
    End Property

    ''' <summary>
    ''' HP's column is VarChar(15), narrower than the other contact columns at 100; longer values
    ''' pass the setter and are checked only by the database.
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

    <Column(Storage:="_Fax", DbType:="VarChar(100)")> _
    Public Property Fax() As String
        Get
            Return Me._Fax
        End Get
        Set
            If (String.Equals(Me._Fax, value) = false) Then
                Me.SendPropertyChanging
                Me._Fax = value
                Me.SendPropertyChanged("Fax")
            End If

        End Set
    End Property

    <Column(Storage:="_Pager", DbType:="VarChar(100)")> _
    Public Property Pager() As String
        Get
            Return Me._Pager
        End Get
        Set
            If (String.Equals(Me._Pager, value) = false) Then
                Me.SendPropertyChanging
                Me._Pager = value
                Me.SendPropertyChanged("Pager")
            End If

        End Set
    End Property

    <Column(Storage:="_PhoneHome", DbType:="VarChar(100)")> _
    Public Property PhoneHome() As String
        Get
            Return Me._PhoneHome
        End Get
        Set
            If (String.Equals(Me._PhoneHome, value) = false) Then
                Me.SendPropertyChanging
                Me._PhoneHome = value
                Me.SendPropertyChanged("PhoneHome")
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

    Public Event PropertyChanging As PropertyChangingEventHandler _
        Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

 
    ''' <summary>
    ''' Tests the event's backing field so nothing is raised, and no work is done, when no listener
    ''' is attached; it runs before the assignment so a listener can still read the old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If Not (Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Raised after the assignment, with a new arguments object naming the property, so a bound
    ''' listener can read just that new value back.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If Not (Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
