Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ColumnReferencesValues")>  _
Public Class ColumnReferencesValue
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private _SourceNo As Byte
    
    Private _OrderNo As Integer
    
    Private _RefNo As String
    
    Private _Value As String
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SourceNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property SourceNo() As Byte
        Get
            Return Me._SourceNo
        End Get
        Set
            If ((Me._SourceNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SourceNo = value
                Me.SendPropertyChanged("SourceNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property OrderNo() As Integer
        Get
            Return Me._OrderNo
        End Get
        Set
            If ((Me._OrderNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._OrderNo = value
                Me.SendPropertyChanged("OrderNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set
            If (String.Equals(Me._RefNo, value) = false) Then
                Me.SendPropertyChanging
                Me._RefNo = value
                Me.SendPropertyChanged("RefNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Value", DbType:="VarChar(MAX)")>  _
    Public Property Value() As String
        Get
            Return Me._Value
        End Get
        Set
            If (String.Equals(Me._Value, value) = false) Then
                Me.SendPropertyChanging
                Me._Value = value
                Me.SendPropertyChanged("Value")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.AccountInherit")>  _
Public Class AccountInherit
    
    Private _Node As String
    
    Private _AccountNo As String
    
    Private _AccountID As String
    
    Private _AccountTypeNo As System.Nullable(Of Byte)
    
    Private _AccountName As String
    
    Private _ParentAccountNo As String
    
    Private _IsSuspended As System.Nullable(Of Boolean)
    
    Private _IsFiscal As System.Nullable(Of Boolean)
    
    Private _Description As String
    
    Private _OpeningBalance As System.Nullable(Of Decimal)
    
    Private _OpeningDate As System.Nullable(Of Date)
    
    Private _TotalChild As System.Nullable(Of Integer)
    
    Private _LevelNo As System.Nullable(Of Integer)
    
    Private _CreatedBy As String
    
    Private _CreatedOn As System.Nullable(Of Date)
    
    Private _UpdateBy As String
    
    Private _UpdateOn As System.Nullable(Of Date)
    
    Private _Balance As System.Nullable(Of Decimal)
    
    Private _RootID As String
    
    Private _ROW_NUMBER As System.Nullable(Of Long)
    
    Private _AccountTypeNameIDN As String
    
    Private _AccountTypeNameEN As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Takes the columns of Account and the ID of the root account the entry belongs to.
    ''' </summary>
    Public Sub New(ByVal Account As Account, ByVal Root As Account)
        MyBase.New
        _AccountNo = Account.AccountNo
        _AccountID = Account.AccountID
        _AccountTypeNo = Account.AccountTypeNo
        _AccountName = Account.AccountName
        _ParentAccountNo = Account.ParentAccountNo
        _IsSuspended = Account.IsSuspended
        _IsFiscal = Account.IsFiscal
        _Description = Account.Description
        _OpeningBalance = Account.OpeningBalance
        _OpeningDate = Account.OpeningDate
        _TotalChild = Account.TotalChild
        _LevelNo = Account.LevelNo
        _CreatedBy = Account.CreatedBy
        _CreatedOn = Account.CreatedOn
        _UpdateBy = Account.UpdateBy
        _UpdateOn = Account.UpdateOn
        _Balance = Account.Balance
        _RootID = Root.AccountID
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Node", DbType:="NVarChar(4000)")>  _
    Public Property Node() As String
        Get
            Return Me._Node
        End Get
        Set
            If (String.Equals(Me._Node, value) = false) Then
                Me._Node = value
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
                Me._AccountNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountID", DbType:="VarChar(100)")>  _
    Public Property AccountID() As String
        Get
            Return Me._AccountID
        End Get
        Set
            If (String.Equals(Me._AccountID, value) = false) Then
                Me._AccountID = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountTypeNo", DbType:="TinyInt")>  _
    Public Property AccountTypeNo() As System.Nullable(Of Byte)
        Get
            Return Me._AccountTypeNo
        End Get
        Set
            If (Me._AccountTypeNo.Equals(value) = false) Then
                Me._AccountTypeNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountName", DbType:="VarChar(100)")>  _
    Public Property AccountName() As String
        Get
            Return Me._AccountName
        End Get
        Set
            If (String.Equals(Me._AccountName, value) = false) Then
                Me._AccountName = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ParentAccountNo", DbType:="Char(10)")>  _
    Public Property ParentAccountNo() As String
        Get
            Return Me._ParentAccountNo
        End Get
        Set
            If (String.Equals(Me._ParentAccountNo, value) = false) Then
                Me._ParentAccountNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsSuspended", DbType:="Bit")>  _
    Public Property IsSuspended() As System.Nullable(Of Boolean)
        Get
            Return Me._IsSuspended
        End Get
        Set
            If (Me._IsSuspended.Equals(value) = false) Then
                Me._IsSuspended = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsFiscal", DbType:="Bit")>  _
    Public Property IsFiscal() As System.Nullable(Of Boolean)
        Get
            Return Me._IsFiscal
        End Get
        Set
            If (Me._IsFiscal.Equals(value) = false) Then
                Me._IsFiscal = value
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
                Me._Description = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningBalance", DbType:="Money")>  _
    Public Property OpeningBalance() As System.Nullable(Of Decimal)
        Get
            Return Me._OpeningBalance
        End Get
        Set
            If (Me._OpeningBalance.Equals(value) = false) Then
                Me._OpeningBalance = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningDate", DbType:="Date")>  _
    Public Property OpeningDate() As System.Nullable(Of Date)
        Get
            Return Me._OpeningDate
        End Get
        Set
            If (Me._OpeningDate.Equals(value) = false) Then
                Me._OpeningDate = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalChild", DbType:="Int")>  _
    Public Property TotalChild() As System.Nullable(Of Integer)
        Get
            Return Me._TotalChild
        End Get
        Set
            If (Me._TotalChild.Equals(value) = false) Then
                Me._TotalChild = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LevelNo", DbType:="Int")>  _
    Public Property LevelNo() As System.Nullable(Of Integer)
        Get
            Return Me._LevelNo
        End Get
        Set
            If (Me._LevelNo.Equals(value) = false) Then
                Me._LevelNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100)")>  _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = false) Then
                Me._CreatedBy = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime")>  _
    Public Property CreatedOn() As System.Nullable(Of Date)
        Get
            Return Me._CreatedOn
        End Get
        Set
            If (Me._CreatedOn.Equals(value) = false) Then
                Me._CreatedOn = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100)")>  _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If (String.Equals(Me._UpdateBy, value) = false) Then
                Me._UpdateBy = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime")>  _
    Public Property UpdateOn() As System.Nullable(Of Date)
        Get
            Return Me._UpdateOn
        End Get
        Set
            If (Me._UpdateOn.Equals(value) = false) Then
                Me._UpdateOn = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Balance", DbType:="Money")>  _
    Public Property Balance() As System.Nullable(Of Decimal)
        Get
            Return Me._Balance
        End Get
        Set
            If (Me._Balance.Equals(value) = false) Then
                Me._Balance = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RootID", DbType:="Char(10)")>  _
    Public Property RootID() As String
        Get
            Return Me._RootID
        End Get
        Set
            If (String.Equals(Me._RootID, value) = false) Then
                Me._RootID = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ROW_NUMBER", DbType:="BigInt")>  _
    Public Property ROW_NUMBER() As System.Nullable(Of Long)
        Get
            Return Me._ROW_NUMBER
        End Get
        Set
            If (Me._ROW_NUMBER.Equals(value) = false) Then
                Me._ROW_NUMBER = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountTypeNameIDN", DbType:="VarChar(100)")>  _
    Public Property AccountTypeNameIDN() As String
        Get
            Return Me._AccountTypeNameIDN
        End Get
        Set
            If (String.Equals(Me._AccountTypeNameIDN, value) = false) Then
                Me._AccountTypeNameIDN = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountTypeNameEN", DbType:="VarChar(100)")>  _
    Public Property AccountTypeNameEN() As String
        Get
            Return Me._AccountTypeNameEN
        End Get
        Set
            If (String.Equals(Me._AccountTypeNameEN, value) = false) Then
                Me._AccountTypeNameEN = value
            End If
        End Set
    End Property
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TempColumnReferenceValue")>  _
Public Class TempColumnReferenceValue
    
    Private _SourceNo As Byte
    
    Private _OrderNo As Integer
    
    Private _RefNo As String
    
    Private _Value As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SourceNo", DbType:="TinyInt NOT NULL")>  _
    Public Property SourceNo() As Byte
        Get
            Return Me._SourceNo
        End Get
        Set
            If ((Me._SourceNo = value)  _
                        = false) Then
                Me._SourceNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderNo", DbType:="Int NOT NULL")>  _
    Public Property OrderNo() As Integer
        Get
            Return Me._OrderNo
        End Get
        Set
            If ((Me._OrderNo = value)  _
                        = false) Then
                Me._OrderNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set
            If (String.Equals(Me._RefNo, value) = false) Then
                Me._RefNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Value", DbType:="VarChar(MAX)")>  _
    Public Property Value() As String
        Get
            Return Me._Value
        End Get
        Set
            If (String.Equals(Me._Value, value) = false) Then
                Me._Value = value
            End If
        End Set
    End Property
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.CustomerLogs")>  _
Public Class CustomerLog
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private _CustomerLogNo As Long
    
    Private _CustomerNo As String
    
    Private _RefDate As Date
    
    Private _RefNo As String
    
    Private _RefID As String
    
    Private _SourceNo As Byte
    
    Private _Remarks As String
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerLogNo", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property CustomerLogNo() As Long
        Get
            Return Me._CustomerLogNo
        End Get
        Set
            If ((Me._CustomerLogNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CustomerLogNo = value
                Me.SendPropertyChanged("CustomerLogNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set
            If (String.Equals(Me._CustomerNo, value) = false) Then
                Me.SendPropertyChanging
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefDate", DbType:="DateTime NOT NULL")>  _
    Public Property RefDate() As Date
        Get
            Return Me._RefDate
        End Get
        Set
            If ((Me._RefDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._RefDate = value
                Me.SendPropertyChanged("RefDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set
            If (String.Equals(Me._RefNo, value) = false) Then
                Me.SendPropertyChanging
                Me._RefNo = value
                Me.SendPropertyChanged("RefNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property RefID() As String
        Get
            Return Me._RefID
        End Get
        Set
            If (String.Equals(Me._RefID, value) = false) Then
                Me.SendPropertyChanging
                Me._RefID = value
                Me.SendPropertyChanged("RefID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SourceNo", DbType:="TinyInt NOT NULL")>  _
    Public Property SourceNo() As Byte
        Get
            Return Me._SourceNo
        End Get
        Set
            If ((Me._SourceNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SourceNo = value
                Me.SendPropertyChanged("SourceNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Remarks", DbType:="VarChar(MAX)")>  _
    Public Property Remarks() As String
        Get
            Return Me._Remarks
        End Get
        Set
            If (String.Equals(Me._Remarks, value) = false) Then
                Me.SendPropertyChanging
                Me._Remarks = value
                Me.SendPropertyChanged("Remarks")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ProductDetailInherit")>  _
Public Class ProductDetailInherit
    
    Private _ProductNo As String
    
    Private _ItemNo As String
    
    Private _Qty As Decimal
    
    Private _ProductName As String
    
    Private _WarehouseNo As String
    
    Private _CategoryNo As System.Nullable(Of Integer)
    
    Private _ProductControlTypeNo As Byte
    
    Private _SMSID As String
    
    Private _WarehouseName As String
    
    Private _CategoryName As String
    
    Private _productgroupname As String
    
    Private _UnitName As String
    
    Private _ConvertionValue As System.Nullable(Of Decimal)
    
    Private _TotalQty As Decimal
    
    Private _Modal As System.Nullable(Of Decimal)
    
    Private _groupproductID As String
    
    Private _Unit As String
    
    Private _ProductID As String
    
    Private _SalesPrice As Decimal
    
    Private _BarcodeNo As String
    
    Private _ShowOnWeb As System.Nullable(Of Boolean)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set
            If (String.Equals(Me._ProductNo, value) = false) Then
                Me._ProductNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property ItemNo() As String
        Get
            Return Me._ItemNo
        End Get
        Set
            If (String.Equals(Me._ItemNo, value) = false) Then
                Me._ItemNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set
            If ((Me._Qty = value)  _
                        = false) Then
                Me._Qty = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property ProductName() As String
        Get
            Return Me._ProductName
        End Get
        Set
            If (String.Equals(Me._ProductName, value) = false) Then
                Me._ProductName = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseNo", DbType:="Char(5)")>  _
    Public Property WarehouseNo() As String
        Get
            Return Me._WarehouseNo
        End Get
        Set
            If (String.Equals(Me._WarehouseNo, value) = false) Then
                Me._WarehouseNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CategoryNo", DbType:="Int")>  _
    Public Property CategoryNo() As System.Nullable(Of Integer)
        Get
            Return Me._CategoryNo
        End Get
        Set
            If (Me._CategoryNo.Equals(value) = false) Then
                Me._CategoryNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductControlTypeNo", DbType:="TinyInt NOT NULL")>  _
    Public Property ProductControlTypeNo() As Byte
        Get
            Return Me._ProductControlTypeNo
        End Get
        Set
            If ((Me._ProductControlTypeNo = value)  _
                        = false) Then
                Me._ProductControlTypeNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SMSID", DbType:="VarChar(20)")>  _
    Public Property SMSID() As String
        Get
            Return Me._SMSID
        End Get
        Set
            If (String.Equals(Me._SMSID, value) = false) Then
                Me._SMSID = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property WarehouseName() As String
        Get
            Return Me._WarehouseName
        End Get
        Set
            If (String.Equals(Me._WarehouseName, value) = false) Then
                Me._WarehouseName = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CategoryName", DbType:="VarChar(100)")>  _
    Public Property CategoryName() As String
        Get
            Return Me._CategoryName
        End Get
        Set
            If (String.Equals(Me._CategoryName, value) = false) Then
                Me._CategoryName = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_productgroupname", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property productgroupname() As String
        Get
            Return Me._productgroupname
        End Get
        Set
            If (String.Equals(Me._productgroupname, value) = false) Then
                Me._productgroupname = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=false)>  _
    Public Property UnitName() As String
        Get
            Return Me._UnitName
        End Get
        Set
            If (String.Equals(Me._UnitName, value) = false) Then
                Me._UnitName = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConvertionValue", DbType:="Decimal(18,5)")>  _
    Public Property ConvertionValue() As System.Nullable(Of Decimal)
        Get
            Return Me._ConvertionValue
        End Get
        Set
            If (Me._ConvertionValue.Equals(value) = false) Then
                Me._ConvertionValue = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property TotalQty() As Decimal
        Get
            Return Me._TotalQty
        End Get
        Set
            If ((Me._TotalQty = value)  _
                        = false) Then
                Me._TotalQty = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Modal", DbType:="Decimal(18,5)")>  _
    Public Property Modal() As System.Nullable(Of Decimal)
        Get
            Return Me._Modal
        End Get
        Set
            If (Me._Modal.Equals(value) = false) Then
                Me._Modal = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_groupproductID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property groupproductID() As String
        Get
            Return Me._groupproductID
        End Get
        Set
            If (String.Equals(Me._groupproductID, value) = false) Then
                Me._groupproductID = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Unit", DbType:="Char(3)")>  _
    Public Property Unit() As String
        Get
            Return Me._Unit
        End Get
        Set
            If (String.Equals(Me._Unit, value) = false) Then
                Me._Unit = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property ProductID() As String
        Get
            Return Me._ProductID
        End Get
        Set
            If (String.Equals(Me._ProductID, value) = false) Then
                Me._ProductID = value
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
                Me._SalesPrice = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BarcodeNo", DbType:="VarChar(50)")>  _
    Public Property BarcodeNo() As String
        Get
            Return Me._BarcodeNo
        End Get
        Set
            If (String.Equals(Me._BarcodeNo, value) = false) Then
                Me._BarcodeNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShowOnWeb", DbType:="Bit")>  _
    Public Property ShowOnWeb() As System.Nullable(Of Boolean)
        Get
            Return Me._ShowOnWeb
        End Get
        Set
            If (Me._ShowOnWeb.Equals(value) = false) Then
                Me._ShowOnWeb = value
            End If
        End Set
    End Property
End Class
