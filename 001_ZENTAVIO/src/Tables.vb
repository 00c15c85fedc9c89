' Maps five SQL Server tables (supplier types, account types, terms, cost centers and shipments)
' to LINQ to SQL entity classes, one row per instance. Each class pairs private storage fields
' with public properties. Their Column attributes name the field, SQL type, nullability and key,
' so a DataContext can load rows into the fields and write changes back. Every setter follows one
' order: compare with the current value, raise PropertyChanging, store, then raise PropertyChanged
' with the property's name. That order lets a change tracker see the object before it changes and
' lets bound controls refresh afterwards. Assigning an equal value raises neither event.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' The Table attribute binds the class to dbo.SupplierTypes. Only members that carry a Column
''' attribute take part in queries and updates.
''' </summary>
<Table(Name:="dbo.SupplierTypes")>
Public Class SupplierType
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' This is the backing field named by Storage below. LINQ to SQL fills it directly when it
    ''' materializes a row, so loading from the database raises no change events.
    ''' </summary>
    Private _SupplierTypeNo As Integer

    Private _SupplierTypeName As String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' raise in this class, so there is no allocation per change. Listeners therefore cannot tell
    ''' from it which property is about to change.
    ''' </summary>
    Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)



    ''' <summary>
    ''' This Int NOT NULL column is the primary key. LINQ to SQL uses its value as the row's
    ''' identity in the DataContext cache and in the WHERE clause of updates and deletes.
    ''' </summary>
    <Column(Storage:="_SupplierTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> Public Property SupplierTypeNo As Integer
        Get
            Return _SupplierTypeNo
        End Get
        Set(value As Integer)
            ' The equality guard stops a repeated value from raising events or marking the object
            ' dirty. For example, setting 5 over 5 does nothing, while setting 5 over 6 raises
            ' both events.
            If (_SupplierTypeNo <> value) Then
                ' This is raised before the field changes, so a listener such as the DataContext's
                ' change tracker can record the old state first. Moving it after the assignment
                ' would lose the original value.
                Me.SendPropertyChanging()
                Me._SupplierTypeNo = value
                ' The literal must match the property name exactly. Bindings compare it as a
                ' string, so a typo silently stops refresh for this property.
                Me.SendPropertyChanged("SupplierTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False marks the column as NOT NULL for LINQ to SQL. VarChar(100) sets the length
    ''' the database accepts.
    ''' </summary>
    <Column(Storage:="_SupplierTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> Public Property SupplierTypeName As String
        Get
            Return Me._SupplierTypeName
        End Get
        Set(value As String)
            ' Shared String.Equals compares ordinally and accepts Nothing on either side. Nothing
            ' to Nothing is no change, while "Steel" to "steel" and Nothing to "" both count as
            ' changes.
            If (String.Equals(_SupplierTypeName, value) = False) Then
                Me.SendPropertyChanging()
                Me._SupplierTypeName = value
                Me.SendPropertyChanged("SupplierTypeName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every setter in the class routes through this method. It is Overridable, so a subclass can
    ''' add work around the notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the delegate field Visual Basic keeps for the event. It is
        ' Nothing until a handler is attached.
        If ((Me.PropertyChangingEvent IsNot Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new args object is built on each call, carrying the name the setter passes. This differs
    ''' from the shared empty args used for PropertyChanging.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class


''' <summary>
''' Maps dbo.AccountTypes with the same setter pattern as SupplierType, using a TinyInt key and two
''' name columns.
''' </summary>
<Table(Name:="dbo.AccountTypes")>
Public Class AccountType
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' Byte matches TinyInt, so keys range from 0 to 255. With Visual Basic's default overflow
    ''' checks, a caller converting a larger Integer gets an OverflowException before the setter
    ''' runs.
    ''' </summary>
    Private _AccountTypeNo As Byte

    ''' <summary>
    ''' These hold two parallel names for the same account type in separate columns. Setting one
    ''' does not touch the other.
    ''' </summary>
    Private _AccountTypeNameIDN As String
    Private _AccountTypeNameEN As String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Each entity class holds its own shared instance of these args.
    ''' </summary>
    Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)


    <Column(Storage:="_AccountTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)> Public Property AccountTypeNo As Byte
        Get
            Return _AccountTypeNo
        End Get
        Set(value As Byte)
            ' Reassigning the same Byte key is a no-op.
            If (_AccountTypeNo <> value) Then
                Me.SendPropertyChanging()
                Me._AccountTypeNo = value
                Me.SendPropertyChanged("AccountTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_AccountTypeNameIDN", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> Public Property AccountTypeNameIDN As String
        Get
            Return Me._AccountTypeNameIDN
        End Get
        Set(value As String)
            ' Each name column has its own guard and notifications, so editing both names raises
            ' two Changing/Changed pairs.
            If (String.Equals(_AccountTypeNameIDN, value) = False) Then
                Me.SendPropertyChanging()
                Me._AccountTypeNameIDN = value
                Me.SendPropertyChanged("AccountTypeNameIDN")
            End If
        End Set
    End Property

    <Column(Storage:="_AccountTypeNameEN", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> Public Property AccountTypeNameEN As String
        Get
            Return Me._AccountTypeNameEN
        End Get
        Set(value As String)
            If (String.Equals(_AccountTypeNameEN, value) = False) Then
                Me.SendPropertyChanging()
                Me._AccountTypeNameEN = value
                Me.SendPropertyChanged("AccountTypeNameEN")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same contract as in SupplierType: the event args carry no property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent IsNot Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class


''' <summary>
''' Maps dbo.Terms, which mixes numeric day counts, a text discount, two flags and a Text
''' description.
''' </summary>
<Table(Name:="dbo.Terms")>
Public Class Term
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    Private _TermNo As Byte

    Private _TermName As String
    Private _PaidWithin As Integer
    ''' <summary>
    ''' The discount is stored as VarChar(50), not as a number, so the setter compares it as text:
    ''' "2" and "2.0" count as different values.
    ''' </summary>
    Private _PaymentDiscount As String
    Private _NetDays As Integer
    Private _Description As String
    Private _IsCOD As Boolean
    Private _IsSystem As Boolean

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)


    <Column(Storage:="_TermNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)> Public Property TermNo As Byte
        Get
            Return _TermNo
        End Get
        Set(value As Byte)
            If (_TermNo <> value) Then
                Me.SendPropertyChanging()
                Me._TermNo = value
                Me.SendPropertyChanged("TermNo")
            End If
        End Set
    End Property

    <Column(Storage:="_TermName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)> Public Property TermName As String
        Get
            Return Me._TermName
        End Get
        Set(value As String)
            If (String.Equals(_TermName, value) = False) Then
                Me.SendPropertyChanging()
                Me._TermName = value
                Me.SendPropertyChanged("TermName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' No CanBeNull is needed because an Integer cannot be Nothing. A new instance holds 0 here
    ''' until it is assigned.
    ''' </summary>
    <Column(Storage:="_PaidWithin", DbType:="Int NOT NULL")> Public Property PaidWithin As Integer
        Get
            Return Me._PaidWithin
        End Get
        Set(value As Integer)
            If (_PaidWithin <> value) Then
                Me.SendPropertyChanging()
                Me._PaidWithin = value
                Me.SendPropertyChanged("PaidWithin")
            End If
        End Set
    End Property

    <Column(Storage:="_PaymentDiscount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> Public Property PaymentDiscount As String
        Get
            Return Me._PaymentDiscount
        End Get
        Set(value As String)
            If (String.Equals(_PaymentDiscount, value) = False) Then
                Me.SendPropertyChanging()
                Me._PaymentDiscount = value
                Me.SendPropertyChanged("PaymentDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like PaidWithin, this starts at 0 on a new object and is stored in an Int NOT NULL column.
    ''' </summary>
    <Column(Storage:="_NetDays", DbType:="Int NOT NULL")> Public Property NetDays As Integer
        Get
            Return Me._NetDays
        End Get
        Set(value As Integer)
            If (_NetDays <> value) Then
                Me.SendPropertyChanging()
                Me._NetDays = value
                Me.SendPropertyChanged("NetDays")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server cannot compare Text columns with =, so UpdateCheck.Never keeps Description out of
    ''' the optimistic-concurrency WHERE clause. As a result, another user's edit to it is not
    ''' detected on submit. With no NOT NULL in the DbType, a NULL in the column is read back as
    ''' Nothing.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> Public Property Description As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (String.Equals(_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to Boolean, so a new instance starts as False.
    ''' </summary>
    <Column(Storage:="_IsCOD", DbType:="Bit NOT NULL")> Public Property IsCOD As Boolean
        Get
            Return Me._IsCOD
        End Get
        Set(value As Boolean)
            If (_IsCOD <> value) Then
                Me.SendPropertyChanging()
                Me._IsCOD = value
                Me.SendPropertyChanged("IsCOD")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because of the guard, setting True over True raises nothing.
    ''' </summary>
    <Column(Storage:="_IsSystem", DbType:="Bit NOT NULL")> Public Property IsSystem As Boolean
        Get
            Return Me._IsSystem
        End Get
        Set(value As Boolean)
            If (_IsSystem <> value) Then
                Me.SendPropertyChanging()
                Me._IsSystem = value
                Me.SendPropertyChanged("IsSystem")
            End If
        End Set
    End Property

    ''' <summary>
    ''' All eight setters in Term call this method, so one override changes notification for every
    ''' column.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent IsNot Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' This receives the literal names from the setters, such as "IsCOD". A listener filtering by
    ''' name sees exactly these strings.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class


''' <summary>
''' Maps dbo.CostCenters with an Int key and one name column, using the same notification pattern as
''' the other classes.
''' </summary>
<Table(Name:="dbo.CostCenters")>
Public Class CostCenter
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    Private _CostCenterNo As Integer

    Private _CostCenterName As String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)


    <Column(Storage:="_CostCenterNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> Public Property CostCenterNo As Integer
        Get
            Return _CostCenterNo
        End Get
        Set(value As Integer)
            ' Changing the key goes through the same Changing/Changed pair as any other column.
            If (_CostCenterNo <> value) Then
                Me.SendPropertyChanging()
                Me._CostCenterNo = value
                Me.SendPropertyChanged("CostCenterNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not check length. The VarChar(250) column enforces it when changes are
    ''' submitted.
    ''' </summary>
    <Column(Storage:="_CostCenterName", DbType:="VarChar(250) NOT NULL", CanBeNull:=False)> Public Property CostCenterName As String
        Get
            Return Me._CostCenterName
        End Get
        Set(value As String)
            If (String.Equals(_CostCenterName, value) = False) Then
                Me.SendPropertyChanging()
                Me._CostCenterName = value
                Me.SendPropertyChanged("CostCenterName")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent IsNot Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class


''' <summary>
''' Maps dbo.Shipments. Among its text columns, only ShipmentName is NOT NULL; the contact fields
''' and Description may hold Nothing.
''' </summary>
<Table(Name:="dbo.Shipments")>
Public Class Shipment
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    Private _ShipmentNo As Integer

    Private _ShipmentName As String
    ''' <summary>
    ''' These back nullable VarChar columns, so Nothing is a valid stored value. The setters'
    ''' String.Equals treats Nothing and "" as different.
    ''' </summary>
    Private _ContactPerson As String
    Private _Address As String
    ''' <summary>
    ''' Phone, HP and Fax all map to VarChar(15). Their setters do not check length or format.
    ''' </summary>
    Private _Phone As String
    Private _HP As String
    Private _Fax As String
    ''' <summary>
    ''' This backs a Bit NOT NULL column and starts as False on a new instance.
    ''' </summary>
    Private _IsSuspended As Boolean
    Private _Description As String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)


    ''' <summary>
    ''' The key setter uses the same guard as every other column.
    ''' </summary>
    <Column(Storage:="_ShipmentNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> Public Property ShipmentNo As Integer
        Get
            Return _ShipmentNo
        End Get
        Set(value As Integer)
            If (_ShipmentNo <> value) Then
                Me.SendPropertyChanging()
                Me._ShipmentNo = value
                Me.SendPropertyChanged("ShipmentNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ShipmentName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> Public Property ShipmentName As String
        Get
            Return Me._ShipmentName
        End Get
        Set(value As String)
            If (String.Equals(_ShipmentName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ShipmentName = value
                Me.SendPropertyChanged("ShipmentName")
            End If
        End Set
    End Property

    <Column(Storage:="_ContactPerson", DbType:="VarChar(100)")> Public Property ContactPerson As String
        Get
            Return Me._ContactPerson
        End Get
        Set(value As String)
            If (String.Equals(_ContactPerson, value) = False) Then
                Me.SendPropertyChanging()
                Me._ContactPerson = value
                Me.SendPropertyChanged("ContactPerson")
            End If
        End Set
    End Property

    <Column(Storage:="_Address", DbType:="VarChar(250)")> Public Property Address As String
        Get
            Return Me._Address
        End Get
        Set(value As String)
            If (String.Equals(_Address, value) = False) Then
                Me.SendPropertyChanging()
                Me._Address = value
                Me.SendPropertyChanged("Address")
            End If
        End Set
    End Property

    <Column(Storage:="_Phone", DbType:="VarChar(15)")> Public Property Phone As String
        Get
            Return Me._Phone
        End Get
        Set(value As String)
            If (String.Equals(_Phone, value) = False) Then
                Me.SendPropertyChanging()
                Me._Phone = value
                Me.SendPropertyChanged("Phone")
            End If
        End Set
    End Property

    <Column(Storage:="_HP", DbType:="VarChar(15)")> Public Property HP As String
        Get
            Return Me._HP
        End Get
        Set(value As String)
            If (String.Equals(_HP, value) = False) Then
                Me.SendPropertyChanging()
                Me._HP = value
                Me.SendPropertyChanged("HP")
            End If
        End Set
    End Property

    <Column(Storage:="_Fax", DbType:="VarChar(15)")> Public Property Fax As String
        Get
            Return Me._Fax
        End Get
        Set(value As String)
            If (String.Equals(_Fax, value) = False) Then
                Me.SendPropertyChanging()
                Me._Fax = value
                Me.SendPropertyChanged("Fax")
            End If
        End Set
    End Property

    <Column(Storage:="_IsSuspended", DbType:="Bit NOT NULL")> Public Property IsSuspended As Boolean
        Get
            Return Me._IsSuspended
        End Get
        Set(value As Boolean)
            If (_IsSuspended <> value) Then
                Me.SendPropertyChanging()
                Me._IsSuspended = value
                Me.SendPropertyChanged("IsSuspended")
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with Term.Description, this Text column is excluded from concurrency checks because SQL
    ''' Server cannot compare it in a WHERE clause.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> Public Property Description As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (String.Equals(_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' All nine setters in Shipment call this method before they store a value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent IsNot Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' This is the last step of every setter. Handlers run synchronously on the setting thread,
    ''' after the getter already returns the new value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
