Option Strict On
Option Explicit On


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesReturnSN")>  _
Partial Public Class SalesReturnSN
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private _SalesReturnDetailNo As String
    
    Private _ProductSerialNumberNo As String
    
    Private _SalesReturnNo As String
    
    Private _Qty As Decimal
    
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesReturnDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property SalesReturnDetailNo() As String
        Get
            Return Me._SalesReturnDetailNo
        End Get
        Set
            If (String.Equals(Me._SalesReturnDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesReturnDetailNo = value
                Me.SendPropertyChanged("SalesReturnDetailNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesReturnNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property SalesReturnNo() As String
        Get
            Return Me._SalesReturnNo
        End Get
        Set
            If (String.Equals(Me._SalesReturnNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesReturnNo = value
                Me.SendPropertyChanged("SalesReturnNo")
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
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TableTypes")>  _
Partial Public Class TableType
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private _TableTypeNo As Integer
    
    Private _TableTypeName As String
    
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property TableTypeNo() As Integer
        Get
            Return Me._TableTypeNo
        End Get
        Set
            If ((Me._TableTypeNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TableTypeNo = value
                Me.SendPropertyChanged("TableTypeNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property TableTypeName() As String
        Get
            Return Me._TableTypeName
        End Get
        Set
            If (String.Equals(Me._TableTypeName, value) = false) Then
                Me.SendPropertyChanging
                Me._TableTypeName = value
                Me.SendPropertyChanged("TableTypeName")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ItemTransferInSN")>  _
Partial Public Class ItemTransferInSN
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private _ItemTransferInDetailNo As String
    
    Private _ProductSerialNumberNo As String
    
    Private _ItemTransferInNo As String
    
    Private _Qty As Decimal
    
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferInDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property ItemTransferInDetailNo() As String
        Get
            Return Me._ItemTransferInDetailNo
        End Get
        Set
            If (String.Equals(Me._ItemTransferInDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ItemTransferInDetailNo = value
                Me.SendPropertyChanged("ItemTransferInDetailNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferInNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property ItemTransferInNo() As String
        Get
            Return Me._ItemTransferInNo
        End Get
        Set
            If (String.Equals(Me._ItemTransferInNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ItemTransferInNo = value
                Me.SendPropertyChanged("ItemTransferInNo")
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
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ItemTransferOutSN")>  _
Partial Public Class ItemTransferOutSN
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private _ItemTransferOutDetailNo As String
    
    Private _ProductSerialNumberNo As String
    
    Private _ItemTransferOutNo As String
    
    Private _Qty As Decimal
    
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferOutDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property ItemTransferOutDetailNo() As String
        Get
            Return Me._ItemTransferOutDetailNo
        End Get
        Set
            If (String.Equals(Me._ItemTransferOutDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ItemTransferOutDetailNo = value
                Me.SendPropertyChanged("ItemTransferOutDetailNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferOutNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property ItemTransferOutNo() As String
        Get
            Return Me._ItemTransferOutNo
        End Get
        Set
            If (String.Equals(Me._ItemTransferOutNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ItemTransferOutNo = value
                Me.SendPropertyChanged("ItemTransferOutNo")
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
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoleReports")>  _
Partial Public Class RoleReport
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private _RoleNo As Integer
    
    Private _ReportNo As Integer
    
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property RoleNo() As Integer
        Get
            Return Me._RoleNo
        End Get
        Set
            If ((Me._RoleNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReportNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property ReportNo() As Integer
        Get
            Return Me._ReportNo
        End Get
        Set
            If ((Me._ReportNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ReportNo = value
                Me.SendPropertyChanged("ReportNo")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
