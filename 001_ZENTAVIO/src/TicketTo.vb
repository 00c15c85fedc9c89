' Maps dbo.TicketTo for LINQ to SQL, where each row pairs a ticket number with a username. Both
' columns form the primary key, so one ticket can appear in many rows, one per username, but each
' pair appears only once. Setters raise PropertyChanging before storing a differing value and
' PropertyChanged after it, which lets a DataContext snapshot the original values.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System

<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TicketTo")>  _
Public Class TicketTo
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = new PropertyChangingEventArgs(String.Empty)
	
	Private _TicketNo As String
	
	Private _ToUsername As String

	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property TicketNo() As String
		Get
			Return Me._TicketNo
		End Get
		Set
			' String.Equals is ordinal and case-sensitive, so changing only the letter case of a
			' ticket number counts as a change and raises both events.
			If (String.Equals(Me._TicketNo, value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._TicketNo = value
				Me.SendPropertyChanged("TicketNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ToUsername", DbType:="VarChar(100) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ToUsername() As String
		Get
			Return Me._ToUsername
		End Get
		Set
			If (String.Equals(Me._ToUsername, value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._ToUsername = value
				Me.SendPropertyChanged("ToUsername")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Skips raising when no handler is attached; the same empty-name arguments are reused for
	''' every property.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
