' Maps one row of the dbo.Shippings table for LINQ to SQL. The Table and Column attributes bind
' each property to a column, and the Storage names let the data context read and write the private
' fields directly when it loads rows, without going through the setters. Every setter follows the
' same order of calls: it compares the new value with the stored one, raises PropertyChanging,
' assigns the field, and then raises PropertyChanged with the property name. A data context that
' tracks the object needs PropertyChanging raised before the assignment so it can capture the old
' value before it is overwritten.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.Shippings")>
Public Class Shipping
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so raising the event allocates nothing, but a listener cannot tell from it which property is
    ''' about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ShippingNo As String

    Private _ShippingID As String

    Private _CustomerNo As String

    Private _ShippingDate As Date

    Private _ShippingTypeNo As Nullable(Of Byte)

    Private _ShipmentNo As Nullable(Of Integer)

    Private _ShipDate As Date

    Private _IsClosed As Boolean

    Private _Description As String

    Private _TotalPrint As Integer

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _HasValidate As Nullable(Of Boolean)

    Private _ValidateBy As String

    Private _ValidateOn As Nullable(Of Date)

    ''' <summary>
    ''' ShippingNo is the only primary key. Without IsDbGenerated, the value assigned here is the
    ''' value an insert writes, so it must be set before submitting. Char(10) is fixed width, so a
    ''' shorter key can come back padded with trailing spaces when it is loaded.
    ''' </summary>
    <Column(Storage:="_ShippingNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ShippingNo() As String
        Get
            Return Me._ShippingNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally. A
            ' case-only change such as "ab" to "AB" therefore counts as a change and raises both
            ' events, while assigning identical text again raises neither.
            If (String.Equals(Me._ShippingNo, value) = False) Then
                ' It is raised before the field is written, so a handler that reads the property
                ' still sees the old value.
                Me.SendPropertyChanging()
                Me._ShippingNo = value
                ' It is raised after the assignment, so a handler that reads the property sees the
                ' new value.
                Me.SendPropertyChanged("ShippingNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ShippingID", DbType:="VarChar(100)")>
    Public Property ShippingID() As String
        Get
            Return Me._ShippingID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ShippingID, value) = False) Then
                Me.SendPropertyChanging()
                Me._ShippingID = value
                Me.SendPropertyChanged("ShippingID")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date column stores no time of day, but the setter compares full ticks. Assigning 10:00
    ''' and then 15:00 on the same day raises both events although the stored date is the same.
    ''' </summary>
    <Column(Storage:="_ShippingDate", DbType:="Date NOT NULL")>
    Public Property ShippingDate() As Date
        Get
            Return Me._ShippingDate
        End Get
        Set(ByVal value As Date)
            If (Date.Equals(Me._ShippingDate, value) = False) Then
                Me.SendPropertyChanging()
                Me._ShippingDate = value
                Me.SendPropertyChanged("ShippingDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt holds 0 to 255, which matches the range of Byte, and Nothing maps to a database
    ''' NULL.
    ''' </summary>
    <Column(Storage:="_ShippingTypeNo", DbType:="TinyInt")>
    Public Property ShippingTypeNo() As Nullable(Of Byte)
        Get
            Return Me._ShippingTypeNo
        End Get
        Set(ByVal value As Nullable(Of Byte))
            ' Nullable.Equals treats two Nothing values as equal and a value compared with Nothing
            ' as unequal. Clearing a set value raises the events once, and clearing it again
            ' raises nothing.
            If (Me._ShippingTypeNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ShippingTypeNo = value
                Me.SendPropertyChanged("ShippingTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ShipmentNo", DbType:="Int")>
    Public Property ShipmentNo() As Nullable(Of Integer)
        Get
            Return Me._ShipmentNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._ShipmentNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ShipmentNo = value
                Me.SendPropertyChanged("ShipmentNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like ShippingDate, this column drops the time of day when stored, while the setter still
    ''' compares full ticks.
    ''' </summary>
    <Column(Storage:="_ShipDate", DbType:="Date NOT NULL")>
    Public Property ShipDate() As Date
        Get
            Return Me._ShipDate
        End Get
        Set(ByVal value As Date)
            If (Date.Equals(Me._ShipDate, value) = False) Then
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
        Set(ByVal value As Boolean)
            If ((Me._IsClosed = value) = False) Then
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
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The field starts at 0 and stays 0 until it is assigned, because the column is NOT NULL and
    ''' the type is not nullable.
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
    ''' The column is NOT NULL, so this property must hold a string before the row is inserted. The
    ''' same holds for UpdateBy.
    ''' </summary>
    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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
    ''' SQL datetime starts in 1753, so a Date left at its default of year 1 cannot be stored in
    ''' this column. The same holds for UpdateOn.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Date.Equals(Me._CreatedOn, value) = False) Then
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
        Set(ByVal value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Date.Equals(Me._UpdateOn, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Bit gives three states: Nothing, True and False. Equals in the setter tells all
    ''' three apart.
    ''' </summary>
    <Column(Storage:="_HasValidate", DbType:="Bit")>
    Public Property HasValidate() As Nullable(Of Boolean)
        Get
            Return Me._HasValidate
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._HasValidate.Equals(value) = False) Then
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
        Set(ByVal value As String)
            If (String.Equals(Me._ValidateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._ValidateBy = value
                Me.SendPropertyChanged("ValidateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing means no validation time is stored, and a value maps to the nullable DateTime
    ''' column.
    ''' </summary>
    <Column(Storage:="_ValidateOn", DbType:="DateTime")>
    Public Property ValidateOn() As Nullable(Of Date)
        Get
            Return Me._ValidateOn
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._ValidateOn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ValidateOn = value
                Me.SendPropertyChanged("ValidateOn")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The null check skips raising the event when nobody has subscribed. Because the method is
    ''' Overridable, a subclass can replace what every setter triggers before it writes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new args object is created for each call because it carries the name of the property that
    ''' changed, unlike the shared changing args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
