' Maps one row of the dbo.CustomerPayments table to an object for LINQ to SQL. Each Column
' attribute gives the SQL type and nullability and names the private field that LINQ to SQL reads
' and writes directly, so loading a row raises no events. A setter does nothing when the new value
' equals the old one. Otherwise it calls SendPropertyChanging, stores the value, and then calls
' SendPropertyChanged with the property name. Change tracking and bound controls learn of edits
' only through those two events, so every added column has to keep the same order of steps.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

''' <summary>
''' Implementing both notification interfaces lets the LINQ to SQL change tracker subscribe to
''' PropertyChanging. It can then copy a row's original values only when its first edit is about to
''' happen, instead of copying every loaded row up front.
''' </summary>
<Table(Name:="dbo.CustomerPayments")>
Public Class CustomerPayment
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Backing field for the primary key. LINQ to SQL uses this value to find the row on update and
    ''' delete, and to keep a single object per key within one DataContext.
    ''' </summary>
    Private _CustomerPaymentNo As String

    Private _CustomerPaymentID As String

    Private _CollectorNo As String

    ''' <summary>
    ''' A Date field starts at Date.MinValue, not Nothing, so an object built with New holds that
    ''' value until the date is assigned.
    ''' </summary>
    Private _CustomerPaymentDate As Date

    Private _AccountNo As String

    Private _FineAccountNo As String

    Private _FineDiscountAccountNo As String

    Private _SalesTermDiscountNo As String

    Private _RealizeAccountNo As String

    Private _CustomerNo As String

    ''' <summary>
    ''' Decimal fields start at zero, which the NOT NULL Money columns accept. An unassigned total
    ''' is therefore stored as zero rather than rejected.
    ''' </summary>
    Private _CurrencyConvertion As Decimal

    Private _TotalTermDiscountValue As Decimal

    Private _TotalDP As Decimal

    Private _TotalPaid As Decimal

    Private _TotalReturn As Decimal

    Private _ChequeNo As String

    ''' <summary>
    ''' Nullable fields start as Nothing, and Nothing is written to the database as NULL.
    ''' </summary>
    Private _ReconciledDate As System.Nullable(Of Date)

    Private _ChequeDate As System.Nullable(Of Date)

    Private _IsChequeVoid As Boolean

    Private _ChequeAmount As System.Nullable(Of Decimal)

    Private _Description As String

    Private _TotalPrint As Integer

    Private _CreatedBy As String

    ''' <summary>
    ''' CreatedOn and UpdateOn map to DateTime columns, whose range begins much later than
    ''' Date.MinValue. Both must be assigned before a new row is inserted, or the insert fails.
    ''' </summary>
    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _AuthorizationBy As String


    Private _AuthorizationOn As System.Nullable(Of Date)


    Private _TotalOtherDiscountValue As Decimal

    Private _BranchNo As Integer?

    ''' <summary>
    ''' Only runs the base constructor. Every field keeps its type default until a caller or LINQ to
    ''' SQL sets it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' IsPrimaryKey makes this the identity LINQ to SQL tracks the object by. Changing it on an
    ''' object the DataContext already tracks is refused when changes are submitted.
    ''' </summary>
    <Column(Storage:="_CustomerPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property CustomerPaymentNo() As String
        Get
            Return Me._CustomerPaymentNo
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals compares ordinally and treats two Nothing values as equal.
            ' Assigning Nothing over Nothing raises no events, but Nothing over an empty string
            ' does. Case matters, so "p1" over "P1" counts as a change.
            If Not String.Equals(Me._CustomerPaymentNo, value) Then
                ' Raised before the field changes, so a listener such as the change tracker still
                ' sees the old value. Raising it after the assignment would lose the original
                ' value.
                Me.SendPropertyChanging()
                Me._CustomerPaymentNo = value
                ' Raised after the assignment, so handlers that read the property get the new
                ' value.
                Me.SendPropertyChanged("CustomerPaymentNo")
            End If
        End Set
    End Property


    <Column(Storage:="_CustomerPaymentID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerPaymentID() As String
        Get
            Return Me._CustomerPaymentID
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._CustomerPaymentID, value) Then
                Me.SendPropertyChanging()
                Me._CustomerPaymentID = value
                Me.SendPropertyChanged("CustomerPaymentID")
            End If
        End Set
    End Property


    ''' <summary>
    ''' The column allows NULL, so leaving this as Nothing stores NULL rather than failing.
    ''' </summary>
    <Column(Storage:="_CollectorNo", DbType:="Char(10)")>
    Public Property CollectorNo() As String
        Get
            Return Me._CollectorNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._CollectorNo, value) Then
                Me.SendPropertyChanging()
                Me._CollectorNo = value
                Me.SendPropertyChanged("CollectorNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' The column type is Date, so the database drops any time part set here, and a value read back
    ''' has midnight as its time.
    ''' </summary>
    <Column(Storage:="_CustomerPaymentDate", DbType:="Date NOT NULL")>
    Public Property CustomerPaymentDate() As Date
        Get
            Return Me._CustomerPaymentDate
        End Get
        Set(ByVal value As Date)
            ' Date.Equals compares only the tick count. Two values at the same ticks but with
            ' different Kind count as equal and raise no events.
            If Date.Equals(Me._CustomerPaymentDate, value) = False Then
                Me.SendPropertyChanging()
                Me._CustomerPaymentDate = value
                Me.SendPropertyChanged("CustomerPaymentDate")
            End If
        End Set
    End Property


    <Column(Storage:="_AccountNo", DbType:="Char(10)")>
    Public Property AccountNo() As String
        Get
            Return Me._AccountNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._AccountNo, value) Then
                Me.SendPropertyChanging()
                Me._AccountNo = value
                Me.SendPropertyChanged("AccountNo")
            End If
        End Set
    End Property


    <Column(Storage:="_FineAccountNo", DbType:="Char(10)")>
    Public Property FineAccountNo() As String
        Get
            Return Me._FineAccountNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._FineAccountNo, value) Then
                Me.SendPropertyChanging()
                Me._FineAccountNo = value
                Me.SendPropertyChanged("FineAccountNo")
            End If
        End Set
    End Property


    <Column(Storage:="_FineDiscountAccountNo", DbType:="Char(10)")>
    Public Property FineDiscountAccountNo() As String
        Get
            Return Me._FineDiscountAccountNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._FineDiscountAccountNo, value) Then
                Me.SendPropertyChanging()
                Me._FineDiscountAccountNo = value
                Me.SendPropertyChanged("FineDiscountAccountNo")
            End If
        End Set
    End Property


    <Column(Storage:="_SalesTermDiscountNo", DbType:="Char(10)")>
    Public Property SalesTermDiscountNo() As String
        Get
            Return Me._SalesTermDiscountNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SalesTermDiscountNo, value) Then
                Me.SendPropertyChanging()
                Me._SalesTermDiscountNo = value
                Me.SendPropertyChanged("SalesTermDiscountNo")
            End If
        End Set
    End Property


    <Column(Storage:="_RealizeAccountNo", DbType:="Char(10)")>
    Public Property RealizeAccountNo() As String
        Get
            Return Me._RealizeAccountNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._RealizeAccountNo, value) Then
                Me.SendPropertyChanging()
                Me._RealizeAccountNo = value
                Me.SendPropertyChanged("RealizeAccountNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' The column is NOT NULL, so a customer number must be assigned before the row is inserted.
    ''' </summary>
    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._CustomerNo, value) Then
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property


    <Column(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>
    Public Property CurrencyConvertion() As Decimal
        Get
            Return Me._CurrencyConvertion
        End Get
        Set(ByVal value As Decimal)
            ' Decimal.Equals compares numeric value, not scale. Assigning 1.00 over 1.0 counts as
            ' no change, and the stored value keeps its scale of 1.0.
            If Decimal.Equals(Me._CurrencyConvertion, value) = False Then
                Me.SendPropertyChanging()
                Me._CurrencyConvertion = value
                Me.SendPropertyChanged("CurrencyConvertion")
            End If
        End Set
    End Property


    <Column(Storage:="_TotalTermDiscountValue", DbType:="Money NOT NULL")>
    Public Property TotalTermDiscountValue() As Decimal
        Get
            Return Me._TotalTermDiscountValue
        End Get
        Set(ByVal value As Decimal)
            If Decimal.Equals(Me._TotalTermDiscountValue, value) = False Then
                Me.SendPropertyChanging()
                Me._TotalTermDiscountValue = value
                Me.SendPropertyChanged("TotalTermDiscountValue")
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


    <Column(Storage:="_TotalPaid", DbType:="Money NOT NULL")>
    Public Property TotalPaid() As Decimal
        Get
            Return Me._TotalPaid
        End Get
        Set(ByVal value As Decimal)
            If Decimal.Equals(Me._TotalPaid, value) = False Then
                Me.SendPropertyChanging()
                Me._TotalPaid = value
                Me.SendPropertyChanged("TotalPaid")
            End If
        End Set
    End Property


    <Column(Storage:="_TotalReturn", DbType:="Money NOT NULL")>
    Public Property TotalReturn() As Decimal
        Get
            Return Me._TotalReturn
        End Get
        Set(ByVal value As Decimal)
            If Decimal.Equals(Me._TotalReturn, value) = False Then
                Me.SendPropertyChanging()
                Me._TotalReturn = value
                Me.SendPropertyChanged("TotalReturn")
            End If
        End Set
    End Property


    <Column(Storage:="_ChequeNo", DbType:="VarChar(50)")>
    Public Property ChequeNo() As String
        Get
            Return Me._ChequeNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ChequeNo, value) Then
                Me.SendPropertyChanging()
                Me._ChequeNo = value
                Me.SendPropertyChanged("ChequeNo")
            End If
        End Set
    End Property


    <Column(Storage:="_ReconciledDate", DbType:="Date")>
    Public Property ReconciledDate() As System.Nullable(Of Date)
        Get
            Return Me._ReconciledDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Nullable Equals treats two empty values as equal and an empty value as different
            ' from any date. Clearing a set date raises both events, while clearing an already
            ' empty one raises none.
            If _ReconciledDate.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._ReconciledDate = value
                Me.SendPropertyChanged("ReconciledDate")
            End If
        End Set
    End Property


    <Column(Storage:="_ChequeDate", DbType:="Date")>
    Public Property ChequeDate() As System.Nullable(Of Date)
        Get
            Return Me._ChequeDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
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
            ' Only a real flip of the flag raises events; assigning the same Boolean again is
            ' ignored.
            If Not (Me._IsChequeVoid = value) Then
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
            ' An empty amount and zero are different here. Setting 0 over Nothing counts as a
            ' change and stores 0, not NULL.
            If _ChequeAmount.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._ChequeAmount = value
                Me.SendPropertyChanged("ChequeAmount")
            End If
        End Set
    End Property


    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Description, value) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property


    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            ' Nothing in this class increments the count; callers assign the full new number, and
            ' only a different number raises events.
            If Not (Me._TotalPrint = value) Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property


    ''' <summary>
    ''' NOT NULL column, so this must hold a string, even an empty one, before the row is inserted.
    ''' </summary>
    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._CreatedBy, value) Then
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
            If Not String.Equals(Me._UpdateBy, value) Then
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


    <Column(Storage:="_AuthorizationBy", DbType:="VarChar(100)")>
    Public Property AuthorizationBy() As String
        Get
            Return Me._AuthorizationBy
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._AuthorizationBy, value) Then
                Me.SendPropertyChanging()
                Me._AuthorizationBy = value
                Me.SendPropertyChanged("AuthorizationBy")
            End If
        End Set
    End Property

    <Column(Storage:="_AuthorizationOn", DbType:="DateTime")>
    Public Property AuthorizationOn() As System.Nullable(Of Date)
        Get
            Return Me._AuthorizationOn
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Maps to DateTime rather than Date, so the time of day set here is kept by the
            ' database.
            If _AuthorizationOn.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._AuthorizationOn = value
                Me.SendPropertyChanged("AuthorizationOn")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalOtherDiscountValue", DbType:="Money NOT NULL")>
    Public Property TotalOtherDiscountValue() As Decimal
        Get
            Return Me._TotalOtherDiscountValue
        End Get
        Set(ByVal value As Decimal)
            If Decimal.Equals(Me._TotalOtherDiscountValue, value) = False Then
                Me.SendPropertyChanging()
                Me._TotalOtherDiscountValue = value
                Me.SendPropertyChanged("TotalOtherDiscountValue")
            End If
        End Set
    End Property

    <Column(Storage:="_BranchNo", DbType:="Int")>
    Public Property BranchNo() As Integer?
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As Integer?)
            ' Integer? is the same type as Nullable(Of Integer), so Nothing versus a number
            ' follows the same rule as the other nullable columns.
            If _BranchNo.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every setter raises these two events for one edit, PropertyChanging first and then
    ''' PropertyChanged.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared args object with an empty property name is reused for every PropertyChanging call
    ''' on all instances. No allocation happens per edit, and handlers cannot tell which property is
    ''' about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field Visual Basic creates for the event;
        ' the check skips raising when nobody has subscribed.
        If (Not Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds new args from the name each time. The string each setter passes must match its
    ''' property name exactly, because a misspelled name still compiles but tells bound controls to
    ''' refresh a property that does not exist.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
