' Maps each dbo.ItemTransferOut row to an entity whose property setters report edits to LINQ to
' SQL. Values enter through the Storage fields when rows are loaded and through the setters when
' code edits them, and only setter edits raise events. Each setter skips a value equal to the
' current one. Otherwise it raises PropertyChanging before writing the field and PropertyChanged
' after, and a DataContext relies on that order to hold the values it compares against on
' SubmitChanges. Of the two warehouse codes, only FromWarehouseNo is declared NOT NULL.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ItemTransferOut")> _
Public Class ItemTransferOut
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' Every PropertyChanging event reuses this single args object with an empty name. Handlers can
	''' learn that something will change, but not which property.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _ItemTransferOutNo As String
	
	Private _ItemTransferOutID As String
	
	Private _ItemTransferDate As Date
	
	Private _FromWarehouseNo As String
	
	Private _ToWarehouseNo As String
	
	Private _IsClosed As Boolean
	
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
	''' This is the primary key, which LINQ to SQL uses to identify the tracked object and to target
	''' updates and deletes. As a Char(10) column, a value shorter than ten characters is returned
	''' space-padded, so comparisons against unpadded text differ.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferOutNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
	Public Property ItemTransferOutNo() As String
		Get
			Return Me._ItemTransferOutNo
		End Get
		Set
			' String.Equals handles Nothing on either side, so assigning Nothing where "" was
			' stored still counts as a change and raises both events.
			If (String.Equals(Me._ItemTransferOutNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ItemTransferOutNo = value
				Me.SendPropertyChanged("ItemTransferOutNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferOutID", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)> _
	Public Property ItemTransferOutID() As String
		Get
			Return Me._ItemTransferOutID
		End Get
		Set
			If (String.Equals(Me._ItemTransferOutID, value) = false) Then
				Me.SendPropertyChanging
				Me._ItemTransferOutID = value
				Me.SendPropertyChanged("ItemTransferOutID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferDate", DbType:="Date NOT NULL")> _
	Public Property ItemTransferDate() As Date
		Get
			Return Me._ItemTransferDate
		End Get
		Set
			' The comparison includes the time of day, while the Date column stores none. Two
			' values on the same day at different times therefore still raise both events.
			If ((Me._ItemTransferDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ItemTransferDate = value
				Me.SendPropertyChanged("ItemTransferDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FromWarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=false)> _
	Public Property FromWarehouseNo() As String
		Get
			Return Me._FromWarehouseNo
		End Get
		Set
			If (String.Equals(Me._FromWarehouseNo, value) = false) Then
				Me.SendPropertyChanging
				Me._FromWarehouseNo = value
				Me.SendPropertyChanged("FromWarehouseNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Unlike FromWarehouseNo, this column has neither NOT NULL nor CanBeNull:=false, so it may
	''' hold Nothing, which is stored as NULL.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ToWarehouseNo", DbType:="Char(5)")> _
	Public Property ToWarehouseNo() As String
		Get
			Return Me._ToWarehouseNo
		End Get
		Set
			If (String.Equals(Me._ToWarehouseNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ToWarehouseNo = value
				Me.SendPropertyChanged("ToWarehouseNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")> _
	Public Property IsClosed() As Boolean
		Get
			Return Me._IsClosed
		End Get
		Set
			' A new instance starts with IsClosed False, which is what gets inserted unless a
			' caller sets it first.
			If ((Me._IsClosed = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsClosed = value
				Me.SendPropertyChanged("IsClosed")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")> _
	Public Property TotalPrint() As Integer
		Get
			Return Me._TotalPrint
		End Get
		Set
			' TotalPrint starts at 0 on a new instance, and the column accepts no NULL.
			If ((Me._TotalPrint = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalPrint = value
				Me.SendPropertyChanged("TotalPrint")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The Text column is excluded from concurrency checking, because SQL Server cannot compare
	''' Text values in an update's WHERE clause.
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
	''' CreatedOn and UpdateOn must be set before insertion. The default Date.MinValue is below the
	''' range of a SQL Server DateTime column, so inserting it fails.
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
			' Calling Equals on the Nullable field works even when it holds no value. Nothing
			' compared with Nothing is equal, but Nothing compared with 0 is not, so that change
			' raises both events.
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
	''' Raises PropertyChanging only when a handler is attached. PropertyChangingEvent is the
	''' backing delegate Visual Basic generates for the event. Subclasses may override this to add
	''' their own handling.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Each call creates its own args carrying the setter's property name, so a handler can react
	''' to one specific column.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
