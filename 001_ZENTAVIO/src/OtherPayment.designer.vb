Option Strict On
Option Explicit On

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.OtherPayments")>  _
Public Class OtherPayment
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _OtherPaymentNo As String
    
    Private _OtherPaymentID As String
    
    Private _PaymentDate As Date
    
    Private _Payee As String
    
    Private _AccountNo As String
    
    Private _CurrencyConvertion As Decimal
    
    Private _ChequeNo As String
    
    Private _ChequeDate As System.Nullable(Of Date)
    
    Private _IsChequeVoid As System.Nullable(Of Boolean)
    
    Private _ReconciledDate As System.Nullable(Of Date)
    
    Private _ChequeAmount As System.Nullable(Of Decimal)
    
    Private _TotalPaid As Decimal
    
    Private _Description As String
    
    Private _CreatedBy As String
    
    Private _CreatedOn As Date
    
    Private _UpdateBy As String
    
    Private _UpdateOn As Date
    
    Private _AuthorizationBy As String
    
    Private _AuthorizationOn As System.Nullable(Of Date)
    
    Private _BranchNo As System.Nullable(Of Integer)
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property OtherPaymentNo() As String
        Get
            Return Me._OtherPaymentNo
        End Get
        Set
            If (String.Equals(Me._OtherPaymentNo, value) = false) Then
                Me.SendPropertyChanging
                Me._OtherPaymentNo = value
                Me.SendPropertyChanged("OtherPaymentNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherPaymentID", DbType:="VarChar(100)")>  _
    Public Property OtherPaymentID() As String
        Get
            Return Me._OtherPaymentID
        End Get
        Set
            If (String.Equals(Me._OtherPaymentID, value) = false) Then
                Me.SendPropertyChanging
                Me._OtherPaymentID = value
                Me.SendPropertyChanged("OtherPaymentID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaymentDate", DbType:="Date NOT NULL")>  _
    Public Property PaymentDate() As Date
        Get
            Return Me._PaymentDate
        End Get
        Set
            If ((Me._PaymentDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PaymentDate = value
                Me.SendPropertyChanged("PaymentDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Payee", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property Payee() As String
        Get
            Return Me._Payee
        End Get
        Set
            If (String.Equals(Me._Payee, value) = false) Then
                Me.SendPropertyChanging
                Me._Payee = value
                Me.SendPropertyChanged("Payee")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsChequeVoid", DbType:="Bit")>  _
    Public Property IsChequeVoid() As System.Nullable(Of Boolean)
        Get
            Return Me._IsChequeVoid
        End Get
        Set
            If (Me._IsChequeVoid.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._IsChequeVoid = value
                Me.SendPropertyChanged("IsChequeVoid")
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
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
