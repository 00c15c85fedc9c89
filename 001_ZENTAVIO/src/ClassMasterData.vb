' Maps three SQL Server tables to LINQ to SQL entity classes: customer payment detail rows,
' supplier payment detail rows, and pairs that link a role number to an advance report number.
' Each class keeps its column values in private fields and exposes them through properties. A
' setter acts only when the new value differs from the stored one. It then raises
' PropertyChanging, writes the field and raises PropertyChanged with the property's name, which
' lets a DataContext record the change and lets bound controls refresh. Because each Column
' attribute names its field through Storage, LINQ to SQL can fill the fields directly when it
' loads rows, without going through the setters.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps to dbo.CustomerPaymentDetails, with CustomerPaymentDetailNo as its only primary key column.
''' Tracking of edits relies on the two events declared near the end of the class.
''' </summary>
<Table(Name:="dbo.CustomerPaymentDetails")>
Public Class CustomerPaymentDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared args object with an empty property name is reused for every PropertyChanging
    ''' raise in this class. This avoids an allocation per edit, but a listener cannot learn from it
    ''' which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Each backing field is named in a Column attribute's Storage. The string fields start as
    ''' Nothing and the Decimal fields start at 0D until a row is loaded or a setter runs.
    ''' </summary>
    Private _CustomerPaymentDetailNo As String

    Private _CustomerPaymentNo As String

    Private _SalesNo As String

    Private _SalesReturnNo As String

    Private _SalesInstallmentNo As String

    Private _TermDiscountValue As Decimal

    Private _TotalDP As Decimal

    Private _Amount As Decimal

    Private _TermDiscountPercentage As Decimal

    Private _FinePercentage As Decimal

    Private _Fine As Decimal

    Private _FineDiscountPercentage As Decimal

    Private _FineDiscount As Decimal

    Private _FinePaid As Decimal

    Private _AmountPaid As Decimal

    Private _TotalOtherDiscount As Decimal

    ''' <summary>
    ''' Leaves every field at its default, so a new instance has Nothing for every key and reference
    ''' and zero for every amount until the caller fills them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Primary key column of fixed width Char(15), not nullable. SQL Server pads char values with
    ''' trailing spaces to the full width, so a key read back from the database can be longer than
    ''' the text first assigned. For example, "CP1" comes back as "CP1" followed by twelve spaces.
    ''' </summary>
    <Column(Storage:="_CustomerPaymentDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property CustomerPaymentDetailNo() As String
        Get
            Return Me._CustomerPaymentDetailNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals treats two Nothing values as equal and Nothing versus "" as
            ' different. Its comparison is ordinal and case-sensitive, so "cp1" replacing "CP1",
            ' or a padded value replacing an unpadded one, counts as a change and raises both
            ' events.
            If (String.Equals(Me._CustomerPaymentDetailNo, value) = False) Then
                ' PropertyChanging is raised while the field still holds its old value, so a
                ' change tracker listening here can keep the original before it is overwritten.
                ' Moving this call below the assignment would hand listeners the new value
                ' instead.
                Me.SendPropertyChanging()
                Me._CustomerPaymentDetailNo = value
                Me.SendPropertyChanged("CustomerPaymentDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) NOT NULL reference to the payment this detail belongs to. CanBeNull False means
    ''' LINQ to SQL treats Nothing here as invalid for the column.
    ''' </summary>
    <Column(Storage:="_CustomerPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerPaymentNo() As String
        Get
            Return Me._CustomerPaymentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerPaymentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerPaymentNo = value
                Me.SendPropertyChanged("CustomerPaymentNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SalesNo, SalesReturnNo and SalesInstallmentNo have no NOT NULL and no CanBeNull setting, so
    ''' for these String properties the mapping allows Nothing. A detail row can therefore leave any
    ''' of them empty.
    ''' </summary>
    <Column(Storage:="_SalesNo", DbType:="Char(10)")>
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesReturnNo", DbType:="Char(10)")>
    Public Property SalesReturnNo() As String
        Get
            Return Me._SalesReturnNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesReturnNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesReturnNo = value
                Me.SendPropertyChanged("SalesReturnNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(15) is wider than the Char(10) sales and sales return numbers, so the same padding rule
    ''' applies up to fifteen characters.
    ''' </summary>
    <Column(Storage:="_SalesInstallmentNo", DbType:="Char(15)")>
    Public Property SalesInstallmentNo() As String
        Get
            Return Me._SalesInstallmentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesInstallmentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesInstallmentNo = value
                Me.SendPropertyChanged("SalesInstallmentNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL stores four decimal places. A Decimal such as 10.123456 is saved with only
    ''' four fractional digits, so re-reading the row can return a value that differs from the one
    ''' assigned.
    ''' </summary>
    <Column(Storage:="_TermDiscountValue", DbType:="Money NOT NULL")>
    Public Property TermDiscountValue() As Decimal
        Get
            Return Me._TermDiscountValue
        End Get
        Set(ByVal value As Decimal)
            ' The Decimal equality test is numeric, so assigning 5.00D over a stored 5D counts as
            ' no change and raises no events, even though the two values carry different scales.
            If ((Me._TermDiscountValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._TermDiscountValue = value
                Me.SendPropertyChanged("TermDiscountValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalDP, Amount and the other Money columns below all follow the same numeric comparison and
    ''' the same four-place storage.
    ''' </summary>
    <Column(Storage:="_TotalDP", DbType:="Money NOT NULL")>
    Public Property TotalDP() As Decimal
        Get
            Return Me._TotalDP
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TotalDP = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalDP = value
                Me.SendPropertyChanged("TotalDP")
            End If
        End Set
    End Property

    <Column(Storage:="_Amount", DbType:="Money NOT NULL")>
    Public Property Amount() As Decimal
        Get
            Return Me._Amount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Amount = value) = False) Then
                Me.SendPropertyChanging()
                Me._Amount = value
                Me.SendPropertyChanged("Amount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) allows 13 digits before the point and 5 after. For example, 12.34567 fits
    ''' exactly, while a value with a sixth fractional digit exceeds the column's scale.
    ''' </summary>
    <Column(Storage:="_TermDiscountPercentage", DbType:="Decimal(18,5) NOT NULL")>
    Public Property TermDiscountPercentage() As Decimal
        Get
            Return Me._TermDiscountPercentage
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TermDiscountPercentage = value) = False) Then
                Me.SendPropertyChanging()
                Me._TermDiscountPercentage = value
                Me.SendPropertyChanged("TermDiscountPercentage")
            End If
        End Set
    End Property

    ''' <summary>
    ''' FinePercentage uses the same Decimal(18,5) column shape as TermDiscountPercentage and the
    ''' same change test.
    ''' </summary>
    <Column(Storage:="_FinePercentage", DbType:="Decimal(18,5) NOT NULL")>
    Public Property FinePercentage() As Decimal
        Get
            Return Me._FinePercentage
        End Get
        Set(ByVal value As Decimal)
            If ((Me._FinePercentage = value) = False) Then
                Me.SendPropertyChanging()
                Me._FinePercentage = value
                Me.SendPropertyChanged("FinePercentage")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fine is a Money amount, separate from FinePercentage. Nothing in this class computes one
    ''' from the other; callers must set both.
    ''' </summary>
    <Column(Storage:="_Fine", DbType:="Money NOT NULL")>
    Public Property Fine() As Decimal
        Get
            Return Me._Fine
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Fine = value) = False) Then
                Me.SendPropertyChanging()
                Me._Fine = value
                Me.SendPropertyChanged("Fine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' FineDiscountPercentage is stored alongside FineDiscount. As with the fine fields, this class
    ''' does no arithmetic to keep the pair consistent.
    ''' </summary>
    <Column(Storage:="_FineDiscountPercentage", DbType:="Decimal(18,5) NOT NULL")>
    Public Property FineDiscountPercentage() As Decimal
        Get
            Return Me._FineDiscountPercentage
        End Get
        Set(ByVal value As Decimal)
            If ((Me._FineDiscountPercentage = value) = False) Then
                Me.SendPropertyChanging()
                Me._FineDiscountPercentage = value
                Me.SendPropertyChanged("FineDiscountPercentage")
            End If
        End Set
    End Property

    <Column(Storage:="_FineDiscount", DbType:="Money NOT NULL")>
    Public Property FineDiscount() As Decimal
        Get
            Return Me._FineDiscount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._FineDiscount = value) = False) Then
                Me.SendPropertyChanging()
                Me._FineDiscount = value
                Me.SendPropertyChanged("FineDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' FinePaid and AmountPaid are independent Money columns. The setters accept any Decimal,
    ''' including negatives, with no range check.
    ''' </summary>
    <Column(Storage:="_FinePaid", DbType:="Money NOT NULL")>
    Public Property FinePaid() As Decimal
        Get
            Return Me._FinePaid
        End Get
        Set(ByVal value As Decimal)
            If ((Me._FinePaid = value) = False) Then
                Me.SendPropertyChanging()
                Me._FinePaid = value
                Me.SendPropertyChanged("FinePaid")
            End If
        End Set
    End Property

    <Column(Storage:="_AmountPaid", DbType:="Money NOT NULL")>
    Public Property AmountPaid() As Decimal
        Get
            Return Me._AmountPaid
        End Get
        Set(ByVal value As Decimal)
            If ((Me._AmountPaid = value) = False) Then
                Me.SendPropertyChanging()
                Me._AmountPaid = value
                Me.SendPropertyChanged("AmountPaid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalOtherDiscount is the last mapped column. Any new column would need its own field, its
    ''' own Column attribute with Storage, and a setter following the same pattern.
    ''' </summary>
    <Column(Storage:="_TotalOtherDiscount", DbType:="Money NOT NULL")>
    Public Property TotalOtherDiscount() As Decimal
        Get
            Return Me._TotalOtherDiscount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TotalOtherDiscount = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalOtherDiscount = value
                Me.SendPropertyChanged("TotalOtherDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised before a tracked value changes. LINQ to SQL subscribes to it on entities it tracks.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised after a tracked value changes, carrying the property's name so listeners can tell
    ''' which value moved.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the hidden delegate field that Visual Basic generates for the
    ''' PropertyChanging event. Testing it first means nothing is raised when no listener is
    ''' attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (PropertyChangingEvent) Is Nothing) = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Unlike the changing case, this builds new args on each call so the listener receives the
    ''' exact property name. The names passed in by the setters must match the property names for
    ''' binding to find them.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (PropertyChangedEvent) Is Nothing) = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' Maps dbo.SupplierPaymentDetails with the same column layout, types and change logic as
''' CustomerPaymentDetail. Purchase references take the place of the sales ones, so a change to one
''' class's columns usually needs the matching change in the other.
''' </summary>
<Table(Name:="dbo.SupplierPaymentDetails")>
Public Class SupplierPaymentDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by all SupplierPaymentDetail instances and separate from the customer class's
    ''' instance. It carries an empty property name for the same reason.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _SupplierPaymentDetailNo As String

    Private _SupplierPaymentNo As String

    Private _PurchaseNo As String

    Private _PurchaseReturnNo As String

    Private _PurchaseInstallmentNo As String

    Private _TermDiscountValue As Decimal

    Private _TotalDP As Decimal

    Private _Amount As Decimal

    Private _TermDiscountPercentage As Decimal

    Private _FinePercentage As Decimal

    Private _Fine As Decimal

    Private _FineDiscountPercentage As Decimal

    Private _FineDiscount As Decimal

    Private _FinePaid As Decimal

    Private _AmountPaid As Decimal

    Private _TotalOtherDiscount As Decimal

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Char(15) primary key that cannot be null. Values read from the database come back padded
    ''' with spaces to fifteen characters.
    ''' </summary>
    <Column(Storage:="_SupplierPaymentDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SupplierPaymentDetailNo() As String
        Get
            Return Me._SupplierPaymentDetailNo
        End Get
        Set(ByVal value As String)
            ' Same Nothing-aware, ordinal, case-sensitive test as the customer class. Only a real
            ' difference fires the events.
            If (String.Equals(Me._SupplierPaymentDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SupplierPaymentDetailNo = value
                Me.SendPropertyChanged("SupplierPaymentDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required Char(10) reference to the supplier payment that owns this detail row.
    ''' </summary>
    <Column(Storage:="_SupplierPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SupplierPaymentNo() As String
        Get
            Return Me._SupplierPaymentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SupplierPaymentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SupplierPaymentNo = value
                Me.SendPropertyChanged("SupplierPaymentNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' PurchaseNo, PurchaseReturnNo and PurchaseInstallmentNo are nullable in the mapping, so a
    ''' detail can refer to any subset of them.
    ''' </summary>
    <Column(Storage:="_PurchaseNo", DbType:="Char(10)")>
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

    <Column(Storage:="_PurchaseReturnNo", DbType:="Char(10)")>
    Public Property PurchaseReturnNo() As String
        Get
            Return Me._PurchaseReturnNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PurchaseReturnNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseReturnNo = value
                Me.SendPropertyChanged("PurchaseReturnNo")
            End If
        End Set
    End Property

    <Column(Storage:="_PurchaseInstallmentNo", DbType:="Char(15)")>
    Public Property PurchaseInstallmentNo() As String
        Get
            Return Me._PurchaseInstallmentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PurchaseInstallmentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseInstallmentNo = value
                Me.SendPropertyChanged("PurchaseInstallmentNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money column stored with four decimal places. The numeric equality test means 7.50D
    ''' replacing 7.5D raises no events.
    ''' </summary>
    <Column(Storage:="_TermDiscountValue", DbType:="Money NOT NULL")>
    Public Property TermDiscountValue() As Decimal
        Get
            Return Me._TermDiscountValue
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TermDiscountValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._TermDiscountValue = value
                Me.SendPropertyChanged("TermDiscountValue")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalDP", DbType:="Money NOT NULL")>
    Public Property TotalDP() As Decimal
        Get
            Return Me._TotalDP
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TotalDP = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalDP = value
                Me.SendPropertyChanged("TotalDP")
            End If
        End Set
    End Property

    <Column(Storage:="_Amount", DbType:="Money NOT NULL")>
    Public Property Amount() As Decimal
        Get
            Return Me._Amount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Amount = value) = False) Then
                Me.SendPropertyChanging()
                Me._Amount = value
                Me.SendPropertyChanged("Amount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) percentage column, holding at most five fractional digits.
    ''' </summary>
    <Column(Storage:="_TermDiscountPercentage", DbType:="Decimal(18,5) NOT NULL")>
    Public Property TermDiscountPercentage() As Decimal
        Get
            Return Me._TermDiscountPercentage
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TermDiscountPercentage = value) = False) Then
                Me.SendPropertyChanging()
                Me._TermDiscountPercentage = value
                Me.SendPropertyChanged("TermDiscountPercentage")
            End If
        End Set
    End Property

    <Column(Storage:="_FinePercentage", DbType:="Decimal(18,5) NOT NULL")>
    Public Property FinePercentage() As Decimal
        Get
            Return Me._FinePercentage
        End Get
        Set(ByVal value As Decimal)
            If ((Me._FinePercentage = value) = False) Then
                Me.SendPropertyChanging()
                Me._FinePercentage = value
                Me.SendPropertyChanged("FinePercentage")
            End If
        End Set
    End Property

    <Column(Storage:="_Fine", DbType:="Money NOT NULL")>
    Public Property Fine() As Decimal
        Get
            Return Me._Fine
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Fine = value) = False) Then
                Me.SendPropertyChanging()
                Me._Fine = value
                Me.SendPropertyChanged("Fine")
            End If
        End Set
    End Property

    <Column(Storage:="_FineDiscountPercentage", DbType:="Decimal(18,5) NOT NULL")>
    Public Property FineDiscountPercentage() As Decimal
        Get
            Return Me._FineDiscountPercentage
        End Get
        Set(ByVal value As Decimal)
            If ((Me._FineDiscountPercentage = value) = False) Then
                Me.SendPropertyChanging()
                Me._FineDiscountPercentage = value
                Me.SendPropertyChanged("FineDiscountPercentage")
            End If
        End Set
    End Property

    ''' <summary>
    ''' FineDiscount and FineDiscountPercentage are set independently; the setters do not check them
    ''' against each other.
    ''' </summary>
    <Column(Storage:="_FineDiscount", DbType:="Money NOT NULL")>
    Public Property FineDiscount() As Decimal
        Get
            Return Me._FineDiscount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._FineDiscount = value) = False) Then
                Me.SendPropertyChanging()
                Me._FineDiscount = value
                Me.SendPropertyChanged("FineDiscount")
            End If
        End Set
    End Property

    <Column(Storage:="_FinePaid", DbType:="Money NOT NULL")>
    Public Property FinePaid() As Decimal
        Get
            Return Me._FinePaid
        End Get
        Set(ByVal value As Decimal)
            If ((Me._FinePaid = value) = False) Then
                Me.SendPropertyChanging()
                Me._FinePaid = value
                Me.SendPropertyChanged("FinePaid")
            End If
        End Set
    End Property

    <Column(Storage:="_AmountPaid", DbType:="Money NOT NULL")>
    Public Property AmountPaid() As Decimal
        Get
            Return Me._AmountPaid
        End Get
        Set(ByVal value As Decimal)
            If ((Me._AmountPaid = value) = False) Then
                Me.SendPropertyChanging()
                Me._AmountPaid = value
                Me.SendPropertyChanged("AmountPaid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last mapped column of the supplier detail. Its setter follows the same compare, raise,
    ''' assign, raise order as every other setter.
    ''' </summary>
    <Column(Storage:="_TotalOtherDiscount", DbType:="Money NOT NULL")>
    Public Property TotalOtherDiscount() As Decimal
        Get
            Return Me._TotalOtherDiscount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TotalOtherDiscount = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalOtherDiscount = value
                Me.SendPropertyChanged("TotalOtherDiscount")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Checks the generated delegate field before raising, passing the shared empty-name args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (PropertyChangingEvent) Is Nothing) = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Raises with a freshly built args object naming the property that changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (PropertyChangedEvent) Is Nothing) = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' Maps dbo.RoleAdvanceReports, a two-column table whose rows each pair one role number with one
''' advance report number.
''' </summary>
<Table(Name:="dbo.RoleAdvanceReports")>
Public Class RoleAdvanceReport
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared empty-name args, separate from those of the two payment detail classes.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Integer fields start at 0, so a new link row has the key pair (0, 0) until both are set.
    ''' </summary>
    Private _RoleNo As Integer

    Private _AdvanceReportNo As Integer

    ''' <summary>
    ''' Both key fields are left at 0 here; callers must assign both before the row is inserted.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Both columns carry IsPrimaryKey, so a row's identity is the pair. For example, (3, 7) and
    ''' (3, 8) are distinct rows, while a second (3, 7) is the same identity.
    ''' </summary>
    <Column(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property RoleNo() As Integer
        Get
            Return Me._RoleNo
        End Get
        Set(ByVal value As Integer)
            ' Integer comparison, so only an actual numeric difference fires the events.
            If ((Me._RoleNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second half of the composite key. Int NOT NULL matches the non-nullable Integer type, so no
    ''' null can be read into this field.
    ''' </summary>
    <Column(Storage:="_AdvanceReportNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property AdvanceReportNo() As Integer
        Get
            Return Me._AdvanceReportNo
        End Get
        Set(ByVal value As Integer)
            ' Changing either key value on a loaded row alters the identity that LINQ to SQL knows
            ' the row by, so the events fire just as for an ordinary column.
            If ((Me._AdvanceReportNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._AdvanceReportNo = value
                Me.SendPropertyChanged("AdvanceReportNo")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises the shared empty-name args only when a handler is attached, as in the other two
    ''' classes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (PropertyChangingEvent) Is Nothing) = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Supplies the property name, which will be either "RoleNo" or "AdvanceReportNo" from this
    ''' class's setters.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (PropertyChangedEvent) Is Nothing) = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
