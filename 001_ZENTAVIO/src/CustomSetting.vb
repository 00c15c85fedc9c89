' Maps one row of dbo.CustomSettings, a numbered pair of name and value strings, to an object that
' LINQ to SQL can load, track and save. Setters do nothing for an equal value. Otherwise they
' raise PropertyChanging before writing the field and PropertyChanged after it, which lets a
' DataContext note the object as changing before the edit lands. Loads go through the private
' fields named in Storage, so they raise no events.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.CustomSettings")>
Public Class CustomSetting
    Implements INotifyPropertyChanging, INotifyPropertyChanged
#Region "Properties"

    Private _SettingNo As Integer
    <Column(DBType:="Int NOT NULL", IsPrimaryKey:=True, Storage:="_SettingNo")>
    Public Property SettingNo() As Integer
        Get
            Return _SettingNo
        End Get
        Set(ByVal value As Integer)
            If Not _SettingNo = value Then
                SendPropertyChanging()
                _SettingNo = value
                SendPropertyChanged("SettingNo")
            End If
        End Set
    End Property

    Private _SettingName As String
    <Column(DBType:="VarChar(200) NOT NULL", CanBeNull:=False, Storage:="_SettingName")>
    Public Property SettingName() As String
        Get
            Return _SettingName
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_SettingName, value) Then
                SendPropertyChanging()
                _SettingName = value
                SendPropertyChanged("SettingName")
            End If
        End Set
    End Property

    Private _SettingValue As String
    ''' <summary>
    ''' SettingValue is plain text of up to 200 characters and is NOT NULL in the table, so callers
    ''' must convert any other type to a string before assigning it.
    ''' </summary>
    <Column(DBType:="VarChar(200) NOT NULL", CanBeNull:=False, Storage:="_SettingValue")>
    Public Property SettingValue() As String
        Get
            Return _SettingValue
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_SettingValue, value) Then
                SendPropertyChanging()
                _SettingValue = value
                SendPropertyChanged("SettingValue")
            End If
        End Set
    End Property
#End Region

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' The null check skips allocating new PropertyChangedEventArgs when no handler is
        ' attached.
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
