' Maps six database tables to LINQ to SQL entity classes through Table and Column attributes, with
' each Storage argument naming the private field that the mapper reads and writes directly.
' ProductionDetail, ProductionResult and UserSource have a primary key and implement change
' notification, so a DataContext can track edits and write them back. Each of their setters
' compares the new value with the field, raises PropertyChanging, assigns, then raises
' PropertyChanged with the property name. The other three classes have no primary key and no
' notification, and LINQ to SQL refuses to insert, update or delete rows of a type with no key
' member, so they serve for reading only.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq

''' <summary>
''' Row of dbo.ProductionDetails keyed by ProductionDetailNo. No member sets UpdateCheck or
''' IsVersion, so LINQ to SQL compares every mapped column in the WHERE clause of an update, and a
''' row changed by someone else since it was read fails with a change conflict.
''' </summary>
<Table(Name:="dbo.ProductionDetails")> _
Public Class ProductionDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging raise,
    ''' so no object is allocated per edit. LINQ to SQL only needs to learn that the entity is about
    ''' to change, so listeners are not told which property it is.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Because the Column attributes name these fields as Storage, values loaded from the database
    ''' are written here directly and no change events fire while a row is materialized.
    ''' </summary>
    Private _ProductionDetailNo As String

    Private _ProductionNo As String

    Private _InventoryAccountNo As String

    Private _ProductionAccountNo As String

    Private _ProductName As String

    Private _ProductNo As String

    Private _Qty As Decimal

    ''' <summary>
    ''' The only nullable numeric field in the class. Nothing maps to SQL NULL, while the Decimal
    ''' fields default to 0 and their columns forbid NULL.
    ''' </summary>
    Private _Weight As System.Nullable(Of Decimal)

    Private _ConvertionValue As Decimal

    Private _TotalQty As Decimal

    Private _UnitName As String

    Private _COGSPrice As Decimal

    Private _WarehouseNo As String

    Private _Description As String

    Private _BillOfMaterialNo As String

    Private _WorkOrderDetailNo As String

    Private _Total As Decimal

    Private _IsApplyToItem As Boolean

    ''' <summary>
    ''' Adds nothing to the base constructor, so strings start as Nothing, decimals as 0 and the
    ''' Boolean as False. String columns declared NOT NULL must be assigned before an insert, or the
    ''' database rejects the row.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Char(15) is fixed length, so SQL Server pads shorter keys with trailing spaces. A key saved
    ''' as "PD001" comes back with ten trailing spaces, and String.Equals treats the padded and
    ''' unpadded forms as different values.
    ''' </summary>
    <Column(Storage:="_ProductionDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property ProductionDetailNo As String
        Get
            Return Me._ProductionDetailNo
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side: Nothing equals Nothing, but
            ' Nothing and an empty string differ. The comparison is ordinal, so a change of letter
            ' case alone counts as a change and raises both events.
            If (String.Equals(Me._ProductionDetailNo, value) = False) Then
                ' PropertyChanging must fire while the field still holds the old value, so that a
                ' change tracker listening here can take the original before it is overwritten.
                ' Moving the assignment above this call would lose that original.
                Me.SendPropertyChanging()
                Me._ProductionDetailNo = value
                ' The name is passed as a literal, so renaming the property without changing this
                ' string leaves listeners watching a name that no longer fires.
                Me.SendPropertyChanged("ProductionDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductionNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property ProductionNo As String
        Get
            Return Me._ProductionNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ProductionNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductionNo = value
                Me.SendPropertyChanged("ProductionNo")
            End If
        End Set
    End Property

    <Column(Storage:="_InventoryAccountNo", DbType:="Char(10)")> _
    Public Property InventoryAccountNo As String
        Get
            Return Me._InventoryAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._InventoryAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._InventoryAccountNo = value
                Me.SendPropertyChanged("InventoryAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductionAccountNo", DbType:="Char(10)")> _
    Public Property ProductionAccountNo As String
        Get
            Return Me._ProductionAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ProductionAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductionAccountNo = value
                Me.SendPropertyChanged("ProductionAccountNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)> _
    Public Property ProductName As String
        Get
            Return Me._ProductName
        End Get
        Set(value As String)
            If (String.Equals(Me._ProductName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductName = value
                Me.SendPropertyChanged("ProductName")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property ProductNo As String
        Get
            Return Me._ProductNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) keeps five places after the point, so SQL Server rounds a value such as
    ''' 1.234567 to 1.23457 when it stores it. The in-memory value keeps all its digits until the
    ''' row is read again.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Qty As Decimal
        Get
            Return Me._Qty
        End Get
        Set(value As Decimal)
            ' Decimal comparison ignores scale, so assigning 1.00 over 1.0 counts as no change,
            ' and no events fire.
            If (Me._Qty <> value) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Column(Storage:="_Weight", DbType:="Decimal(18,5)")> _
    Public Property Weight As System.Nullable(Of Decimal)
        Get
            Return Me._Weight
        End Get
        Set(value As System.Nullable(Of Decimal))
            ' Nullable Equals treats two Nothing values as equal but Nothing and 0 as different,
            ' so clearing a weight of 0 to Nothing still raises both events.
            If (Me._Weight.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Weight = value
                Me.SendPropertyChanged("Weight")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NOT NULL Decimal(18,5) column. Nothing in this class relates it to Qty or TotalQty, so any
    ''' arithmetic that links them is done by callers.
    ''' </summary>
    <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property ConvertionValue As Decimal
        Get
            Return Me._ConvertionValue
        End Get
        Set(value As Decimal)
            If (Me._ConvertionValue <> value) Then
                Me.SendPropertyChanging()
                Me._ConvertionValue = value
                Me.SendPropertyChanged("ConvertionValue")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property TotalQty As Decimal
        Get
            Return Me._TotalQty
        End Get
        Set(value As Decimal)
            If (Me._TotalQty <> value) Then
                Me.SendPropertyChanging()
                Me._TotalQty = value
                Me.SendPropertyChanged("TotalQty")
            End If
        End Set
    End Property

    <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)> _
    Public Property UnitName As String
        Get
            Return Me._UnitName
        End Get
        Set(value As String)
            If (String.Equals(Me._UnitName, value) = False) Then
                Me.SendPropertyChanging()
                Me._UnitName = value
                Me.SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The SQL Money type keeps four decimal places, so a price of 2.123456 is stored as 2.1235.
    ''' </summary>
    <Column(Storage:="_COGSPrice", DbType:="Money NOT NULL")> _
    Public Property COGSPrice As Decimal
        Get
            Return Me._COGSPrice
        End Get
        Set(value As Decimal)
            If (Me._COGSPrice <> value) Then
                Me.SendPropertyChanging()
                Me._COGSPrice = value
                Me.SendPropertyChanged("COGSPrice")
            End If
        End Set
    End Property

    <Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)> _
    Public Property WarehouseNo As String
        Get
            Return Me._WarehouseNo
        End Get
        Set(value As String)
            If (String.Equals(Me._WarehouseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WarehouseNo = value
                Me.SendPropertyChanged("WarehouseNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) here, so this column takes part in the update check like the others. The
    ''' matching column in ProductionResult is Text and is excluded from that check.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="VarChar(MAX)")> _
    Public Property Description As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Column(Storage:="_BillOfMaterialNo", DbType:="Char(10)")> _
    Public Property BillOfMaterialNo As String
        Get
            Return Me._BillOfMaterialNo
        End Get
        Set(value As String)
            If (String.Equals(Me._BillOfMaterialNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._BillOfMaterialNo = value
                Me.SendPropertyChanged("BillOfMaterialNo")
            End If
        End Set
    End Property

    <Column(Storage:="_WorkOrderDetailNo", DbType:="Char(15)")> _
    Public Property WorkOrderDetailNo As String
        Get
            Return Me._WorkOrderDetailNo
        End Get
        Set(value As String)
            If (String.Equals(Me._WorkOrderDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WorkOrderDetailNo = value
                Me.SendPropertyChanged("WorkOrderDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Total", DbType:="Money NOT NULL")> _
    Public Property Total As Decimal
        Get
            Return Me._Total
        End Get
        Set(value As Decimal)
            If (Me._Total <> value) Then
                Me.SendPropertyChanging()
                Me._Total = value
                Me.SendPropertyChanged("Total")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to Boolean, and a new instance writes False unless the property is set.
    ''' </summary>
    <Column(Storage:="_IsApplyToItem", DbType:="Bit NOT NULL")> _
    Public Property IsApplyToItem As Boolean
        Get
            Return Me._IsApplyToItem
        End Get
        Set(value As Boolean)
            If (Me._IsApplyToItem <> value) Then
                Me.SendPropertyChanging()
                Me._IsApplyToItem = value
                Me.SendPropertyChanged("IsApplyToItem")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every setter in this class raises this event just before it assigns a field. This is the
    ''' hook LINQ to SQL uses to copy an entity's original values only when it first changes.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Skips raising when no handler is attached. Overridable, so a derived class can add work
    ''' before or after the notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, ProductionDetail.emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing event, this builds a new args object on each call so that it can carry
    ''' the name of the property that changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
''' <summary>
''' Row of dbo.ProductionResults keyed by ProductionResultNo, with the same setter pattern as
''' ProductionDetail. Here ProductNo and ProductName may be NULL, and it has no ProductionAccountNo
''' or Total column.
''' </summary>
<Table(Name:="dbo.ProductionResults")> _
Public Class ProductionResult
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' The same reuse as in ProductionDetail: one empty-named args object serves every
    ''' PropertyChanging raise in this class.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ProductionResultNo As String

    Private _ProductionNo As String

    Private _InventoryAccountNo As String

    Private _ProductNo As String

    Private _ProductName As String

    Private _Qty As Decimal

    Private _Weight As System.Nullable(Of Decimal)

    Private _ConvertionValue As Decimal

    Private _TotalQty As Decimal

    Private _UnitName As String

    Private _COGSPrice As Decimal

    Private _WarehouseNo As String

    Private _Description As String

    Private _BillOfMaterialNo As String

    Private _WorkOrderDetailNo As String

    Private _IsApplyToItem As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' A fixed-length Char(15) key, so padding applies just as it does for ProductionDetailNo.
    ''' </summary>
    <Column(Storage:="_ProductionResultNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property ProductionResultNo As String
        Get
            Return Me._ProductionResultNo
        End Get
        Set(value As String)
            ' No parentheses around the condition, but String.Equals behaves exactly as in the
            ' other setters.
            If String.Equals(Me._ProductionResultNo, value) = False Then
                Me.SendPropertyChanging()
                Me._ProductionResultNo = value
                Me.SendPropertyChanged("ProductionResultNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductionNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property ProductionNo As String
        Get
            Return Me._ProductionNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ProductionNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductionNo = value
                Me.SendPropertyChanged("ProductionNo")
            End If
        End Set
    End Property

    <Column(Storage:="_InventoryAccountNo", DbType:="Char(10)")> _
    Public Property InventoryAccountNo As String
        Get
            Return Me._InventoryAccountNo
        End Get
        Set(value As String)
            If String.Equals(Me._InventoryAccountNo, value) = False Then

                Me.SendPropertyChanging()
                Me._InventoryAccountNo = value
                Me.SendPropertyChanged("InventoryAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable here, unlike the NOT NULL ProductNo in ProductionDetail, so a result row can be
    ''' saved without a product number.
    ''' </summary>
    <Column(Storage:="_ProductNo", DbType:="Char(10)")> _
    Public Property ProductNo As String
        Get
            Return Me._ProductNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(200) without NOT NULL, so Nothing is stored as NULL rather than being refused.
    ''' </summary>
    <Column(Storage:="_ProductName", DbType:="VarChar(200)")> _
    Public Property ProductName As String
        Get
            Return Me._ProductName
        End Get
        Set(value As String)
            If (String.Equals(Me._ProductName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductName = value
                Me.SendPropertyChanged("ProductName")
            End If
        End Set
    End Property

    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Qty As Decimal
        Get
            Return Me._Qty
        End Get
        Set(value As Decimal)
            If (Me._Qty <> value) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Column(Storage:="_Weight", DbType:="Decimal(18,5)")> _
    Public Property Weight As System.Nullable(Of Decimal)
        Get
            Return Me._Weight
        End Get
        Set(value As System.Nullable(Of Decimal))
            If (Me._Weight.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Weight = value
                Me.SendPropertyChanged("Weight")
            End If
        End Set
    End Property

    <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property ConvertionValue As Decimal
        Get
            Return Me._ConvertionValue
        End Get
        Set(value As Decimal)
            If (Me._ConvertionValue <> value) Then
                Me.SendPropertyChanging()
                Me._ConvertionValue = value
                Me.SendPropertyChanged("ConvertionValue")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property TotalQty As Decimal
        Get
            Return Me._TotalQty
        End Get
        Set(value As Decimal)
            If (Me._TotalQty <> value) Then
                Me.SendPropertyChanging()
                Me._TotalQty = value
                Me.SendPropertyChanged("TotalQty")
            End If
        End Set
    End Property

    <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)> _
    Public Property UnitName As String
        Get
            Return Me._UnitName
        End Get
        Set(value As String)
            If (String.Equals(Me._UnitName, value) = False) Then
                Me.SendPropertyChanging()
                Me._UnitName = value
                Me.SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    <Column(Storage:="_COGSPrice", DbType:="Money NOT NULL")> _
    Public Property COGSPrice As Decimal
        Get
            Return Me._COGSPrice
        End Get
        Set(value As Decimal)
            If (Me._COGSPrice <> value) Then
                Me.SendPropertyChanging()
                Me._COGSPrice = value
                Me.SendPropertyChanged("COGSPrice")
            End If
        End Set
    End Property

    <Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)> _
    Public Property WarehouseNo As String
        Get
            Return Me._WarehouseNo
        End Get
        Set(value As String)
            If (String.Equals(Me._WarehouseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WarehouseNo = value
                Me.SendPropertyChanged("WarehouseNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server cannot compare Text values with =, so UpdateCheck.Never keeps this column out of
    ''' the WHERE clause of an update. As a result, a concurrent edit to Description alone never
    ''' raises a change conflict.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Description As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Column(Storage:="_BillOfMaterialNo", DbType:="Char(10)")> _
    Public Property BillOfMaterialNo As String
        Get
            Return Me._BillOfMaterialNo
        End Get
        Set(value As String)
            If (String.Equals(Me._BillOfMaterialNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._BillOfMaterialNo = value
                Me.SendPropertyChanged("BillOfMaterialNo")
            End If
        End Set
    End Property

    <Column(Storage:="_WorkOrderDetailNo", DbType:="Char(15)")> _
    Public Property WorkOrderDetailNo As String
        Get
            Return Me._WorkOrderDetailNo
        End Get
        Set(value As String)
            If (String.Equals(Me._WorkOrderDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WorkOrderDetailNo = value
                Me.SendPropertyChanged("WorkOrderDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL, and False unless it is set, just as in ProductionDetail.
    ''' </summary>
    <Column(Storage:="_IsApplyToItem", DbType:="Bit NOT NULL")> _
    Public Property IsApplyToItem As Boolean
        Get
            Return Me._IsApplyToItem
        End Get
        Set(value As Boolean)
            If (Me._IsApplyToItem <> value) Then
                Me.SendPropertyChanging()
                Me._IsApplyToItem = value
                Me.SendPropertyChanged("IsApplyToItem")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before each assignment in this class, sharing the one empty-named args object.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, ProductionResult.emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' No member is marked IsPrimaryKey and the class has no change notification, so LINQ to SQL can
''' fill it from queries but cannot insert, update or delete its rows.
''' </summary>
<Table(Name:="dbo.TicketDepartmentToInherit")>
Public Class TicketDepartmentToInherit

    Private _TicketNo As String

    ''' <summary>
    ''' Int NOT NULL, so a new instance holds 0 until the property is set.
    ''' </summary>
    Private _ToTicketDepartmentNo As Integer

    Private _TicketDepartmentName As String
    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_TicketNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property TicketNo As String
        Get
            Return Me._TicketNo
        End Get
        Set(value As String)
            ' With no event to raise, this comparison only skips a redundant assignment and has no
            ' visible effect.
            If (String.Equals(Me._TicketNo, value) = False) Then
                Me._TicketNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_ToTicketDepartmentNo", DbType:="Int NOT NULL")> _
    Public Property ToTicketDepartmentNo As Integer
        Get
            Return Me._ToTicketDepartmentNo
        End Get
        Set(value As Integer)
            If (Me._ToTicketDepartmentNo <> value) Then
                Me._ToTicketDepartmentNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_TicketDepartmentName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property TicketDepartmentName As String
        Get
            Return Me._TicketDepartmentName
        End Get
        Set(value As String)
            If (String.Equals(Me._TicketDepartmentName, value) = False) Then
                Me._TicketDepartmentName = value
            End If
        End Set
    End Property

End Class
''' <summary>
''' Mirrors TicketDepartmentToInherit but maps FromTicketDepartmentNo in place of
''' ToTicketDepartmentNo. It is also keyless, so it is read-only under LINQ to SQL.
''' </summary>
<Table(Name:="dbo.TicketFromDepartmentInherit")>
Public Class TicketFromDepartmentInherit

    Private _TicketNo As String

    Private _FromTicketDepartmentNo As Integer

    Private _TicketDepartmentName As String
    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_TicketNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property TicketNo As String
        Get
            Return Me._TicketNo
        End Get
        Set(value As String)
            ' As in the other keyless classes, the setter only assigns, so edits are never
            ' reported to a listener.
            If (String.Equals(Me._TicketNo, value) = False) Then
                Me._TicketNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_FromTicketDepartmentNo", DbType:="Int NOT NULL")> _
    Public Property FromTicketDepartmentNo As Integer
        Get
            Return Me._FromTicketDepartmentNo
        End Get
        Set(value As Integer)
            If (Me._FromTicketDepartmentNo <> value) Then
                Me._FromTicketDepartmentNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_TicketDepartmentName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property TicketDepartmentName As String
        Get
            Return Me._TicketDepartmentName
        End Get
        Set(value As String)
            If (String.Equals(Me._TicketDepartmentName, value) = False) Then
                Me._TicketDepartmentName = value
            End If
        End Set
    End Property

End Class
''' <summary>
''' Row of dbo.UserSource with an Int key. The key is not marked IsDbGenerated, so the caller must
''' assign UserSourceNo before an insert, and two new rows left at 0 collide on the key.
''' </summary>
<Table(Name:="dbo.UserSource")> _
Public Class UserSource
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _UserSourceNo As Integer

    Private _UserSourceName As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Because UserSourceNo is the identity member, LINQ to SQL uses it to recognize the same row
    ''' across queries, so changing it on a tracked entity changes which row the object stands for.
    ''' </summary>
    <Column(Storage:="_UserSourceNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property UserSourceNo As Integer
        Get
            Return Me._UserSourceNo
        End Get
        Set(value As Integer)
            If (Me._UserSourceNo <> value) Then
                Me.SendPropertyChanging()
                Me._UserSourceNo = value
                Me.SendPropertyChanged("UserSourceNo")
            End If
        End Set
    End Property

    <Column(Storage:="_UserSourceName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property UserSourceName As String
        Get
            Return Me._UserSourceName
        End Get
        Set(value As String)
            If (String.Equals(Me._UserSourceName, value) = False) Then
                Me.SendPropertyChanging()
                Me._UserSourceName = value
                Me.SendPropertyChanged("UserSourceName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Fires before each assignment with the shared empty-named args, as in the two production
    ''' classes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, UserSource.emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
''' <summary>
''' Keyless and without notification, so it is read-only under LINQ to SQL like the ticket
''' department classes.
''' </summary>
<Table(Name:="dbo.FilterAccountMethod")> _
Public Class FilterAccountMethod
    ''' <summary>
    ''' Byte matches the TinyInt column range of 0 to 255. Assigning a larger Integer, such as 256,
    ''' raises OverflowException at the conversion before the setter runs.
    ''' </summary>
    Private _FilterMethodNo As Byte

    Private _FilterMethodName As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_FilterMethodNo", DbType:="TinyInt NOT NULL")> _
    Public Property FilterMethodNo As Byte
        Get
            Return Me._FilterMethodNo
        End Get
        Set(value As Byte)
            ' Only skips a redundant assignment, because this class raises no change events.
            If (Me._FilterMethodNo <> value) Then
                Me._FilterMethodNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(100) NOT NULL. The setter does not check length, so a name longer than 100
    ''' characters is caught by the database only when the row is written.
    ''' </summary>
    <Column(Storage:="_FilterMethodName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property FilterMethodName As String
        Get
            Return Me._FilterMethodName
        End Get
        Set(value As String)
            If (String.Equals(Me._FilterMethodName, value) = False) Then
                Me._FilterMethodName = value
            End If
        End Set
    End Property

End Class
