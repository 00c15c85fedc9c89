''' <summary>
''' Maps rows of dbo.ReportCategories for LINQ to SQL as an integer key and a name of up to 200
''' characters. Both setters share one rule: equal values are ignored, and a different value is
''' stored between a PropertyChanging call and a PropertyChanged call naming the property. Both
''' calls are routed through overridable Send methods.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ReportCategories")> _
Public Class ReportCategory
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared across instances because the changing args it holds never vary.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _ReportCategoryNo As Integer
    
    Private _ReportCategoryName As String
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' As with the name, Storage lets LINQ to SQL set _ReportCategoryNo directly when reading rows,
    ''' bypassing this setter's events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReportCategoryNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property ReportCategoryNo() As Integer
        Get
            Return Me._ReportCategoryNo
        End Get
        Set
            If ((Me._ReportCategoryNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ReportCategoryNo = value
                Me.SendPropertyChanged("ReportCategoryNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReportCategoryName", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property ReportCategoryName() As String
        Get
            Return Me._ReportCategoryName
        End Get
        Set
            ' The comparison is ordinal, so "Sales" to "sales" raises both events, while "Sales"
            ' to "Sales" raises none.
            If (String.Equals(Me._ReportCategoryName, value) = false) Then
                Me.SendPropertyChanging
                Me._ReportCategoryName = value
                Me.SendPropertyChanged("ReportCategoryName")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        ' A new instance has no listeners until something subscribes, so its setters raise
        ' nothing.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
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
