''' <summary>
''' Maps rows of dbo.UpdatePOSTypes for LINQ to SQL as an integer key and a name of up to 100
''' characters. Setters write through only on a real change and surround the write with
''' PropertyChanging and PropertyChanged notifications, in that order. This lets observers capture
''' the old value before it is replaced.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.UpdatePOSTypes")> _
Public Class UpdatePOSType
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Reused for every changing notification, so listeners cannot tell from it which property is
    ''' about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _UpdatePOSTypeNo As Integer
    
    Private _UpdatePOSTypeName As String
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdatePOSTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property UpdatePOSTypeNo() As Integer
        Get
            Return Me._UpdatePOSTypeNo
        End Get
        Set
            ' Setting 7 over 7 leaves the row unmodified, while 7 to 8 raises PropertyChanging,
            ' stores 8, then raises PropertyChanged("UpdatePOSTypeNo").
            If ((Me._UpdatePOSTypeNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UpdatePOSTypeNo = value
                Me.SendPropertyChanged("UpdatePOSTypeNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdatePOSTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property UpdatePOSTypeName() As String
        Get
            Return Me._UpdatePOSTypeName
        End Get
        Set
            ' Guarded by the ordinal String.Equals, so Nothing over Nothing raises no events.
            If (String.Equals(Me._UpdatePOSTypeName, value) = false) Then
                Me.SendPropertyChanging
                Me._UpdatePOSTypeName = value
                Me.SendPropertyChanged("UpdatePOSTypeName")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            ' Each call allocates new args carrying the property name passed by the setter.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
