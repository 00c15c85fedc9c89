''' <summary>
''' Maps rows of dbo.NewsDetails for LINQ to SQL, keyed by a varchar NewsDetailNo and also holding
''' an integer NewsNo and a user name. Every setter follows the same order: compare with the field,
''' and only if different call SendPropertyChanging, assign, then call SendPropertyChanged with the
''' property's own name. That order lets a tracker snapshot the old value before the field is
''' overwritten.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.NewsDetails")> _
Public Class NewsDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _NewsDetailNo As String
    
    Private _NewsNo As Integer
    
    Private _UserName As String
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' The key is a string, so its setter uses the ordinal String.Equals check rather than =, and
    ''' "A1" and "a1" count as different keys to this guard.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NewsDetailNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property NewsDetailNo() As String
        Get
            Return Me._NewsDetailNo
        End Get
        Set
            If (String.Equals(Me._NewsDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._NewsDetailNo = value
                Me.SendPropertyChanged("NewsDetailNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NewsNo is a plain column with no key or association attribute, so nothing in this class ties
    ''' it to another row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NewsNo", DbType:="Int NOT NULL")>  _
    Public Property NewsNo() As Integer
        Get
            Return Me._NewsNo
        End Get
        Set
            If ((Me._NewsNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._NewsNo = value
                Me.SendPropertyChanged("NewsNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set
            ' A changed UserName raises the shared PropertyChanging args, then
            ' PropertyChanged("UserName").
            If (String.Equals(Me._UserName, value) = false) Then
                Me.SendPropertyChanging
                Me._UserName = value
                Me.SendPropertyChanged("UserName")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        ' Without subscribers the notification is skipped entirely.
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
