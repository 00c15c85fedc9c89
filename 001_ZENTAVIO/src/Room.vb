' Maps each row of dbo.Rooms to an object for LINQ to SQL, holding a room's name, a TinyInt status
' number, an optional product code and two money amounts. Rows read from the database are written
' straight into the private Storage fields, bypassing the setters. Assignments made in code run
' the setters, which raise PropertyChanging before and PropertyChanged after storing a value that
' differs from the current one. RoomNo is the only key, and no association attribute here ties
' RoomStatusNo to another type.
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.Rooms")> _
Public Class Room
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _RoomNo As Integer
    
    Private _RoomName As String
    
    ''' <summary>
    ''' Byte matches TinyInt's 0 to 255 range, so any value this field can hold fits the column.
    ''' </summary>
    Private _RoomStatusNo As Byte
    
    Private _ProductNo As String
    
    Private _AdditionalPrice As Decimal
    
    Private _MinimumCharge As Nullable(Of Decimal)

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New
    End Sub

    <Column(Storage:="_RoomNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property RoomNo() As Integer
        Get
            Return Me._RoomNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._RoomNo = value)  _
                        = false) Then 
                Me.SendPropertyChanging
                Me._RoomNo = value
                Me.SendPropertyChanged("RoomNo")
            End If
        End Set
    End Property

    <Column(Storage:="_RoomName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property RoomName() As String
        Get
            Return Me._RoomName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RoomName, value) = false) Then  
                Me.SendPropertyChanging
                Me._RoomName = value
                Me.SendPropertyChanged("RoomName")
            End If
        End Set
    End Property

    <Column(Storage:="_RoomStatusNo", DbType:="TinyInt NOT NULL")>  _
    Public Property RoomStatusNo() As Byte
        Get
            Return Me._RoomStatusNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._RoomStatusNo = value)  _
                        = false) Then 
                Me.SendPropertyChanging
                Me._RoomStatusNo = value
                Me.SendPropertyChanged("RoomStatusNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed width, so a code read back from the database arrives space-padded to ten
    ''' characters; assigning the unpadded 'AB' then compares unequal and marks the row changed.
    ''' </summary>
    <Column(Storage:="_ProductNo", DbType:="Char(10)")>  _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductNo, value) = false) Then  
                Me.SendPropertyChanging
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    <Column(Storage:="_AdditionalPrice", DbType:="Money NOT NULL")>  _
    Public Property AdditionalPrice() As Decimal
        Get
            Return Me._AdditionalPrice
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores trailing zeros, so assigning 5.00 when 5.0 is held raises
            ' no events; the Money column keeps four decimal places.
            If ((Me._AdditionalPrice = value)  _
                        = false) Then 
                Me.SendPropertyChanging
                Me._AdditionalPrice = value
                Me.SendPropertyChanged("AdditionalPrice")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The least a stay in this room should bill; CreateRoomNotMinCharge lists sales below it.
    ''' </summary>
    <Column(Storage:="_MinimumCharge", DbType:="Money")>  _
    Public Property MinimumCharge() As Nullable(Of Decimal)
        Get
            Return Me._MinimumCharge
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            ' A difference in HasValue counts as a change: setting Nothing over 50 raises both
            ' events, while setting Nothing over Nothing raises none.
            If (Me._MinimumCharge.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._MinimumCharge = value
                Me.SendPropertyChanged("MinimumCharge")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised before the field is overwritten so a listener can still read the old values; moving
    ''' it after the assignment would hand listeners the new state.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging() 
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then 
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Fires after the store and carries the property's name; Overridable lets a subclass add work
    ''' around these notifications.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String]) 
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then 
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
