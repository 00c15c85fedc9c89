''' <summary>
''' Maps rows of the dbo.InvoiceStatus table for LINQ to SQL as a tinyint key plus a name. Each
''' setter skips equal values. On a real change it calls SendPropertyChanging before writing the
''' field and SendPropertyChanged with the property name after, so a change tracker sees the old
''' value first.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.InvoiceStatus")> _
Public Class InvoiceStatus
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _InvoiceStatusNo As Byte
    
    Private _InvoiceStatusName As String
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Because Storage names the field, LINQ to SQL fills _InvoiceStatusNo directly when loading
    ''' rows, so no notifications fire then.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InvoiceStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property InvoiceStatusNo() As Byte
        Get
            Return Me._InvoiceStatusNo
        End Get
        Set
            ' Setting 3 over 3 does nothing, while 3 to 4 raises PropertyChanging, stores 4, then
            ' raises PropertyChanged("InvoiceStatusNo").
            If ((Me._InvoiceStatusNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._InvoiceStatusNo = value
                Me.SendPropertyChanged("InvoiceStatusNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InvoiceStatusName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property InvoiceStatusName() As String
        Get
            Return Me._InvoiceStatusName
        End Get
        Set
            ' String.Equals compares ordinally and accepts Nothing, so "Paid" over "paid" is a
            ' change but Nothing over Nothing is not.
            If (String.Equals(Me._InvoiceStatusName, value) = false) Then
                Me.SendPropertyChanging
                Me._InvoiceStatusName = value
                Me.SendPropertyChanged("InvoiceStatusName")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            ' Every changing notification reuses the shared args object, so listeners learn only
            ' that something on this instance is about to change.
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
