''' <summary>
''' Maps rows of dbo.Modules for LINQ to SQL as an integer primary key and a name of up to 200
''' characters. Setters write through only when the value differs, placing the write between a
''' changing notification and a changed notification that names the property. The two Send methods
''' are overridable, so a subclass sees every change.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Modules")> _
Public Class [Module]
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Created once for the type and shared by all instances, so no allocation happens per changing
    ''' notification.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _ModuleNo As Integer
    
    Private _ModuleName As String
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ModuleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property ModuleNo() As Integer
        Get
            Return Me._ModuleNo
        End Get
        Set
            ' The equality guard keeps reassignment of the same number from marking the row as
            ' modified.
            If ((Me._ModuleNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ModuleNo = value
                Me.SendPropertyChanged("ModuleNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ModuleName", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property ModuleName() As String
        Get
            Return Me._ModuleName
        End Get
        Set
            ' Nothing compared with Nothing counts as equal here, so clearing an already unset
            ' name raises no events.
            If (String.Equals(Me._ModuleName, value) = false) Then
                Me.SendPropertyChanging
                Me._ModuleName = value
                Me.SendPropertyChanged("ModuleName")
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
            ' A fresh args object carries the property name, unlike the shared one used by
            ' SendPropertyChanging.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
