' Maps one row of the dbo.DeliveryOrders table to an object for LINQ to SQL, with each public
' property bound through its Column attribute to a private field. Every setter follows the same
' path: compare the new value with the stored one, and only on a real change raise
' PropertyChanging, write the field, then raise PropertyChanged with the property's name. A
' change-tracking context or bound UI listens to these two events, so the order of those three
' steps is what lets a listener see the value before and after the write. No validation or
' defaults live here, and values are stored as given.
Imports System.Data.Linq.Mapping
''' <summary>
''' LINQ to SQL reads this attribute to find the table, and every property with a Column attribute
''' takes part in selects, inserts and updates against it.
''' </summary>
<Table(Name:="dbo.DeliveryOrders")>
Public Class DeliveryOrder
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged


    ''' <summary>
    ''' Each Column attribute names one of these fields as its Storage, so the mapper writes the
    ''' field directly when it loads a row, skipping the setter and its events.
    ''' </summary>
    Private _DeliveryOrderNo As String

    Private _DeliveryOrderID As String

    Private _CustomerNo As String

    ''' <summary>
    ''' Value-type DateTime fields keep DateTime's default until assigned, and because their columns
    ''' are NOT NULL, that default is what gets sent if a caller never sets them.
    ''' </summary>
    Private _DeliveryDate As System.DateTime

    ''' <summary>
    ''' Nullable fields pair with columns that allow NULL, and Nothing here maps to a database NULL.
    ''' </summary>
    Private _ShippingTypeNo As System.Nullable(Of Byte)

    Private _ShipmentNo As System.Nullable(Of Integer)

    Private _ShipDate As System.DateTime

    Private _IsClosed As Boolean

    Private _Description As String

    Private _TotalPrint As Integer

    Private _CreatedBy As String

    Private _CreatedOn As System.DateTime

    Private _UpdateBy As String

    Private _UpdateOn As System.DateTime

    Private _HasValidate As Boolean

    Private _ValidateBy As String

    Private _ValidateOn As System.Nullable(Of Date)

    Private _BranchNo As System.Nullable(Of Integer)

    Private _Ref As String

    Private _Ref1 As String

    Private _Ref2 As String

    ''' <summary>
    ''' Leaves every field at its language default: strings Nothing, numbers zero, booleans False
    ''' and nullables without a value.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' This is the only IsPrimaryKey column, so it is the row identity the context tracks this
    ''' object by. Char(10) is fixed width, so SQL Server pads a shorter key with trailing spaces
    ''' when it stores it.
    ''' </summary>
    <Column(Storage:="_DeliveryOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property DeliveryOrderNo() As String
        Get
            Return Me._DeliveryOrderNo
        End Get
        Set(value As String)
            ' The Shared String.Equals accepts Nothing on either side, so clearing a value works.
            ' Nothing and an empty string count as different, so switching between them still
            ' raises both events.
            If Not String.Equals(Me._DeliveryOrderNo, value) Then
                Me.SendPropertyChanging()
                Me._DeliveryOrderNo = value
                Me.SendPropertyChanged("DeliveryOrderNo")
            End If
        End Set
    End Property

    <Column(Storage:="_DeliveryOrderID", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property DeliveryOrderID() As String
        Get
            Return Me._DeliveryOrderID
        End Get
        Set(value As String)
            If Not String.Equals(Me._DeliveryOrderID, value) Then
                Me.SendPropertyChanging()
                Me._DeliveryOrderID = value
                Me.SendPropertyChanged("DeliveryOrderID")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(value As String)
            If Not String.Equals(Me._CustomerNo, value) Then
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column keeps only the date, so any time part assigned here is dropped in the database,
    ''' and a value read back can differ from the one set.
    ''' </summary>
    <Column(Storage:="_DeliveryDate", DbType:="Date NOT NULL")>
    Public Property DeliveryDate() As System.DateTime
        Get
            Return Me._DeliveryDate
        End Get
        Set(value As System.DateTime)
            ' DateTime <> compares ticks, so the same day with another time counts as a change
            ' even though the Date column would store the same value.
            If (Me._DeliveryDate <> value) Then
                Me.SendPropertyChanging()
                Me._DeliveryDate = value
                Me.SendPropertyChanged("DeliveryDate")
            End If
        End Set
    End Property

    <Column(Storage:="_ShippingTypeNo", DbType:="TinyInt")>
    Public Property ShippingTypeNo() As System.Nullable(Of Byte)
        Get
            Return Me._ShippingTypeNo
        End Get
        Set(value As System.Nullable(Of Byte))
            ' Nullable.Equals treats two empty values as equal and an empty value against a filled
            ' one as unequal. Setting Nothing over Nothing raises nothing, while setting 3 over
            ' Nothing raises both events.
            If (Me._ShippingTypeNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ShippingTypeNo = value
                Me.SendPropertyChanged("ShippingTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ShipmentNo", DbType:="Int")>
    Public Property ShipmentNo() As System.Nullable(Of Integer)
        Get
            Return Me._ShipmentNo
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._ShipmentNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ShipmentNo = value
                Me.SendPropertyChanged("ShipmentNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ShipDate", DbType:="Date NOT NULL")>
    Public Property ShipDate() As System.DateTime
        Get
            Return Me._ShipDate
        End Get
        Set(value As System.DateTime)
            If (Me._ShipDate <> value) Then
                Me.SendPropertyChanging()
                Me._ShipDate = value
                Me.SendPropertyChanged("ShipDate")
            End If
        End Set
    End Property

    <Column(Storage:="_IsClosed", DbType:="Bit NOT NULL")>
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set(value As Boolean)
            ' This reads as "if the values differ", so for a boolean only a flip from True to
            ' False or back gets through.
            If ((Me._IsClosed = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsClosed = value
                Me.SendPropertyChanged("IsClosed")
            End If
        End Set
    End Property

    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If Not String.Equals(Me._Description, value) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(value As Integer)
            ' This uses the same change test as the booleans, so assigning the current count again
            ' raises nothing, and no range is enforced on the value.
            If ((Me._TotalPrint = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(value As String)
            If Not String.Equals(Me._CreatedBy, value) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As System.DateTime
        Get
            Return Me._CreatedOn
        End Get
        Set(value As System.DateTime)
            If (Me._CreatedOn <> value) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(value As String)
            If Not String.Equals(Me._UpdateBy, value) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As System.DateTime
        Get
            Return Me._UpdateOn
        End Get
        Set(value As System.DateTime)
            If (Me._UpdateOn <> value) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing here ties this flag to ValidateBy and ValidateOn. Each of the three is set on its
    ''' own, and any consistency among them is up to the callers.
    ''' </summary>
    <Column(Storage:="_HasValidate", DbType:="Bit NOT NULL")>
    Public Property HasValidate() As Boolean
        Get
            Return Me._HasValidate
        End Get
        Set(value As Boolean)
            If ((Me._HasValidate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._HasValidate = value
                Me.SendPropertyChanged("HasValidate")
            End If
        End Set
    End Property

    <Column(Storage:="_ValidateBy", DbType:="VarChar(100)")>
    Public Property ValidateBy() As String
        Get
            Return Me._ValidateBy
        End Get
        Set(value As String)
            If Not String.Equals(Me._ValidateBy, value) Then
                Me.SendPropertyChanging()
                Me._ValidateBy = value
                Me.SendPropertyChanged("ValidateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date is the VB alias for DateTime, so this differs from the DateTime properties only in
    ''' allowing no value, which the nullable DateTime column accepts.
    ''' </summary>
    <Column(Storage:="_ValidateOn", DbType:="DateTime")>
    Public Property ValidateOn() As System.Nullable(Of Date)
        Get
            Return Me._ValidateOn
        End Get
        Set(value As System.Nullable(Of Date))
            If (Me._ValidateOn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ValidateOn = value
                Me.SendPropertyChanged("ValidateOn")
            End If
        End Set
    End Property

    <Column(Storage:="_BranchNo", DbType:="Int")>
    Public Property BranchNo() As System.Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._BranchNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Ref, Ref1 and Ref2 are free-text VarChar(MAX) columns with no length limit checked here.
    ''' </summary>
    <Column(Storage:="_Ref", DbType:="VarChar(MAX)")>
    Public Property Ref() As String
        Get
            Return Me._Ref
        End Get
        Set(value As String)
            If Not String.Equals(Me._Ref, value) Then
                Me.SendPropertyChanging()
                Me._Ref = value
                Me.SendPropertyChanged("Ref")
            End If
        End Set
    End Property

    <Column(Storage:="_Ref1", DbType:="VarChar(MAX)")>
    Public Property Ref1() As String
        Get
            Return Me._Ref1
        End Get
        Set(value As String)
            If Not String.Equals(Me._Ref1, value) Then
                Me.SendPropertyChanging()
                Me._Ref1 = value
                Me.SendPropertyChanged("Ref1")
            End If
        End Set
    End Property

    <Column(Storage:="_Ref2", DbType:="VarChar(MAX)")>
    Public Property Ref2() As String
        Get
            Return Me._Ref2
        End Get
        Set(value As String)
            If Not String.Equals(Me._Ref2, value) Then
                Me.SendPropertyChanging()
                Me._Ref2 = value
                Me.SendPropertyChanged("Ref2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every setter raises this before writing its field, so handlers reading the property at that
    ''' moment still get the old value.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' This is raised after the write and carries the property's name, so handlers reading the
    ''' property get the new value.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared args object with an empty name is reused for every PropertyChanging raise on
    ''' every instance, so handlers cannot tell from it which property is about to change, and no
    ''' allocation happens per call.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the backing delegate VB generates for the event, and it stays
        ' Nothing until a handler is added.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' This is Overridable so a subclass can add work around the notification. The name passed must
    ''' match the property's public name for data binding to find it.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' Because handlers are checked first, the event args object is created only when someone
        ' is listening.
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
