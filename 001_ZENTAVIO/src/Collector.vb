' Maps one row of the dbo.Collectors table to an object for LINQ to SQL and reports each property
' change to observers such as a DataContext. Each mapped property is backed by a private field
' named in its Column Storage setting, so LINQ to SQL fills those fields directly when it loads
' rows, without calling setters or raising events. Every setter follows the same order: compare,
' raise PropertyChanging through SendPropertyChanging, assign the field, then raise
' PropertyChanged with the property name through SendPropertyChanged. Assigning a value equal to
' the current one raises neither event.
Imports System.Data.Linq.Mapping

''' <summary>
''' LINQ to SQL only treats attribute-mapped classes as entities, and it takes the table name from
''' here rather than from the class name.
''' </summary>
<Table(Name:="dbo.Collectors")>
Public Class Collector

    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance serves every change notification because the property name it carries is
    ''' String.Empty and never varies, so PropertyChanging listeners learn that something is about
    ''' to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _CollectorNo As String

    Private _CollectorID As String

    Private _CollectorName As String

    Private _Address As String

    ''' <summary>
    ''' Nullable because the BirthDate column allows NULL; HasValue is False for rows where it is
    ''' NULL.
    ''' </summary>
    Private _BirthDate As System.Nullable(Of Date)

    Private _Phone As String

    Private _HP As String

    Private _Fax As String

    Private _Email As String

    Private _IsSuspended As Boolean

    Private _Commission As String

    Private _CommissionFormula As String

    Private _UseFormula As Boolean

    Private _UseDefaultFormula As Boolean

    Private _Description As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

#Region "Constructor"
    ''' <summary>
    ''' LINQ to SQL needs a public parameterless constructor to create instances when it
    ''' materializes query results.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    ''' <summary>
    ''' CollectorNo is the primary key, which LINQ to SQL uses to identify rows in its identity
    ''' cache and in the WHERE clause of updates and deletes; Char(10) is fixed-width, so shorter
    ''' values come back padded with trailing spaces.
    ''' </summary>
    <Column(Storage:="_CollectorNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property CollectorNo() As String
        Get
            Return Me._CollectorNo
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals compares ordinally and accepts Nothing on either side: Nothing
            ' against Nothing counts as equal and raises nothing, but Nothing against "" counts as
            ' different, so assigning "" on a fresh instance still raises both events.
            If (String.Equals(Me._CollectorNo, value) = False) Then
                ' PropertyChanging must fire before the field changes, because a tracking
                ' DataContext records the entity's original values when it receives this event;
                ' assigning first would lose the old value.
                Me.SendPropertyChanging()
                Me._CollectorNo = value
                Me.SendPropertyChanged("CollectorNo")
            End If
        End Set
    End Property

    <Column([Storage]:="_CollectorID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CollectorID() As String
        Get
            Return Me._CollectorID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CollectorID, value) = False) Then
                Me.SendPropertyChanging()
                Me._CollectorID = value
                Me.SendPropertyChanged("CollectorID")
            End If
        End Set
    End Property

    <Column([Storage]:="_CollectorName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CollectorName() As String
        Get
            Return Me._CollectorName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CollectorName, value) = False) Then
                Me.SendPropertyChanging()
                Me._CollectorName = value
                Me.SendPropertyChanged("CollectorName")
            End If
        End Set
    End Property

    <Column([Storage]:="_Address", DbType:="VarChar(200)")>
    Public Property [Address]() As String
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

    <Column([Storage]:="_BirthDate", DbType:="Date")>
    Public Property BirthDate() As System.Nullable(Of Date)
        Get
            Return Me._BirthDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Nullable Equals returns True when both are empty or both hold the same date, so
            ' assigning Nothing to an empty BirthDate raises no events, while assigning Nothing to
            ' a set date does.
            If (Me._BirthDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._BirthDate = value
                Me.SendPropertyChanged("BirthDate")
            End If
        End Set
    End Property

    <Column([Storage]:="_Phone", DbType:="VarChar(15)")>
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

    <Column([Storage]:="_HP", DbType:="VarChar(15)")>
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

    <Column([Storage]:="_Fax", DbType:="VarChar(15)")>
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

    <Column([Storage]:="_Email", DbType:="VarChar(100)")>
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

    <Column([Storage]:="_IsSuspended", DbType:="Bit NOT NULL")>
    Public Property IsSuspended() As Boolean
        Get
            Return Me._IsSuspended
        End Get
        Set(ByVal value As Boolean)
            ' For Booleans, (a = b) = False is simply a <> b, so the events fire only when the
            ' flag actually flips.
            If ((Me._IsSuspended = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsSuspended = value
                Me.SendPropertyChanged("IsSuspended")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Commission is stored as text of up to 50 characters, and this class does no numeric
    ''' conversion on it.
    ''' </summary>
    <Column([Storage]:="_Commission", DbType:="VarChar(50)")>
    Public Property Commission() As String
        Get
            Return Me._Commission
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Commission, value) = False) Then
                Me.SendPropertyChanging()
                Me._Commission = value
                Me.SendPropertyChanged("Commission")
            End If
        End Set
    End Property

    <Column([Storage]:="_CommissionFormula", DbType:="VarChar(MAX)")>
    Public Property CommissionFormula() As String
        Get
            Return Me._CommissionFormula
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CommissionFormula, value) = False) Then
                Me.SendPropertyChanging()
                Me._CommissionFormula = value
                Me.SendPropertyChanged("CommissionFormula")
            End If
        End Set
    End Property

    <Column([Storage]:="_UseFormula", DbType:="Bit NOT NULL")>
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

        <Column([Storage]:="_UseDefaultFormula", DbType:="Bit NOT NULL")>
        Public Property UseDefaultFormula() As Boolean
            Get
                Return Me._UseDefaultFormula
            End Get
            Set(ByVal value As Boolean)
                If ((Me._UseDefaultFormula = value) = False) Then
                    Me.SendPropertyChanging()
                    Me._UseDefaultFormula = value
                    Me.SendPropertyChanged("UseDefaultFormula")
                End If
            End Set
        End Property

    ''' <summary>
    ''' UpdateCheck.Never keeps Description out of the optimistic-concurrency WHERE clause LINQ to
    ''' SQL builds for updates, since SQL Server cannot compare Text columns with =; all other
    ''' columns here keep the default check.
    ''' </summary>
    <Column([Storage]:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>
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

    <Column([Storage]:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

    <Column([Storage]:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            ' Date.Compare compares tick counts only, so two values with the same ticks but a
            ' different Kind count as equal and raise no events.
            If (Date.Compare(Me._CreatedOn, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Column([Storage]:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

    <Column([Storage]:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Date.Compare(Me._UpdateOn, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Implementing INotifyPropertyChanging lets a DataContext copy an entity's original values
    ''' only when it is about to change, rather than keeping a copy of every loaded entity.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    ''' <summary>
    ''' Without an access modifier an event in a class is Public, the same as PropertyChanging
    ''' above.
    ''' </summary>
    Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the implicit delegate field VB creates behind the event; it is
        ' Nothing while no handler is attached, and then nothing is raised.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike SendPropertyChanging, this allocates new event args on each call because they carry
    ''' the specific property name; both methods are Overridable so a subclass can add work around
    ''' every setter.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
