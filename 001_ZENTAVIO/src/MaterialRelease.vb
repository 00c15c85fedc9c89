' Maps one row of the dbo.MaterialReleases table to an object for LINQ to SQL, with each Column
' attribute naming the private field that holds its value. Every property setter follows the same
' order: compare the new value with the field, and only when it differs raise PropertyChanging,
' store the value, then raise PropertyChanged with the property's name. A DataContext tracking
' this entity uses the first event to capture old values before they are overwritten, and bindings
' use the second to refresh. Because each Column names a Storage field, LINQ to SQL fills the
' fields directly when loading rows, so loading raises no events.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.MaterialReleases")>
Public Class MaterialRelease
    Implements INotifyPropertyChanging
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is passed for every PropertyChanging event
    ''' from every instance of the class, so handlers cannot learn from these arguments which
    ''' property is about to change; in return no arguments are allocated on each set.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    ''' <summary>
    ''' Holds the primary key; in a Char(10) column SQL Server pads shorter values with trailing
    ''' spaces, so "MR1" comes back as "MR1" plus seven spaces and no longer equals the unpadded
    ''' string.
    ''' </summary>
    Dim _MaterialReleaseNo As String
    Dim _MaterialReleaseID As String
    Dim _MaterialReleaseTitle As String
    ''' <summary>
    ''' Holds a time of day as well, but the Date column keeps only the day, so any time set here is
    ''' lost once the row is saved and reloaded.
    ''' </summary>
    Dim _ReleaseDate As Date
    Dim _WorkOrderNo As String
    Dim _TotalPrint As Integer
    Dim _Description As String


    Dim _CreatedBy As String
    Dim _CreatedOn As Date
    Dim _UpdateBy As String
    Dim _UpdateOn As Date
    ''' <summary>
    ''' Maps to Money, which keeps four decimal places, so a value such as 1.23456 is stored as
    ''' 1.2346.
    ''' </summary>
    Dim _GrandTotal As Decimal
    Dim _BranchNo As Nullable(Of Integer)
    ''' <summary>
    ''' As the primary key, this value is what LINQ to SQL uses to identify the row when it issues
    ''' updates and deletes for this entity.
    ''' </summary>
    <Column(Storage:="_MaterialReleaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property MaterialReleaseNo() As String
        Get
            Return Me._MaterialReleaseNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals is an ordinal comparison that accepts Nothing: Nothing
            ' against Nothing counts as equal and skips both events, while Nothing against an
            ' empty string counts as a change.
            If (String.Equals(Me._MaterialReleaseNo, value) = False) Then
                ' Raised before the assignment so a change tracker listening here can still read
                ' the old value.
                Me.SendPropertyChanging()
                Me._MaterialReleaseNo = value
                ' Raised after the assignment, so a handler that reads the property sees the new
                ' value; the name must match the property exactly, because bindings match on it.
                Me.SendPropertyChanged("MaterialReleaseNo")
            End If
        End Set
    End Property
    ''' <summary>
    ''' NOT NULL together with CanBeNull False declares a column that never holds NULL, so this
    ''' property has to be given a string before the row is inserted.
    ''' </summary>
    <Column(Storage:="_MaterialReleaseID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property MaterialReleaseID() As String
        Get
            Return Me._MaterialReleaseID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._MaterialReleaseID, value) = False) Then
                Me.SendPropertyChanging()
                Me._MaterialReleaseID = value
                Me.SendPropertyChanged("MaterialReleaseID")
            End If
        End Set
    End Property
    <Column(Storage:="_MaterialReleaseTitle", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property MaterialReleaseTitle() As String
        Get
            Return Me._MaterialReleaseTitle
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._MaterialReleaseTitle, value) = False) Then
                Me.SendPropertyChanging()
                Me._MaterialReleaseTitle = value
                Me.SendPropertyChanged("MaterialReleaseTitle")
            End If
        End Set
    End Property
    <Column(Storage:="_ReleaseDate", DbType:="Date NOT NULL")>
    Public Property ReleaseDate() As Date
        Get
            Return Me._ReleaseDate
        End Get
        Set(ByVal value As Date)
            ' The <> comparison includes the time of day, so two values on the same day at
            ' different times count as a change and raise both events, even though the stored date
            ' would not differ.
            If (Me._ReleaseDate <> value) Then
                Me.SendPropertyChanging()
                Me._ReleaseDate = value
                Me.SendPropertyChanged("ReleaseDate")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Stored in the same Char(10) form as the WorkOrders key; this class declares no association,
    ''' so any link to a work order is made by matching this value in queries.
    ''' </summary>
    <Column(Storage:="_WorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property WorkOrderNo() As String
        Get
            Return Me._WorkOrderNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WorkOrderNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WorkOrderNo = value
                Me.SendPropertyChanged("WorkOrderNo")
            End If
        End Set
    End Property
    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            ' Setting the same number again fails this test and raises no events.
            If (Me._TotalPrint <> value) Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property
    ''' <summary>
    ''' With no NOT NULL and no CanBeNull setting, this column accepts NULL, and Nothing in the
    ''' field is saved as NULL.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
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

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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
    ''' <summary>
    ''' Unlike ReleaseDate, a DateTime column keeps the time of day, rounded by SQL Server to steps
    ''' of about three milliseconds.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Me._CreatedOn <> value) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property
    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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
    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Me._UpdateOn <> value) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property
    <Column(Storage:="_GrandTotal", DbType:="Money NOT NULL")>
    Public Property GrandTotal() As Decimal
        Get
            Return Me._GrandTotal
        End Get
        Set(ByVal value As Decimal)
            If (Me._GrandTotal <> value) Then
                Me.SendPropertyChanging()
                Me._GrandTotal = value
                Me.SendPropertyChanged("GrandTotal")
            End If
        End Set
    End Property
    <Column(Storage:="_BranchNo", DbType:="Int")>
    Public Property BranchNo() As Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable(Of Integer).Equals works on an empty value without throwing: Nothing
            ' against Nothing is equal and skips the events, while Nothing against 3, or 3 against
            ' 4, counts as a change.
            If ((Me._BranchNo.Equals(value) = False)) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Raises PropertyChanging only when a handler is attached; being Overridable, a derived class
    ''' can replace it, and an override that never calls this version silences the event for every
    ''' setter.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field Visual Basic creates for the
        ' PropertyChanging event; it is Nothing while no handler is attached.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' Testing for handlers first means the new PropertyChangedEventArgs below is only
        ' allocated when someone is listening.
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class
