' Maps each row of the dbo.ProductCombinations table to one object, holding a product code,
' barcode, several running quantities and the last sales and purchase prices, keyed by
' CombinationNo. Every property setter follows the same pattern: it compares the new value with
' the stored field, and only on a real change raises PropertyChanging, stores the value, then
' raises PropertyChanged with the property name. Because each Column attribute names a Storage
' field, LINQ to SQL fills those fields directly when it loads a row. That raises no events, so
' only later assignments are seen as edits.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Table(Name:="dbo.ProductCombinations")> _
Partial Public Class ProductCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Private Fields"
    ''' <summary>
    ''' One instance is shared by every object of this class. Its property name is empty, so a
    ''' PropertyChanging listener learns that some value is about to change but not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _CombinationNo As Long
    Private _ProductNo As String
    Private _BarcodeNo As String
    Private _SMSID As String
    Private _Qty As Decimal
    Private _QtyPO As Decimal
    Private _QtySO As Decimal
    Private _QtyRI As Decimal
    Private _QtyDO As Decimal
    Private _QtyTransfer As Decimal
    Private _QtyShipped As Decimal
    Private _QtyReceived As Decimal
    Private _LastSalesPrice As Decimal
    Private _LastPurchasePrice As Decimal
#End Region

#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
#End Region

    ''' <summary>
    ''' OnCreated does nothing unless another part of this partial class implements it. In that case
    ''' it runs once per new object, before any property is set.
    ''' </summary>
    Public Sub New()
        OnCreated()
    End Sub

#Region " Properties "
    ''' <summary>
    ''' CombinationNo alone identifies the row, so LINQ to SQL uses it to match this object to its
    ''' row when it tracks, updates and deletes.
    ''' </summary>
    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)> _
    Public Property CombinationNo As Long
        Get
            Return Me._CombinationNo
        End Get
        Set(ByVal value As Long)
            ' Assigning the current value again raises no events, so the object is not marked as
            ' changed and no UPDATE is caused by it.
            If ((Me._CombinationNo = value) = False) Then
                ' PropertyChanging must fire while the field still holds the old value, so a
                ' listener that snapshots original values sees the value from before the edit.
                Me.SendPropertyChanging()
                Me._CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed-length, so the database pads shorter codes with spaces. A value stored as
    ''' "P1" comes back as "P1" plus eight spaces, and setting it back to "P1" then counts as a
    ''' change.
    ''' </summary>
    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property ProductNo As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            ' String.Equals is an ordinal, case-sensitive test that treats two Nothing values as
            ' equal. Changing "abc" to "ABC" raises the events, but Nothing to Nothing does not.
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column has no NOT NULL, so BarcodeNo may stay Nothing and is saved as NULL.
    ''' </summary>
    <Column(Storage:="_BarcodeNo", DbType:="VarChar(50)")> _
    Public Property BarcodeNo As String
        Get
            Return Me._BarcodeNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._BarcodeNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._BarcodeNo = value
                Me.SendPropertyChanged("BarcodeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SMSID", DbType:="VarChar(20)")> _
    Public Property SMSID As String
        Get
            Return Me._SMSID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SMSID, value) = False) Then
                Me.SendPropertyChanging()
                Me._SMSID = value
                Me.SendPropertyChanged("SMSID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column keeps five digits after the decimal point. A Decimal such as 1.234567 therefore
    ''' cannot be stored exactly and may read back with a different last digit.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Qty As Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Qty = value) = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyPO", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyPO As Decimal
        Get
            Return Me._QtyPO
        End Get
        Set(ByVal value As Decimal)
            If ((Me._QtyPO = value) = False) Then
                Me.SendPropertyChanging()
                Me._QtyPO = value
                Me.SendPropertyChanged("QtyPO")
            End If
        End Set
    End Property

    <Column(Storage:="_QtySO", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtySO As Decimal
        Get
            Return Me._QtySO
        End Get
        Set(ByVal value As Decimal)
            If ((Me._QtySO = value) = False) Then
                Me.SendPropertyChanging()
                Me._QtySO = value
                Me.SendPropertyChanged("QtySO")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyRI", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyRI As Decimal
        Get
            Return Me._QtyRI
        End Get
        Set(ByVal value As Decimal)
            If ((Me._QtyRI = value) = False) Then
                Me.SendPropertyChanging()
                Me._QtyRI = value
                Me.SendPropertyChanged("QtyRI")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyDO", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyDO As Decimal
        Get
            Return Me._QtyDO
        End Get
        Set(ByVal value As Decimal)
            If ((Me._QtyDO = value) = False) Then
                Me.SendPropertyChanging()
                Me._QtyDO = value
                Me.SendPropertyChanged("QtyDO")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyTransfer", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyTransfer As Decimal
        Get
            Return Me._QtyTransfer
        End Get
        Set(ByVal value As Decimal)
            If ((Me._QtyTransfer = value) = False) Then
                Me.SendPropertyChanging()
                Me._QtyTransfer = value
                Me.SendPropertyChanged("QtyTransfer")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyShipped", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyShipped As Decimal
        Get
            Return Me._QtyShipped
        End Get
        Set(ByVal value As Decimal)
            If ((Me._QtyShipped = value) = False) Then
                Me.SendPropertyChanging()
                Me._QtyShipped = value
                Me.SendPropertyChanged("QtyShipped")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyReceived", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyReceived As Decimal
        Get
            Return Me._QtyReceived
        End Get
        Set(ByVal value As Decimal)
            If ((Me._QtyReceived = value) = False) Then
                Me.SendPropertyChanging()
                Me._QtyReceived = value
                Me.SendPropertyChanged("QtyReceived")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server money keeps four decimal places. A price of 9.99995 set here is rounded to four
    ''' places when it is stored.
    ''' </summary>
    <Column(Storage:="_LastSalesPrice", DbType:="Money NOT NULL")> _
    Public Property LastSalesPrice As Decimal
        Get
            Return Me._LastSalesPrice
        End Get
        Set(ByVal value As Decimal)
            If ((Me._LastSalesPrice = value) = False) Then
                Me.SendPropertyChanging()
                Me._LastSalesPrice = value
                Me.SendPropertyChanged("LastSalesPrice")
            End If
        End Set
    End Property

    <Column(Storage:="_LastPurchasePrice", DbType:="Money NOT NULL")> _
    Public Property LastPurchasePrice As Decimal
        Get
            Return Me._LastPurchasePrice
        End Get
        Set(ByVal value As Decimal)
            If ((Me._LastPurchasePrice = value) = False) Then
                Me.SendPropertyChanging()
                Me._LastPurchasePrice = value
                Me.SendPropertyChanged("LastPurchasePrice")
            End If
        End Set
    End Property
#End Region

#Region "INotifyPropertyChanging Members"

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Called by every setter before the field is overwritten. Being Overridable, a derived class
    ''' can add work to every change notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden field VB creates for the PropertyChanging event. It
        ' is Nothing while no handler is attached, and then nothing is raised.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

#End Region

#Region "INotifyPropertyChanged Members"

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called by every setter after the field is stored, with the literal name of that property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            ' Unlike the changing notification, each call builds new event args that carry the
            ' property name, so listeners can tell which property changed.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

End Class
