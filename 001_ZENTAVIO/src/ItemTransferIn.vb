' Maps each row of the dbo.ItemTransferIn table to an object that LINQ to SQL can load, track and
' write back. Each property reads and writes the private field named in its ColumnAttribute
' Storage, so rows loaded from the database fill those fields directly without running the
' setters. Each setter follows one order: compare the old and new values, call
' SendPropertyChanging, assign, then call SendPropertyChanged with the property name. A
' DataContext listening to PropertyChanging can keep the pre-edit values before the first change,
' and it compares against them when it builds an update.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ItemTransferIn")> _
Public Class ItemTransferIn
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance with an empty property name serves every PropertyChanging event, so no
	''' object is allocated per edit, but listeners cannot tell from it which property is about to
	''' change.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _ItemTransferInNo As String
	
	Private _ItemTransferInID As String
	
	Private _ItemTransferDate As Date
	
	Private _WarehouseNo As String
	
	Private _TotalPrint As Integer
	
	Private _Description As String
	
	Private _CreatedBy As String
	
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Private _BranchNo As System.Nullable(Of Integer)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' ItemTransferInNo is the primary key, so LINQ to SQL uses it for object identity and in the
	''' WHERE clause of updates and deletes. Char(10) is fixed width, so a shorter key such as
	''' "IN01" comes back from the database padded with spaces to ten characters.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferInNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
	Public Property ItemTransferInNo() As String
		Get
			Return Me._ItemTransferInNo
		End Get
		Set
			' Shared String.Equals accepts Nothing on either side. Nothing and "" count as
			' different, so switching between them raises both events, while assigning the same
			' text raises none.
			If (String.Equals(Me._ItemTransferInNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ItemTransferInNo = value
				Me.SendPropertyChanged("ItemTransferInNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferInID", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)> _
	Public Property ItemTransferInID() As String
		Get
			Return Me._ItemTransferInID
		End Get
		Set
			If (String.Equals(Me._ItemTransferInID, value) = false) Then
				Me.SendPropertyChanging
				Me._ItemTransferInID = value
				Me.SendPropertyChanged("ItemTransferInID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferDate", DbType:="Date NOT NULL")> _
	Public Property ItemTransferDate() As Date
		Get
			Return Me._ItemTransferDate
		End Get
		Set
			' Date equality compares the full value down to ticks. Setting 10:00 and then 10:01 on
			' the same day counts as a change, even though the SQL Date column keeps no time of
			' day.
			If ((Me._ItemTransferDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ItemTransferDate = value
				Me.SendPropertyChanged("ItemTransferDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=false)> _
	Public Property WarehouseNo() As String
		Get
			Return Me._WarehouseNo
		End Get
		Set
			If (String.Equals(Me._WarehouseNo, value) = false) Then
				Me.SendPropertyChanging
				Me._WarehouseNo = value
				Me.SendPropertyChanged("WarehouseNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")> _
	Public Property TotalPrint() As Integer
		Get
			Return Me._TotalPrint
		End Get
		Set
			If ((Me._TotalPrint = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalPrint = value
				Me.SendPropertyChanged("TotalPrint")
			End If
		End Set
	End Property
	
	''' <summary>
	''' UpdateCheck.Never leaves this Text column out of the optimistic concurrency check, because
	''' SQL Server cannot compare Text values in the WHERE clause of an update.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set
			If (String.Equals(Me._Description, value) = false) Then
				Me.SendPropertyChanging
				Me._Description = value
				Me.SendPropertyChanged("Description")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
	Public Property CreatedBy() As String
		Get
			Return Me._CreatedBy
		End Get
		Set
			If (String.Equals(Me._CreatedBy, value) = false) Then
				Me.SendPropertyChanging
				Me._CreatedBy = value
				Me.SendPropertyChanged("CreatedBy")
			End If
		End Set
	End Property
	
	''' <summary>
	''' CreatedOn must be assigned before an insert. An unset Date holds Date.MinValue, which lies
	''' before the earliest value a SQL Server DateTime column accepts, so that insert fails.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
	Public Property CreatedOn() As Date
		Get
			Return Me._CreatedOn
		End Get
		Set
			If ((Me._CreatedOn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CreatedOn = value
				Me.SendPropertyChanged("CreatedOn")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
	Public Property UpdateBy() As String
		Get
			Return Me._UpdateBy
		End Get
		Set
			If (String.Equals(Me._UpdateBy, value) = false) Then
				Me.SendPropertyChanging
				Me._UpdateBy = value
				Me.SendPropertyChanged("UpdateBy")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
	Public Property UpdateOn() As Date
		Get
			Return Me._UpdateOn
		End Get
		Set
			If ((Me._UpdateOn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._UpdateOn = value
				Me.SendPropertyChanged("UpdateOn")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")> _
	Public Property BranchNo() As System.Nullable(Of Integer)
		Get
			Return Me._BranchNo
		End Get
		Set
			' Nullable Equals counts two empty values as equal and an empty value as different
			' from 0. Setting Nothing over Nothing raises no events, while changing Nothing to 0
			' raises both.
			If (Me._BranchNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._BranchNo = value
				Me.SendPropertyChanged("BranchNo")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Raises PropertyChanging only when a handler is attached. PropertyChangingEvent is the hidden
	''' delegate field that Visual Basic creates for the event.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Unlike the shared changing args, this creates new PropertyChangedEventArgs on each call, so
	''' listeners receive the exact name the setter passed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
