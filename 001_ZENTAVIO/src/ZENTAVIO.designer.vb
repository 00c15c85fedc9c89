Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Version")> _
Partial Public Class Version
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Byte
	
	Private _Major As Integer
	
	Private _Minor As Integer
	
	Private _Build As Integer
	
	Private _MinorRevision As Integer
	
	Private _Remarks As String
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
	End Sub
	Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
	End Sub
	Partial Private Sub OnCreated()
	End Sub
	Partial Private Sub OnIDChanging(value As Byte)
	End Sub
	Partial Private Sub OnIDChanged()
	End Sub
	Partial Private Sub OnMajorChanging(value As Integer)
	End Sub
	Partial Private Sub OnMajorChanged()
	End Sub
	Partial Private Sub OnMinorChanging(value As Integer)
	End Sub
	Partial Private Sub OnMinorChanged()
	End Sub
	Partial Private Sub OnBuildChanging(value As Integer)
	End Sub
	Partial Private Sub OnBuildChanged()
	End Sub
	Partial Private Sub OnMinorRevisionChanging(value As Integer)
	End Sub
	Partial Private Sub OnMinorRevisionChanged()
	End Sub
	Partial Private Sub OnRemarksChanging(value As String)
	End Sub
	Partial Private Sub OnRemarksChanged()
	End Sub
	#End Region
	
	Public Sub New()
		MyBase.New
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)> _
	Public Property ID() As Byte
		Get
			Return Me._ID
		End Get
		Set
			If ((Me._ID = value)  _
						= false) Then
				Me.OnIDChanging(value)
				Me.SendPropertyChanging()
				Me._ID = value
				Me.SendPropertyChanged("ID")
				Me.OnIDChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Major", DbType:="Int NOT NULL")> _
	Public Property Major() As Integer
		Get
			Return Me._Major
		End Get
		Set
			If ((Me._Major = value)  _
						= false) Then
				Me.OnMajorChanging(value)
				Me.SendPropertyChanging()
				Me._Major = value
				Me.SendPropertyChanged("Major")
				Me.OnMajorChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Minor", DbType:="Int NOT NULL")> _
	Public Property Minor() As Integer
		Get
			Return Me._Minor
		End Get
		Set
			If ((Me._Minor = value)  _
						= false) Then
				Me.OnMinorChanging(value)
				Me.SendPropertyChanging()
				Me._Minor = value
				Me.SendPropertyChanged("Minor")
				Me.OnMinorChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Build", DbType:="Int NOT NULL")> _
	Public Property Build() As Integer
		Get
			Return Me._Build
		End Get
		Set
			If ((Me._Build = value)  _
						= false) Then
				Me.OnBuildChanging(value)
				Me.SendPropertyChanging()
				Me._Build = value
				Me.SendPropertyChanged("Build")
				Me.OnBuildChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MinorRevision", DbType:="Int NOT NULL")> _
	Public Property MinorRevision() As Integer
		Get
			Return Me._MinorRevision
		End Get
		Set
			If ((Me._MinorRevision = value)  _
						= false) Then
				Me.OnMinorRevisionChanging(value)
				Me.SendPropertyChanging()
				Me._MinorRevision = value
				Me.SendPropertyChanged("MinorRevision")
				Me.OnMinorRevisionChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Remarks", DbType:="VarChar(MAX)")> _
	Public Property Remarks() As String
		Get
			Return Me._Remarks
		End Get
		Set
			If (String.Equals(Me._Remarks, value)  _
						= false) Then
				Me.OnRemarksChanging(value)
				Me.SendPropertyChanging()
				Me._Remarks = value
				Me.SendPropertyChanged("Remarks")
				Me.OnRemarksChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ServiceWorkOrderStatus")> _
Partial Public Class ServiceWorkOrderStatus
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ServiceWorkOrderStatusNo As Byte
	
	Private _ServiceWorkOrderStatusName As String
	
	Private _OrderNo As System.Nullable(Of Byte)
	
	Private _Title As String
	
	Private _SMSTemplate As String
	
	Private _EmailTemplate As String
	
	Private _ISSend As Boolean
	
	Private _EmailText As String
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
	End Sub
	Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
	End Sub
	Partial Private Sub OnCreated()
	End Sub
	Partial Private Sub OnServiceWorkOrderStatusNoChanging(value As Byte)
	End Sub
	Partial Private Sub OnServiceWorkOrderStatusNoChanged()
	End Sub
	Partial Private Sub OnServiceWorkOrderStatusNameChanging(value As String)
	End Sub
	Partial Private Sub OnServiceWorkOrderStatusNameChanged()
	End Sub
	Partial Private Sub OnOrderNoChanging(value As System.Nullable(Of Byte))
	End Sub
	Partial Private Sub OnOrderNoChanged()
	End Sub
	Partial Private Sub OnTitleChanging(value As String)
	End Sub
	Partial Private Sub OnTitleChanged()
	End Sub
	Partial Private Sub OnSMSTemplateChanging(value As String)
	End Sub
	Partial Private Sub OnSMSTemplateChanged()
	End Sub
	Partial Private Sub OnEmailTemplateChanging(value As String)
	End Sub
	Partial Private Sub OnEmailTemplateChanged()
	End Sub
	Partial Private Sub OnISSendChanging(value As Boolean)
	End Sub
	Partial Private Sub OnISSendChanged()
	End Sub
	Partial Private Sub OnEmailTextChanging(value As String)
	End Sub
	Partial Private Sub OnEmailTextChanged()
	End Sub
	#End Region
	
	Public Sub New()
		MyBase.New
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceWorkOrderStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)> _
	Public Property ServiceWorkOrderStatusNo() As Byte
		Get
			Return Me._ServiceWorkOrderStatusNo
		End Get
		Set
			If ((Me._ServiceWorkOrderStatusNo = value)  _
						= false) Then
				Me.OnServiceWorkOrderStatusNoChanging(value)
				Me.SendPropertyChanging()
				Me._ServiceWorkOrderStatusNo = value
				Me.SendPropertyChanged("ServiceWorkOrderStatusNo")
				Me.OnServiceWorkOrderStatusNoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceWorkOrderStatusName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)> _
	Public Property ServiceWorkOrderStatusName() As String
		Get
			Return Me._ServiceWorkOrderStatusName
		End Get
		Set
			If (String.Equals(Me._ServiceWorkOrderStatusName, value)  _
						= false) Then
				Me.OnServiceWorkOrderStatusNameChanging(value)
				Me.SendPropertyChanging()
				Me._ServiceWorkOrderStatusName = value
				Me.SendPropertyChanged("ServiceWorkOrderStatusName")
				Me.OnServiceWorkOrderStatusNameChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderNo", DbType:="TinyInt")> _
	Public Property OrderNo() As System.Nullable(Of Byte)
		Get
			Return Me._OrderNo
		End Get
		Set
			If (Me._OrderNo.Equals(value) = false) Then
				Me.OnOrderNoChanging(value)
				Me.SendPropertyChanging()
				Me._OrderNo = value
				Me.SendPropertyChanged("OrderNo")
				Me.OnOrderNoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Title", DbType:="VarChar(MAX)")> _
	Public Property Title() As String
		Get
			Return Me._Title
		End Get
		Set
			If (String.Equals(Me._Title, value)  _
						= false) Then
				Me.OnTitleChanging(value)
				Me.SendPropertyChanging()
				Me._Title = value
				Me.SendPropertyChanged("Title")
				Me.OnTitleChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SMSTemplate", DbType:="VarChar(MAX)")> _
	Public Property SMSTemplate() As String
		Get
			Return Me._SMSTemplate
		End Get
		Set
			If (String.Equals(Me._SMSTemplate, value)  _
						= false) Then
				Me.OnSMSTemplateChanging(value)
				Me.SendPropertyChanging()
				Me._SMSTemplate = value
				Me.SendPropertyChanged("SMSTemplate")
				Me.OnSMSTemplateChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EmailTemplate", DbType:="VarChar(MAX)")> _
	Public Property EmailTemplate() As String
		Get
			Return Me._EmailTemplate
		End Get
		Set
			If (String.Equals(Me._EmailTemplate, value)  _
						= false) Then
				Me.OnEmailTemplateChanging(value)
				Me.SendPropertyChanging()
				Me._EmailTemplate = value
				Me.SendPropertyChanged("EmailTemplate")
				Me.OnEmailTemplateChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ISSend", DbType:="Bit NOT NULL")> _
	Public Property ISSend() As Boolean
		Get
			Return Me._ISSend
		End Get
		Set
			If ((Me._ISSend = value)  _
						= false) Then
				Me.OnISSendChanging(value)
				Me.SendPropertyChanging()
				Me._ISSend = value
				Me.SendPropertyChanged("ISSend")
				Me.OnISSendChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EmailText", DbType:="VarChar(MAX)")> _
	Public Property EmailText() As String
		Get
			Return Me._EmailText
		End Get
		Set
			If (String.Equals(Me._EmailText, value)  _
						= false) Then
				Me.OnEmailTextChanging(value)
				Me.SendPropertyChanging()
				Me._EmailText = value
				Me.SendPropertyChanged("EmailText")
				Me.OnEmailTextChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.PrintPosTypes")> _
Partial Public Class PrintPosType
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _PrintPosTypeNo As Byte
	
	Private _PrintPosTypeName As String
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
	End Sub
	Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
	End Sub
	Partial Private Sub OnCreated()
	End Sub
	Partial Private Sub OnPrintPosTypeNoChanging(value As Byte)
	End Sub
	Partial Private Sub OnPrintPosTypeNoChanged()
	End Sub
	Partial Private Sub OnPrintPosTypeNameChanging(value As String)
	End Sub
	Partial Private Sub OnPrintPosTypeNameChanged()
	End Sub
	#End Region
	
	Public Sub New()
		MyBase.New
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PrintPosTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)> _
	Public Property PrintPosTypeNo() As Byte
		Get
			Return Me._PrintPosTypeNo
		End Get
		Set
			If ((Me._PrintPosTypeNo = value)  _
						= false) Then
				Me.OnPrintPosTypeNoChanging(value)
				Me.SendPropertyChanging()
				Me._PrintPosTypeNo = value
				Me.SendPropertyChanged("PrintPosTypeNo")
				Me.OnPrintPosTypeNoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PrintPosTypeName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)> _
	Public Property PrintPosTypeName() As String
		Get
			Return Me._PrintPosTypeName
		End Get
		Set
			If (String.Equals(Me._PrintPosTypeName, value)  _
						= false) Then
				Me.OnPrintPosTypeNameChanging(value)
				Me.SendPropertyChanging()
				Me._PrintPosTypeName = value
				Me.SendPropertyChanged("PrintPosTypeName")
				Me.OnPrintPosTypeNameChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Printers")> _
Partial Public Class Printer
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _PrinterNo As Integer
	
	Private _PrinterName As String
	
	Private _Title As String
	
	Private _Remarks As String
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
	End Sub
	Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
	End Sub
	Partial Private Sub OnCreated()
	End Sub
	Partial Private Sub OnPrinterNoChanging(value As Integer)
	End Sub
	Partial Private Sub OnPrinterNoChanged()
	End Sub
	Partial Private Sub OnPrinterNameChanging(value As String)
	End Sub
	Partial Private Sub OnPrinterNameChanged()
	End Sub
	Partial Private Sub OnTitleChanging(value As String)
	End Sub
	Partial Private Sub OnTitleChanged()
	End Sub
	Partial Private Sub OnRemarksChanging(value As String)
	End Sub
	Partial Private Sub OnRemarksChanged()
	End Sub
	#End Region
	
	Public Sub New()
		MyBase.New
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PrinterNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)> _
	Public Property PrinterNo() As Integer
		Get
			Return Me._PrinterNo
		End Get
		Set
			If ((Me._PrinterNo = value)  _
						= false) Then
				Me.OnPrinterNoChanging(value)
				Me.SendPropertyChanging()
				Me._PrinterNo = value
				Me.SendPropertyChanged("PrinterNo")
				Me.OnPrinterNoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PrinterName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
	Public Property PrinterName() As String
		Get
			Return Me._PrinterName
		End Get
		Set
			If (String.Equals(Me._PrinterName, value)  _
						= false) Then
				Me.OnPrinterNameChanging(value)
				Me.SendPropertyChanging()
				Me._PrinterName = value
				Me.SendPropertyChanged("PrinterName")
				Me.OnPrinterNameChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Title", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)> _
	Public Property Title() As String
		Get
			Return Me._Title
		End Get
		Set
			If (String.Equals(Me._Title, value)  _
						= false) Then
				Me.OnTitleChanging(value)
				Me.SendPropertyChanging()
				Me._Title = value
				Me.SendPropertyChanged("Title")
				Me.OnTitleChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Remarks", DbType:="VarChar(MAX)")> _
	Public Property Remarks() As String
		Get
			Return Me._Remarks
		End Get
		Set
			If (String.Equals(Me._Remarks, value)  _
						= false) Then
				Me.OnRemarksChanging(value)
				Me.SendPropertyChanging()
				Me._Remarks = value
				Me.SendPropertyChanged("Remarks")
				Me.OnRemarksChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
End Class
