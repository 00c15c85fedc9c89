' Maps one row of the dbo.Adjustment table to an object for LINQ to SQL and reports every change
' to its mapped values. Each public property reads and writes a private field named as Storage in
' its Column attribute. Each setter compares the new value with the stored one. Only when they
' differ does it raise PropertyChanging, store the value, then raise PropertyChanged with the
' property name. A DataContext can use these two events to learn that the entity is about to
' change and keep its original values, and bound controls can use them to refresh.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

''' <summary>
''' No column here is marked IsVersion, and only Description opts out of the update check. The
''' original values of every other column therefore go into the WHERE clause of UPDATE and DELETE
''' statements. If the row was changed elsewhere since it was loaded, the submit fails with a change
''' conflict.
''' </summary>
<Table(Name:="dbo.Adjustment")> _
Public Class Adjustment
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Every PropertyChanging event of every instance reuses this one instance, so handlers receive
    ''' an empty property name and cannot tell which property is about to change; PropertyChanged,
    ''' by contrast, carries the name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Properties"
    ''' <summary>
    ''' Because each Column attribute names one of these fields as Storage, LINQ to SQL fills them
    ''' directly when loading rows, so materializing an entity raises no change events.
    ''' </summary>
    Private _AdjustmentNo As String

    Private _AdjustmentID As String

    Private _AdjustmentDate As Date

    Private _IsPositive As Boolean

    Private _AdjustmentAccountNo As String

    Private _Description As String

    Private _Total As Decimal

    Private _IsClosed As Boolean

    Private _TotalPrint As Integer

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _HasValidate As Boolean

    Private _ValidateBy As String

    Private _ValidateOn As Date?

    Private _BranchNo As Integer?

    ''' <summary>
    ''' Primary key of the row. A Char(10) column comes back padded with spaces to ten characters,
    ''' so a key written as "A1" is read back as "A1" plus eight spaces, and String.Equals treats
    ''' the two as different.
    ''' </summary>
    <Column(Storage:="_AdjustmentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property AdjustmentNo() As String
        Get
            Return Me._AdjustmentNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally.
            ' Nothing and an empty string therefore count as different, as do values differing
            ' only in case, and each such assignment raises both events.
            If (String.Equals(Me._AdjustmentNo, value) = False) Then
                ' PropertyChanging must fire before the field is overwritten so a listener can
                ' still read the old value.
                Me.SendPropertyChanging()
                Me._AdjustmentNo = value
                Me.SendPropertyChanged("AdjustmentNo")
            End If
        End Set
    End Property

    <Column(Storage:="_AdjustmentID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property AdjustmentID() As String
        Get
            Return Me._AdjustmentID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AdjustmentID, value) = False) Then
                Me.SendPropertyChanging()
                Me._AdjustmentID = value
                Me.SendPropertyChanged("AdjustmentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Date column keeps only the calendar day, so any time of day assigned here is lost once the
    ''' row is saved and reloaded.
    ''' </summary>
    <Column(Storage:="_AdjustmentDate", DbType:="Date NOT NULL")> _
    Public Property AdjustmentDate() As Date
        Get
            Return Me._AdjustmentDate
        End Get
        Set(ByVal value As Date)
            ' Date equality compares ticks and ignores Kind, so reassigning the same instant with
            ' a different Kind raises no events.
            If (Me._AdjustmentDate <> value) Then
                Me.SendPropertyChanging()
                Me._AdjustmentDate = value
                Me.SendPropertyChanged("AdjustmentDate")
            End If
        End Set
    End Property

    <Column(Storage:="_IsPositive", DbType:="Bit NOT NULL")> _
    Public Property IsPositive() As Boolean
        Get
            Return Me._IsPositive
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsPositive <> value) Then
                Me.SendPropertyChanging()
                Me._IsPositive = value
                Me.SendPropertyChanged("IsPositive")
            End If
        End Set
    End Property

    <Column(Storage:="_AdjustmentAccountNo", DbType:="Char(10)")> _
    Public Property AdjustmentAccountNo() As String
        Get
            Return Me._AdjustmentAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AdjustmentAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._AdjustmentAccountNo = value
                Me.SendPropertyChanged("AdjustmentAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Excluded from the concurrency check because SQL Server cannot compare Text columns with the
    ''' equality operator that the generated WHERE clause would need.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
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
    ''' Money keeps four decimal places, so a Total of 10.12345 is saved and read back as 10.1235.
    ''' </summary>
    <Column(Storage:="_Total", DbType:="Money NOT NULL")> _
    Public Property Total() As Decimal
        Get
            Return Me._Total
        End Get
        Set(ByVal value As Decimal)
            ' Decimal comparison is by value and ignores scale: assigning 5.00 over 5.0 leaves the
            ' field as it was and raises nothing.
            If (Me._Total <> value) Then
                Me.SendPropertyChanging()
                Me._Total = value
                Me.SendPropertyChanged("Total")
            End If
        End Set
    End Property

    <Column(Storage:="_IsClosed", DbType:="Bit NOT NULL")> _
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsClosed <> value) Then
                Me.SendPropertyChanging()
                Me._IsClosed = value
                Me.SendPropertyChanged("IsClosed")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")> _
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If (Me._TotalPrint <> value) Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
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

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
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

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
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

    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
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

    <Column(Storage:="_HasValidate", DbType:="Bit NOT NULL")> _
    Public Property HasValidate() As Boolean
        Get
            Return Me._HasValidate
        End Get
        Set(ByVal value As Boolean)
            If (Me._HasValidate <> value) Then
                Me.SendPropertyChanging()
                Me._HasValidate = value
                Me.SendPropertyChanged("HasValidate")
            End If
        End Set
    End Property

    <Column(Storage:="_ValidateBy", DbType:="VarChar(100)")> _
    Public Property ValidateBy() As String
        Get
            Return Me._ValidateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ValidateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._ValidateBy = value
                Me.SendPropertyChanged("ValidateBy")
            End If
        End Set
    End Property

    <Column(Storage:="_ValidateOn", DbType:="DateTime")> _
    Public Property ValidateOn() As Date?
        Get
            Return Me._ValidateOn
        End Get
        Set(ByVal value As Date?)
            ' Nullable Equals treats two empty values as equal and an empty value versus any date
            ' as unequal, so clearing an already empty ValidateOn raises no events.
            If (Me._ValidateOn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ValidateOn = value
                Me.SendPropertyChanged("ValidateOn")
            End If
        End Set
    End Property

    <Column(Storage:="_BranchNo", DbType:="Int")> _
    Public Property BranchNo() As Integer?
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As Integer?)
            If (Me._BranchNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property
#End Region

#Region "Default"
    ''' <summary>
    ''' Adds no setup of its own. Strings start as Nothing, numbers at zero, flags as False,
    ''' nullable fields empty, and Date fields at Date.MinValue, which lies before the earliest
    ''' value a SQL Server DateTime column accepts.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Event PropertyChanging As PropertyChangingEventHandler _
        Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called by every setter before it writes; does nothing when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called after the write with the property's name; when no handler is attached, no event
    ''' arguments are created.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region
End Class
