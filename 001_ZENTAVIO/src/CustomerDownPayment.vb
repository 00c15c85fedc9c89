' Maps one row of dbo.CustomerDownPayments to an object for LINQ to SQL, holding amounts, account
' numbers, optional cheque details and audit fields. Every setter follows one path: it compares
' the incoming value with its backing field and stops if they are equal. Otherwise it calls
' SendPropertyChanging, writes the field, and calls SendPropertyChanged with the property name.
' Those two protected methods raise the INotifyPropertyChanging and INotifyPropertyChanged events,
' which are how a DataContext or data binding learns of edits. No property reads or sets another,
' so the properties can be assigned in any order.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

''' <summary>
''' Every column here keeps the default update check, Description included. All original values
''' therefore go into the WHERE clause of UPDATE and DELETE statements, and a column changed
''' elsewhere since loading causes a change conflict on submit.
''' </summary>
<Table(Name:="dbo.CustomerDownPayments")> _
Public Class CustomerDownPayment
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single event-args object with an empty name serves every PropertyChanging event of every
    ''' instance. This avoids an allocation per assignment, but handlers learn nothing about which
    ''' property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' LINQ to SQL writes these fields directly through the Storage names when loading, bypassing
    ''' the setters; the fields declared with ? back the columns that allow NULL.
    ''' </summary>
    Private _CustomerDownPaymentNo As String

    Private _CustomerDownPaymentID As String

    Private _DownPaymentDate As Date

    Private _CustomerNo As String

    Private _TotalDP As Decimal

    Private _BankAccountNo As String

    Private _DPAccountNo As String

    Private _CurrencyConvertion As Decimal

    Private _ChequeNo As String

    Private _ChequeDate As Date?

    Private _IsChequeVoid As Boolean

    Private _ReconciledDate As Date?

    Private _DPLeft As Decimal

    Private _ChequeAmount As Decimal?

    Private _TotalPrint As Integer

    Private _Description As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _BranchNo As Integer?

#Region "Properties"
    ''' <summary>
    ''' Primary key; Char(10) values are space-padded to ten characters by the database, so a
    ''' shorter key read back no longer equals the string originally assigned.
    ''' </summary>
    <Column(Storage:="_CustomerDownPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property CustomerDownPaymentNo() As String
        Get
            Return Me._CustomerDownPaymentNo
        End Get
        Set(ByVal value As String)
            ' String.Equals on two Nothing values returns True, so assigning Nothing to an unset
            ' key raises nothing, while Nothing versus an empty string counts as a change.
            If (String.Equals(Me._CustomerDownPaymentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerDownPaymentNo = value
                Me.SendPropertyChanged("CustomerDownPaymentNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerDownPaymentID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CustomerDownPaymentID() As String
        Get
            Return Me._CustomerDownPaymentID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerDownPaymentID, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerDownPaymentID = value
                Me.SendPropertyChanged("CustomerDownPaymentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as a Date column, so only the day survives a save; a time of 15:30 comes back as
    ''' midnight.
    ''' </summary>
    <Column(Storage:="_DownPaymentDate", DbType:="Date NOT NULL")> _
    Public Property DownPaymentDate() As Date
        Get
            Return Me._DownPaymentDate
        End Get
        Set(ByVal value As Date)
            If (Me._DownPaymentDate <> value) Then
                Me.SendPropertyChanging()
                Me._DownPaymentDate = value
                Me.SendPropertyChanged("DownPaymentDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False only tells the mapping that the column is non-nullable; this setter itself
    ''' accepts Nothing like any other value.
    ''' </summary>
    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money keeps four decimal places, so amounts with more digits are rounded when saved.
    ''' </summary>
    <Column(Storage:="_TotalDP", DbType:="Money NOT NULL")> _
    Public Property TotalDP() As Decimal
        Get
            Return Me._TotalDP
        End Get
        Set(ByVal value As Decimal)
            ' Compared by value regardless of scale, so 100 and 100.00 are the same and no events
            ' fire.
            If (Me._TotalDP <> value) Then
                Me.SendPropertyChanging()
                Me._TotalDP = value
                Me.SendPropertyChanged("TotalDP")
            End If
        End Set
    End Property

    <Column(Storage:="_BankAccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property BankAccountNo() As String
        Get
            Return Me._BankAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._BankAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._BankAccountNo = value
                Me.SendPropertyChanged("BankAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_DPAccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property DPAccountNo() As String
        Get
            Return Me._DPAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DPAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._DPAccountNo = value
                Me.SendPropertyChanged("DPAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Held as Money, so a value with more than four decimal places is rounded on save: 1.23456
    ''' becomes 1.2346.
    ''' </summary>
    <Column(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")> _
    Public Property CurrencyConvertion() As Decimal
        Get
            Return Me._CurrencyConvertion
        End Get
        Set(ByVal value As Decimal)
            If (Me._CurrencyConvertion <> value) Then
                Me.SendPropertyChanging()
                Me._CurrencyConvertion = value
                Me.SendPropertyChanged("CurrencyConvertion")
            End If
        End Set
    End Property

    ''' <summary>
    ''' No CanBeNull setting and no NOT NULL in the DbType, so Nothing here is written as NULL.
    ''' </summary>
    <Column(Storage:="_ChequeNo", DbType:="VarChar(50)")> _
    Public Property ChequeNo() As String
        Get
            Return Me._ChequeNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ChequeNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ChequeNo = value
                Me.SendPropertyChanged("ChequeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional day-only value; empty maps to NULL.
    ''' </summary>
    <Column(Storage:="_ChequeDate", DbType:="Date")> _
    Public Property ChequeDate() As Date?
        Get
            Return Me._ChequeDate
        End Get
        Set(ByVal value As Date?)
            ' Nullable Equals counts two empty values as equal and an empty value as unequal to
            ' any date, so only a real change in presence or value raises events.
            If (Me._ChequeDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ChequeDate = value
                Me.SendPropertyChanged("ChequeDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL, so this flag always has a value and starts as False on a new object.
    ''' </summary>
    <Column(Storage:="_IsChequeVoid", DbType:="Bit NOT NULL")> _
    Public Property IsChequeVoid() As Boolean
        Get
            Return Me._IsChequeVoid
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsChequeVoid <> value) Then
                Me.SendPropertyChanging()
                Me._IsChequeVoid = value
                Me.SendPropertyChanged("IsChequeVoid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stays empty, and is saved as NULL, until a date is assigned.
    ''' </summary>
    <Column(Storage:="_ReconciledDate", DbType:="Date")> _
    Public Property ReconciledDate() As Date?
        Get
            Return Me._ReconciledDate
        End Get
        Set(ByVal value As Date?)
            If (Me._ReconciledDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ReconciledDate = value
                Me.SendPropertyChanged("ReconciledDate")
            End If
        End Set
    End Property

    <Column(Storage:="_DPLeft", DbType:="Money NOT NULL")> _
    Public Property DPLeft() As Decimal
        Get
            Return Me._DPLeft
        End Get
        Set(ByVal value As Decimal)
            If (Me._DPLeft <> value) Then
                Me.SendPropertyChanging()
                Me._DPLeft = value
                Me.SendPropertyChanged("DPLeft")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional amount stored as Money, so the four-decimal rounding applies whenever a value is
    ''' present.
    ''' </summary>
    <Column(Storage:="_ChequeAmount", DbType:="Money")> _
    Public Property ChequeAmount() As Decimal?
        Get
            Return Me._ChequeAmount
        End Get
        Set(ByVal value As Decimal?)
            ' Nullable Decimal equality compares values. Assigning 2.50 over 2.5 raises nothing,
            ' while replacing an empty value with 0 is a change because empty and zero differ.
            If (Me._ChequeAmount.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ChequeAmount = value
                Me.SendPropertyChanged("ChequeAmount")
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

    ''' <summary>
    ''' VarChar(MAX) can be compared in SQL, so unlike a Text column this one stays in the
    ''' concurrency check.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="VarChar(MAX)")> _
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

    ''' <summary>
    ''' SQL Server DateTime stores time in steps of about three milliseconds, so 12:00:00.001 is
    ''' saved as 12:00:00.000 and a reloaded value can differ from the one assigned.
    ''' </summary>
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

    ''' <summary>
    ''' Optional branch number; empty and zero are distinct values, and only the empty one is saved
    ''' as NULL.
    ''' </summary>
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
    ''' Performs no setup. Date fields therefore start at Date.MinValue, which a SQL Server DateTime
    ''' column rejects, so CreatedOn and UpdateOn need real values before an insert.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Event PropertyChanging As PropertyChangingEventHandler _
        Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised first by each setter; skipped entirely when nothing is subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raised last by each setter with the property name; no arguments are allocated when nothing
    ''' is subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region
End Class
