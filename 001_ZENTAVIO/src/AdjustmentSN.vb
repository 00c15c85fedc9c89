' Maps one row of the dbo.AdjustmentSN table for LINQ to SQL: an adjustment detail number and a
' product serial number, plus the adjustment number and a quantity. Every setter follows the same
' sequence. It returns early if the value is unchanged, raises PropertyChanging, writes the
' backing field named by the Column attribute's Storage, then raises PropertyChanged with the
' property name. A DataContext tracking the object relies on the changing notification arriving
' before the field is overwritten, so the old value can still be captured.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.AdjustmentSN")> _
Public Class AdjustmentSN
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every instance and every setter because the changing notification never names a
    ''' property, so one empty-name args object avoids an allocation per assignment.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _AdjustmentDetailNo As String

    Private _ProductSerialNumberNo As String

    Private _AdjustmentNo As String

    Private _Qty As Decimal

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Together with ProductSerialNumberNo this forms a composite key, so a row is identified by
    ''' the pair and the same serial number may appear under several detail numbers.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdjustmentDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
        Public Property AdjustmentDetailNo() As String
        Get
            Return Me._AdjustmentDetailNo
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive, so "a1" replacing "A1", or Nothing
            ' replacing an empty string, counts as a change and raises both events.
            If ((String.Equals(Me._AdjustmentDetailNo, value) = False)) Then
                Me.SendPropertyChanging()
                Me._AdjustmentDetailNo = value
                Me.SendPropertyChanged("AdjustmentDetailNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set(ByVal value As String)
            If ((String.Equals(Me._ProductSerialNumberNo, value) = False)) Then
                Me.SendPropertyChanging()
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdjustmentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property AdjustmentNo() As String
        Get
            Return Me._AdjustmentNo
        End Get
        Set(ByVal value As String)
            If ((String.Equals(Me._AdjustmentNo, value) = False)) Then
                Me.SendPropertyChanging()
                Me._AdjustmentNo = value
                Me.SendPropertyChanged("AdjustmentNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' The setter applies no range or scale check of its own, and the column keeps five decimal
    ''' places.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
      Public Property Qty() As Decimal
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


    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' Checking the hidden event field skips raising when nothing has subscribed, as for an
        ' object not attached to a DataContext.
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' The PropertyChangedEventArgs is allocated only when at least one handler is attached.
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
