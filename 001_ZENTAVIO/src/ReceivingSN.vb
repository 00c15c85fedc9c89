' Maps rows of the dbo.ReceivingSN table for LINQ to SQL, pairing a receiving detail number with a
' product serial number and keeping a quantity and the receiving number with each pair. Each
' setter raises PropertyChanging, assigns the field and raises PropertyChanged only when the new
' value differs from the stored one, so an attached DataContext can track edits.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Data.Linq

<Table(Name:="dbo.ReceivingSN")>
Public Class ReceivingSN
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by all instances, and its empty name means the changing notification never says which
    ''' property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ReceivingDetailNo As String

    Private _ProductSerialNumberNo As String

    Private _ReceivingNo As String

    Private _Qty As Decimal

    Public Sub New()
    End Sub
    ''' <summary>
    ''' ReceivingDetailNo and ProductSerialNumberNo are both marked IsPrimaryKey, so LINQ to SQL
    ''' identifies an object by the pair: the same detail number can appear with several serial
    ''' numbers. The detail key is Char(15), wider than the Char(10) keys beside it.
    ''' </summary>
    <Column(Storage:="_ReceivingDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ReceivingDetailNo() As String
        Get
            Return Me._ReceivingDetailNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ReceivingDetailNo, value) Then
                Me.SendPropertyChanging()
                Me._ReceivingDetailNo = value
                Me.SendPropertyChanged("ReceivingDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ProductSerialNumberNo, value) Then
                Me.SendPropertyChanging()
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ReceivingNo is not part of the key, so it can be changed on a tracked object without
    ''' altering its identity.
    ''' </summary>
    <Column(Storage:="_ReceivingNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ReceivingNo() As String
        Get
            Return Me._ReceivingNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ReceivingNo, value) Then
                Me.SendPropertyChanging()
                Me._ReceivingNo = value
                Me.SendPropertyChanged("ReceivingNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) holds up to 13 digits before the point and 5 after it, for example 1234.56789.
    ''' The &lt;&gt; comparison is numeric, so setting 1.50000 over 1.5 raises no events.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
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

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()

        If (PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates a new argument object on each call because, unlike the changing notification, it
    ''' names the property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])

        If (PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
