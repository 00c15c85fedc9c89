' Maps one row of dbo.Roles to a LINQ to SQL entity, exposing each column as a property, with
' RoleNo as the key. Setters all follow one pattern. They compare with the backing field, and on a
' real difference they raise PropertyChanging, write the field, then raise PropertyChanged naming
' the property. The protected Send helpers are the only event sources, and every instance reuses
' the shared empty PropertyChanging argument. Most columns are NOT NULL bits or tiny integers, so
' in a new object they start as False and 0 and are saved with those values unless set.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.Roles")> _
Public Class Role
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared by all Role objects; its empty name means a PropertyChanging listener only learns
    ''' that some property of the sender is about to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _RoleNo As Integer
    
    Private _RoleName As String
    
    Private _IsAllSMSReport As Boolean
    
    Private _IsChatAllUser As Boolean
    
    ''' <summary>
    ''' TinyInt NOT NULL maps to Byte, so the column's 0 to 255 range matches the type exactly and
    ''' no nullable wrapper is needed; an unassigned method number stays 0.
    ''' </summary>
    Private _FilterProductMethodNo As Byte
    
    Private _FilterCustomerMethodNo As Byte
    
    Private _FilterSupplierMethodNo As Byte
    
    Private _FilterReportMethodNo As Byte
    
    Private _FilterAccountMethodNo As Byte
    
    ''' <summary>
    ''' Char(5) is fixed width, so SQL Server pads shorter values with spaces; a value read back may
    ''' therefore differ from the unpadded string that was assigned.
    ''' </summary>
    Private _DefaultWarehouseNo As String
    
    ''' <summary>
    ''' Unlike the other tiny integers this one is nullable, so Nothing means no default area and is
    ''' stored as NULL rather than 0.
    ''' </summary>
    Private _DefaultAreaNo As System.Nullable(Of Byte)
    
    Private _FilterSalesMethodNo As Byte
    
    Private _ShowAllAdvanceReport As Boolean
    
    Private _FilterJVMethodNo As Byte
    
    Private _IsAllRole As Boolean
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' RoleNo identifies the row for LINQ to SQL updates and deletes; it is not database-generated,
    ''' so a new Role needs its number assigned before insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property RoleNo() As Integer
        Get
            Return Me._RoleNo
        End Get
        Set
            ' Integer equality means re-assigning the current key raises nothing and leaves the
            ' object unmarked.
            If ((Me._RoleNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CanBeNull false together with NOT NULL means Nothing is not a valid role name; the setter
    ''' itself still accepts it without complaint.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property RoleName() As String
        Get
            Return Me._RoleName
        End Get
        Set
            ' String.Equals is null-safe and ordinal, so "Admin" to "admin" is a change, while
            ' Nothing to Nothing is not.
            If (String.Equals(Me._RoleName, value) = false) Then
                Me.SendPropertyChanging
                Me._RoleName = value
                Me.SendPropertyChanged("RoleName")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsAllSMSReport", DbType:="Bit NOT NULL")>  _
    Public Property IsAllSMSReport() As Boolean
        Get
            Return Me._IsAllSMSReport
        End Get
        Set
            ' Boolean comparison; toggling to the same value raises no events, so repeated
            ' checkbox-style assignments do not mark the object modified.
            If ((Me._IsAllSMSReport = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsAllSMSReport = value
                Me.SendPropertyChanged("IsAllSMSReport")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsChatAllUser", DbType:="Bit NOT NULL")>  _
    Public Property IsChatAllUser() As Boolean
        Get
            Return Me._IsChatAllUser
        End Get
        Set
            If ((Me._IsChatAllUser = value)  _
                        = false) Then
                ' The changing notice must precede the write so a subscriber can still see the
                ' previous value; the changed notice follows the write so it sees the new one.
                Me.SendPropertyChanging
                Me._IsChatAllUser = value
                Me.SendPropertyChanged("IsChatAllUser")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FilterProductMethodNo", DbType:="TinyInt NOT NULL")>  _
    Public Property FilterProductMethodNo() As Byte
        Get
            Return Me._FilterProductMethodNo
        End Get
        Set
            ' Same compare-then-notify pattern as the other byte filters; a value outside what
            ' callers expect is stored as is, since nothing here checks its range.
            If ((Me._FilterProductMethodNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FilterProductMethodNo = value
                Me.SendPropertyChanged("FilterProductMethodNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FilterCustomerMethodNo", DbType:="TinyInt NOT NULL")>  _
    Public Property FilterCustomerMethodNo() As Byte
        Get
            Return Me._FilterCustomerMethodNo
        End Get
        Set
            If ((Me._FilterCustomerMethodNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FilterCustomerMethodNo = value
                Me.SendPropertyChanged("FilterCustomerMethodNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FilterSupplierMethodNo", DbType:="TinyInt NOT NULL")>  _
    Public Property FilterSupplierMethodNo() As Byte
        Get
            Return Me._FilterSupplierMethodNo
        End Get
        Set
            If ((Me._FilterSupplierMethodNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FilterSupplierMethodNo = value
                Me.SendPropertyChanged("FilterSupplierMethodNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FilterReportMethodNo", DbType:="TinyInt NOT NULL")>  _
    Public Property FilterReportMethodNo() As Byte
        Get
            Return Me._FilterReportMethodNo
        End Get
        Set
            If ((Me._FilterReportMethodNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FilterReportMethodNo = value
                Me.SendPropertyChanged("FilterReportMethodNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FilterAccountMethodNo", DbType:="TinyInt NOT NULL")>  _
    Public Property FilterAccountMethodNo() As Byte
        Get
            Return Me._FilterAccountMethodNo
        End Get
        Set
            If ((Me._FilterAccountMethodNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FilterAccountMethodNo = value
                Me.SendPropertyChanged("FilterAccountMethodNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultWarehouseNo", DbType:="Char(5)")>  _
    Public Property DefaultWarehouseNo() As String
        Get
            Return Me._DefaultWarehouseNo
        End Get
        Set
            ' Because of the padding noted on the field, assigning "AB" to an object that read "AB
            ' " from the database counts as a difference and raises both events.
            If (String.Equals(Me._DefaultWarehouseNo, value) = false) Then
                Me.SendPropertyChanging
                Me._DefaultWarehouseNo = value
                Me.SendPropertyChanged("DefaultWarehouseNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultAreaNo", DbType:="TinyInt")>  _
    Public Property DefaultAreaNo() As System.Nullable(Of Byte)
        Get
            Return Me._DefaultAreaNo
        End Get
        Set
            ' Nullable.Equals: Nothing versus Nothing is equal, Nothing versus 0 is not, and 3
            ' versus 3 is equal, so only real transitions notify.
            If (Me._DefaultAreaNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._DefaultAreaNo = value
                Me.SendPropertyChanged("DefaultAreaNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FilterSalesMethodNo", DbType:="TinyInt NOT NULL")>  _
    Public Property FilterSalesMethodNo() As Byte
        Get
            Return Me._FilterSalesMethodNo
        End Get
        Set
            If ((Me._FilterSalesMethodNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FilterSalesMethodNo = value
                Me.SendPropertyChanged("FilterSalesMethodNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShowAllAdvanceReport", DbType:="Bit NOT NULL")>  _
    Public Property ShowAllAdvanceReport() As Boolean
        Get
            Return Me._ShowAllAdvanceReport
        End Get
        Set
            If ((Me._ShowAllAdvanceReport = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ShowAllAdvanceReport = value
                Me.SendPropertyChanged("ShowAllAdvanceReport")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FilterJVMethodNo", DbType:="TinyInt NOT NULL")>  _
    Public Property FilterJVMethodNo() As Byte
        Get
            Return Me._FilterJVMethodNo
        End Get
        Set
            If ((Me._FilterJVMethodNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FilterJVMethodNo = value
                Me.SendPropertyChanged("FilterJVMethodNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsAllRole", DbType:="Bit NOT NULL")>  _
    Public Property IsAllRole() As Boolean
        Get
            Return Me._IsAllRole
        End Get
        Set
            If ((Me._IsAllRole = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsAllRole = value
                Me.SendPropertyChanged("IsAllRole")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Both events back the two interfaces; subscribers receive notices only through the protected
    ''' Send methods below.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' The backing delegate is Nothing until someone subscribes, so with no listeners the call
        ' does nothing.
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Overridable so a subclass can hook every property change; an override that skips the base
    ''' call silences PropertyChanged entirely.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            ' A new argument object is built per call so each notice names the exact property,
            ' unlike the shared argument used for PropertyChanging.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
End Class
