' Maps one row of dbo.Production to a LINQ to SQL entity that carries dates, three money totals, a
' print count, and an optional type, finish date, branch and POID. Each property writes its
' private field only when the value differs, raising PropertyChanging before the write and
' PropertyChanged after it through the two overridable Send methods at the end. Description alone
' is marked UpdateCheck.Never; every other mapped column keeps the default update check when the
' row is saved.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.Production")>
Public Class Production
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every Production instance, so each PropertyChanging raise carries the same object
    ''' with an empty property name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ProductionNo As String
    Private _ProductionID As String
    Private _ProductionDate As Date
    Private _Description As String
    Private _TotalOtherAccount As Decimal
    Private _TotalExpense As Decimal
    Private _TotalProduction As Decimal
    Private _TotalPrint As Integer
    Private _CreatedBy As String
    Private _CreatedOn As Date
    Private _UpdateBy As String
    Private _UpdateOn As Date
    Private _ProductionTypeNo As Nullable(Of Byte)
    Private _FinishDate As Nullable(Of Date)
    Private _BranchNo As Nullable(Of Integer)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Backing field for the POID column. Like the other fields, it is named in a Column Storage,
    ''' so loading writes it directly without raising events.
    ''' </summary>
    Private _POID As String

    ''' <summary>
    ''' Defaults leave ProductionDate, CreatedOn and UpdateOn at the minimum Date, strings at
    ''' Nothing, totals and TotalPrint at 0, and the Nullable fields empty. The minimum Date is
    ''' outside SQL Server DateTime, so CreatedOn and UpdateOn must be set before an insert.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The primary key and identity of the entity in LINQ to SQL. Char(10) pads shorter numbers
    ''' with trailing spaces, so a value read back may not String.Equals the one first assigned.
    ''' </summary>
    <Column(Storage:="_ProductionNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ProductionNo() As String
        Get
            Return Me._ProductionNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductionNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductionNo = value
                Me.SendPropertyChanged("ProductionNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the key, this column may be NULL, so Nothing is a valid stored value. Replacing
    ''' Nothing with Nothing raises no events; replacing it with any string does.
    ''' </summary>
    <Column(Storage:="_ProductionID", DbType:="VarChar(100)")>
    Public Property ProductionID() As String
        Get
            Return Me._ProductionID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductionID, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductionID = value
                Me.SendPropertyChanged("ProductionID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A SQL Date column stores no time of day, so a value assigned with a time reads back at
    ''' midnight. Assigning the original value to a reloaded row then counts as a change.
    ''' </summary>
    <Column(Storage:="_ProductionDate", DbType:="Date NOT NULL")>
    Public Property ProductionDate() As Date
        Get
            Return Me._ProductionDate
        End Get
        Set(ByVal value As Date)
            If ((Me._ProductionDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductionDate = value
                Me.SendPropertyChanged("ProductionDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never keeps this column out of the original-value comparison LINQ to SQL adds to
    ''' its UPDATE. A concurrent edit to Description alone therefore causes no conflict, and the
    ''' Text value, which SQL Server cannot compare with =, is never compared there.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>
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

    ''' <summary>
    ''' Each of the three Money totals keeps four decimal places in the database. Extra fractional
    ''' digits in the Decimal do not survive a save and reload.
    ''' </summary>
    <Column(Storage:="_TotalOtherAccount", DbType:="Money NOT NULL")>
    Public Property TotalOtherAccount() As Decimal
        Get
            Return Me._TotalOtherAccount
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale, so setting 100 over 100.00 is treated as equal, no
            ' events fire, and the field keeps its old scale.
            If ((Me._TotalOtherAccount = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalOtherAccount = value
                Me.SendPropertyChanged("TotalOtherAccount")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalExpense", DbType:="Money NOT NULL")>
    Public Property TotalExpense() As Decimal
        Get
            Return Me._TotalExpense
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TotalExpense = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalExpense = value
                Me.SendPropertyChanged("TotalExpense")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalProduction", DbType:="Money NOT NULL")>
    Public Property TotalProduction() As Decimal
        Get
            Return Me._TotalProduction
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TotalProduction = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalProduction = value
                Me.SendPropertyChanged("TotalProduction")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            ' Integer comparison. Assigning the count already held, for example 2 over 2, raises
            ' no events; 2 to 3 raises both.
            If ((Me._TotalPrint = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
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

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If ((Me._CreatedOn = value) = False) Then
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
            If ((Me._UpdateOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt holds 0 to 255, which matches Byte exactly. The Nullable wrapper lets a NULL in the
    ''' database load as an empty value.
    ''' </summary>
    <Column(Storage:="_ProductionTypeNo", DbType:="TinyInt")>
    Public Property ProductionTypeNo() As Nullable(Of Byte)
        Get
            Return Me._ProductionTypeNo
        End Get
        Set(ByVal value As Nullable(Of Byte))
            ' Nullable Equals counts empty against empty as equal but empty against 0 as
            ' different, so Nothing to 0 is a change while 0 to 0 is not.
            If (Me._ProductionTypeNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductionTypeNo = value
                Me.SendPropertyChanged("ProductionTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty until assigned, and stored as NULL while empty. Being a SQL Date, any time of day on
    ''' the value is dropped on save.
    ''' </summary>
    <Column(Storage:="_FinishDate", DbType:="Date")>
    Public Property FinishDate() As Nullable(Of Date)
        Get
            Return Me._FinishDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' Two empty dates compare equal; an empty date against any date, including the minimum
            ' Date, compares unequal and fires both events.
            If (Me._FinishDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._FinishDate = value
                Me.SendPropertyChanged("FinishDate")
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

    ''' <summary>
    ''' Optional VarChar(100) column. Nothing is kept as NULL, and going from Nothing to any string,
    ''' or back, counts as a change.
    ''' </summary>
    <Column(Storage:="_POID", DbType:="VarChar(100)")> _
    Public Property POID() As String
        Get
            Return Me._POID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._POID, value) = False) Then
                Me.SendPropertyChanging()
                Me._POID = value
                Me.SendPropertyChanged("POID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Runs before each field write in every setter. The handler check skips the raise when no
    ''' listener is attached, and derived classes can override it.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Allocates a new args object naming the property, but only when a handler is attached, so
    ''' assignments on an unobserved Production allocate nothing here.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
