''' <summary>
''' Maps rows of dbo.OrderStatus for LINQ to SQL as a tinyint key and a name of up to 50 characters.
''' A setter raises notifications only when the value actually changes. PropertyChanging fires
''' before the field is written, and PropertyChanged, naming the property, fires after.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.OrderStatus")> _
Public Class OrderStatus
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _OrderStatusNo As Byte
    
    Private _OrderStatusName As String
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Byte matches TinyInt, so keys are limited to 0 through 255.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property OrderStatusNo() As Byte
        Get
            Return Me._OrderStatusNo
        End Get
        Set
            ' Changing 1 to 2 raises PropertyChanging, stores 2, then raises
            ' PropertyChanged("OrderStatusNo"), and assigning 2 again raises nothing.
            If ((Me._OrderStatusNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._OrderStatusNo = value
                Me.SendPropertyChanged("OrderStatusNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderStatusName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property OrderStatusName() As String
        Get
            Return Me._OrderStatusName
        End Get
        Set
            ' Comparison is ordinal and case-sensitive, so renaming "Open" to "OPEN" still
            ' notifies.
            If (String.Equals(Me._OrderStatusName, value) = false) Then
                Me.SendPropertyChanging
                Me._OrderStatusName = value
                Me.SendPropertyChanged("OrderStatusName")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Overridable, so a subclass can hook the pre-change point of both properties.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' Only the changed notification names the property, while the changing one always uses the
        ' shared args.
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
