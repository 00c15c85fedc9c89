' Maps one row of dbo.PaymentMethods for LINQ to SQL. Each row holds a named payment method, the
' ledger account codes it posts to, fees, discount settings, purchase limits and status flags.
' Every public property is backed by a private field that LINQ to SQL reads and writes directly
' when loading, so only assignments made by program code raise notifications. Setters compare the
' new value with the stored one. Only on a difference do they raise PropertyChanging, write the
' field and raise PropertyChanged with the property's name.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.PaymentMethods")> _
Public Class PaymentMethod
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One instance serves every object of this class. Because its name is empty, listeners cannot
    ''' tell from it which property is changing, and no arguments are allocated per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
    End Sub

    Private _PaymentMethodNo As Integer

    Private _PaymentMethodName As String

    Private _BankAccountNo As String

    Private _FeeAccountNo As String

    Private _IncomeAccountNo As String

    Private _Fee As Decimal

    Private _DiscountPercentage As String

    Private _DiscountValue As Decimal

    Private _IsSystem As Boolean

    Private _IsSuspend As Boolean

    Private _DiscountAccountNo As String

    Private _HasDiscount As Boolean

    Private _MinimumPurchase As Decimal

    Private _MaximumPurchase As Decimal

    Private _IsDiscount As Boolean

    Private _ActualFee As Decimal

    ''' <summary>
    ''' The primary key is not database-generated, so the caller must assign a distinct number
    ''' before insert. Once a DataContext tracks the object, LINQ to SQL rejects a change to this
    ''' identity value.
    ''' </summary>
    <Column(Storage:="_PaymentMethodNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property PaymentMethodNo As Integer
        Get
            Return Me._PaymentMethodNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._PaymentMethodNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._PaymentMethodNo = value
                Me.SendPropertyChanged("PaymentMethodNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The mapping declares the column non-nullable, but the setter accepts Nothing. Such a value
    ''' passes here and only fails when the row is written to the NOT NULL column.
    ''' </summary>
    <Column(Storage:="_PaymentMethodName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property PaymentMethodName As String
        Get
            Return Me._PaymentMethodName
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals compares ordinally and handles Nothing on either side.
            ' Assigning Nothing over Nothing is no change, but an empty string over Nothing counts
            ' as one and raises both events.
            If (String.Equals(Me._PaymentMethodName, value) = False) Then
                Me.SendPropertyChanging()
                Me._PaymentMethodName = value
                Me.SendPropertyChanged("PaymentMethodName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed-width, so stored codes normally come back padded with trailing spaces to
    ''' ten characters. Assigning the unpadded code, such as "1101" over "1101" followed by six
    ''' spaces, is therefore seen as a change by the ordinal comparison.
    ''' </summary>
    <Column(Storage:="_BankAccountNo", DbType:="Char(10)")> _
    Public Property BankAccountNo As String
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

    <Column(Storage:="_FeeAccountNo", DbType:="Char(10)")> _
    Public Property FeeAccountNo As String
        Get
            Return Me._FeeAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FeeAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._FeeAccountNo = value
                Me.SendPropertyChanged("FeeAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_IncomeAccountNo", DbType:="Char(10)")> _
    Public Property IncomeAccountNo As String
        Get
            Return Me._IncomeAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._IncomeAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._IncomeAccountNo = value
                Me.SendPropertyChanged("IncomeAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The = comparison is by numeric value. For example, assigning 2.50 when 2.5 is stored counts
    ''' as equal, so the field keeps its old scale and no events fire.
    ''' </summary>
    <Column(Storage:="_Fee", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Fee As Decimal
        Get
            Return Me._Fee
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Fee = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Fee = value
                Me.SendPropertyChanged("Fee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Held as text rather than a number, and compared as strings. "5" and "5.0" therefore count as
    ''' different values even though they read as the same percentage.
    ''' </summary>
    <Column(Storage:="_DiscountPercentage", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property DiscountPercentage As String
        Get
            Return Me._DiscountPercentage
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DiscountPercentage, value) = False) Then
                Me.SendPropertyChanging()
                Me._DiscountPercentage = value
                Me.SendPropertyChanged("DiscountPercentage")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money keeps four decimal places while Fee and ActualFee use Decimal(18,5). Amounts in this
    ''' class are stored at different scales depending on the column.
    ''' </summary>
    <Column(Storage:="_DiscountValue", DbType:="Money NOT NULL")> _
    Public Property DiscountValue As Decimal
        Get
            Return Me._DiscountValue
        End Get
        Set(ByVal value As Decimal)
            If ((Me._DiscountValue = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._DiscountValue = value
                Me.SendPropertyChanged("DiscountValue")
            End If
        End Set
    End Property

    <Column(Storage:="_IsSystem", DbType:="Bit NOT NULL")> _
    Public Property IsSystem As Boolean
        Get
            Return Me._IsSystem
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsSystem = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsSystem = value
                Me.SendPropertyChanged("IsSystem")
            End If
        End Set
    End Property

    <Column(Storage:="_IsSuspend", DbType:="Bit NOT NULL")> _
    Public Property IsSuspend As Boolean
        Get
            Return Me._IsSuspend
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsSuspend = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsSuspend = value
                Me.SendPropertyChanged("IsSuspend")
            End If
        End Set
    End Property

    <Column(Storage:="_DiscountAccountNo", DbType:="Char(10)")> _
    Public Property DiscountAccountNo As String
        Get
            Return Me._DiscountAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DiscountAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._DiscountAccountNo = value
                Me.SendPropertyChanged("DiscountAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_HasDiscount", DbType:="Bit NOT NULL")> _
    Public Property HasDiscount As Boolean
        Get
            Return Me._HasDiscount
        End Get
        Set(ByVal value As Boolean)
            If ((Me._HasDiscount = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._HasDiscount = value
                Me.SendPropertyChanged("HasDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' MinimumPurchase and MaximumPurchase are independent columns. No code here checks that the
    ''' minimum does not exceed the maximum, so any range rule has to be applied by callers.
    ''' </summary>
    <Column(Storage:="_MinimumPurchase", DbType:="Money NOT NULL")> _
    Public Property MinimumPurchase As Decimal
        Get
            Return Me._MinimumPurchase
        End Get
        Set(ByVal value As Decimal)
            If ((Me._MinimumPurchase = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._MinimumPurchase = value
                Me.SendPropertyChanged("MinimumPurchase")
            End If
        End Set
    End Property

    <Column(Storage:="_MaximumPurchase", DbType:="Money NOT NULL")> _
    Public Property MaximumPurchase As Decimal
        Get
            Return Me._MaximumPurchase
        End Get
        Set(ByVal value As Decimal)
            If ((Me._MaximumPurchase = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._MaximumPurchase = value
                Me.SendPropertyChanged("MaximumPurchase")
            End If
        End Set
    End Property

    <Column(Storage:="_IsDiscount", DbType:="Bit NOT NULL")> _
    Public Property IsDiscount As Boolean
        Get
            Return Me._IsDiscount
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsDiscount = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsDiscount = value
                Me.SendPropertyChanged("IsDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mapped with the same type as Fee, but nothing in this class derives one from the other. Both
    ''' must be assigned explicitly.
    ''' </summary>
    <Column(Storage:="_ActualFee", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property ActualFee As Decimal
        Get
            Return Me._ActualFee
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ActualFee = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._ActualFee = value
                Me.SendPropertyChanged("ActualFee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the event a tracking DataContext subscribes to. It fires before the field changes,
    ''' so a handler reading the property still sees the old value.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises only when at least one handler is attached, tested through the event's hidden backing
    ''' delegate. Being Overridable, it lets a derived class hook every pre-change notification in
    ''' one place.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds new arguments per call, carrying the name passed by the setter. Those names are
    ''' string literals, so renaming a property means renaming its literal too, or bound listeners
    ''' stop seeing its updates.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
