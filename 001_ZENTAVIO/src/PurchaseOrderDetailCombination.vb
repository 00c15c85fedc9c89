' Maps rows of dbo.PurchaseOrderDetailCombinations to objects for LINQ to SQL, keyed by
' PurchaseOrderDetailNo together with CombinationNo, with a PurchaseOrderNo, Qty and QtyReceived.
' Setters raise PropertyChanging, write the field and raise PropertyChanged only when the value
' actually differs, so reassigning an equal value leaves change tracking untouched. Columns name
' their Storage fields, so rows loaded from the database bypass the setters and raise no events.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


<Table(Name:="dbo.PurchaseOrderDetailCombinations")>
Public Class PurchaseOrderDetailCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Private _PurchaseOrderDetailNo As String

    Private _CombinationNo As Long

    Private _PurchaseOrderNo As String

    Private _Qty As Decimal

    Private _QtyReceived As Decimal

    ''' <summary>
    ''' Primary key part: a row is unique only by this value and CombinationNo together.
    ''' </summary>
    <Column(Storage:="_PurchaseOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property PurchaseOrderDetailNo As String
        Get
            Return Me._PurchaseOrderDetailNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PurchaseOrderDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseOrderDetailNo = value
                Me.SendPropertyChanged("PurchaseOrderDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CombinationNo As Long
        Get
            Return Me._CombinationNo
        End Get
        Set(ByVal value As Long)
            ' A Long comparison, so setting 0 on a fresh object, where the field already defaults
            ' to 0, raises no events.
            If (Me._CombinationNo <> value) Then
                Me.SendPropertyChanging()
                Me._CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed length, so shorter values come back padded with trailing spaces, which
    ''' String.Equals treats as different from the unpadded text.
    ''' </summary>
    <Column(Storage:="_PurchaseOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property PurchaseOrderNo As String
        Get
            Return Me._PurchaseOrderNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PurchaseOrderNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseOrderNo = value
                Me.SendPropertyChanged("PurchaseOrderNo")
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

    <Column(Storage:="_QtyReceived", DbType:="Decimal(18,5) NOT NULL")>
    Public Property QtyReceived As Decimal
        Get
            Return Me._QtyReceived
        End Get
        Set(ByVal value As Decimal)
            ' Comparison is by Decimal value: 2.00 and 2 are equal, so no events fire for that
            ' assignment.
            If (Me._QtyReceived <> value) Then
                Me.SendPropertyChanging()
                Me._QtyReceived = value
                Me.SendPropertyChanged("QtyReceived")
            End If
        End Set
    End Property
#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Sends the same shared empty-name args every time, so listeners learn that the object is
    ''' about to change but not which property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (PropertyChangedEvent) Is Nothing) Then
            ' A new args object carries the exact property name for each change.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region
End Class
