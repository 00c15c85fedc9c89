''' <summary>
''' Maps rows of dbo.RoomAdditionalPriceLevels, one additional price per room and level, to LINQ to
''' SQL entities. Two columns carry IsPrimaryKey, so a row is identified by RoomNo and
''' AdditionalPriceLevelNo together, and one room can hold one price for each level number. As in
''' the other entities, loading writes the fields directly and property assignments notify the
''' DataContext before and after each change.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoomAdditionalPriceLevels")> _
Public Class RoomAdditionalPriceLevel
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _RoomNo As Integer

    Private _AdditionalPriceLevelNo As Byte

    Private _AdditionalPrice As Decimal

    Public Sub New()
        MyBase.New
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoomNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)> _
    Public Property RoomNo() As Integer
        Get
            Return Me._RoomNo
        End Get
        Set
            If ((Me._RoomNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._RoomNo = value
                Me.SendPropertyChanged("RoomNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second part of the composite key; TinyInt and Byte both span 0 to 255, which allows at most
    ''' 256 levels per room.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdditionalPriceLevelNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)> _
    Public Property AdditionalPriceLevelNo() As Byte
        Get
            Return Me._AdditionalPriceLevelNo
        End Get
        Set
            If ((Me._AdditionalPriceLevelNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._AdditionalPriceLevelNo = value
                Me.SendPropertyChanged("AdditionalPriceLevelNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdditionalPrice", DbType:="Money NOT NULL")> _
    Public Property AdditionalPrice() As Decimal
        Get
            Return Me._AdditionalPrice
        End Get
        Set
            ' Decimal equality ignores scale, so assigning 10.00 when 10.0 is stored counts as
            ' equal: no events fire and the stored value keeps its old scale.
            If ((Me._AdditionalPrice = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._AdditionalPrice = value
                Me.SendPropertyChanged("AdditionalPrice")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            ' Every call passes the same shared arguments, whose empty property name tells
            ' handlers only that some property is changing.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
