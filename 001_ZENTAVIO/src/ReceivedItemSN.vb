' Maps rows of dbo.ReceivedItemSN to objects for LINQ to SQL, keyed by ReceiptDetailNo together
' with ProductSerialNumberNo, so one row exists per pair, with a ReceiptNo and the quantities Qty,
' QtyInvoice and QtyReturn. Setters raise PropertyChanging, store, then raise PropertyChanged, and
' only when the new value differs from the stored one. LINQ to SQL writes the Storage fields
' directly when materialising rows, so loading raises no events; only assignments after load do.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


<Table(Name:="dbo.ReceivedItemSN")>
Public Class ReceivedItemSN
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Private _ReceiptDetailNo As String

    Private _ProductSerialNumberNo As String

    Private _ReceiptNo As String

    Private _Qty As Decimal

    Private _QtyInvoice As Decimal

    Private _QtyReturn As Decimal

    ''' <summary>
    ''' First half of the composite key; Char(15), so shorter values come back right-padded with
    ''' spaces.
    ''' </summary>
    <Column(Storage:="_ReceiptDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ReceiptDetailNo As String
        Get
            Return Me._ReceiptDetailNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ReceiptDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ReceiptDetailNo = value
                Me.SendPropertyChanged("ReceiptDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second key column, Char(10): a value of 4 characters is read back with 6 trailing spaces.
    ''' </summary>
    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ProductSerialNumberNo As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set(ByVal value As String)
            ' Ordinal, case-sensitive comparison, so a padded value and its trimmed form are
            ' different and trigger both events.
            If (String.Equals(Me._ProductSerialNumberNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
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
            ' Decimal equality ignores trailing zeros, so 5 and 5.00000 are the same value and the
            ' guard blocks the assignment.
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
                Me.SendPropertyChanging()
                Me._QtyReturn = value
                Me.SendPropertyChanged("QtyReturn")
            End If
        End Set
    End Property
#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    ''' <summary>
    ''' Reused by every instance; PropertyChangingEventArgs with String.Empty tells listeners the
    ''' property is unspecified.
    ''' </summary>
    Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' The empty-name args are raised before the write, while the fields still hold their old
        ' values.
        If (Not (PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' Raised after the write, naming the property so bindings can re-read just that one.
        If (Not (PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region
End Class
