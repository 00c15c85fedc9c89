Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Table(Name:="dbo.POSCombinations")>  _
Partial Public Class POSCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _SalesDetailNo As String
    
    Private _CombinationNo As Long
    
    Private _SalesNo As Long
    
    Private _Qty As Decimal
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDetailNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property SalesDetailNo() As String
        Get
            Return Me._SalesDetailNo
        End Get
        Set
            If (String.Equals(Me._SalesDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesDetailNo = value
                Me.SendPropertyChanged("SalesDetailNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property CombinationNo() As Long
        Get
            Return Me._CombinationNo
        End Get
        Set
            If ((Me._CombinationNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="BigInt NOT NULL")>  _
    Public Property SalesNo() As Long
        Get
            Return Me._SalesNo
        End Get
        Set
            If ((Me._SalesNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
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
                Me.SendPropertyChanging
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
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

<Table(Name:="dbo.Vouchers")>  _
Partial Public Class Voucher
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _VoucherNo As Long
    
    Private _VoucherID As String
    
    Private _Amount As System.Nullable(Of Decimal)
    
    Private _StartDate As Date
    
    Private _ExpiredDate As System.Nullable(Of Date)
    
    Private _IsUsed As Boolean
    
    Private _CreatedBy As String
    
    Private _CreatedOn As Date
    
    Private _UpdateBy As String
    
    Private _UpdateOn As Date
    
    Private _IsTaken As Boolean
    
    Private _ProductNo As String
    
    Private _CategoryNo As System.Nullable(Of Integer)
    
    Private _RefNo As String
    
    Private _VoucherTypeNo As System.Nullable(Of Integer)
    
    Private _MaxUsage As Integer
    
    Private _VoucherKindNo As Byte
    
    Private _Discount As String
    
    Private _BranchNo As System.Nullable(Of Integer)
    
    Private _TotalUsage As Integer
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property VoucherNo() As Long
        Get
            Return Me._VoucherNo
        End Get
        Set
            If ((Me._VoucherNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._VoucherNo = value
                Me.SendPropertyChanged("VoucherNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property VoucherID() As String
        Get
            Return Me._VoucherID
        End Get
        Set
            If (String.Equals(Me._VoucherID, value) = false) Then
                Me.SendPropertyChanging
                Me._VoucherID = value
                Me.SendPropertyChanged("VoucherID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Amount", DbType:="Money")>  _
    Public Property Amount() As System.Nullable(Of Decimal)
        Get
            Return Me._Amount
        End Get
        Set
            If (_Amount.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Amount = value
                Me.SendPropertyChanged("Amount")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StartDate", DbType:="Date NOT NULL")>  _
    Public Property StartDate() As Date
        Get
            Return Me._StartDate
        End Get
        Set
            If ((Me._StartDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._StartDate = value
                Me.SendPropertyChanged("StartDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExpiredDate", DbType:="Date")>  _
    Public Property ExpiredDate() As System.Nullable(Of Date)
        Get
            Return Me._ExpiredDate
        End Get
        Set
            If (_ExpiredDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ExpiredDate = value
                Me.SendPropertyChanged("ExpiredDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsUsed", DbType:="Bit NOT NULL")>  _
    Public Property IsUsed() As Boolean
        Get
            Return Me._IsUsed
        End Get
        Set
            If ((Me._IsUsed = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsUsed = value
                Me.SendPropertyChanged("IsUsed")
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsTaken", DbType:="Bit NOT NULL")>  _
    Public Property IsTaken() As Boolean
        Get
            Return Me._IsTaken
        End Get
        Set
            If ((Me._IsTaken = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsTaken = value
                Me.SendPropertyChanged("IsTaken")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CategoryNo", DbType:="Int")>  _
    Public Property CategoryNo() As System.Nullable(Of Integer)
        Get
            Return Me._CategoryNo
        End Get
        Set
            If (_CategoryNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._CategoryNo = value
                Me.SendPropertyChanged("CategoryNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="Char(10)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherTypeNo", DbType:="Int")>  _
    Public Property VoucherTypeNo() As System.Nullable(Of Integer)
        Get
            Return Me._VoucherTypeNo
        End Get
        Set
            If (_VoucherTypeNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._VoucherTypeNo = value
                Me.SendPropertyChanged("VoucherTypeNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaxUsage", DbType:="Int NOT NULL")>  _
    Public Property MaxUsage() As Integer
        Get
            Return Me._MaxUsage
        End Get
        Set
            If ((Me._MaxUsage = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MaxUsage = value
                Me.SendPropertyChanged("MaxUsage")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherKindNo", DbType:="TinyInt NOT NULL")>  _
    Public Property VoucherKindNo() As Byte
        Get
            Return Me._VoucherKindNo
        End Get
        Set
            If ((Me._VoucherKindNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._VoucherKindNo = value
                Me.SendPropertyChanged("VoucherKindNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Discount", DbType:="VarChar(50)")>  _
    Public Property Discount() As String
        Get
            Return Me._Discount
        End Get
        Set
            If (String.Equals(Me._Discount, value) = false) Then
                Me.SendPropertyChanging
                Me._Discount = value
                Me.SendPropertyChanged("Discount")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")>  _
    Public Property BranchNo() As System.Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set
            If (_BranchNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalUsage", DbType:="Int NOT NULL")>  _
    Public Property TotalUsage() As Integer
        Get
            Return Me._TotalUsage
        End Get
        Set
            If ((Me._TotalUsage = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalUsage = value
                Me.SendPropertyChanged("TotalUsage")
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
