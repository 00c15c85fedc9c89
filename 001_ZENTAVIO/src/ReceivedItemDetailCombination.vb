' Maps rows of dbo.ReceivedItemDetailCombinations to objects for LINQ to SQL, keyed by
' ReceiptDetailNo and CombinationNo, with a ReceiptNo and the quantities Qty, QtyInvoice and
' QtyReturn. Each setter is a guarded sequence: compare with the backing field, and only on a
' difference raise PropertyChanging, assign, then raise PropertyChanged naming the property. The
' two events go through the overridable SendPropertyChanging and SendPropertyChanged, which do
' nothing while no handler is attached.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


<Table(Name:="dbo.ReceivedItemDetailCombinations")>
Public Class ReceivedItemDetailCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Private _ReceiptDetailNo As String

    Private _CombinationNo As Long

    Private _ReceiptNo As String

    Private _Qty As Decimal

    Private _QtyInvoice As Decimal

    Private _QtyReturn As Decimal

    ''' <summary>
    ''' Char(15) key column paired with CombinationNo; SQL Server pads shorter values with spaces,
    ''' so "R1" is read back as "R1" followed by 13 spaces.
    ''' </summary>
    <Column(Storage:="_ReceiptDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ReceiptDetailNo As String
        Get
            Return Me._ReceiptDetailNo
        End Get
        Set(ByVal value As String)
            ' Because that padding makes the strings differ under ordinal String.Equals, writing
            ' the unpadded "R1" over a loaded padded value raises change events.
            If (String.Equals(Me._ReceiptDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ReceiptDetailNo = value
                Me.SendPropertyChanged("ReceiptDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' BigInt maps to Long, a value type, so this key column can never hold Nothing.
    ''' </summary>
    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CombinationNo As Long
        Get
            Return Me._CombinationNo
        End Get
        Set(ByVal value As Long)
            If (Me._CombinationNo <> value) Then
                Me.SendPropertyChanging()
                Me._CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ReceiptNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ReceiptNo As String
        Get
            Return Me._ReceiptNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ReceiptNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ReceiptNo = value
                Me.SendPropertyChanged("ReceiptNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty As Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Decimal)
            If (Me._Qty <> value) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyInvoice", DbType:="Decimal(18,5) NOT NULL")>
    Public Property QtyInvoice As Decimal
        Get
            Return Me._QtyInvoice
        End Get
        Set(ByVal value As Decimal)
            ' Decimal compares by value, so 0.10000 over 0.1 counts as equal and raises nothing.
            If (Me._QtyInvoice <> value) Then
                Me.SendPropertyChanging()
                Me._QtyInvoice = value
                Me.SendPropertyChanged("QtyInvoice")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyReturn", DbType:="Decimal(18,5) NOT NULL")>
    Public Property QtyReturn As Decimal
        Get
            Return Me._QtyReturn
        End Get
        Set(ByVal value As Decimal)
            If (Me._QtyReturn <> value) Then
                ' Must precede the assignment: a listener reading the object during
                ' PropertyChanging still gets the old QtyReturn.
                Me.SendPropertyChanging()
                Me._QtyReturn = value
                Me.SendPropertyChanged("QtyReturn")
            End If
        End Set
    End Property
#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If (Not (PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Overridable, so a derived class can add work around notification; callers pass the literal
    ''' property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region
End Class
