' Maps one row of dbo.SMSReports for LINQ to SQL: an integer report number as the sole primary
' key, a name of up to 100 characters and a text template. Every setter ignores an equal value.
' Otherwise it wraps the field assignment between PropertyChanging and PropertyChanged, so a
' DataContext observing the object records the originals before the change and bindings refresh
' after it.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System

<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SMSReports")>  _
Public Class SMSReport
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = new PropertyChangingEventArgs(String.Empty)
	
	Private _SMSReportNo As System.Int32
	
	Private _SMSReportName As String
	
	Private _Template As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' The key is not marked as database-generated, so the caller has to assign SMSReportNo before
	''' inserting; until then it holds 0.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SMSReportNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property SMSReportNo() As System.Int32
		Get
			Return Me._SMSReportNo
		End Get
		Set
			If ((Me._SMSReportNo = value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._SMSReportNo = value
				Me.SendPropertyChanged("SMSReportNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SMSReportName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property SMSReportName() As String
		Get
			Return Me._SMSReportName
		End Get
		Set
			If (String.Equals(Me._SMSReportName, value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._SMSReportName = value
				Me.SendPropertyChanged("SMSReportName")
			End If
		End Set
	End Property
	
	''' <summary>
	''' UpdateCheck.Never leaves Template out of the optimistic-concurrency comparison that LINQ to
	''' SQL adds to updates and deletes, since SQL Server cannot compare Text values for equality; a
	''' concurrent edit to the template alone therefore goes unnoticed.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Template", DbType:="Text NOT NULL", CanBeNull:=false, UpdateCheck:=System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property Template() As String
		Get
			Return Me._Template
		End Get
		Set
			If (String.Equals(Me._Template, value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._Template = value
				Me.SendPropertyChanged("Template")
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
	''' A new arguments object carrying the property name is built on each call, unlike the shared
	''' arguments used for changing notifications.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
