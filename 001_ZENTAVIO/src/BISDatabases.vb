' Maps three SQL Server tables to LINQ to SQL entity classes: detail rows of
' dbo.MaterialResultDetails, rows of dbo.TempCOGS and rows of dbo.InputType. Each class keeps one
' private field per column and names it in the Column attribute's Storage, so LINQ to SQL reads
' and writes the field directly when loading or saving, and setter logic runs only for assignments
' made in code. Every setter compares the old and new values and, only when they differ, raises
' PropertyChanging before the write and PropertyChanged after it. That order lets a DataContext
' capture original values for change tracking. The three classes share no state.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

''' <summary>
''' Binds the class to dbo.MaterialResultDetails; MaterialResultDetailNo is the only member marked
''' IsPrimaryKey, so it alone identifies a row to the DataContext.
''' </summary>
<Table(Name:="dbo.MaterialResultDetails")>
Public Class MaterialResultDetail
  Implements INotifyPropertyChanging, INotifyPropertyChanged

  ''' <summary>
  ''' One shared instance serves every PropertyChanging raise on every object, because the args
  ''' carry an empty property name and no per-change data.
  ''' </summary>
  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  Private _MaterialResultDetailNo As String

  Private _MaterialResultNo As String

  Private _WorkOrderDetailNo As String

  Private _ProductNo As String

  ''' <summary>
  ''' Qty, ConvertionValue and TotalQty are separate stored columns; no code here derives TotalQty
  ''' from the other two, so each must be set on its own.
  ''' </summary>
  Private _Qty As Decimal

  Private _UnitName As String

  Private _ConvertionValue As Decimal

  Private _TotalQty As Decimal

  Private _WarehouseNo As String

  ''' <summary>
  ''' Weight is the class's only nullable numeric column; Nothing here is stored as NULL.
  ''' </summary>
  Private _Weight As System.Nullable(Of Decimal)

  Private _Description As String

  Private _Total As Decimal

  ''' <summary>
  ''' Both account numbers lack NOT NULL and CanBeNull:=False, so Nothing is accepted and saved as
  ''' NULL.
  ''' </summary>
  Private _InventoryAccountNo As String

  Private _ProductionAccountNo As String

  Private _COGSPrice As Decimal

  Private _Portion As Decimal

  Public Sub New()
  End Sub

  ''' <summary>
  ''' Char(15) is fixed length, so SQL Server pads shorter keys with trailing spaces: "MR1" assigned
  ''' here comes back from the database padded to 15 characters.
  ''' </summary>
  <Column(Storage:="_MaterialResultDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
  Public Property MaterialResultDetailNo() As String
    Get
      Return Me._MaterialResultDetailNo
    End Get
    Set(ByVal value As String)
      ' The shared String.Equals accepts Nothing on either side and compares ordinally: two
      ' Nothings are equal, Nothing versus "" is not, and "abc" versus "ABC" differ. A padded
      ' value and its unpadded form also count as different.
      If Not (String.Equals(Me._MaterialResultDetailNo, value)) Then
        ' Raised before the field changes so a listener still sees the old value at this point.
        Me.SendPropertyChanging()
        Me._MaterialResultDetailNo = value
        ' Raised after the write, carrying the property name so bindings refresh only this member.
        Me.SendPropertyChanged("MaterialResultDetailNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Not part of the key, so nothing in this class prevents several detail rows from sharing one
  ''' MaterialResultNo.
  ''' </summary>
  <Column(Storage:="_MaterialResultNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property MaterialResultNo() As String
    Get
      Return Me._MaterialResultNo
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._MaterialResultNo, value)) Then
        Me.SendPropertyChanging()
        Me._MaterialResultNo = value
        Me.SendPropertyChanged("MaterialResultNo")
      End If
    End Set
  End Property

  <Column(Storage:="_WorkOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False)>
  Public Property WorkOrderDetailNo() As String
    Get
      Return Me._WorkOrderDetailNo
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._WorkOrderDetailNo, value)) Then
        Me.SendPropertyChanging()
        Me._WorkOrderDetailNo = value
        Me.SendPropertyChanged("WorkOrderDetailNo")
      End If
    End Set
  End Property

  <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property ProductNo() As String
    Get
      Return Me._ProductNo
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._ProductNo, value)) Then
        Me.SendPropertyChanging()
        Me._ProductNo = value
        Me.SendPropertyChanged("ProductNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Decimal(18,5) holds at most 13 integer digits and 5 fraction digits.
  ''' </summary>
  <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
  Public Property Qty() As Decimal
    Get
      Return Me._Qty
    End Get
    Set(ByVal value As Decimal)
      ' Writing "(a = b) = False" is the same test as a <> b. Decimal equality ignores trailing
      ' zeros, so changing 1.0 to 1.00 raises no events.
      If ((Me._Qty = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._Qty = value
        Me.SendPropertyChanged("Qty")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Char(3) fixes the stored width at three characters; shorter names come back space-padded.
  ''' </summary>
  <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)>
  Public Property UnitName() As String
    Get
      Return Me._UnitName
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._UnitName, value)) Then
        Me.SendPropertyChanging()
        Me._UnitName = value
        Me.SendPropertyChanged("UnitName")
      End If
    End Set
  End Property

  <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>
  Public Property ConvertionValue() As Decimal
    Get
      Return Me._ConvertionValue
    End Get
    Set(ByVal value As Decimal)
      If ((Me._ConvertionValue = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._ConvertionValue = value
        Me.SendPropertyChanged("ConvertionValue")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Like Qty, this uses Decimal(18,5); assigning Qty or ConvertionValue leaves this field
  ''' untouched.
  ''' </summary>
  <Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>
  Public Property TotalQty() As Decimal
    Get
      Return Me._TotalQty
    End Get
    Set(ByVal value As Decimal)
      If ((Me._TotalQty = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._TotalQty = value
        Me.SendPropertyChanged("TotalQty")
      End If
    End Set
  End Property

  <Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)>
  Public Property WarehouseNo() As String
    Get
      Return Me._WarehouseNo
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._WarehouseNo, value)) Then
        Me.SendPropertyChanging()
        Me._WarehouseNo = value
        Me.SendPropertyChanged("WarehouseNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Nullable Weight maps to a Decimal(18,5) column that allows NULL.
  ''' </summary>
  <Column(Storage:="_Weight", DbType:="Decimal(18,5)")>
  Public Property Weight() As System.Nullable(Of Decimal)
    Get
      Return Me._Weight
    End Get
    Set(ByVal value As System.Nullable(Of Decimal))
      ' Nullable Equals treats two empty values as equal and an empty value as unequal to any
      ' number, so moving from 0 to Nothing raises both events.
      If Not (Me._Weight.Equals(value)) Then
        Me.SendPropertyChanging()
        Me._Weight = value
        Me.SendPropertyChanged("Weight")
      End If
    End Set
  End Property

  ''' <summary>
  ''' VarChar(MAX) without NOT NULL: Nothing and "" are distinct values, and both are stored as
  ''' given.
  ''' </summary>
  <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
  Public Property Description() As String
    Get
      Return Me._Description
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._Description, value)) Then
        Me.SendPropertyChanging()
        Me._Description = value
        Me.SendPropertyChanged("Description")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Money keeps four fraction digits, one fewer than the Decimal(18,5) columns, so a Total of
  ''' 1.23456 cannot be stored with all five digits.
  ''' </summary>
  <Column(Storage:="_Total", DbType:="Money NOT NULL")>
  Public Property Total() As Decimal
    Get
      Return Me._Total
    End Get
    Set(ByVal value As Decimal)
      If ((Me._Total = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._Total = value
        Me.SendPropertyChanged("Total")
      End If
    End Set
  End Property

  <Column(Storage:="_InventoryAccountNo", DbType:="Char(10)")>
  Public Property InventoryAccountNo() As String
    Get
      Return Me._InventoryAccountNo
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._InventoryAccountNo, value)) Then
        Me.SendPropertyChanging()
        Me._InventoryAccountNo = value
        Me.SendPropertyChanged("InventoryAccountNo")
      End If
    End Set
  End Property

  <Column(Storage:="_ProductionAccountNo", DbType:="Char(10)")>
  Public Property ProductionAccountNo() As String
    Get
      Return Me._ProductionAccountNo
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._ProductionAccountNo, value)) Then
        Me.SendPropertyChanging()
        Me._ProductionAccountNo = value
        Me.SendPropertyChanged("ProductionAccountNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' COGSPrice keeps five fraction digits, while Total, a Money column, keeps only four.
  ''' </summary>
  <Column(Storage:="_COGSPrice", DbType:="Decimal(18,5) NOT NULL")>
  Public Property COGSPrice() As Decimal
    Get
      Return Me._COGSPrice
    End Get
    Set(ByVal value As Decimal)
      If ((Me._COGSPrice = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._COGSPrice = value
        Me.SendPropertyChanged("COGSPrice")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Portion is another non-null Decimal(18,5) column; its default of 0 is saved if it is never
  ''' set.
  ''' </summary>
  <Column(Storage:="_Portion", DbType:="Decimal(18,5) NOT NULL")>
  Public Property Portion() As Decimal
    Get
      Return Me._Portion
    End Get
    Set(ByVal value As Decimal)
      If ((Me._Portion = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._Portion = value
        Me.SendPropertyChanged("Portion")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Visual Basic backs this event with a hidden PropertyChangingEvent field, which
  ''' SendPropertyChanging reads below.
  ''' </summary>
  Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  ''' <summary>
  ''' Overridable, so a subclass can intercept or suppress change notifications for every property
  ''' at once.
  ''' </summary>
  Protected Overridable Sub SendPropertyChanging()
    ' The hidden event field stays Nothing until a first handler is attached, as happens when a
    ' DataContext starts tracking the object.
    If (Not (Me.PropertyChangingEvent) Is Nothing) Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  ''' <summary>
  ''' Unlike PropertyChanging, each call builds new args, because each one carries a different
  ''' property name.
  ''' </summary>
  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
    If (Not (Me.PropertyChangedEvent) Is Nothing) Then
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End If
  End Sub
End Class


''' <summary>
''' Binds the class to dbo.TempCOGS. Each row carries a product, warehouse and reference, with
''' inward and outward quantities and money totals.
''' </summary>
<Table(Name:="dbo.TempCOGS")>
Public Class TempCOGS
  Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  ''' <summary>
  ''' No is the key and carries no IsDbGenerated flag, so LINQ to SQL sends whatever value the
  ''' caller assigned. The default of 0 is used if it is never set.
  ''' </summary>
  Private _No As Long

  ''' <summary>
  ''' SourceNo is a Byte matching TinyInt, so only 0 to 255 fit; a larger Integer overflows in the
  ''' conversion to Byte before the setter runs.
  ''' </summary>
  Private _SourceNo As Byte

  Private _ProductNo As String

  Private _OrderNo As Integer

  Private _RefNo As String

  Private _RefID As String

  Private _RefDetailNo As String

  Private _WarehouseNo As String

  ''' <summary>
  ''' RefDate maps to a SQL date column, which stores no time of day.
  ''' </summary>
  Private _RefDate As Date

  ''' <summary>
  ''' QtyIn, QtyOut and QtyLeft are independent fields; nothing in this class computes QtyLeft from
  ''' the other two.
  ''' </summary>
  Private _QtyIn As Decimal

  Private _QtyOut As Decimal

  Private _QtyLeft As Decimal

  ''' <summary>
  ''' All price and total columns in this class are Money, with four fraction digits, while the
  ''' quantities use Decimal(18,5).
  ''' </summary>
  Private _BasePrice As Decimal

  Private _SellPrice As Decimal

  Private _TotalIn As Decimal

  Private _TotalOut As Decimal

  Private _COGS As Decimal

  Private _Remarks As String

  Private _RefName As String

  Public Sub New()
  End Sub

  ''' <summary>
  ''' Primary key column; changing it on a tracked object changes the row's identity to the
  ''' DataContext.
  ''' </summary>
  <Column(Storage:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
  Public Property No() As Long
    Get
      Return Me._No
    End Get
    Set(ByVal value As Long)
      ' A plain numeric inequality is enough here because Long cannot be Nothing.
      If (Me._No <> value) Then
        Me.SendPropertyChanging()
        Me._No = value
        Me.SendPropertyChanged("No")
      End If
    End Set
  End Property

  <Column(Storage:="_SourceNo", DbType:="TinyInt NOT NULL")>
  Public Property SourceNo() As Byte
    Get
      Return Me._SourceNo
    End Get
    Set(ByVal value As Byte)
      If (Me._SourceNo <> value) Then
        Me.SendPropertyChanging()
        Me._SourceNo = value
        Me.SendPropertyChanged("SourceNo")
      End If
    End Set
  End Property

  <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property ProductNo() As String
    Get
      Return Me._ProductNo
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._ProductNo, value)) Then
        Me.SendPropertyChanging()
        Me._ProductNo = value
        Me.SendPropertyChanged("ProductNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' OrderNo is a non-null Int; it defaults to 0 when not assigned.
  ''' </summary>
  <Column(Storage:="_OrderNo", DbType:="Int NOT NULL")>
  Public Property OrderNo() As Integer
    Get
      Return Me._OrderNo
    End Get
    Set(ByVal value As Integer)
      If (Me._OrderNo <> value) Then
        Me.SendPropertyChanging()
        Me._OrderNo = value
        Me.SendPropertyChanged("OrderNo")
      End If
    End Set
  End Property

  <Column(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property RefNo() As String
    Get
      Return Me._RefNo
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._RefNo, value)) Then
        Me.SendPropertyChanging()
        Me._RefNo = value
        Me.SendPropertyChanged("RefNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' VarChar(100) is variable length, so unlike the Char columns a stored RefID comes back
  ''' unpadded. It holds at most 100 characters.
  ''' </summary>
  <Column(Storage:="_RefID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property RefID() As String
    Get
      Return Me._RefID
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._RefID, value)) Then
        Me.SendPropertyChanging()
        Me._RefID = value
        Me.SendPropertyChanged("RefID")
      End If
    End Set
  End Property

  ''' <summary>
  ''' RefDetailNo is Char(15), the same fixed width as MaterialResultDetailNo, and is padded the
  ''' same way.
  ''' </summary>
  <Column(Storage:="_RefDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False)>
  Public Property RefDetailNo() As String
    Get
      Return Me._RefDetailNo
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._RefDetailNo, value)) Then
        Me.SendPropertyChanging()
        Me._RefDetailNo = value
        Me.SendPropertyChanged("RefDetailNo")
      End If
    End Set
  End Property

  <Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)>
  Public Property WarehouseNo() As String
    Get
      Return Me._WarehouseNo
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._WarehouseNo, value)) Then
        Me.SendPropertyChanging()
        Me._WarehouseNo = value
        Me.SendPropertyChanged("WarehouseNo")
      End If
    End Set
  End Property

  <Column(Storage:="_RefDate", DbType:="Date NOT NULL")>
  Public Property RefDate() As Date
    Get
      Return Me._RefDate
    End Get
    Set(ByVal value As Date)
      ' Date inequality includes the time of day, so 10:00 and 11:00 on one day raise events here
      ' even though the column keeps only the date.
      If (Me._RefDate <> value) Then
        Me.SendPropertyChanging()
        Me._RefDate = value
        Me.SendPropertyChanged("RefDate")
      End If
    End Set
  End Property

  <Column(Storage:="_QtyIn", DbType:="Decimal(18,5) NOT NULL")>
  Public Property QtyIn() As Decimal
    Get
      Return Me._QtyIn
    End Get
    Set(ByVal value As Decimal)
      If ((Me._QtyIn = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._QtyIn = value
        Me.SendPropertyChanged("QtyIn")
      End If
    End Set
  End Property

  <Column(Storage:="_QtyOut", DbType:="Decimal(18,5) NOT NULL")>
  Public Property QtyOut() As Decimal
    Get
      Return Me._QtyOut
    End Get
    Set(ByVal value As Decimal)
      If ((Me._QtyOut = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._QtyOut = value
        Me.SendPropertyChanged("QtyOut")
      End If
    End Set
  End Property

  ''' <summary>
  ''' QtyLeft is saved exactly as assigned, with five fraction digits like the other quantities.
  ''' </summary>
  <Column(Storage:="_QtyLeft", DbType:="Decimal(18,5) NOT NULL")>
  Public Property QtyLeft() As Decimal
    Get
      Return Me._QtyLeft
    End Get
    Set(ByVal value As Decimal)
      If ((Me._QtyLeft = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._QtyLeft = value
        Me.SendPropertyChanged("QtyLeft")
      End If
    End Set
  End Property

  <Column(Storage:="_BasePrice", DbType:="Money NOT NULL")>
  Public Property BasePrice() As Decimal
    Get
      Return Me._BasePrice
    End Get
    Set(ByVal value As Decimal)
      If ((Me._BasePrice = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._BasePrice = value
        Me.SendPropertyChanged("BasePrice")
      End If
    End Set
  End Property

  <Column(Storage:="_SellPrice", DbType:="Money NOT NULL")>
  Public Property SellPrice() As Decimal
    Get
      Return Me._SellPrice
    End Get
    Set(ByVal value As Decimal)
      If ((Me._SellPrice = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._SellPrice = value
        Me.SendPropertyChanged("SellPrice")
      End If
    End Set
  End Property

  <Column(Storage:="_TotalIn", DbType:="Money NOT NULL")>
  Public Property TotalIn() As Decimal
    Get
      Return Me._TotalIn
    End Get
    Set(ByVal value As Decimal)
      If ((Me._TotalIn = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._TotalIn = value
        Me.SendPropertyChanged("TotalIn")
      End If
    End Set
  End Property

  <Column(Storage:="_TotalOut", DbType:="Money NOT NULL")>
  Public Property TotalOut() As Decimal
    Get
      Return Me._TotalOut
    End Get
    Set(ByVal value As Decimal)
      If ((Me._TotalOut = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._TotalOut = value
        Me.SendPropertyChanged("TotalOut")
      End If
    End Set
  End Property

  ''' <summary>
  ''' COGS is a Money column like the other totals, so it also keeps four fraction digits.
  ''' </summary>
  <Column(Storage:="_COGS", DbType:="Money NOT NULL")>
  Public Property COGS() As Decimal
    Get
      Return Me._COGS
    End Get
    Set(ByVal value As Decimal)
      If ((Me._COGS = value) _
                = False) Then
        Me.SendPropertyChanging()
        Me._COGS = value
        Me.SendPropertyChanged("COGS")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Remarks and RefName are nullable VarChar(MAX) columns; Nothing is saved as NULL.
  ''' </summary>
  <Column(Storage:="_Remarks", DbType:="VarChar(MAX)")>
  Public Property Remarks() As String
    Get
      Return Me._Remarks
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._Remarks, value)) Then
        Me.SendPropertyChanging()
        Me._Remarks = value
        Me.SendPropertyChanged("Remarks")
      End If
    End Set
  End Property

  <Column(Storage:="_RefName", DbType:="VarChar(MAX)")>
  Public Property RefName() As String
    Get
      Return Me._RefName
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._RefName, value)) Then
        Me.SendPropertyChanging()
        Me._RefName = value
        Me.SendPropertyChanged("RefName")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same hidden-field pattern as in MaterialResultDetail; this class keeps its own shared empty
  ''' args and its own events.
  ''' </summary>
  Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

  Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

  ''' <summary>
  ''' Raised ahead of every field write in this class, with the shared empty-name args.
  ''' </summary>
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

''' <summary>
''' Binds the class to dbo.InputType, a two-column table of a byte key and a required name.
''' </summary>
<Table(Name:="dbo.InputType")>
Public Class InputType
  Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  Private _InputTypeNo As Byte

  Private _InputTypeName As String

  Public Sub New()
  End Sub

  ''' <summary>
  ''' TinyInt key limits the table to at most 256 distinct InputTypeNo values, 0 through 255.
  ''' </summary>
  <Column(Storage:="_InputTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
  Public Property InputTypeNo() As Byte
    Get
      Return Me._InputTypeNo
    End Get
    Set(ByVal value As Byte)
      If (Me._InputTypeNo <> value) Then
        Me.SendPropertyChanging()
        Me._InputTypeNo = value
        Me.SendPropertyChanged("InputTypeNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' CanBeNull:=False with NOT NULL means a row whose InputTypeName is still Nothing cannot be
  ''' saved.
  ''' </summary>
  <Column(Storage:="_InputTypeName", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
  Public Property InputTypeName() As String
    Get
      Return Me._InputTypeName
    End Get
    Set(ByVal value As String)
      If Not (String.Equals(Me._InputTypeName, value)) Then
        Me.SendPropertyChanging()
        Me._InputTypeName = value
        Me.SendPropertyChanged("InputTypeName")
      End If
    End Set
  End Property

  Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

  Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

  ''' <summary>
  ''' Same change-notification pair as the other classes, so a DataContext tracks InputType edits
  ''' the same way.
  ''' </summary>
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
