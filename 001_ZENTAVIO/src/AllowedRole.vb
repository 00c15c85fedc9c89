' Maps one row of the dbo.AllowedRoles table for LINQ to SQL, keyed by the pair RoleNo and
' AllowedRoleNo because both columns carry IsPrimaryKey. Each setter ignores a value equal to the
' current one. Otherwise it raises PropertyChanging through SendPropertyChanging, stores the
' value, and then raises PropertyChanged with the property's name. Because of that order, a
' listener still sees the old value during the first event.
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.AllowedRoles")>  _
Public Class AllowedRole
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared args object with an empty property name serves every PropertyChanging event from
	''' all instances, so handlers cannot learn from it which property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _RoleNo As Integer
	
	Private _AllowedRoleNo As Integer
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property RoleNo() As Integer
		Get
			Return Me._RoleNo
		End Get
		Set
			If ((Me._RoleNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._RoleNo = value
				Me.SendPropertyChanged("RoleNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AllowedRoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property AllowedRoleNo() As Integer
		Get
			Return Me._AllowedRoleNo
		End Get
		Set
			If ((Me._AllowedRoleNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._AllowedRoleNo = value
				Me.SendPropertyChanged("AllowedRoleNo")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
	End Sub
End Class
