' Maps two LINQ to SQL tables, ReminderTypes and RoleReminders, to entity classes whose setters
' report each real change through INotifyPropertyChanging and INotifyPropertyChanged. Every setter
' keeps the same order: compare, raise PropertyChanging, store the field, then raise
' PropertyChanged with the property name. A change tracker listening on the first event can
' therefore capture the old state before it is overwritten.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ReminderTypes")>
Public Class ReminderType
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	''' <summary>
	''' One shared instance with an empty name serves every PropertyChanging raise in all
	''' ReminderType objects, so no allocation happens per change; listeners learn only that the
	''' object is about to change, not which property.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	Private _ReminderTypeNo As Integer

	Private _ReminderName As String
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	<Column(Storage:="_ReminderTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
	Public Property ReminderTypeNo() As Integer
		Get
			Return Me._ReminderTypeNo
		End Get
		Set(ByVal value As Integer)
			' Assigning the number already held raises neither event, so rebinding the same value
			' does not mark the object as modified.
			If ((Me._ReminderTypeNo = value) _
						= False) Then
				Me.SendPropertyChanging()
				Me._ReminderTypeNo = value
				Me.SendPropertyChanged("ReminderTypeNo")
			End If
		End Set
	End Property

	<Column(Storage:="_ReminderName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
	Public Property ReminderName() As String
		Get
			Return Me._ReminderName
		End Get
		Set(ByVal value As String)
			' The shared String.Equals accepts Nothing on either side; Nothing and an empty string
			' count as different, so switching between them fires both events.
			If (String.Equals(Me._ReminderName, value) = False) Then
				Me.SendPropertyChanging()
				Me._ReminderName = value
				Me.SendPropertyChanged("ReminderName")
			End If
		End Set
	End Property

	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) _
					Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) _
					Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

''' <summary>
''' Both columns are marked IsPrimaryKey, so LINQ to SQL identifies a RoleReminder row by the RoleNo
''' and ReminderTypeNo pair rather than by either number alone.
''' </summary>
<Table(Name:="dbo.RoleReminders")>
Public Class RoleReminder
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	Private _RoleNo As Integer

	Private _ReminderTypeNo As Integer
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	<Column(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
	Public Property RoleNo() As Integer
		Get
			Return Me._RoleNo
		End Get
		Set(ByVal value As Integer)
			If ((Me._RoleNo = value) _
						= False) Then
				Me.SendPropertyChanging()
				Me._RoleNo = value
				Me.SendPropertyChanged("RoleNo")
			End If
		End Set
	End Property

	<Column(Storage:="_ReminderTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
	Public Property ReminderTypeNo() As Integer
		Get
			Return Me._ReminderTypeNo
		End Get
		Set(ByVal value As Integer)
			If ((Me._ReminderTypeNo = value) _
						= False) Then
				Me.SendPropertyChanging()
				Me._ReminderTypeNo = value
				Me.SendPropertyChanged("ReminderTypeNo")
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern as ReminderType: PropertyChanging goes out before the field is written and
	''' PropertyChanged after, and each is skipped when no handler is attached.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) _
					Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) _
					Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
