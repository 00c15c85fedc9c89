' Maps one row of dbo.ServiceHistoryDetails to an object that LINQ to SQL can load, track and
' save, keyed by ServiceHistoryDetailNo alone. Each setter changes the field and raises events
' only when the new value differs. It raises PropertyChanging, stores the value, then raises
' PropertyChanged with the property's name. The Column attributes point Storage at the private
' fields, so rows read from the database fill the fields directly and raise no events.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ServiceHistoryDetails")>
Public Class ServiceHistoryDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' LINQ to SQL needs a parameterless constructor to create instances when it materializes rows.
    ''' </summary>
    Public Sub New()
    End Sub

    Private _ServiceHistoryDetailNo As System.String

    Private _ServiceHistoryNo As System.String

    Private _ProductNo As System.String

    Private _ProductName As System.String

    Private _Qty As System.Decimal

    Private _UnitName As System.String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Char(15) is fixed length, so SQL Server pads shorter keys with spaces. A 12-character key
    ''' comes back with 3 trailing spaces, and the setter's ordinal comparison then treats the
    ''' unpadded text as a different value.
    ''' </summary>
    <Column(Storage:="_ServiceHistoryDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ServiceHistoryDetailNo As System.String
        Get
            Return Me._ServiceHistoryDetailNo
        End Get
        Set(ByVal value As System.String)
            ' String.Equals here is ordinal and case-sensitive. Two Nothing values count as equal,
            ' while Nothing and String.Empty do not.
            If (String.Equals(Me._ServiceHistoryDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceHistoryDetailNo = value
                Me.SendPropertyChanged("ServiceHistoryDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ServiceHistoryNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ServiceHistoryNo As System.String
        Get
            Return Me._ServiceHistoryNo
        End Get
        Set(ByVal value As System.String)
            If (String.Equals(Me._ServiceHistoryNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceHistoryNo = value
                Me.SendPropertyChanged("ServiceHistoryNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ProductNo As System.String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As System.String)
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property ProductName As System.String
        Get
            Return Me._ProductName
        End Get
        Set(ByVal value As System.String)
            If (String.Equals(Me._ProductName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductName = value
                Me.SendPropertyChanged("ProductName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) allows 13 digits before the point and 5 after. CanBeNull is absent because a
    ''' Decimal field can't hold Nothing, and a new instance starts at 0.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty As System.Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As System.Decimal)
            If (Me._Qty <> value) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(3) pads to three characters, so a two-letter unit such as "kg" is read back as "kg ".
    ''' </summary>
    <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)>
    Public Property UnitName As System.String
        Get
            Return Me._UnitName
        End Get
        Set(ByVal value As System.String)
            If (String.Equals(Me._UnitName, value) = False) Then
                Me.SendPropertyChanging()
                Me._UnitName = value
                Me.SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Runs before the field is written, so a listener can still read the old value.
    ''' PropertyChangingEvent is the delegate field Visual Basic creates for the event, and it stays
    ''' Nothing until a handler subscribes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' One args object, built once from String.Empty, serves every raise, so a change allocates
    ''' nothing here. Shared fields are initialized before first use, so this declaration's place
    ''' after the methods does not matter.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs([String].Empty)

End Class
