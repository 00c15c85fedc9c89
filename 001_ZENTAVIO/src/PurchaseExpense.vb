' Maps one row of dbo.PurchaseExpenses for LINQ to SQL, with one property per column. Every setter
' follows the same steps: it compares the new value with the stored field and returns if they are
' equal. Otherwise it raises PropertyChanging, assigns the field, then raises PropertyChanged with
' the property's name. A tracking context or bound UI can listen to these two events to learn of
' edits.
Imports System.Data.Linq.Mapping
''' <summary>
''' One expense charged to an account on a purchase. PurchaseNo and AccountNo are plain strings, and
''' the class declares no association to those rows.
''' </summary>
<Table(Name:="dbo.PurchaseExpenses")> _
Public Class PurchaseExpense
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance is reused by every object and every property, so raising
    ''' PropertyChanging allocates nothing; the cost is that the name it carries is always empty.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' The Storage setting on each column lets LINQ to SQL fill these backing fields directly when
    ''' loading rows, so materialising an object raises no change events.
    ''' </summary>
    Private _PurchaseExpenseNo As String

    Private _PurchaseNo As String

    Private _AccountNo As String

    Private _Amount As Decimal

    Private _IsApplyToItem As Boolean

    Private _IsApplyToSupplier As Boolean

    Private _TypeExpense As Byte

    Private _DiskonExpense As Boolean

    Private _IsMiscExpense As Boolean

    Private _IsCosting As Boolean

    Private _TotalPrice As Decimal

    Private _PPNBarang As Decimal

    ''' <summary>
    ''' All string keys start as Nothing and every number or flag starts at zero or False. Callers
    ''' must set PurchaseExpenseNo, PurchaseNo and AccountNo before insert, because their columns
    ''' are NOT NULL.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Char(15) is fixed width, and SQL Server pads shorter keys with trailing spaces. A value read
    ''' back may therefore differ from the one assigned and compare unequal in the setter.
    ''' </summary>
    <Column(Storage:="_PurchaseExpenseNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property PurchaseExpenseNo() As String
        Get
            Return Me._PurchaseExpenseNo
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals accepts Nothing on either side and compares ordinally with
            ' case, so changing "ab" to "AB" counts as a change.
            If (String.Equals(Me._PurchaseExpenseNo, value) = False) Then
                ' Changing must come before the assignment so listeners can still read the old
                ' value, and Changed must come after so they can read the new one.
                Me.SendPropertyChanging()
                Me._PurchaseExpenseNo = value
                Me.SendPropertyChanged("PurchaseExpenseNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' The class does not check length or padding, so a value longer than Char(10) is only caught
    ''' by the database when changes are submitted.
    ''' </summary>
    <Column(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property PurchaseNo() As String
        Get
            Return Me._PurchaseNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PurchaseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseNo = value
                Me.SendPropertyChanged("PurchaseNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Holds the account code as text only; nothing here checks that the account exists.
    ''' </summary>
    <Column(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property AccountNo() As String
        Get
            Return Me._AccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._AccountNo = value
                Me.SendPropertyChanged("AccountNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Money keeps four decimal places. Decimal comparison ignores scale, so setting 12.50 over
    ''' 12.5 raises no events.
    ''' </summary>
    <Column(Storage:="_Amount", DbType:="Money NOT NULL")> _
    Public Property Amount() As Decimal
        Get
            Return Me._Amount
        End Get
        Set(ByVal value As Decimal)
            ' Value comparison means assigning 100 over 100.00 raises no events, while 100 over
            ' 100.0001 does.
            If (Me._Amount <> value) Then
                Me.SendPropertyChanging()
                Me._Amount = value
                Me.SendPropertyChanged("Amount")
            End If
        End Set
    End Property


    ''' <summary>
    ''' The two flags are independent, and nothing in this class stops both or neither from being
    ''' set.
    ''' </summary>
    <Column(Storage:="_IsApplyToItem", DbType:="Bit NOT NULL")> _
    Public Property IsApplyToItem() As Boolean
        Get
            Return Me._IsApplyToItem
        End Get
        Set(ByVal value As Boolean)
            If Me._IsApplyToItem <> value Then
                Me.SendPropertyChanging()
                Me._IsApplyToItem = value
                Me.SendPropertyChanged("IsApplyToItem")
            End If
        End Set
    End Property


    <Column(Storage:="_IsApplyToSupplier", DbType:="Bit NOT NULL")> _
    Public Property IsApplyToSupplier() As Boolean
        Get
            Return Me._IsApplyToSupplier
        End Get
        Set(ByVal value As Boolean)
            If Me._IsApplyToSupplier <> value Then
                Me.SendPropertyChanging()
                Me._IsApplyToSupplier = value
                Me.SendPropertyChanged("IsApplyToSupplier")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Byte has the same 0 to 255 range as TinyInt, so every value the property can hold fits the
    ''' column.
    ''' </summary>
    <Column(Storage:="_TypeExpense", DbType:="TinyInt NOT NULL")> _
    Public Property TypeExpense() As Byte
        Get
            Return Me._TypeExpense
        End Get
        Set(ByVal value As Byte)
            ' Same guard as the other setters: assigning the current value leaves the object
            ' unmarked.
            If Me._TypeExpense <> value Then
                Me.SendPropertyChanging()
                Me._TypeExpense = value
                Me.SendPropertyChanged("TypeExpense")
            End If
        End Set
    End Property


    <Column(Storage:="_DiskonExpense", DbType:="Bit NOT NULL")> _
    Public Property DiskonExpense() As Boolean
        Get
            Return Me._DiskonExpense
        End Get
        Set(ByVal value As Boolean)
            If Me._DiskonExpense <> value Then
                Me.SendPropertyChanging()
                Me._DiskonExpense = value
                Me.SendPropertyChanged("DiskonExpense")
            End If
        End Set
    End Property

    <Column(Storage:="_IsMiscExpense", DbType:="Bit NOT NULL")> _
    Public Property IsMiscExpense() As Boolean
        Get
            Return Me._IsMiscExpense
        End Get
        Set(ByVal value As Boolean)
            If Me._IsMiscExpense <> value Then
                Me.SendPropertyChanging()
                Me._IsMiscExpense = value
                Me.SendPropertyChanged("IsMiscExpense")
            End If
        End Set
    End Property

    <Column(Storage:="_IsCosting", DbType:="Bit NOT NULL")> _
    Public Property IsCosting() As Boolean
        Get
            Return Me._IsCosting
        End Get
        Set(ByVal value As Boolean)
            If Me._IsCosting <> value Then
                Me.SendPropertyChanging()
                Me._IsCosting = value
                Me.SendPropertyChanged("IsCosting")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class derives TotalPrice, Amount or PPNBarang from one another; each is
    ''' stored exactly as assigned.
    ''' </summary>
    <Column(Storage:="_TotalPrice", DbType:="Money NOT NULL")> _
    Public Property TotalPrice() As Decimal
        Get
            Return Me._TotalPrice
        End Get
        Set(ByVal value As Decimal)
            If Me._TotalPrice <> value Then
                Me.SendPropertyChanging()
                Me._TotalPrice = value
                Me.SendPropertyChanged("TotalPrice")
            End If
        End Set
    End Property

    <Column(Storage:="_PPNBarang", DbType:="Money NOT NULL")> _
    Public Property PPNBarang() As Decimal
        Get
            Return Me._PPNBarang
        End Get
        Set(ByVal value As Decimal)
            If Me._PPNBarang <> value Then
                Me.SendPropertyChanging()
                Me._PPNBarang = value
                Me.SendPropertyChanged("PPNBarang")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised only from SendPropertyChanging, just before a field is overwritten.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    ''' <summary>
    ''' Raised only from SendPropertyChanged, after the field holds the new value.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before the field changes. The shared args carry no property name, so a listener
    ''' cannot tell which of the six properties is about to change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the delegate field Visual Basic creates for the event; it is
        ' Nothing until a handler is attached.
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Derived classes can override this method and the one above to add work around every property
    ''' change, since all setters route through them.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            ' A new args object is created on each call so it carries the specific property name,
            ' unlike the shared empty args used before the change.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
