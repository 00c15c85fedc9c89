' Maps one row of dbo.RoleOtherSettings for LINQ to SQL, keyed by the pair OtherSettingNo and
' RoleNo, with one required and one nullable text value. Each setter compares the new value with
' its backing field and, only when they differ, raises PropertyChanging, stores the value, then
' raises PropertyChanged with the property name. LINQ to SQL listens to PropertyChanging to
' snapshot original values before the first edit, so that order must be kept in any new setter.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoleOtherSettings")> _
Public Class RoleOtherSetting
  Implements INotifyPropertyChanging, INotifyPropertyChanged

  ''' <summary>
  ''' Shared by every instance and every setter; the empty name tells listeners that some property
  ''' is about to change without saying which.
  ''' </summary>
  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  Private _OtherSettingNo As Integer

  Private _RoleNo As Integer

  Private _SettingValue As String

  Private _SettingValue2 As String

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherSettingNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
  Public Property OtherSettingNo() As Integer
    Get
      Return Me._OtherSettingNo
    End Get
    Set(value As Integer)
      ' Assigning the same key again raises no events, so the entity is not marked as modified.
      If (Me._OtherSettingNo <> value) Then
        Me.SendPropertyChanging()
        Me._OtherSettingNo = value
        Me.SendPropertyChanged("OtherSettingNo")
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
  Public Property RoleNo() As Integer
    Get
      Return Me._RoleNo
    End Get
    Set(value As Integer)
      If (Me._RoleNo <> value) Then
        Me.SendPropertyChanging()
        Me._RoleNo = value
        Me.SendPropertyChanged("RoleNo")
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SettingValue", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
  Public Property SettingValue() As String
    Get
      Return Me._SettingValue
    End Get
    Set(value As String)
      ' String.Equals treats Nothing and an empty string as different, so replacing Nothing with
      ' "" still counts as a change.
      If (String.Equals(Me._SettingValue, value) = False) Then
        Me.SendPropertyChanging()
        Me._SettingValue = value
        Me.SendPropertyChanged("SettingValue")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Without CanBeNull=False this column accepts Nothing, unlike SettingValue.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SettingValue2", DbType:="VarChar(200)")>
  Public Property SettingValue2() As String
    Get
      Return Me._SettingValue2
    End Get
    Set(value As String)
      If (String.Equals(Me._SettingValue2, value) = False) Then
        Me.SendPropertyChanging()
        Me._SettingValue2 = value
        Me.SendPropertyChanged("SettingValue2")
      End If
    End Set
  End Property

  Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  Protected Overridable Sub SendPropertyChanging()
    If (Not (Me.PropertyChangingEvent) Is Nothing) Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
    If (Not (Me.PropertyChangedEvent) Is Nothing) Then
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End If
  End Sub
End Class
