' Maps one row of dbo.SupplierDownPayments to an object for LINQ to SQL, using the same per-column
' property pattern as CustomerPayment. Each Column attribute names the private field that LINQ to
' SQL fills directly, so loading rows raises no events. A setter ignores an equal value. Otherwise
' it raises PropertyChanging, stores the value, and raises PropertyChanged with the property name,
' which is how change tracking and data binding see edits. DPLeft is a separate stored column next
' to TotalDP, and nothing here keeps the two in step.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

''' <summary>
''' Both notification interfaces let the LINQ to SQL tracker record original values only when an
''' edit is about to happen.
''' </summary>
<Table(Name:="dbo.SupplierDownPayments")>
Public Class SupplierDownPayment
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Backing field for the primary key that LINQ to SQL uses to locate the row and to keep one
    ''' object per key in a DataContext.
    ''' </summary>
    Private _SupplierDownPaymentNo As String

    Private _SupplierDownPaymentID As String

    ''' <summary>
    ''' Starts at Date.MinValue until assigned, since Date is a value type.
    ''' </summary>
    Private _DownPaymentDate As Date

    Private _SupplierNo As String

    Private _TotalDP As Decimal

    ''' <summary>
    ''' BankAccountNo and DPAccountNo map to NOT NULL columns, so both must hold a value before a
    ''' new row is inserted.
    ''' </summary>
    Private _BankAccountNo As String

    Private _DPAccountNo As String

    Private _CurrencyConvertion As Decimal

    Private _ChequeNo As String

    Private _ChequeDate As System.Nullable(Of Date)

    Private _IsChequeVoid As Boolean

    Private _ChequeAmount As System.Nullable(Of Decimal)

    Private _ReconciledDate As System.Nullable(Of Date)

    ''' <summary>
    ''' Stored independently of TotalDP. Setting one never changes the other, so a caller that
    ''' reduces DPLeft must assign it explicitly.
    ''' </summary>
    Private _DPLeft As Decimal

    Private _TotalPrint As Integer

    Private _Description As String

    Private _CreatedBy As String

    ''' <summary>
    ''' DateTime column whose range begins well after Date.MinValue, so it must be set before
    ''' insert, as must UpdateOn.
    ''' </summary>
    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _BranchNo As System.Nullable(Of Integer)

    ''' <summary>
    ''' Only runs the base constructor; fields keep their type defaults until assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' IsPrimaryKey makes this the tracked identity, and LINQ to SQL refuses a changed key on an
    ''' object it already tracks when changes are submitted.
    ''' </summary>
    <Column(Storage:="_SupplierDownPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SupplierDownPaymentNo() As String
        Get
            Return Me._SupplierDownPaymentNo
        End Get
        Set(ByVal value As String)
            ' Ordinal compare where two Nothing values are equal. Nothing over an empty string, or
            ' "a" over "A", counts as a change.
            If String.Equals(Me._SupplierDownPaymentNo, value) = False Then
                ' Raised before assignment so the tracker can still read the old value.
                Me.SendPropertyChanging()
                Me._SupplierDownPaymentNo = value
                ' Raised after assignment so handlers see the new value.
                Me.SendPropertyChanged("SupplierDownPaymentNo")
            End If
        End Set
    End Property


    <Column(Storage:="_SupplierDownPaymentID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property SupplierDownPaymentID() As String
        Get
            Return Me._SupplierDownPaymentID
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._SupplierDownPaymentID, value) = False Then
                Me.SendPropertyChanging()
                Me._SupplierDownPaymentID = value
                Me.SendPropertyChanged("SupplierDownPaymentID")
            End If
        End Set
    End Property


    <Column(Storage:="_DownPaymentDate", DbType:="Date NOT NULL")>
    Public Property DownPaymentDate() As Date
        Get
            Return Me._DownPaymentDate
        End Get
        Set(ByVal value As Date)
            ' Date.Equals compares ticks only, and the Date column drops any time part on save.
            If Date.Equals(Me._DownPaymentDate, value) = False Then
                Me.SendPropertyChanging()
                Me._DownPaymentDate = value
                Me.SendPropertyChanged("DownPaymentDate")
            End If
        End Set
    End Property


    <Column(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SupplierNo() As String
        Get
            Return Me._SupplierNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._SupplierNo, value) = False Then
                Me.SendPropertyChanging()
                Me._SupplierNo = value
                Me.SendPropertyChanged("SupplierNo")
            End If
        End Set
    End Property


    <Column(Storage:="_TotalDP", DbType:="Money NOT NULL")>
    Public Property TotalDP() As Decimal
        Get
            Return Me._TotalDP
        End Get
        Set(ByVal value As Decimal)
            If Decimal.Equals(Me._TotalDP, value) = False Then
                Me.SendPropertyChanging()
                Me._TotalDP = value
                Me.SendPropertyChanged("TotalDP")
            End If
        End Set
    End Property


    <Column(Storage:="_BankAccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property BankAccountNo() As String
        Get
            Return Me._BankAccountNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._BankAccountNo, value) = False Then
                Me.SendPropertyChanging()
                Me._BankAccountNo = value
                Me.SendPropertyChanged("BankAccountNo")
            End If
        End Set
    End Property


    <Column(Storage:="_DPAccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property DPAccountNo() As String
        Get
            Return Me._DPAccountNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._DPAccountNo, value) = False Then
                Me.SendPropertyChanging()
                Me._DPAccountNo = value
                Me.SendPropertyChanged("DPAccountNo")
            End If
        End Set
    End Property


    <Column(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>
    Public Property CurrencyConvertion() As Decimal
        Get
            Return Me._CurrencyConvertion
        End Get
        Set(ByVal value As Decimal)
            ' Value comparison ignores scale, so 2.50 over 2.5 raises no events.
            If Decimal.Equals(Me._CurrencyConvertion, value) = False Then
                Me.SendPropertyChanging()
                Me._CurrencyConvertion = value
                Me.SendPropertyChanged("CurrencyConvertion")
            End If
        End Set
    End Property


    <Column(Storage:="_ChequeNo", DbType:="VarChar(50)")>
    Public Property ChequeNo() As String
        Get
            Return Me._ChequeNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._ChequeNo, value) = False Then
                Me.SendPropertyChanging()
                Me._ChequeNo = value
                Me.SendPropertyChanged("ChequeNo")
            End If
        End Set
    End Property


    <Column(Storage:="_ChequeDate", DbType:="Date")>
    Public Property ChequeDate() As System.Nullable(Of Date)
        Get
            Return Me._ChequeDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Nothing equals Nothing, and Nothing differs from any date, so clearing a set date
            ' raises events while clearing an empty one does not.
            If _ChequeDate.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._ChequeDate = value
                Me.SendPropertyChanged("ChequeDate")
            End If
        End Set
    End Property


    <Column(Storage:="_IsChequeVoid", DbType:="Bit NOT NULL")>
    Public Property IsChequeVoid() As Boolean
        Get
            Return Me._IsChequeVoid
        End Get
        Set(ByVal value As Boolean)
            ' Same Boolean compare written with = False; only a real flip raises events.
            If (Me._IsChequeVoid = value) = False Then
                Me.SendPropertyChanging()
                Me._IsChequeVoid = value
                Me.SendPropertyChanged("IsChequeVoid")
            End If
        End Set
    End Property


    <Column(Storage:="_ChequeAmount", DbType:="Money")>
    Public Property ChequeAmount() As System.Nullable(Of Decimal)
        Get
            Return Me._ChequeAmount
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            ' Zero and Nothing differ: 0 over Nothing is a change and stores 0 instead of NULL.
            If _ChequeAmount.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._ChequeAmount = value
                Me.SendPropertyChanged("ChequeAmount")
            End If
        End Set
    End Property


    <Column(Storage:="_ReconciledDate", DbType:="Date")>
    Public Property ReconciledDate() As System.Nullable(Of Date)
        Get
            Return Me._ReconciledDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If _ReconciledDate.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._ReconciledDate = value
                Me.SendPropertyChanged("ReconciledDate")
            End If
        End Set
    End Property


    <Column(Storage:="_DPLeft", DbType:="Money NOT NULL")>
    Public Property DPLeft() As Decimal
        Get
            Return Me._DPLeft
        End Get
        Set(ByVal value As Decimal)
            If Decimal.Equals(Me._DPLeft, value) = False Then
                Me.SendPropertyChanging()
                Me._DPLeft = value
                Me.SendPropertyChanged("DPLeft")
            End If
        End Set
    End Property


    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            ' Callers assign the whole new count; the class never increments it itself.
            If (Me._TotalPrint = value) = False Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property


    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._Description, value) = False Then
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
            If String.Equals(Me._CreatedBy, value) = False Then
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
            If Date.Equals(Me._CreatedOn, value) = False Then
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
            If String.Equals(Me._UpdateBy, value) = False Then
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
            If Date.Equals(Me._UpdateOn, value) = False Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property


    <Column(Storage:="_BranchNo", DbType:="Int")>
    Public Property BranchNo() As System.Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable(Of Integer) compare: Nothing over Nothing is no change, and a number over
            ' Nothing is a change.
            If _BranchNo.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Handlers receive PropertyChanging then PropertyChanged for each real edit made through a
    ''' setter.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Shared across all instances and carrying an empty name, so PropertyChanging handlers learn
    ''' that something will change, not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' Skips the raise when no handler is attached to the event's hidden delegate field.
        If (Not Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The name passed must match the property exactly, or bound controls refresh the wrong member
    ''' without any compile error.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
