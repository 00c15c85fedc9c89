' Four LINQ to SQL entity classes, each mapping one row of a combination table that links a
' document line to a combination number and a quantity. Each class has the same shape: a composite
' primary key of a 15-character line number plus a 64-bit combination number, a 10-character
' parent document number, and a decimal quantity. Every property setter compares the new value
' with the stored one and, only when they differ, raises PropertyChanging, writes the field, then
' raises PropertyChanged. That order lets a tracking DataContext see each entity before its first
' edit, so it can work out which columns to send in an update.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
''' <summary>
''' One row per production detail line and combination; the table name must match the database
''' exactly, since LINQ to SQL builds its SQL from this attribute.
''' </summary>
<Table(Name:="dbo.ProductionDetailCombinations")>
Public Class ProductionDetailCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' The Column attributes name these fields as Storage, so rows loaded by LINQ to SQL are
    ''' written straight into the fields, bypassing the setters and raising no change events.
    ''' </summary>
    Private _ProductionDetailNo As String
    Private _CombinationNo As Long
    Private _ProductionNo As String
    Private _Qty As Decimal

    ''' <summary>
    ''' LINQ to SQL needs a public parameterless constructor to create an instance for each row it
    ''' reads; all fields start as Nothing or zero until loaded or set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' First half of the composite key; together with CombinationNo it must be unique in the table,
    ''' so one detail line can hold many combinations but each only once.
    ''' </summary>
    <Column(Storage:="_ProductionDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ProductionDetailNo() As String
        Get
            Return _ProductionDetailNo
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' casing matters. A Char(15) column comes back padded with spaces, so setting "AB"
            ' over a loaded "AB" plus 13 spaces counts as a change.
            If String.Equals(_ProductionDetailNo, value) = False Then
                ' Changing fires before the field is written, so a listener still sees the old
                ' value; writing first would hide the original from change tracking.
                Me.SendPropertyChanging()
                _ProductionDetailNo = value
                Me.SendPropertyChanged("ProductionDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second half of the key; BigInt and Long are both 64-bit, so any Long value round-trips. No
    ''' CanBeNull is given because a Long cannot be Nothing.
    ''' </summary>
    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CombinationNo() As Long
        Get
            Return _CombinationNo
        End Get
        Set(value As Long)
            If _CombinationNo <> value Then
                Me.SendPropertyChanging()
                _CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parent document number, not part of the key, so rows for the same production share it;
    ''' Char(10) allows at most ten characters.
    ''' </summary>
    <Column(Storage:="_ProductionNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ProductionNo() As String
        Get
            Return _ProductionNo
        End Get
        Set(value As String)
            If String.Equals(_ProductionNo, value) = False Then
                Me.SendPropertyChanging()
                _ProductionNo = value
                Me.SendPropertyChanged("ProductionNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) keeps five places after the point and at most thirteen before it, so a
    ''' quantity such as 2.1234567 is rounded when stored.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(value As Decimal)
            ' Decimal equality ignores scale: setting 1.00 over 1.0 raises no events and marks
            ' nothing changed.
            If _Qty <> value Then
                Me.SendPropertyChanging()
                _Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Overridable so a subclass can add work to every setter; each setter calls this before the
    ''' field changes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field VB creates for the event; when no one
        ' has subscribed, nothing is raised.
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Receives the property name literal from each setter, so renaming a property means updating
    ''' that string as well.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' One shared instance with an empty property name serves every changing notification, so
    ''' raising PropertyChanging allocates nothing; listeners learn that the entity changed but not
    ''' which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
End Class

''' <summary>
''' Same layout as the production detail class, but keyed by a production result line number instead
''' of a detail line number.
''' </summary>
<Table(Name:="dbo.ProductionResultCombinations")>
Public Class ProductionResultCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _ProductionResultNo As String
    Private _CombinationNo As Long
    Private _ProductionNo As String
    Private _Qty As Decimal

    Public Sub New()

    End Sub

    ''' <summary>
    ''' First half of the composite key with CombinationNo; String.Equals in the setter treats a
    ''' space-padded value read from the Char(15) column as different from its trimmed form.
    ''' </summary>
    <Column(Storage:="_ProductionResultNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ProductionResultNo() As String
        Get
            Return _ProductionResultNo
        End Get
        Set(value As String)
            If String.Equals(_ProductionResultNo, value) = False Then
                Me.SendPropertyChanging()
                _ProductionResultNo = value
                Me.SendPropertyChanged("ProductionResultNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CombinationNo() As Long
        Get
            Return _CombinationNo
        End Get
        Set(value As Long)
            If _CombinationNo <> value Then
                Me.SendPropertyChanging()
                _CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Links the result row to its production document; it is not a key column, so changing it
    ''' alters which production the row belongs to without changing its identity.
    ''' </summary>
    <Column(Storage:="_ProductionNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ProductionNo() As String
        Get
            Return _ProductionNo
        End Get
        Set(value As String)
            If String.Equals(_ProductionNo, value) = False Then
                Me.SendPropertyChanging()
                _ProductionNo = value
                Me.SendPropertyChanged("ProductionNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(value As Decimal)
            ' Comparison by value; 5 and 5.000 are equal here, so no change is reported for a
            ' scale-only difference.
            If _Qty <> value Then
                Me.SendPropertyChanging()
                _Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Shared across all instances of this class only; each entity class keeps its own copy.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
End Class

''' <summary>
''' Combination quantities per shipping detail line; the key pairs ShippingDetailNo with
''' CombinationNo, as in the production classes.
''' </summary>
<Table(Name:="dbo.ShippingDetailCombinations")>
Public Class ShippingDetailCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _ShippingDetailNo As String
    Private _CombinationNo As Long
    Private _ShippingNo As String
    Private _Qty As Decimal

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Up to 15 characters and required; the setter's ordinal comparison means a change of case
    ''' counts as a new key value.
    ''' </summary>
    <Column(Storage:="_ShippingDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ShippingDetailNo() As String
        Get
            Return _ShippingDetailNo
        End Get
        Set(value As String)
            If String.Equals(_ShippingDetailNo, value) = False Then
                Me.SendPropertyChanging()
                _ShippingDetailNo = value
                Me.SendPropertyChanged("ShippingDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CombinationNo() As Long
        Get
            Return _CombinationNo
        End Get
        Set(value As Long)
            If _CombinationNo <> value Then
                Me.SendPropertyChanging()
                _CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shipping document number, Char(10) and required but outside the key, so many rows can share
    ''' it.
    ''' </summary>
    <Column(Storage:="_ShippingNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ShippingNo() As String
        Get
            Return _ShippingNo
        End Get
        Set(value As String)
            If String.Equals(_ShippingNo, value) = False Then
                Me.SendPropertyChanging()
                _ShippingNo = value
                Me.SendPropertyChanged("ShippingNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(value As Decimal)
            ' Setting the same quantity again raises no events, so the DataContext does not treat
            ' the row as modified.
            If _Qty <> value Then
                Me.SendPropertyChanging()
                _Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub


    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
End Class

''' <summary>
''' Combination quantities per sales return detail line, keyed by SalesReturnDetailNo plus
''' CombinationNo.
''' </summary>
<Table(Name:="dbo.SalesReturnDetailCombinations")>
Public Class SalesReturnDetailCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _SalesReturnDetailNo As String
    Private _CombinationNo As Long
    Private _SalesReturnNo As String
    Private _Qty As Decimal

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Part of the composite key; editing it on a tracked entity changes its identity, which LINQ
    ''' to SQL does not allow for entities it already tracks.
    ''' </summary>
    <Column(Storage:="_SalesReturnDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SalesReturnDetailNo() As String
        Get
            Return _SalesReturnDetailNo
        End Get
        Set(value As String)
            If String.Equals(_SalesReturnDetailNo, value) = False Then
                Me.SendPropertyChanging()
                _SalesReturnDetailNo = value
                Me.SendPropertyChanged("SalesReturnDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CombinationNo() As Long
        Get
            Return _CombinationNo
        End Get
        Set(value As Long)
            If _CombinationNo <> value Then
                Me.SendPropertyChanging()
                _CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sales return document number, up to ten characters, required but not a key.
    ''' </summary>
    <Column(Storage:="_SalesReturnNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SalesReturnNo() As String
        Get
            Return _SalesReturnNo
        End Get
        Set(value As String)
            If String.Equals(_SalesReturnNo, value) = False Then
                Me.SendPropertyChanging()
                _SalesReturnNo = value
                Me.SendPropertyChanged("SalesReturnNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Decimal(18,5) storage as the other quantities: five decimal places, thirteen integer
    ''' digits.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(value As Decimal)
            If _Qty <> value Then
                Me.SendPropertyChanging()
                _Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Reused for every PropertyChanging raised by this class, so those notifications carry an
    ''' empty property name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
End Class
