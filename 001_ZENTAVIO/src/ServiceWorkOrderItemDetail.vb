' Maps one row of the dbo.ServiceWorkOrderItemDetails table to an object for LINQ to SQL. It has
' the same columns, types and setter pattern as ServiceWorkOrderDetail except for its key column,
' ServiceWorkOrderItemDetailNo. Loading writes the private fields named in each Column attribute's
' Storage, and only property setters raise events. Each setter skips an equal value, otherwise
' calls SendPropertyChanging, stores the value and calls SendPropertyChanged with its own name,
' and a DataContext relies on that sequence to mark the object as modified.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

''' <summary>
''' Generated SQL for this class names this table, so the string must match the table in the
''' database.
''' </summary>
<Table(Name:="dbo.ServiceWorkOrderItemDetails")> _
Public Class ServiceWorkOrderItemDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

        ''' <summary>
        ''' Created once per class and only passed along, never changed, which is why a single
        ''' instance can serve every PropertyChanging event; its empty name tells listeners nothing
        ''' about which property is changing.
        ''' </summary>
        Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = _
            New PropertyChangingEventArgs(String.Empty)

        ''' <summary>
        ''' Every String field is Nothing and every number is 0 until set or loaded; NOT NULL string
        ''' columns must be given a value before insert.
        ''' </summary>
        Private _ServiceWorkOrderItemDetailNo As String

        ''' <summary>
        ''' Char(10) is a fixed-length column, so a shorter work order number reads back padded with
        ''' trailing spaces and compares unequal to the unpadded text.
        ''' </summary>
        Private _ServiceWorkOrderNo As String

        Private _ProductNo As String

        Private _ProductName As String

        Private _Price As Decimal

        Private _Remarks As String

        Private _EstimatedDay As Integer

    Private _CreatedBy As String

    ''' <summary>
    ''' A new instance holds Date.MinValue, which is earlier than a SQL datetime column allows, so
    ''' CreatedOn and UpdateOn must be set before insert.
    ''' </summary>
    Private _CreatedOn As DateTime

    Private _UpdateBy As String

    Private _UpdateOn As DateTime

    Private _Qty As Decimal

    Private _ConvertionValue As Decimal

    ''' <summary>
    ''' TotalQty is stored as given; no code here computes it from Qty or ConvertionValue, so
    ''' callers keep the three consistent.
    ''' </summary>
    Private _TotalQty As Decimal

    Private _UnitName As String
        ''' <summary>
        ''' The Discount text and the DiscountValue amount are independent columns; nothing in this
        ''' class keeps them, or Total, in step with each other.
        ''' </summary>
        Private _Discount As String

        Private _DiscountValue As Decimal

        Private _Total As Decimal

        Private _WarehouseNo As String

        Private _WarehouseTransferDetailNo As String

        Private _TotalPrint As Integer


        ''' <summary>
        ''' The primary key is how LINQ to SQL identifies this object in its identity cache and in
        ''' UPDATE and DELETE statements; a tracked object's key cannot be changed and submitted.
        ''' </summary>
        <Column(Storage:="_ServiceWorkOrderItemDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
        Public Property ServiceWorkOrderItemDetailNo() As String
            Get
                Return Me._ServiceWorkOrderItemDetailNo
            End Get
        Set(value As String)
            ' An ordinal, case-sensitive test where Nothing equals only Nothing: assigning the
            ' current key again raises nothing, but "" replacing Nothing raises both events.
            If (String.Equals(Me._ServiceWorkOrderItemDetailNo, value) = False) Then

                ' Must come before the assignment so the old value can still be copied by a change
                ' tracker listening for it.
                Me.SendPropertyChanging()

                Me._ServiceWorkOrderItemDetailNo = value

                ' The literal must stay identical to the property name, or bound controls
                ' listening for this property never refresh.
                Me.SendPropertyChanged("ServiceWorkOrderItemDetailNo")
            End If
        End Set
        End Property

        <Column(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
        Public Property ServiceWorkOrderNo() As String
            Get
                Return Me._ServiceWorkOrderNo
            End Get
        Set(value As String)
            If (String.Equals(Me._ServiceWorkOrderNo, value) = False) Then

                Me.SendPropertyChanging()

                Me._ServiceWorkOrderNo = value

                Me.SendPropertyChanged("ServiceWorkOrderNo")
            End If
        End Set
        End Property

        <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
        Public Property ProductNo() As String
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

        <Column(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)> _
        Public Property ProductName() As String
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

        ''' <summary>
        ''' Money stores four decimal places, so more precise prices do not come back unchanged
        ''' after saving.
        ''' </summary>
        <Column(Storage:="_Price", DbType:="Money NOT NULL")> _
        Public Property Price() As Decimal
            Get
                Return Me._Price
            End Get
        Set(value As Decimal)
            ' Decimal comparison is by value, so 5.5 and 5.50 are equal and setting one over the
            ' other raises no events.
            If ((Me._Price = value) = False) Then

                Me.SendPropertyChanging()

                Me._Price = value

                Me.SendPropertyChanged("Price")
            End If
        End Set
        End Property
        ''' <summary>
        ''' Remarks is the only VarChar(MAX) column and allows NULL, so Nothing is a valid value to
        ''' save.
        ''' </summary>
        <Column(Storage:="_Remarks", DbType:="VarChar(MAX)")> _
        Public Property Remarks() As String
            Get
                Return Me._Remarks
            End Get
            Set(value As String)
                If (String.Equals(Me._Remarks, value) = False) Then

                    Me.SendPropertyChanging()

                    Me._Remarks = value

                    Me.SendPropertyChanged("Remarks")
                End If
            End Set
        End Property
        <Column(Storage:="_EstimatedDay", DbType:="Int NOT NULL")> _
        Public Property EstimatedDay() As Integer
            Get
                Return Me._EstimatedDay
            End Get
            Set(value As Integer)
                ' Setting EstimatedDay to 5 twice raises events only the first time, because the
                ' second set finds the field already equal.
                If ((Me._EstimatedDay = value) = False) Then

                    Me.SendPropertyChanging()

                    Me._EstimatedDay = value

                    Me.SendPropertyChanged("EstimatedDay")
                End If
            End Set
        End Property

        <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then

                Me.SendPropertyChanging()

                Me._CreatedBy = value

                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

        <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(value As Date)
            ' Date equality compares ticks and ignores Kind, so replacing a local time with a UTC
            ' time of the same ticks raises no events.
            If ((Me._CreatedOn = value) = False) Then

                Me.SendPropertyChanging()

                Me._CreatedOn = value

                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

        <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then

                Me.SendPropertyChanging()

                Me._UpdateBy = value

                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

        <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(value As Date)
            If ((Me._UpdateOn = value) = False) Then

                Me.SendPropertyChanging()

                Me._UpdateOn = value

                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

        ''' <summary>
        ''' Decimal(18,5) keeps five decimal places, so digits beyond the fifth do not survive a
        ''' save and reload.
        ''' </summary>
        <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
        Public Property Qty() As Decimal
            Get
                Return Me._Qty
            End Get
            Set(value As Decimal)
                If ((Me._Qty = value) = False) Then

                    Me.SendPropertyChanging()

                    Me._Qty = value

                    Me.SendPropertyChanged("Qty")
                End If
            End Set
        End Property

        <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")> _
        Public Property ConvertionValue() As Decimal
            Get
                Return Me._ConvertionValue
            End Get
            Set(value As Decimal)
                If ((Me._ConvertionValue = value) = False) Then

                    Me.SendPropertyChanging()

                    Me._ConvertionValue = value

                    Me.SendPropertyChanged("ConvertionValue")
                End If
            End Set
        End Property

        <Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")> _
        Public Property TotalQty() As Decimal
            Get
                Return Me._TotalQty
            End Get
            Set(value As Decimal)
                If ((Me._TotalQty = value) = False) Then

                    Me.SendPropertyChanging()

                    Me._TotalQty = value

                    Me.SendPropertyChanged("TotalQty")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Char(3) pads shorter unit names on read, so "KG" comes back as "KG " and differs from
        ''' "KG" in this setter's comparison.
        ''' </summary>
        <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)> _
        Public Property UnitName() As String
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


        <Column(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
        Public Property Discount() As String
            Get
                Return Me._Discount
            End Get
            Set(value As String)
                If (String.Equals(Me._Discount, value) = False) Then

                    Me.SendPropertyChanging()

                    Me._Discount = value

                    Me.SendPropertyChanged("Discount")
                End If
            End Set
        End Property

        <Column(Storage:="_DiscountValue", DbType:="Money NOT NULL")> _
        Public Property DiscountValue() As Decimal
            Get
                Return Me._DiscountValue
            End Get
            Set(value As Decimal)
                If ((Me._DiscountValue = value) = False) Then

                    Me.SendPropertyChanging()

                    Me._DiscountValue = value

                    Me.SendPropertyChanged("DiscountValue")
                End If
            End Set
        End Property

        <Column(Storage:="_Total", DbType:="Money NOT NULL")> _
        Public Property Total() As Decimal
            Get
                Return Me._Total
            End Get
            Set(value As Decimal)
                If ((Me._Total = value) = False) Then

                    Me.SendPropertyChanging()

                    Me._Total = value

                    Me.SendPropertyChanged("Total")
                End If
            End Set
        End Property

        ''' <summary>
        ''' WarehouseNo and WarehouseTransferDetailNo are the only nullable Char columns, so rows
        ''' without a warehouse or transfer read back as Nothing.
        ''' </summary>
        <Column(Storage:="_WarehouseNo", DbType:="Char(5)")> _
        Public Property WarehouseNo() As String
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

        <Column(Storage:="_WarehouseTransferDetailNo", DbType:="Char(15)")> _
        Public Property WarehouseTransferDetailNo() As String
            Get
                Return Me._WarehouseTransferDetailNo
            End Get
            Set(value As String)
                If (String.Equals(Me._WarehouseTransferDetailNo, value) = False) Then

                    Me.SendPropertyChanging()

                    Me._WarehouseTransferDetailNo = value

                    Me.SendPropertyChanged("WarehouseTransferDetailNo")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Int NOT NULL, so an unset TotalPrint is saved as 0.
        ''' </summary>
        <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
        Public Property TotalPrint() As Integer
            Get
                Return Me._TotalPrint
            End Get
            Set(ByVal value As Integer)
                If ((Me._TotalPrint = value) = False) Then
                    Me.SendPropertyChanging()
                    Me._TotalPrint = value
                    Me.SendPropertyChanged("TotalPrint")
                End If
            End Set
        End Property

        ''' <summary>
        ''' VB backs this event with the hidden PropertyChangingEvent field that
        ''' SendPropertyChanging checks.
        ''' </summary>
        Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Overridable so a subclass can act around the notification; an override that does not
        ''' call the base leaves any change tracker unaware of edits made through the setters.
        ''' </summary>
        Protected Overridable Sub SendPropertyChanging()

            ' No handler attached means no PropertyChanging event is raised at all.
            If (Not (Me.PropertyChangingEvent) Is Nothing) Then

                RaiseEvent PropertyChanging(Me, ServiceWorkOrderItemDetail.emptyChangingEventArgs)
            End If
        End Sub

        ''' <summary>
        ''' Runs after the new value is stored, so a handler that reads the named property sees it.
        ''' </summary>
        Protected Overridable Sub SendPropertyChanged(propertyName As [String])

            ' The PropertyChangedEventArgs object is only created once this test finds a handler,
            ' so setters with no listeners allocate nothing.
            If (Not (Me.PropertyChangedEvent) Is Nothing) Then

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
