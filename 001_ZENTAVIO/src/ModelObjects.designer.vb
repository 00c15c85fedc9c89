Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions



<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SupplierPayments")>  _
Public Class SupplierPayment
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _SupplierPaymentNo As String
	
	Private _SupplierPaymentID As String
	
	Private _SupplierPaymentDate As Date
	
	Private _AccountNo As String
	
	Private _PurchaseTermDiscountNo As String
	
	Private _RealizeAccountNo As String
	
	Private _SupplierNo As String
	
	Private _CurrencyConvertion As Decimal
	
	Private _TotalTermDiscountValue As Decimal
	
	Private _TotalDP As Decimal
	
	Private _TotalPaid As Decimal
	
	Private _TotalReturn As Decimal
	
	Private _ChequeNo As String
	
	Private _ChequeDate As System.Nullable(Of Date)
	
	Private _ReconciledDate As System.Nullable(Of Date)
	
	Private _IsChequeVoid As Boolean
	
	Private _ChequeAmount As System.Nullable(Of Decimal)
	
	Private _Description As String
	
	Private _TotalPrint As Integer
	
	Private _CreatedBy As String
	
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Private _AuthorizationBy As String
	
	Private _AuthorizationOn As System.Nullable(Of Date)
	
	Private _TotalOtherDiscountValue As Decimal
	
	Private _BranchNo As System.Nullable(Of Integer)
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SupplierPaymentNo() As String
		Get
			Return Me._SupplierPaymentNo
		End Get
		Set
			If (String.Equals(Me._SupplierPaymentNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SupplierPaymentNo = value
				Me.SendPropertyChanged("SupplierPaymentNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierPaymentID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property SupplierPaymentID() As String
		Get
			Return Me._SupplierPaymentID
		End Get
		Set
			If (String.Equals(Me._SupplierPaymentID, value) = false) Then
				Me.SendPropertyChanging
				Me._SupplierPaymentID = value
				Me.SendPropertyChanged("SupplierPaymentID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierPaymentDate", DbType:="Date NOT NULL")>  _
	Public Property SupplierPaymentDate() As Date
		Get
			Return Me._SupplierPaymentDate
		End Get
		Set
			If ((Me._SupplierPaymentDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SupplierPaymentDate = value
				Me.SendPropertyChanged("SupplierPaymentDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10)")>  _
	Public Property AccountNo() As String
		Get
			Return Me._AccountNo
		End Get
		Set
			If (String.Equals(Me._AccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._AccountNo = value
				Me.SendPropertyChanged("AccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseTermDiscountNo", DbType:="Char(10)")>  _
	Public Property PurchaseTermDiscountNo() As String
		Get
			Return Me._PurchaseTermDiscountNo
		End Get
		Set
			If (String.Equals(Me._PurchaseTermDiscountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseTermDiscountNo = value
				Me.SendPropertyChanged("PurchaseTermDiscountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RealizeAccountNo", DbType:="Char(10)")>  _
	Public Property RealizeAccountNo() As String
		Get
			Return Me._RealizeAccountNo
		End Get
		Set
			If (String.Equals(Me._RealizeAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._RealizeAccountNo = value
				Me.SendPropertyChanged("RealizeAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property SupplierNo() As String
		Get
			Return Me._SupplierNo
		End Get
		Set
			If (String.Equals(Me._SupplierNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SupplierNo = value
				Me.SendPropertyChanged("SupplierNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>  _
	Public Property CurrencyConvertion() As Decimal
		Get
			Return Me._CurrencyConvertion
		End Get
		Set
			If ((Me._CurrencyConvertion = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CurrencyConvertion = value
				Me.SendPropertyChanged("CurrencyConvertion")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalTermDiscountValue", DbType:="Money NOT NULL")>  _
	Public Property TotalTermDiscountValue() As Decimal
		Get
			Return Me._TotalTermDiscountValue
		End Get
		Set
			If ((Me._TotalTermDiscountValue = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalTermDiscountValue = value
				Me.SendPropertyChanged("TotalTermDiscountValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalDP", DbType:="Money NOT NULL")>  _
	Public Property TotalDP() As Decimal
		Get
			Return Me._TotalDP
		End Get
		Set
			If ((Me._TotalDP = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalDP = value
				Me.SendPropertyChanged("TotalDP")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPaid", DbType:="Money NOT NULL")>  _
	Public Property TotalPaid() As Decimal
		Get
			Return Me._TotalPaid
		End Get
		Set
			If ((Me._TotalPaid = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalPaid = value
				Me.SendPropertyChanged("TotalPaid")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalReturn", DbType:="Money NOT NULL")>  _
	Public Property TotalReturn() As Decimal
		Get
			Return Me._TotalReturn
		End Get
		Set
			If ((Me._TotalReturn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalReturn = value
				Me.SendPropertyChanged("TotalReturn")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChequeNo", DbType:="VarChar(50)")>  _
	Public Property ChequeNo() As String
		Get
			Return Me._ChequeNo
		End Get
		Set
			If (String.Equals(Me._ChequeNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ChequeNo = value
				Me.SendPropertyChanged("ChequeNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChequeDate", DbType:="Date")>  _
	Public Property ChequeDate() As System.Nullable(Of Date)
		Get
			Return Me._ChequeDate
		End Get
		Set
			If (Me._ChequeDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ChequeDate = value
				Me.SendPropertyChanged("ChequeDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReconciledDate", DbType:="Date")>  _
	Public Property ReconciledDate() As System.Nullable(Of Date)
		Get
			Return Me._ReconciledDate
		End Get
		Set
			If (Me._ReconciledDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ReconciledDate = value
				Me.SendPropertyChanged("ReconciledDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsChequeVoid", DbType:="Bit NOT NULL")>  _
	Public Property IsChequeVoid() As Boolean
		Get
			Return Me._IsChequeVoid
		End Get
		Set
			If ((Me._IsChequeVoid = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsChequeVoid = value
				Me.SendPropertyChanged("IsChequeVoid")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChequeAmount", DbType:="Money")>  _
	Public Property ChequeAmount() As System.Nullable(Of Decimal)
		Get
			Return Me._ChequeAmount
		End Get
		Set
			If (Me._ChequeAmount.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ChequeAmount = value
				Me.SendPropertyChanged("ChequeAmount")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationBy", DbType:="VarChar(100)")>  _
	Public Property AuthorizationBy() As String
		Get
			Return Me._AuthorizationBy
		End Get
		Set
			If (String.Equals(Me._AuthorizationBy, value) = false) Then
				Me.SendPropertyChanging
				Me._AuthorizationBy = value
				Me.SendPropertyChanged("AuthorizationBy")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationOn", DbType:="DateTime")>  _
	Public Property AuthorizationOn() As System.Nullable(Of Date)
		Get
			Return Me._AuthorizationOn
		End Get
		Set
			If (Me._AuthorizationOn.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._AuthorizationOn = value
				Me.SendPropertyChanged("AuthorizationOn")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalOtherDiscountValue", DbType:="Money NOT NULL")>  _
	Public Property TotalOtherDiscountValue() As Decimal
		Get
			Return Me._TotalOtherDiscountValue
		End Get
		Set
			If ((Me._TotalOtherDiscountValue = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalOtherDiscountValue = value
				Me.SendPropertyChanged("TotalOtherDiscountValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")>  _
	Public Property BranchNo() As System.Nullable(Of Integer)
		Get
			Return Me._BranchNo
		End Get
		Set
			If (Me._BranchNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._BranchNo = value
				Me.SendPropertyChanged("BranchNo")
			End If
		End Set
	End Property
	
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

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Recurrings")>  _
Public Class Recurring
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _RecurringNo As String
	
	Private _RecurringID As String
	
	Private _RecurringName As String
	
	Private _DebitAccountNo As String
	
	Private _CreditAccountNo As String
	
	Private _IsStop As Boolean
	
	Private _Description As String
	
	Private _CreatedBy As String
	
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Private _BranchNo As System.Nullable(Of Integer)
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property RecurringNo() As String
		Get
			Return Me._RecurringNo
		End Get
		Set
			If (String.Equals(Me._RecurringNo, value) = false) Then
				Me.SendPropertyChanging
				Me._RecurringNo = value
				Me.SendPropertyChanged("RecurringNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property RecurringID() As String
		Get
			Return Me._RecurringID
		End Get
		Set
			If (String.Equals(Me._RecurringID, value) = false) Then
				Me.SendPropertyChanging
				Me._RecurringID = value
				Me.SendPropertyChanged("RecurringID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property RecurringName() As String
		Get
			Return Me._RecurringName
		End Get
		Set
			If (String.Equals(Me._RecurringName, value) = false) Then
				Me.SendPropertyChanging
				Me._RecurringName = value
				Me.SendPropertyChanged("RecurringName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DebitAccountNo", DbType:="Char(10)")>  _
	Public Property DebitAccountNo() As String
		Get
			Return Me._DebitAccountNo
		End Get
		Set
			If (String.Equals(Me._DebitAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._DebitAccountNo = value
				Me.SendPropertyChanged("DebitAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreditAccountNo", DbType:="Char(10)")>  _
	Public Property CreditAccountNo() As String
		Get
			Return Me._CreditAccountNo
		End Get
		Set
			If (String.Equals(Me._CreditAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._CreditAccountNo = value
				Me.SendPropertyChanged("CreditAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsStop", DbType:="Bit NOT NULL")>  _
	Public Property IsStop() As Boolean
		Get
			Return Me._IsStop
		End Get
		Set
			If ((Me._IsStop = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsStop = value
				Me.SendPropertyChanged("IsStop")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")>  _
	Public Property BranchNo() As System.Nullable(Of Integer)
		Get
			Return Me._BranchNo
		End Get
		Set
			If (Me._BranchNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._BranchNo = value
				Me.SendPropertyChanged("BranchNo")
			End If
		End Set
	End Property
	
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
