<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.InvoiceTemplates")>  _
Public Class InvoiceTemplate
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _No As Integer
	
	Private _InvoiceTemplateTypeNo As Byte
	
	Private _FileName As String
	
	Private _IsDefault As Boolean
	
	Private _ReportName As String
	
	Private _FormType As String
	
    Public Sub New()
        MyBase.New
    End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property No() As Integer
		Get
			Return Me._No
		End Get
		Set
			If ((Me._No = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._No = value
				Me.SendPropertyChanged("No")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InvoiceTemplateTypeNo", DbType:="TinyInt NOT NULL")>  _
	Public Property InvoiceTemplateTypeNo() As Byte
		Get
			Return Me._InvoiceTemplateTypeNo
		End Get
		Set
			If ((Me._InvoiceTemplateTypeNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._InvoiceTemplateTypeNo = value
				Me.SendPropertyChanged("InvoiceTemplateTypeNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FileName", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
	Public Property FileName() As String
		Get
			Return Me._FileName
		End Get
		Set
			If (String.Equals(Me._FileName, value) = false) Then
				Me.SendPropertyChanging
				Me._FileName = value
				Me.SendPropertyChanged("FileName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDefault", DbType:="Bit NOT NULL")>  _
	Public Property IsDefault() As Boolean
		Get
			Return Me._IsDefault
		End Get
		Set
			If ((Me._IsDefault = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsDefault = value
				Me.SendPropertyChanged("IsDefault")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReportName", DbType:="VarChar(MAX)")>  _
	Public Property ReportName() As String
		Get
			Return Me._ReportName
		End Get
		Set
			If (String.Equals(Me._ReportName, value) = false) Then
				Me.SendPropertyChanging
				Me._ReportName = value
				Me.SendPropertyChanged("ReportName")
			End If
		End Set
	End Property
	
	''' <summary>
	''' What the template prints from: "Form" for a document's own screen.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FormType", DbType:="VarChar(50)")>  _
	Public Property FormType() As String
		Get
			Return Me._FormType
		End Get
		Set
			If (String.Equals(Me._FormType, value) = false) Then
				Me.SendPropertyChanging
				Me._FormType = value
				Me.SendPropertyChanged("FormType")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.PriceTypes")>  _
Public Class PriceType
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _PriceTypeNo As Byte
	
	Private _PriceTypeName As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PriceTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property PriceTypeNo() As Byte
		Get
			Return Me._PriceTypeNo
		End Get
		Set
			If ((Me._PriceTypeNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._PriceTypeNo = value
				Me.SendPropertyChanged("PriceTypeNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PriceTypeName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property PriceTypeName() As String
		Get
			Return Me._PriceTypeName
		End Get
		Set
			If (String.Equals(Me._PriceTypeName, value) = false) Then
				Me.SendPropertyChanging
				Me._PriceTypeName = value
				Me.SendPropertyChanged("PriceTypeName")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesPriceSchedules")>  _
Public Class SalesPriceSchedule
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _No As Long
	
	Private _FromDate As Date
	
	Private _ToDate As Date
	
	Private _SalesPriceLevelNo As Byte
	
	Private _ProductNo As String
	
	Private _SalesPrice As Decimal
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property No() As Long
		Get
			Return Me._No
		End Get
		Set
			If ((Me._No = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._No = value
				Me.SendPropertyChanged("No")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FromDate", DbType:="Date NOT NULL")>  _
	Public Property FromDate() As Date
		Get
			Return Me._FromDate
		End Get
		Set
			If ((Me._FromDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._FromDate = value
				Me.SendPropertyChanged("FromDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ToDate", DbType:="Date NOT NULL")>  _
	Public Property ToDate() As Date
		Get
			Return Me._ToDate
		End Get
		Set
			If ((Me._ToDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ToDate = value
				Me.SendPropertyChanged("ToDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesPriceLevelNo", DbType:="TinyInt NOT NULL")>  _
	Public Property SalesPriceLevelNo() As Byte
		Get
			Return Me._SalesPriceLevelNo
		End Get
		Set
			If ((Me._SalesPriceLevelNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SalesPriceLevelNo = value
				Me.SendPropertyChanged("SalesPriceLevelNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set
			If (String.Equals(Me._ProductNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductNo = value
				Me.SendPropertyChanged("ProductNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesPrice", DbType:="Money NOT NULL")>  _
	Public Property SalesPrice() As Decimal
		Get
			Return Me._SalesPrice
		End Get
		Set
			If ((Me._SalesPrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SalesPrice = value
				Me.SendPropertyChanged("SalesPrice")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.PurchasePriceSchedules")>  _
Public Class PurchasePriceSchedule
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _No As Long
	
	Private _FromDate As Date
	
	Private _ToDate As Date
	
	Private _ProductNo As String
	
	Private _SalesPrice As Decimal
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property No() As Long
		Get
			Return Me._No
		End Get
		Set
			If ((Me._No = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._No = value
				Me.SendPropertyChanged("No")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FromDate", DbType:="Date NOT NULL")>  _
	Public Property FromDate() As Date
		Get
			Return Me._FromDate
		End Get
		Set
			If ((Me._FromDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._FromDate = value
				Me.SendPropertyChanged("FromDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ToDate", DbType:="Date NOT NULL")>  _
	Public Property ToDate() As Date
		Get
			Return Me._ToDate
		End Get
		Set
			If ((Me._ToDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ToDate = value
				Me.SendPropertyChanged("ToDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set
			If (String.Equals(Me._ProductNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductNo = value
				Me.SendPropertyChanged("ProductNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesPrice", DbType:="Money NOT NULL")>  _
	Public Property SalesPrice() As Decimal
		Get
			Return Me._SalesPrice
		End Get
		Set
			If ((Me._SalesPrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SalesPrice = value
				Me.SendPropertyChanged("SalesPrice")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
