' Maps one row of the dbo.ServiceWorkOrderDetails table to an object for LINQ to SQL, with one
' private field per column and one public property over each field. Each Column attribute names
' its field in Storage, so LINQ to SQL fills and reads the fields directly when it loads and saves
' rows, and loading raises no events. Code that goes through a property setter takes the same path
' each time: compare with the current value, raise PropertyChanging, store the value, then raise
' PropertyChanged with the property's name. The two protected Send methods are the only places
' that raise these events, and a DataContext listens to them to learn which rows need an UPDATE.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

''' <summary>
''' The Table name is what LINQ to SQL puts into generated SELECT, INSERT, UPDATE and DELETE
''' statements for this class, so it must match the table's schema-qualified name.
''' </summary>
<Table(Name:="dbo.ServiceWorkOrderDetails")> _
Public Class ServiceWorkOrderDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

        ''' <summary>
        ''' One Shared instance with an empty property name is reused for every PropertyChanging
        ''' event of every object, so a change allocates nothing here, but a handler cannot tell
        ''' from these arguments which property is about to change.
        ''' </summary>
        Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = _
            New PropertyChangingEventArgs(String.Empty)

        ''' <summary>
        ''' A new instance starts with Nothing in every String field and 0 in every number field;
        ''' the string columns marked NOT NULL need a value before the row is inserted.
        ''' </summary>
        Private _ServiceWorkOrderDetailNo As String

        Private _ServiceWorkOrderNo As String

        Private _ProductNo As String

        Private _ProductName As String

        Private _Remarks As String

        Private _Price As Decimal

        Private _EstimatedDay As Integer

    Private _CreatedBy As String

    ''' <summary>
    ''' A new instance holds Date.MinValue here, which is earlier than the earliest value a SQL
    ''' datetime column accepts, so CreatedOn must be set before the row is saved.
    ''' </summary>
    Private _CreatedOn As DateTime

    Private _UpdateBy As String

    ''' <summary>
    ''' Same starting value as _CreatedOn, so UpdateOn also needs a value before an insert.
    ''' </summary>
    Private _UpdateOn As DateTime

    Private _Qty As Decimal

    Private _ConvertionValue As Decimal

    ''' <summary>
    ''' Nothing in this class derives TotalQty from Qty and ConvertionValue; whoever sets one must
    ''' set the others to match.
    ''' </summary>
    Private _TotalQty As Decimal

    Private _UnitName As String
        ''' <summary>
        ''' Discount is free text of up to 50 characters while DiscountValue holds an amount; the
        ''' class stores both as given and does not recompute DiscountValue or Total from the other
        ''' fields.
        ''' </summary>
        Private _Discount As String

        Private _DiscountValue As Decimal

        Private _Total As Decimal

        Private _WarehouseNo As String

        Private _WarehouseTransferDetailNo As String

        Private _TotalPrint As Integer


        ''' <summary>
        ''' IsPrimaryKey makes this the identity LINQ to SQL uses to match loaded objects and to
        ''' build the WHERE clause of updates and deletes, and it does not accept a changed key on
        ''' an object it already tracks when changes are submitted.
        ''' </summary>
        <Column(Storage:="_ServiceWorkOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
        Public Property ServiceWorkOrderDetailNo() As String
            Get
                Return Me._ServiceWorkOrderDetailNo
            End Get
        Set(value As String)
            ' String.Equals on two Strings compares ordinally and treats two Nothing values as
            ' equal, so setting the same text again raises no events, while Nothing to "" or "abc"
            ' to "ABC" counts as a change.
            If (String.Equals(Me._ServiceWorkOrderDetailNo, value) = False) Then

                ' Raised before the field changes so a change tracker can still copy the old
                ' value; raised after the assignment, the tracker would record the new value as
                ' the original and see nothing to update.
                Me.SendPropertyChanging()

                Me._ServiceWorkOrderDetailNo = value

                ' The name passed here must match the property's name exactly, since bound
                ' controls refresh by that name; a different string would leave them showing the
                ' old value.
                Me.SendPropertyChanged("ServiceWorkOrderDetailNo")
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
        ''' VarChar(MAX) without NOT NULL, and CanBeNull is left at its default, so Remarks may be
        ''' Nothing and is saved as NULL.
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

        ''' <summary>
        ''' Money keeps four decimal places, so digits set beyond the fourth do not come back after
        ''' a save and reload.
        ''' </summary>
        <Column(Storage:="_Price", DbType:="Money NOT NULL")> _
        Public Property Price() As Decimal
            Get
                Return Me._Price
            End Get
        Set(value As Decimal)
            ' Decimal equality ignores trailing zeros, so setting Price from 10.0 to 10.00 is not
            ' a change and raises nothing.
            If ((Me._Price = value) = False) Then

                Me.SendPropertyChanging()

                Me._Price = value

                Me.SendPropertyChanged("Price")
            End If
        End Set
        End Property
        <Column(Storage:="_EstimatedDay", DbType:="Int NOT NULL")> _
        Public Property EstimatedDay() As Integer
            Get
                Return Me._EstimatedDay
            End Get
        Set(value As Integer)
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

        ''' <summary>
        ''' The same Date.MinValue starting value applies here as to _CreatedOn.
        ''' </summary>
        <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(value As Date)
            ' Date equality compares ticks only, so two values that differ only in Kind count as
            ' equal and raise no events.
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
        ''' Decimal(18,5) holds at most five decimal places and thirteen digits before the point; a
        ''' Qty outside that range cannot be saved as set.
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
        ''' Char(3) pads shorter values with spaces when read back, so "PC" returns as "PC " and a
        ''' later set to "PC" compares unequal and raises a change.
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
        ''' This column and WarehouseTransferDetailNo allow NULL, so rows without a warehouse read
        ''' back as Nothing, and both can be left unset on insert.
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
        ''' Int NOT NULL on an Integer field, so a new instance saves 0 unless TotalPrint is set.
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
        ''' Declaring the event makes VB create the hidden PropertyChangingEvent delegate field that
        ''' SendPropertyChanging tests.
        ''' </summary>
        Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Every setter calls this before assigning; an override that does not call the base method
        ''' raises no PropertyChanging for any property.
        ''' </summary>
        Protected Overridable Sub SendPropertyChanging()

            ' Nothing here means no handler is attached, so nothing is raised.
            If (Not (Me.PropertyChangingEvent) Is Nothing) Then

                RaiseEvent PropertyChanging(Me, ServiceWorkOrderDetail.emptyChangingEventArgs)
            End If
        End Sub

        ''' <summary>
        ''' Every setter calls this last, after the field holds the new value, so handlers that read
        ''' the property get the value just set.
        ''' </summary>
        Protected Overridable Sub SendPropertyChanged(propertyName As [String])

            ' Testing for handlers first means the PropertyChangedEventArgs object is only
            ' allocated when someone is listening.
            If (Not (Me.PropertyChangedEvent) Is Nothing) Then

                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
