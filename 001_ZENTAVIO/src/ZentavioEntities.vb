' LINQ to SQL entity classes, each mapping one table named in its Table attribute, with one public
' property per column. Each property keeps its value in the private field named by Storage, so
' rows read from the database are written straight into those fields without running the setters
' or raising events. Every setter does the same four steps: skip if the value is unchanged, raise
' PropertyChanging, assign the field, then raise PropertyChanged with the property's name. A
' DataContext that tracks these objects uses PropertyChanging to copy an entity's original values
' before its first edit. That is why the changing event must fire before the field is assigned.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
''' <summary>
''' One row of dbo.SNHistory, keyed by No alone. QtyIn, QtyOut and QtyLeft are plain stored columns;
''' nothing in this class computes QtyLeft from the other two.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SNHistory")>
Public Class SNHistory
   Implements INotifyPropertyChanging, INotifyPropertyChanged

   ''' <summary>
   ''' Backing field named by the No column's Storage. Materialized rows fill it directly, so no
   ''' change events fire while loading.
   ''' </summary>
   Private _No As Long
   ''' <summary>
   ''' Byte matches TinyInt, so values are limited to 0 through 255 on both sides.
   ''' </summary>
   Private _SourceNo As Byte
   ''' <summary>
   ''' Char(10) is fixed width, so SQL Server returns shorter values padded with trailing spaces to
   ''' ten characters. The ordinal String.Equals in the setter then treats an unpadded "A1" as
   ''' different from the loaded value.
   ''' </summary>
   Private _ProductSerialNumberNo As String
   Private _OrderNo As Integer
   Private _RefNo As String
   Private _RefID As String
   Private _RefDetailNo As String
   Private _WarehouseNo As String
   ''' <summary>
   ''' The column type is Date, so only the day survives storage; any time part assigned here is not
   ''' kept by the database.
   ''' </summary>
   Private _RefDate As Date
   ''' <summary>
   ''' Decimal(18,5) keeps five fractional digits, so 1.234567 is stored as 1.23457. Any further
   ''' digits do not survive a round trip.
   ''' </summary>
   Private _QtyIn As Decimal
   Private _QtyOut As Decimal
   Private _QtyLeft As Decimal

   Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
   Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
   ''' <summary>
   ''' Shared across all instances because the changing event here never carries a property name.
   ''' One empty-named args object therefore serves every setter without a new allocation.
   ''' </summary>
   Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

   ''' <summary>
   ''' Sole primary key. It is the identity LINQ to SQL uses to find this row for updates and
   ''' deletes.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
   Public Property No() As Long
      Get
         Return Me._No
      End Get
      Set
         ' The guard keeps an unchanged assignment from raising events. Reassigning the current
         ' value therefore does not mark the entity as modified.
         If (Not (Me._No = Value)) Then
            ' Must run before the assignment below so a tracking listener can still see the old
            ' value.
            Me.SendPropertyChanging()
            Me._No = Value
            Me.SendPropertyChanged("No")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SourceNo", DbType:="TinyInt NOT NULL")>
   Public Property SourceNo() As Byte
      Get
         Return Me._SourceNo
      End Get
      Set
         If (Not (Me._SourceNo = Value)) Then
            Me.SendPropertyChanging()
            Me._SourceNo = Value
            Me.SendPropertyChanged("SourceNo")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
   Public Property ProductSerialNumberNo() As String
      Get
         Return Me._ProductSerialNumberNo
      End Get
      Set
         ' The shared String.Equals accepts Nothing on either side and compares ordinally and
         ' case-sensitively. So "ab" to "AB" counts as a change, and Nothing to Nothing does not.
         If (String.Equals(Me._ProductSerialNumberNo, Value) = False) Then
            Me.SendPropertyChanging()
            Me._ProductSerialNumberNo = Value
            Me.SendPropertyChanged("ProductSerialNumberNo")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderNo", DbType:="Int NOT NULL")>
   Public Property OrderNo() As Integer
      Get
         Return Me._OrderNo
      End Get
      Set
         If (Not (Me._OrderNo = Value)) Then
            Me.SendPropertyChanging()
            Me._OrderNo = Value
            Me.SendPropertyChanged("OrderNo")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
   Public Property RefNo() As String
      Get
         Return Me._RefNo
      End Get
      Set
         If (String.Equals(Me._RefNo, Value) = False) Then
            Me.SendPropertyChanging()
            Me._RefNo = Value
            Me.SendPropertyChanged("RefNo")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
   Public Property RefID() As String
      Get
         Return Me._RefID
      End Get
      Set
         If (String.Equals(Me._RefID, Value) = False) Then
            Me.SendPropertyChanging()
            Me._RefID = Value
            Me.SendPropertyChanged("RefID")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False)>
   Public Property RefDetailNo() As String
      Get
         Return Me._RefDetailNo
      End Get
      Set
         If (String.Equals(Me._RefDetailNo, Value) = False) Then
            Me.SendPropertyChanging()
            Me._RefDetailNo = Value
            Me.SendPropertyChanged("RefDetailNo")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)>
   Public Property WarehouseNo() As String
      Get
         Return Me._WarehouseNo
      End Get
      Set
         If (String.Equals(Me._WarehouseNo, Value) = False) Then
            Me.SendPropertyChanging()
            Me._WarehouseNo = Value
            Me.SendPropertyChanged("WarehouseNo")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefDate", DbType:="Date NOT NULL")>
   Public Property RefDate() As Date
      Get
         Return Me._RefDate
      End Get
      Set
         ' Date.Compare works on full ticks, so two values on the same day but at different times
         ' count as a change. This holds even though the Date column will store them the same.
         If (Date.Compare(Me._RefDate, Value) <> 0) Then
            Me.SendPropertyChanging()
            Me._RefDate = Value
            Me.SendPropertyChanged("RefDate")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyIn", DbType:="Decimal(18,5) NOT NULL")>
   Public Property QtyIn() As Decimal
      Get
         Return Me._QtyIn
      End Get
      Set
         ' Decimal equality is by value, so changing 1.0 to 1.00 raises no events even though the
         ' scale differs.
         If ((Me._QtyIn = Value) = False) Then
            Me.SendPropertyChanging()
            Me._QtyIn = Value
            Me.SendPropertyChanged("QtyIn")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyOut", DbType:="Decimal(18,5) NOT NULL")>
   Public Property QtyOut() As Decimal
      Get
         Return Me._QtyOut
      End Get
      Set
         If ((Me._QtyOut = Value) = False) Then
            Me.SendPropertyChanging()
            Me._QtyOut = Value
            Me.SendPropertyChanged("QtyOut")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyLeft", DbType:="Decimal(18,5) NOT NULL")>
   Public Property QtyLeft() As Decimal
      Get
         Return Me._QtyLeft
      End Get
      Set
         If ((Me._QtyLeft = Value) = False) Then
            Me.SendPropertyChanging()
            Me._QtyLeft = Value
            Me.SendPropertyChanged("QtyLeft")
         End If
      End Set
   End Property

   ''' <summary>
   ''' Raises PropertyChanging only when a handler is attached, always with the shared empty-named
   ''' args. Listeners therefore learn that some property is about to change, not which one.
   ''' </summary>
   Protected Overridable Sub SendPropertyChanging()
      If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
         RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
      End If
   End Sub

   ''' <summary>
   ''' Builds new args carrying the name passed by the setter. Those names are string literals, so
   ''' renaming a property means updating its literal too, or listeners will receive a stale name.
   ''' </summary>
   Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
      If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
         RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
      End If
   End Sub

End Class

''' <summary>
''' One row of dbo.TransactionPointTypes, keyed by TransactionPointTypeNo, with the same setter and
''' event pattern as SNHistory.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TransactionPointTypes")>
Public Class TransactionPointType
   Implements INotifyPropertyChanging, INotifyPropertyChanged
   Private _TransactionPointTypeNo As Integer
   ''' <summary>
   ''' VarChar(100) NOT NULL with CanBeNull False, so LINQ to SQL expects a non-Nothing value here
   ''' when it inserts or updates.
   ''' </summary>
   Private _TransactionPointTypeName As String
   ''' <summary>
   ''' Maps a Bit NOT NULL column, so only True or False can be stored.
   ''' </summary>
   Private _IsSystem As Boolean

   Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
   Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
   Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TransactionPointTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
   Public Property TransactionPointTypeNo() As Integer
      Get
         Return Me._TransactionPointTypeNo
      End Get
      Set
         ' Writing "= False" has the same meaning as Not in the other setters: events fire only on
         ' a real change.
         If ((Me._TransactionPointTypeNo = Value) = False) Then
            Me.SendPropertyChanging()
            Me._TransactionPointTypeNo = Value
            Me.SendPropertyChanged("TransactionPointTypeNo")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TransactionPointTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
   Public Property TransactionPointTypeName() As String
      Get
         Return Me._TransactionPointTypeName
      End Get
      Set
         If (String.Equals(Me._TransactionPointTypeName, Value) = False) Then
            Me.SendPropertyChanging()
            Me._TransactionPointTypeName = Value
            Me.SendPropertyChanged("TransactionPointTypeName")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsSystem", DbType:="Bit NOT NULL")>
   Public Property IsSystem() As Boolean
      Get
         Return Me._IsSystem
      End Get
      Set
         If (Not (Me._IsSystem = Value)) Then
            Me.SendPropertyChanging()
            Me._IsSystem = Value
            Me.SendPropertyChanged("IsSystem")
         End If
      End Set
   End Property

   ''' <summary>
   ''' Same behaviour as SNHistory.SendPropertyChanging: fires only when a handler is attached, with
   ''' the shared empty-named args.
   ''' </summary>
   Protected Overridable Sub SendPropertyChanging()
      If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
         RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
      End If
   End Sub

   Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
      If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
         RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
      End If
   End Sub

End Class


''' <summary>
''' The short Table and Column attribute names resolve through the System.Data.Linq.Mapping import.
''' RoleNo and AccountNo together form a composite key, so a row exists at most once per role and
''' account pair.
''' </summary>
<Table(Name:="dbo.RoleAccountAuthorizations")>
Public Class RoleAccountAuthorization
   Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Declaration Variables"

   Private _RoleNo As Integer
   Private _AccountNo As String
   ''' <summary>
   ''' Money holds four fractional digits, so amounts with more decimals are rounded when stored.
   ''' </summary>
   Private _MinAmount As Decimal
   ''' <summary>
   ''' The setters check nothing against MinAmount, so the two bounds are stored exactly as
   ''' assigned.
   ''' </summary>
   Private _MaxAmount As Decimal


#End Region

#Region "Bindable Column"

   <Column(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
   Public Property RoleNo As Integer
      Get
         Return Me._RoleNo
      End Get
      Set(value As Integer)
         ' The early-return form has the same meaning as the If blocks in the other classes: no
         ' events for an unchanged value.
         If Me._RoleNo = value Then Return
         Me.SendPropertyChanging()
         Me._RoleNo = value
         SendPropertyChanged("RoleNo")
      End Set
   End Property

   ''' <summary>
   ''' Second half of the composite key. Char(10) padding applies here as it does for SNHistory's
   ''' Char(10) columns.
   ''' </summary>
   <Column(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
   Public Property AccountNo As String
      Get
         Return Me._AccountNo
      End Get
      Set(value As String)
         ' Ordinal, case-sensitive comparison that also handles Nothing on either side.
         If String.Equals(Me._AccountNo, value) Then
            Return
         End If
         ' The changing event must still precede the assignment so tracked originals hold the old
         ' AccountNo.
         SendPropertyChanging()
         Me._AccountNo = value
         SendPropertyChanged("AccountNo")
      End Set
   End Property

   <Column(Storage:="_MinAmount", DbType:="Money NOT NULL")>
   Public Property MinAmount As Decimal
      Get
         Return Me._MinAmount
      End Get
      Set(value As Decimal)
         If Me._MinAmount = value Then Return
         Me.SendPropertyChanging()
         Me._MinAmount = value
         Me.SendPropertyChanged("MinAmount")
      End Set
   End Property

   <Column(Storage:="_MaxAmount", DbType:="Money NOT NULL")>
   Public Property MaxAmount As Decimal
      Get
         Return Me._MaxAmount
      End Get
      Set(value As Decimal)
         If Me._MaxAmount = value Then Return
         Me.SendPropertyChanging()
         Me._MaxAmount = value
         SendPropertyChanged("MaxAmount")
      End Set
   End Property

#End Region

#Region "Other Property"

#End Region

#Region "Other Field Source"

#End Region

#Region "Implementation Event INotifyPropertyChanging and INotifyPropertyChanged"

   Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
   Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
   ''' <summary>
   ''' One instance shared by every RoleAccountAuthorization, reused by each changing event it
   ''' raises.
   ''' </summary>
   Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

   Protected Overridable Sub SendPropertyChanging()
      If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
         RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
      End If

   End Sub

   Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
      If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
         RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
      End If
   End Sub

#End Region


End Class


''' <summary>
''' One row of dbo.RoleAccounts. Both columns are key parts, so a row only links a role to an
''' account and carries no other data.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoleAccounts")>
Public Class RoleAccount
   Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Declare Local Variable"
   Private _RoleNo As Integer
   Private _AccountNo As String

#End Region

#Region "Column Property"
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
   Public Property RoleNo() As Integer
      Get
         Return Me._RoleNo
      End Get
      Set
         ' No events when the same role number is assigned again, so the entity stays unmodified.
         If ((Me._RoleNo = Value) = False) Then
            Me.SendPropertyChanging()
            Me._RoleNo = Value
            Me.SendPropertyChanged("RoleNo")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
   Public Property AccountNo() As String
      Get
         Return Me._AccountNo
      End Get
      Set
         ' Ordinal and case-sensitive, so "a1" and "A1" are different accounts to this check.
         If (String.Equals(Me._AccountNo, Value) = False) Then
            Me.SendPropertyChanging()
            Me._AccountNo = Value
            Me.SendPropertyChanged("AccountNo")
         End If
      End Set
   End Property



   Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
   Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
   Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

   ''' <summary>
   ''' Same pattern as the other classes: events are raised only when someone is listening, with the
   ''' shared empty-named args.
   ''' </summary>
   Protected Overridable Sub SendPropertyChanging()
      If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
         RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
      End If
   End Sub

   Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
      If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
         RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
      End If
   End Sub

#End Region
End Class


''' <summary>
''' One row of dbo.RoleAccountVerifications, keyed by the pair RoleNo and AccountNo, with a single
''' Money amount per pair.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoleAccountVerifications")>
Public Class RoleAccountVerification
   Implements INotifyPropertyChanging, INotifyPropertyChanged

   Private _RoleNo As Integer
   Private _AccountNo As String
   Private _Amount As Decimal

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
   Public Property RoleNo() As Integer
      Get
         Return Me._RoleNo
      End Get
      Set
         If ((Me._RoleNo = Value) = False) Then
            Me.SendPropertyChanging()
            Me._RoleNo = Value
            Me.SendPropertyChanged("RoleNo")
         End If
      End Set
   End Property

   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
   Public Property AccountNo() As String
      Get
         Return Me._AccountNo
      End Get
      Set
         If (String.Equals(Me._AccountNo, Value) = False) Then
            Me.SendPropertyChanging()
            Me._AccountNo = Value
            Me.SendPropertyChanged("AccountNo")
         End If
      End Set
   End Property

   ''' <summary>
   ''' Money keeps four fractional digits, so 10.12345 is stored as 10.1235.
   ''' </summary>
   <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Amount", DbType:="Money NOT NULL")>
   Public Property Amount() As Decimal
      Get
         Return Me._Amount
      End Get
      Set
         If ((Me._Amount = Value) = False) Then
            Me.SendPropertyChanging()
            Me._Amount = Value
            Me.SendPropertyChanged("Amount")
         End If
      End Set
   End Property

   Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
   Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
   Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

   ''' <summary>
   ''' Raises PropertyChanging with the shared args, so the listener cannot tell which of the three
   ''' properties is about to change.
   ''' </summary>
   Protected Overridable Sub SendPropertyChanging()
      If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
         RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
      End If
   End Sub

   ''' <summary>
   ''' The property name passed in is forwarded as written, and a new args object is created for
   ''' each raise.
   ''' </summary>
   Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
      If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
         RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
      End If
   End Sub

End Class
