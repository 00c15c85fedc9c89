''' <summary>
''' Maps rows of dbo.OtherSettings, each a key and a name, to LINQ to SQL entities. The Storage
''' fields let loading bypass the setters, so change events fire only for edits made by calling
''' code. Each setter raises PropertyChanging before writing the field so the DataContext can record
''' the original value, then raises PropertyChanged with the property's name.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.OtherSettings")> _
Public Class OtherSetting
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _OtherSettingNo As Integer

    Private _OtherSettingName As String

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Int key column; as primary key it is the value the DataContext uses to match this object to
    ''' its row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherSettingNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)> _
    Public Property OtherSettingNo() As Integer
        Get
            Return Me._OtherSettingNo
        End Get
        Set
            If ((Me._OtherSettingNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._OtherSettingNo = value
                Me.SendPropertyChanged("OtherSettingNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherSettingName", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)> _
    Public Property OtherSettingName() As String
        Get
            Return Me._OtherSettingName
        End Get
        Set
            ' Ordinal, case-sensitive comparison: renaming to the same text with different letter
            ' case still counts as an edit, while assigning the same text again raises nothing.
            If (String.Equals(Me._OtherSettingName, value) = false) Then
                Me.SendPropertyChanging
                Me._OtherSettingName = value
                Me.SendPropertyChanged("OtherSettingName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds new event arguments on each call because, unlike the changing event, the changed
    ''' event names the property that was written.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
