' Maps one row of dbo.DeliveryOrderDetails to an object for LINQ to SQL, with one property per
' column plus one computed flag, IsParent. Each column property keeps its value in the private
' field named by its Column attribute's Storage, so rows loaded from the database fill the fields
' directly, while assignments from code pass through the setters. A setter given a different value
' raises PropertyChanging, stores the value and then raises PropertyChanged with the property's
' name; an equal value raises nothing. A DataContext can use these events to find changed objects,
' and bound controls can use PropertyChanged to refresh.
Imports System.Data.SqlClient
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
''' <summary>
''' The Table attribute ties the class to dbo.DeliveryOrderDetails; no association members are
''' declared, so the parent detail and the order header are reached only through the key strings
''' held here.
''' </summary>
<Table(Name:="dbo.DeliveryOrderDetails")> _
Public Class DeliveryOrderDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Column"

    Private _DeliveryOrderDetailNo As String
    ''' <summary>
    ''' Sole primary key: LINQ to SQL matches objects to rows by it and does not allow it to change
    ''' on an attached object. Char(15) is fixed length, so a shorter key such as "DO1" is read back
    ''' padded with spaces to 15 characters.
    ''' </summary>
    <Column(Storage:="_DeliveryOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property DeliveryOrderDetailNo() As String
        Get
            Return Me._DeliveryOrderDetailNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals compares ordinally and accepts Nothing on either side, so
            ' Nothing to Nothing raises no events, while Nothing to "" counts as a change, as do
            ' "a" to "A" and a padded key against the same key unpadded.
            If (Not String.Equals(Me._DeliveryOrderDetailNo, value)) Then
                ' PropertyChanging fires while the field still holds the old value, so a change
                ' tracker can copy the original state first; moving this call below the assignment
                ' would lose that value.
                Me.SendPropertyChanging()
                Me._DeliveryOrderDetailNo = value
                ' The literal must match the property name exactly, because bindings look the
                ' property up by it; renaming the property without this string leaves listeners
                ' refreshing nothing.
                Me.SendPropertyChanged("DeliveryOrderDetailNo")
            End If
        End Set
    End Property

    Private _ParentDeliveryOrderDetailNo As String
    ''' <summary>
    ''' Nullable link to another row's DeliveryOrderDetailNo in the same table, in the same Char(15)
    ''' form as the key.
    ''' </summary>
    <Column(Storage:="_ParentDeliveryOrderDetailNo", DbType:="Char(15)")> _
    Public Property ParentDeliveryOrderDetailNo() As String
        Get
            Return Me._ParentDeliveryOrderDetailNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._ParentDeliveryOrderDetailNo, value)) Then
                Me.SendPropertyChanging()
                Me._ParentDeliveryOrderDetailNo = value
                Me.SendPropertyChanged("ParentDeliveryOrderDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A top row of the delivery order: one that no other row holds as its parent. Not a column.
    ''' </summary>
    Public ReadOnly Property IsParent() As Boolean
        Get
            ' True only when the field is Nothing: a row loaded with NULL here gives True, while
            ' any string, even an empty one, gives False. No setter raises PropertyChanged for
            ' IsParent, so bindings are not told when the parent number changes.
            Return Me._ParentDeliveryOrderDetailNo Is Nothing
        End Get
    End Property

    Private _DeliveryOrderNo As String
    ''' <summary>
    ''' VarChar keeps the string as given, so unlike the Char columns here it is not padded on
    ''' reading back.
    ''' </summary>
    <Column(Storage:="_DeliveryOrderNo", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property DeliveryOrderNo() As String
        Get
            Return Me._DeliveryOrderNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._DeliveryOrderNo, value)) Then
                Me.SendPropertyChanging()
                Me._DeliveryOrderNo = value
                Me.SendPropertyChanged("DeliveryOrderNo")
            End If
        End Set
    End Property

    Private _ProductName As String
    <Column(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)> _
    Public Property ProductName() As String
        Get
            Return Me._ProductName
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._ProductName, value)) Then
                Me.SendPropertyChanging()
                Me._ProductName = value
                Me.SendPropertyChanged("ProductName")
            End If
        End Set
    End Property

    Private _InventoryAccountNo As String
    ''' <summary>
    ''' Optional account number; like GoodsInTransitAccountNo below, Nothing is stored as NULL.
    ''' </summary>
    <Column(Storage:="_InventoryAccountNo", DbType:="Char(10)")> _
    Public Property InventoryAccountNo() As String
        Get
            Return Me._InventoryAccountNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._InventoryAccountNo, value)) Then
                Me.SendPropertyChanging()
                Me._InventoryAccountNo = value
                Me.SendPropertyChanged("InventoryAccountNo")
            End If
        End Set
    End Property

    Private _GoodsInTransitAccountNo As String
    <Column(Storage:="_GoodsInTransitAccountNo", DbType:="Char(10)")> _
    Public Property GoodsInTransitAccountNo() As String
        Get
            Return Me._GoodsInTransitAccountNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._GoodsInTransitAccountNo, value)) Then
                Me.SendPropertyChanging()
                Me._GoodsInTransitAccountNo = value
                Me.SendPropertyChanged("GoodsInTransitAccountNo")
            End If
        End Set
    End Property

    Private _ProductNo As String
    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._ProductNo, value)) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    Private _OrderNo As Integer
    ''' <summary>
    ''' A value type cannot be Nothing, so a new object starts at 0 and writes 0 unless OrderNo is
    ''' set.
    ''' </summary>
    <Column(Storage:="_OrderNo", DbType:="Int NOT NULL")> _
    Public Property OrderNo() As Integer
        Get
            Return Me._OrderNo
        End Get
        Set(ByVal value As Integer)
            ' Value types compare with =, so assigning the same number again raises no events.
            If ((Me._OrderNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._OrderNo = value
                Me.SendPropertyChanged("OrderNo")
            End If
        End Set
    End Property

    Private _COGSPrice As Decimal
    ''' <summary>
    ''' Money keeps four decimal places on the server, so digits past the fourth do not survive a
    ''' save and reload.
    ''' </summary>
    <Column(Storage:="_COGSPrice", DbType:="Money NOT NULL")> _
    Public Property COGSPrice() As Decimal
        Get
            Return Me._COGSPrice
        End Get
        Set(ByVal value As Decimal)
            ' Decimal = compares numeric value and ignores scale: with 1.0 stored, assigning 1.00
            ' is seen as no change, so no events fire and the field keeps 1.0.
            If ((Me._COGSPrice = value) = False) Then
                Me.SendPropertyChanging()
                Me._COGSPrice = value
                Me.SendPropertyChanged("COGSPrice")
            End If
        End Set
    End Property

    Private _Qty As Decimal
    ''' <summary>
    ''' Decimal(18,5) keeps five fractional digits; TotalQty, QtyInvoice and QtyReturn use the same
    ''' type.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Qty = value) = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    Private _ConvertionValue As Decimal
    <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property ConvertionValue() As Decimal
        Get
            Return Me._ConvertionValue
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ConvertionValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._ConvertionValue = value
                Me.SendPropertyChanged("ConvertionValue")
            End If
        End Set
    End Property

    Private _AccountAmount As Decimal
    ''' <summary>
    ''' Scale 0 stores no fractional part: an amount of 1234.6 set here is saved as a whole number,
    ''' so object and row disagree until the row is reloaded.
    ''' </summary>
    <Column(Storage:="_AccountAmount", DbType:="Decimal(18,0) NOT NULL")> _
    Public Property AccountAmount() As Decimal
        Get
            Return Me._AccountAmount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._AccountAmount = value) = False) Then
                Me.SendPropertyChanging()
                Me._AccountAmount = value
                Me.SendPropertyChanged("AccountAmount")
            End If
        End Set
    End Property

    Private _TotalQty As Decimal
    <Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property TotalQty() As Decimal
        Get
            Return Me._TotalQty
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TotalQty = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalQty = value
                Me.SendPropertyChanged("TotalQty")
            End If
        End Set
    End Property

    Private _QtyInvoice As Decimal
    ''' <summary>
    ''' QtyInvoice and QtyReturn are plain columns; nothing here ties them to Qty or TotalQty, so
    ''' any limit between these quantities rests with the code that sets them.
    ''' </summary>
    <Column(Storage:="_QtyInvoice", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyInvoice() As Decimal
        Get
            Return Me._QtyInvoice
        End Get
        Set(ByVal value As Decimal)
            If ((Me._QtyInvoice = value) = False) Then
                Me.SendPropertyChanging()
                Me._QtyInvoice = value
                Me.SendPropertyChanged("QtyInvoice")
            End If
        End Set
    End Property

    Private _QtyReturn As Decimal
    <Column(Storage:="_QtyReturn", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyReturn() As Decimal
        Get
            Return Me._QtyReturn
        End Get
        Set(ByVal value As Decimal)
            If ((Me._QtyReturn = value) = False) Then
                Me.SendPropertyChanging()
                Me._QtyReturn = value
                Me.SendPropertyChanged("QtyReturn")
            End If
        End Set
    End Property

    Private _UnitName As String
    ''' <summary>
    ''' Char(3) pads shorter names: "PC" reads back as "PC ", and assigning "PC" afterwards is then
    ''' seen by the setter as a change.
    ''' </summary>
    <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)> _
    Public Property UnitName() As String
        Get
            Return Me._UnitName
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._UnitName, value)) Then
                Me.SendPropertyChanging()
                Me._UnitName = value
                Me.SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    Private _WarehouseNo As String
    <Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)> _
    Public Property WarehouseNo() As String
        Get
            Return Me._WarehouseNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._WarehouseNo, value)) Then
                Me.SendPropertyChanging()
                Me._WarehouseNo = value
                Me.SendPropertyChanged("WarehouseNo")
            End If
        End Set
    End Property

    Private _SalesOrderNo As String
    <Column(Storage:="_SalesOrderNo", DbType:="Char(10)")> _
    Public Property SalesOrderNo() As String
        Get
            Return Me._SalesOrderNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._SalesOrderNo, value)) Then
                Me.SendPropertyChanging()
                Me._SalesOrderNo = value
                Me.SendPropertyChanged("SalesOrderNo")
            End If
        End Set
    End Property

    Private _SalesOrderDetailNo As String
    <Column(Storage:="_SalesOrderDetailNo", DbType:="Char(15)")> _
    Public Property SalesOrderDetailNo() As String
        Get
            Return Me._SalesOrderDetailNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._SalesOrderDetailNo, value)) Then
                Me.SendPropertyChanging()
                Me._SalesOrderDetailNo = value
                Me.SendPropertyChanged("SalesOrderDetailNo")
            End If
        End Set
    End Property

    Private _Description As String
    ''' <summary>
    ''' UpdateCheck.Never leaves this column out of the original-value check in update and delete
    ''' statements, since SQL Server cannot compare Text values with =.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._Description, value)) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    Private _Weight As Nullable(Of Decimal)
    ''' <summary>
    ''' Nothing is stored as NULL; Length, Width and Height below follow the same pattern.
    ''' </summary>
    <Column(Storage:="_Weight", DbType:="Decimal(18,5)")> _
    Public Property Weight() As Nullable(Of Decimal)
        Get
            Return Me._Weight
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            ' Nullable Equals treats two empty values as equal and an empty value as unequal to
            ' any number: from Nothing, assigning 0 raises events, assigning Nothing again does
            ' not.
            If _Weight.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._Weight = value
                Me.SendPropertyChanged("Weight")
            End If
        End Set
    End Property

    Private _Length As Nullable(Of Decimal)
    <Column(Storage:="_Length", DbType:="Decimal(18,5)")> _
    Public Property Length() As Nullable(Of Decimal)
        Get
            Return Me._Length
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If _Length.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._Length = value
                Me.SendPropertyChanged("Length")
            End If
        End Set
    End Property

    Private _Width As Nullable(Of Decimal)
    <Column(Storage:="_Width", DbType:="Decimal(18,5)")> _
    Public Property Width() As Nullable(Of Decimal)
        Get
            Return Me._Width
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If _Width.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._Width = value
                Me.SendPropertyChanged("Width")
            End If
        End Set
    End Property

    Private _Height As Nullable(Of Decimal)
    <Column(Storage:="_Height", DbType:="Decimal(18,5)")> _
    Public Property Height() As Nullable(Of Decimal)
        Get
            Return Me._Height
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If _Height.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._Height = value
                Me.SendPropertyChanged("Height")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Storage names _PropertyType, declared in the Constructor region below; LINQ to SQL finds the
    ''' field by that name. TinyInt holds 0 to 255, the same range as Byte.
    ''' </summary>
    <Column(Storage:="_PropertyType", DbType:="TinyInt NOT NULL")> _
    Public Property PropertyType() As Byte
        Get
            Return Me._PropertyType
        End Get
        Set(ByVal value As Byte)
            ' <> gives the same result for a Byte as the (x = value) = False form used in the
            ' other setters.
            If Me._PropertyType <> value Then
                Me.SendPropertyChanging()
                Me._PropertyType = value
                Me.SendPropertyChanged("PropertyType")
            End If
        End Set
    End Property

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Backing field for PropertyType; a new object starts at 0.
    ''' </summary>
    Private _PropertyType As Byte

    ''' <summary>
    ''' Nothing is set here, so strings start as Nothing even for columns declared NOT NULL, and
    ''' callers assign those before the row is inserted.
    ''' </summary>
    Public Sub New()

    End Sub
#End Region

#Region "Interface"
    ''' <summary>
    ''' Exposed through INotifyPropertyChanging so a DataContext can learn that an object is about
    ''' to change.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler _
             Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared argument object with an empty name serves every PropertyChanging raise on every
    ''' instance, so no allocation happens per change, and handlers cannot tell from it which
    ''' property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field VB creates for the event; it is
        ' Nothing while no handler is attached.
        If (Not (PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' Testing the delegate first means a PropertyChangedEventArgs is allocated only when
        ' someone listens; Overridable lets a subclass add work around each notification.
        If (Not (PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

End Class
