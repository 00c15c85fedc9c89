Option Strict On
Option Explicit On


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Provinces")>  _
Public Class Province
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _ProvinceNo As Integer
    
    Private _ProvinceName As String
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProvinceNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property ProvinceNo() As Integer
        Get
            Return Me._ProvinceNo
        End Get
        Set
            If ((Me._ProvinceNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ProvinceNo = value
                Me.SendPropertyChanged("ProvinceNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProvinceName", DbType:="VarChar(250) NOT NULL", CanBeNull:=false)>  _
    Public Property ProvinceName() As String
        Get
            Return Me._ProvinceName
        End Get
        Set
            If (String.Equals(Me._ProvinceName, value) = false) Then
                Me.SendPropertyChanging
                Me._ProvinceName = value
                Me.SendPropertyChanged("ProvinceName")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.BudgetDetails")>  _
Public Class BudgetDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _BudgetDetailNo As String
    
    Private _BudgetNo As String
    
    Private _Year As Integer
    
    Private _AccountNo As String
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BudgetDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property BudgetDetailNo() As String
        Get
            Return Me._BudgetDetailNo
        End Get
        Set
            If (String.Equals(Me._BudgetDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._BudgetDetailNo = value
                Me.SendPropertyChanged("BudgetDetailNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BudgetNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property BudgetNo() As String
        Get
            Return Me._BudgetNo
        End Get
        Set
            If (String.Equals(Me._BudgetNo, value) = false) Then
                Me.SendPropertyChanging
                Me._BudgetNo = value
                Me.SendPropertyChanged("BudgetNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Year", DbType:="Int NOT NULL")>  _
    Public Property Year() As Integer
        Get
            Return Me._Year
        End Get
        Set
            If ((Me._Year = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Year = value
                Me.SendPropertyChanged("Year")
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
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.BudgetPeriods")>  _
Public Class BudgetPeriod
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _BudgetPeriodeNo As String
    
    Private _BudgetNo As String
    
    Private _BudgetDetailNo As String
    
    Private _PeriodeNo As Short
    
    Private _Amount As Decimal
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BudgetPeriodeNo", DbType:="Char(20) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property BudgetPeriodeNo() As String
        Get
            Return Me._BudgetPeriodeNo
        End Get
        Set
            If (String.Equals(Me._BudgetPeriodeNo, value) = false) Then
                Me.SendPropertyChanging
                Me._BudgetPeriodeNo = value
                Me.SendPropertyChanged("BudgetPeriodeNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BudgetNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property BudgetNo() As String
        Get
            Return Me._BudgetNo
        End Get
        Set
            If (String.Equals(Me._BudgetNo, value) = false) Then
                Me.SendPropertyChanging
                Me._BudgetNo = value
                Me.SendPropertyChanged("BudgetNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BudgetDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false)>  _
    Public Property BudgetDetailNo() As String
        Get
            Return Me._BudgetDetailNo
        End Get
        Set
            If (String.Equals(Me._BudgetDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._BudgetDetailNo = value
                Me.SendPropertyChanged("BudgetDetailNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PeriodeNo", DbType:="SmallInt NOT NULL")>  _
    Public Property PeriodeNo() As Short
        Get
            Return Me._PeriodeNo
        End Get
        Set
            If ((Me._PeriodeNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PeriodeNo = value
                Me.SendPropertyChanged("PeriodeNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Amount", DbType:="Money NOT NULL")>  _
    Public Property Amount() As Decimal
        Get
            Return Me._Amount
        End Get
        Set
            If ((Me._Amount = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Amount = value
                Me.SendPropertyChanged("Amount")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoleReportCategories")>  _
Public Class RoleReportCategory
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _RoleNo As Integer
    
    Private _ReportCategoryNo As Integer
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReportCategoryNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property ReportCategoryNo() As Integer
        Get
            Return Me._ReportCategoryNo
        End Get
        Set
            If ((Me._ReportCategoryNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ReportCategoryNo = value
                Me.SendPropertyChanged("ReportCategoryNo")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
