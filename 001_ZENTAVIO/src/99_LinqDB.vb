''' <summary>
''' Maps four database tables to in-memory row objects for LINQ to SQL: a warehouse transfer header,
''' a record linking supplier payments to down payments, and the down-payment links for purchases
''' and for sales. Each class keeps one private field per column, and the Column attributes bind
''' each column to that field through Storage, so values loaded from the database are written
''' straight into the fields without running the setters. A caller's assignment goes through the
''' setter instead. The setter does nothing when the value is equal, and otherwise raises
''' PropertyChanging, stores the value, then raises PropertyChanged. The change tracker and any
''' bound UI rely on that order.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.WarehouseTransfers")>
Public Class WarehouseTransfer
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared, immutable args object is reused for every PropertyChanging raised by any
    ''' instance, which saves an allocation per assignment; as a result, handlers get an empty
    ''' property name and cannot tell which column is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Primary-key field; SQL Server pads Char(10) values with trailing spaces, so a key read back
    ''' from the table can be longer than the text that was written, and comparisons against
    ''' unpadded text will not match.
    ''' </summary>
    Private _WarehouseTransferNo As String

    Private _WarehouseTransferID As String

    Private _WarehouseTransferDate As Date

    Private _FromWarehouseNo As String

    Private _ToWarehouseNo As String

    Private _Description As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field VB creates for the event; testing it
        ' first means nothing is raised when no change tracker or listener has subscribed.
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing notification, this one carries the exact property name, so listeners can
    ''' refresh just that member.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            ' A fresh args object is built per call because the name differs per property; the
            ' null check above means none is allocated without subscribers.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseTransferNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property WarehouseTransferNo() As String
        Get
            Return Me._WarehouseTransferNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side: Nothing against Nothing
            ' counts as equal, so no events fire, but Nothing against "" counts as different, so
            ' assigning "" to a fresh object raises both events.
            If (String.Equals(Me._WarehouseTransferNo, value) = False) Then
                Me.SendPropertyChanging()
                ' The field is written only after PropertyChanging has fired, so a subscriber to
                ' that event can still read the old value through the getter.
                Me._WarehouseTransferNo = value
                Me.SendPropertyChanged("WarehouseTransferNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseTransferID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property WarehouseTransferID() As String
        Get
            Return Me._WarehouseTransferID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WarehouseTransferID, value) = False) Then
                Me.SendPropertyChanging()
                Me._WarehouseTransferID = value
                Me.SendPropertyChanged("WarehouseTransferID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column type is Date, so SQL Server keeps no time of day; a value such as 10:30 on some
    ''' day is held here with its time until the row is reloaded, after which only midnight of that
    ''' day comes back.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseTransferDate", DbType:="Date NOT NULL")>
    Public Property WarehouseTransferDate() As Date
        Get
            Return Me._WarehouseTransferDate
        End Get
        Set(ByVal value As Date)
            ' Date is a value type, so plain inequality works without a null case; a new object
            ' starts at the Date default, and any real date assigned to it raises both events.
            If (Me._WarehouseTransferDate <> value) Then
                Me.SendPropertyChanging()
                Me._WarehouseTransferDate = value
                Me.SendPropertyChanged("WarehouseTransferDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Warehouse codes are fixed at five characters in the table, and values longer than five
    ''' characters cannot be stored in the column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FromWarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)>
    Public Property FromWarehouseNo() As String
        Get
            Return Me._FromWarehouseNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FromWarehouseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._FromWarehouseNo = value
                Me.SendPropertyChanged("FromWarehouseNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ToWarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)>
    Public Property ToWarehouseNo() As String
        Get
            Return Me._ToWarehouseNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ToWarehouseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ToWarehouseNo = value
                Me.SendPropertyChanged("ToWarehouseNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves this column out of the optimistic-concurrency comparison LINQ to
    ''' SQL adds to UPDATE and DELETE statements; SQL Server cannot compare Text values for
    ''' equality, and edits by another user to this column will not block a save. No NOT NULL is
    ''' given, so Nothing is accepted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime keeps the time of day, unlike the transfer date above; SQL Server's DateTime rounds
    ''' fractions of a second to its own steps, so a reloaded value can differ slightly from the one
    ''' assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Me._CreatedOn <> value) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            ' Any differing moment, even one tick later, counts as a change and raises both
            ' events.
            If (Me._UpdateOn <> value) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property
End Class

''' <summary>
''' Row of the SupplierPaymentDP table, keyed by its own 15-character number, tying a supplier
''' payment to a supplier down payment and, optionally, to a purchase, with the down-payment amounts
''' involved.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SupplierPaymentDP")>
Public Class SupplierPaymentDP
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Same shared changing-args pattern as the other classes; each class keeps its own copy
    ''' because the field is Private.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _SupplierPaymentDPNo As String

    Private _SupplierPaymentNo As String
    Private _SupplierDownPaymentNo As String
    Private _PurchaseNo As String
    Private _DPUsed As Decimal
    Private _DPInput As Decimal

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Sole primary key of this table; the other two code columns below are ordinary non-null
    ''' columns, so the same payment and down-payment pair may appear in several rows.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierPaymentDPNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SupplierPaymentDPNo() As String
        Get
            Return Me._SupplierPaymentDPNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SupplierPaymentDPNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SupplierPaymentDPNo = value
                Me.SendPropertyChanged("SupplierPaymentDPNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SupplierPaymentNo() As String
        Get
            Return Me._SupplierPaymentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SupplierPaymentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SupplierPaymentNo = value
                Me.SendPropertyChanged("SupplierPaymentNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierDownPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SupplierDownPaymentNo() As String
        Get
            Return Me._SupplierDownPaymentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SupplierDownPaymentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SupplierDownPaymentNo = value
                Me.SendPropertyChanged("SupplierDownPaymentNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other code columns here, no NOT NULL is given and CanBeNull keeps its default, so
    ''' Nothing is allowed and is saved as NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseNo", DbType:="Char(10)")>
    Public Property PurchaseNo() As String
        Get
            Return Me._PurchaseNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PurchaseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseNo = value
                Me.SendPropertyChanged("PurchaseNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money in SQL Server holds four decimal places, so a Decimal such as 10.12345 is stored as
    ''' 10.1235 and comes back that way on reload.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DPUsed", DbType:="Money NOT NULL")>
    Public Property DPUsed() As Decimal
        Get
            Return Me._DPUsed
        End Get
        Set(ByVal value As Decimal)
            ' Decimal inequality compares values, not scale: assigning 5.00 over 5 is equal and
            ' raises nothing, while 5.01 over 5 raises both events.
            If (Me._DPUsed <> value) Then
                Me.SendPropertyChanging()
                Me._DPUsed = value
                Me.SendPropertyChanged("DPUsed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The DPInput and DPUsed pair matches the pair on the purchase and sales down-payment tables,
    ''' and nothing in this class relates the two amounts or checks their range or sign.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DPInput", DbType:="Money NOT NULL")>
    Public Property DPInput() As Decimal
        Get
            Return Me._DPInput
        End Get
        Set(ByVal value As Decimal)
            If (Me._DPInput <> value) Then
                Me.SendPropertyChanging()
                Me._DPInput = value
                Me.SendPropertyChanged("DPInput")
            End If
        End Set
    End Property
End Class

''' <summary>
''' Row of the PurchaseDownPayments table linking a purchase to a supplier down payment. Two columns
''' are marked as key, so the identity is the pair, and one purchase can carry several down
''' payments.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.PurchaseDownPayments")>
Public Class PurchaseDownPayment
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _PurchaseNo As String
    Private _SupplierDownPaymentNo As String
    Private _DPUsed As Decimal
    Private _DPInput As Decimal

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' First half of the composite key; with IsPrimaryKey on two columns, LINQ to SQL identifies a
    ''' row, and the statements it builds for that row, by both values together.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property PurchaseNo() As String
        Get
            Return Me._PurchaseNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PurchaseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseNo = value
                Me.SendPropertyChanged("PurchaseNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second half of the composite key; a given pair of purchase and down-payment numbers can
    ''' occur only once in the table.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierDownPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SupplierDownPaymentNo() As String
        Get
            Return Me._SupplierDownPaymentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SupplierDownPaymentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SupplierDownPaymentNo = value
                Me.SendPropertyChanged("SupplierDownPaymentNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DPUsed", DbType:="Money NOT NULL")>
    Public Property DPUsed() As Decimal
        Get
            Return Me._DPUsed
        End Get
        Set(ByVal value As Decimal)
            ' Same value comparison as the other Money setters; listeners are told only of real
            ' changes in amount.
            If (Me._DPUsed <> value) Then
                Me.SendPropertyChanging()
                Me._DPUsed = value
                Me.SendPropertyChanged("DPUsed")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DPInput", DbType:="Money NOT NULL")>
    Public Property DPInput() As Decimal
        Get
            Return Me._DPInput
        End Get
        Set(ByVal value As Decimal)
            If (Me._DPInput <> value) Then
                Me.SendPropertyChanging()
                Me._DPInput = value
                Me.SendPropertyChanged("DPInput")
            End If
        End Set
    End Property

    ''' <summary>
    ''' These helpers are declared after the properties here and before them in the first two
    ''' classes; VB resolves members regardless of order, so behaviour is the same.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Row of the SalesDownPayments table, the sales-side counterpart of PurchaseDownPayment: a sale
''' linked to a customer down payment, keyed by the pair, with the same two Money amounts.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesDownPayments")>
Public Class SalesDownPayment
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _SalesNo As String
    Private _CustomerDownPaymentNo As String
    Private _DPUsed As Decimal
    Private _DPInput As Decimal

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' First half of the composite key; Char(10) padding applies, so a sales number shorter than
    ''' ten characters comes back with trailing spaces.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second half of the composite key; one sale may list several customer down payments, and the
    ''' same one twice is refused by the key.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerDownPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property CustomerDownPaymentNo() As String
        Get
            Return Me._CustomerDownPaymentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerDownPaymentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerDownPaymentNo = value
                Me.SendPropertyChanged("CustomerDownPaymentNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DPUsed", DbType:="Money NOT NULL")>
    Public Property DPUsed() As Decimal
        Get
            Return Me._DPUsed
        End Get
        Set(ByVal value As Decimal)
            If (Me._DPUsed <> value) Then
                Me.SendPropertyChanging()
                Me._DPUsed = value
                Me.SendPropertyChanged("DPUsed")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DPInput", DbType:="Money NOT NULL")>
    Public Property DPInput() As Decimal
        Get
            Return Me._DPInput
        End Get
        Set(ByVal value As Decimal)
            ' Zero is a valid value and, being the Decimal default, assigning 0 to a new object
            ' raises nothing.
            If (Me._DPInput <> value) Then
                Me.SendPropertyChanging()
                Me._DPInput = value
                Me.SendPropertyChanged("DPInput")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' PropertyChanged is raised after the field update, so handlers reading the property see the
    ''' new value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
