' Maps five SQL Server tables to LINQ to SQL entity classes, one class per table, with each column
' exposed as a property backed by the private field named in its Storage setting. Every setter
' compares the incoming value with the stored one and, only when they differ, raises
' PropertyChanging, assigns the field, then raises PropertyChanged with the property name. A
' DataContext that tracks these objects uses PropertyChanging to capture original values before
' the first edit, so that event has to fire before the field changes. Four of the five classes key
' on two columns together, and ProductionExpense keys on one.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

''' <summary>
''' Each row is identified by RoleNo and SMSReport together, so the same RoleNo can appear once per
''' SMSReport value.
''' </summary>
<Table(Name:="dbo.RoleSMS")>
Public Class RoleSMs
   Implements INotifyPropertyChanging, INotifyPropertyChanged

   ''' <summary>
   ''' A single shared instance is reused for every changing notification from every RoleSMs object,
   ''' so no allocation happens per edit; listeners cannot tell from it which property is about to
   ''' change.
   ''' </summary>
   Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

   ''' <summary>
   ''' LINQ to SQL needs a public parameterless constructor to create objects for query results.
   ''' Fields start at 0 and False until loaded or assigned.
   ''' </summary>
   Public Sub New()
       MyBase.New
   End Sub

   Private _RoleNo As Integer

   Private _SMSReport As Integer

   Private _IsUpdatedAllowed As Boolean

   ''' <summary>
   ''' Because Storage names the field, LINQ to SQL writes _RoleNo directly when loading rows,
   ''' bypassing this setter, so loading raises no change events and is not counted as an edit.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
   Public Property RoleNo() As Integer
       Get
           Return Me._RoleNo
       End Get
       Set
           ' Assigning the value already held does nothing, so rebinding the same number does not
           ' mark the entity as modified or notify listeners.
           If ((Me._RoleNo = value)  _
                       = false) Then
               ' Raised before the assignment so a tracking DataContext can still read the old
               ' value and keep it as the original.
               Me.SendPropertyChanging
               Me._RoleNo = value
               Me.SendPropertyChanged("RoleNo")
           End If
       End Set
   End Property

   ''' <summary>
   ''' Second half of the composite key. LINQ to SQL's identity cache keys on both values, so they
   ''' should be final before the object is attached.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SMSReport", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
   Public Property SMSReport() As Integer
       Get
           Return Me._SMSReport
       End Get
       Set
           If ((Me._SMSReport = value)  _
                       = false) Then
               Me.SendPropertyChanging
               Me._SMSReport = value
               Me.SendPropertyChanged("SMSReport")
           End If
       End Set
   End Property

   ''' <summary>
   ''' Bit NOT NULL maps to Boolean. A new object defaults to False, and that value is what gets
   ''' inserted unless it is set.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsUpdatedAllowed", DbType:="Bit NOT NULL")>  _
   Public Property IsUpdatedAllowed() As Boolean
       Get
           Return Me._IsUpdatedAllowed
       End Get
       Set
           If ((Me._IsUpdatedAllowed = value)  _
                       = false) Then
               Me.SendPropertyChanging
               Me._IsUpdatedAllowed = value
               Me.SendPropertyChanged("IsUpdatedAllowed")
           End If
       End Set
   End Property

   Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

   Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

   ''' <summary>
   ''' Overridable, so a derived class can add its own work around each notification; the setters
   ''' call it through Me and so reach any override.
   ''' </summary>
   Protected Overridable Sub SendPropertyChanging()
       ' PropertyChangingEvent is the hidden delegate field Visual Basic generates for the
       ' PropertyChanging event; it is Nothing while no handler is attached, and then nothing is
       ' raised.
       If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                   = true) Then
           RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
       End If
   End Sub

   ''' <summary>
   ''' Unlike the changing notification, this builds new args on every call so each listener learns
   ''' which property changed.
   ''' </summary>
   Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
       If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                   = true) Then
           RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
       End If
   End Sub
End Class

''' <summary>
''' Unlike the other classes here, rows are keyed by ProductionExpenseNo alone; ProductionNo and
''' AccountNo are ordinary columns.
''' </summary>
<Table(Name:="dbo.ProductionExpenses")>
Public Class ProductionExpense
   Implements INotifyPropertyChanging, INotifyPropertyChanged

   Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

   Public Sub New()
       MyBase.New
   End Sub

   ''' <summary>
   ''' String fields start as Nothing, but their columns are NOT NULL, so they need values before
   ''' the row is inserted.
   ''' </summary>
   Private _ProductionExpenseNo As [String]

   Private _ProductionNo As [String]

   Private _AccountNo As [String]

   Private _Amount As Decimal

   Private _IsApplyToItem As Boolean

   ''' <summary>
   ''' Char(15) is fixed length: SQL Server pads shorter values with spaces, so "E1" assigned here
   ''' is read back as "E1" followed by 13 spaces.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionExpenseNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
   Public Property ProductionExpenseNo() As [String]
       Get
           Return Me._ProductionExpenseNo
       End Get
       Set
           ' The shared String.Equals accepts Nothing on either side without throwing and compares
           ' ordinally, so "e1" replacing "E1" counts as a change and Nothing replacing Nothing
           ' does not. Given the padding of Char(15), an unpadded value that matches a stored
           ' padded one still differs and raises events.
           If (String.Equals(Me._ProductionExpenseNo, value) = false) Then
               Me.SendPropertyChanging
               Me._ProductionExpenseNo = value
               Me.SendPropertyChanged("ProductionExpenseNo")
           End If
       End Set
   End Property

   ''' <summary>
   ''' Same padding applies: Char(10) values come back at ten characters.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
   Public Property ProductionNo() As [String]
       Get
           Return Me._ProductionNo
       End Get
       Set
           If (String.Equals(Me._ProductionNo, value) = false) Then
               Me.SendPropertyChanging
               Me._ProductionNo = value
               Me.SendPropertyChanged("ProductionNo")
           End If
       End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
   Public Property AccountNo() As [String]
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

   ''' <summary>
   ''' Money keeps four decimal places in SQL Server, so a Decimal with more fractional digits is
   ''' rounded when stored and will read back different from what was assigned.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Amount", DbType:="Money NOT NULL")>  _
   Public Property Amount() As Decimal
       Get
           Return Me._Amount
       End Get
       Set
           ' Decimal equality ignores trailing zeros: 5.0 and 5.00 compare equal, so switching
           ' between them raises nothing and leaves the entity unchanged.
           If ((Me._Amount = value)  _
                       = false) Then
               Me.SendPropertyChanging
               Me._Amount = value
               Me.SendPropertyChanged("Amount")
           End If
       End Set
   End Property

   ''' <summary>
   ''' Boolean guard: only a flip from True to False or back raises events.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsApplyToItem", DbType:="Bit NOT NULL")>  _
   Public Property IsApplyToItem() As Boolean
       Get
           Return Me._IsApplyToItem
       End Get
       Set
           If ((Me._IsApplyToItem = value)  _
                       = false) Then
               Me.SendPropertyChanging
               Me._IsApplyToItem = value
               Me.SendPropertyChanged("IsApplyToItem")
           End If
       End Set
   End Property

   Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

   Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

   Protected Overridable Sub SendPropertyChanging()
       If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                   = true) Then
           RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
       End If
   End Sub

   Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
       If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                   = true) Then
           RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
       End If
   End Sub
End Class

''' <summary>
''' One row per pairing of ProductionResultNo and ProductSerialNumberNo; neither column alone is
''' unique.
''' </summary>
<Table(Name:="dbo.ProductionResultSN")>
Public Class ProductionResultSN
   Implements INotifyPropertyChanging, INotifyPropertyChanged

   Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

   Public Sub New()
       MyBase.New
   End Sub

   Private _ProductionResultNo As String

   Private _ProductSerialNumberNo As String

   Private _ProductionNo As String

   Private _Qty As Decimal

   ''' <summary>
   ''' First part of the composite key, Char(15) and padded like the other fixed-length keys.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionResultNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>
   Public Property ProductionResultNo() As [String]
       Get
           Return Me._ProductionResultNo
       End Get
       Set
           If (String.Equals(Me._ProductionResultNo, value) = False) Then
               Me.SendPropertyChanging()
               Me._ProductionResultNo = value
               Me.SendPropertyChanged("ProductionResultNo")
           End If
       End Set
   End Property

   ''' <summary>
   ''' Second key part. Changing either key half on an attached object alters its identity, so both
   ''' should be set before the object is attached.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>
   Public Property ProductSerialNumberNo() As [String]
       Get
           Return Me._ProductSerialNumberNo
       End Get
       Set
           If (String.Equals(Me._ProductSerialNumberNo, value) = False) Then
               Me.SendPropertyChanging()
               Me._ProductSerialNumberNo = value
               Me.SendPropertyChanged("ProductSerialNumberNo")
           End If
       End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>
   Public Property ProductionNo() As [String]
       Get
           Return Me._ProductionNo
       End Get
       Set
           If (String.Equals(Me._ProductionNo, value) = False) Then
               Me.SendPropertyChanging()
               Me._ProductionNo = value
               Me.SendPropertyChanged("ProductionNo")
           End If
       End Set
   End Property

   ''' <summary>
   ''' Decimal(18,5) holds up to 13 digits before the point and 5 after, so 1.234567 is stored as
   ''' 1.23457.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
   Public Property Qty() As Decimal
       Get
           Return Me._Qty
       End Get
       Set
           ' As with Amount, 2.5 and 2.50000 compare equal here, so reassigning the loaded value
           ' does not mark the row changed.
           If ((Me._Qty = value) = False) Then
               Me.SendPropertyChanging()
               Me._Qty = value
               Me.SendPropertyChanged("Qty")
           End If
       End Set
   End Property

   Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

   Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

   Protected Overridable Sub SendPropertyChanging()
       If ((Not (Me.PropertyChangingEvent) Is Nothing) = True) Then
           RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
       End If
   End Sub

   Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
       If ((Not (Me.PropertyChangedEvent) Is Nothing) = True) Then
           RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
       End If
   End Sub
End Class

''' <summary>
''' Same column shape as ProductionResultSN, but keyed on ProductionDetailNo with
''' ProductSerialNumberNo.
''' </summary>
<Table(Name:="dbo.ProductionSN")>
Public Class ProductionSN
   Implements INotifyPropertyChanging, INotifyPropertyChanged

   Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

   Public Sub New()
       MyBase.New
   End Sub

   Private _ProductionDetailNo As [String]

   Private _ProductSerialNumberNo As [String]

   Private _ProductionNo As [String]

   Private _Qty As Decimal

   ''' <summary>
   ''' Char(15) key; assignments compare against the padded value loaded from the database.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
   Public Property ProductionDetailNo() As [String]
       Get
           Return Me._ProductionDetailNo
       End Get
       Set
           If (String.Equals(Me._ProductionDetailNo, value) = false) Then
               Me.SendPropertyChanging
               Me._ProductionDetailNo = value
               Me.SendPropertyChanged("ProductionDetailNo")
           End If
       End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
   Public Property ProductSerialNumberNo() As [String]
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

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
   Public Property ProductionNo() As [String]
       Get
           Return Me._ProductionNo
       End Get
       Set
           If (String.Equals(Me._ProductionNo, value) = false) Then
               Me.SendPropertyChanging
               Me._ProductionNo = value
               Me.SendPropertyChanged("ProductionNo")
           End If
       End Set
   End Property

   ''' <summary>
   ''' Same Decimal(18,5) precision as ProductionResultSN.Qty: five fractional digits survive a
   ''' round trip.
   ''' </summary>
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
       If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                   = true) Then
           RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
       End If
   End Sub

   Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
       If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                   = true) Then
           RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
       End If
   End Sub
End Class

''' <summary>
''' Link rows between a contact and a group; the pair of numbers is the whole key, so each contact
''' can belong to a given group once.
''' </summary>
<Table(Name:="dbo.ContactGroups")>
Public Class ContactGroup
   Implements INotifyPropertyChanging, INotifyPropertyChanged

   Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

   Public Sub New()
       MyBase.New
   End Sub

   ''' <summary>
   ''' Long here because its column is BigInt, while GroupNo is Int and maps to Integer.
   ''' </summary>
   Private _ContactNo As Long
   Private _GroupNo As Integer


   ''' <summary>
   ''' First key half; the Storage mapping lets loads fill _ContactNo without raising events.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ContactNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>
   Public Property ContactNo() As Long
       Get
           Return Me._ContactNo
       End Get
       Set
           ' Value comparison on Long, so only a different number raises PropertyChanging and
           ' PropertyChanged.
           If ((Me._ContactNo = value) = False) Then
               Me.SendPropertyChanging()
               Me._ContactNo = value
               Me.SendPropertyChanged("ContactNo")
           End If
       End Set
   End Property


   ''' <summary>
   ''' Second key half; together with ContactNo it is what LINQ to SQL uses to recognise the same
   ''' row across queries.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GroupNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>
   Public Property GroupNo() As Integer
       Get
           Return Me._GroupNo
       End Get
       Set
           If ((Me._GroupNo = value) = False) Then
               Me.SendPropertyChanging()
               Me._GroupNo = value
               Me.SendPropertyChanged("GroupNo")
           End If
       End Set
   End Property

   Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

   Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

   ''' <summary>
   ''' Same pattern as the other classes: one shared args instance, raised only when a handler is
   ''' attached.
   ''' </summary>
   Protected Overridable Sub SendPropertyChanging()
       If ((Not (Me.PropertyChangingEvent) Is Nothing) = True) Then
           RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
       End If
   End Sub

   ''' <summary>
   ''' Passes the property name so bound controls or the DataContext can react to that column alone.
   ''' </summary>
   Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
       If ((Not (Me.PropertyChangedEvent) Is Nothing) = True) Then
           RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
       End If
   End Sub
End Class
