
' Maps six ticket-related database tables to LINQ to SQL entity classes, with each column
' attribute tying a property to its private backing field and its SQL type. Five of the classes
' share one pattern: the setter compares the incoming value, raises PropertyChanging with a shared
' empty argument object, assigns the field, and then raises PropertyChanged naming the property.
' This order lets a listener such as the DataContext change tracker see the old value before it is
' overwritten. Rows loaded from the database fill the fields named by Storage directly, so loading
' raises no events. Priority declares no key and no notifications, and TicketDepartment carries
' one extra property with no column.
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TicketStatus")>  _
Partial Public Class TicketStatus
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' There is one instance per class, shared by every object of that class and by every property.
    ''' The changing notification carries an empty property name, so listeners learn only that some
    ''' column of the sender is about to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' Backing field for the TinyInt key, so its values run from 0 to 255. It holds 0 until the
    ''' setter or the data layer fills it.
    ''' </summary>
    Private _TicketStatusNo As Byte
    
    Private _TicketStatusName As String
    
    ''' <summary>
    ''' The parameterless constructor lets the data layer create an object before filling its
    ''' fields. Until then, strings are Nothing and numbers are 0.
    ''' </summary>
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Storage names the private field, so LINQ to SQL reads and writes _TicketStatusNo directly
    ''' when loading rows. The setter below therefore runs only when code assigns the property.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property TicketStatusNo() As Byte
        Get
            Return Me._TicketStatusNo
        End Get
        Set
            ' Assigning the value the field already holds, for example 2 over 2, skips both
            ' events, so the object is never reported as changed by this assignment.
            If ((Me._TicketStatusNo = value)  _
                        = false) Then
                ' Raised before the field is overwritten, so a listener can still read the old
                ' value, for example to keep a copy of the original row.
                Me.SendPropertyChanging
                Me._TicketStatusNo = value
                ' Raised after the assignment and named for the property, so bound views can
                ' refresh just this one value.
                Me.SendPropertyChanged("TicketStatusNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CanBeNull false mirrors the NOT NULL column type. The setter itself does not reject Nothing
    ''' and stores it like any other value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketStatusName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property TicketStatusName() As String
        Get
            Return Me._TicketStatusName
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side and compares ordinally with
            ' case. Changing "Open" to "open" therefore counts as a change and raises both events,
            ' while assigning Nothing over Nothing raises none.
            If (String.Equals(Me._TicketStatusName, value) = false) Then
                Me.SendPropertyChanging
                Me._TicketStatusName = value
                Me.SendPropertyChanged("TicketStatusName")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field that Visual Basic creates for the
        ' event. It stays Nothing until a handler is attached, and until then nothing is raised.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            ' A fresh argument object is built on every call because it carries the property name,
            ' unlike the shared changing arguments.
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TicketFiles")>  _
Partial Public Class TicketFile
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' This is the only key column, at most 50 characters, so one ticket number may appear on many
    ''' file rows while each detail number appears once.
    ''' </summary>
    Private _TicketDetailNo As String
    
    Private _TicketNo As String
    
    Private _FileName As String
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketDetailNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property TicketDetailNo() As String
        Get
            Return Me._TicketDetailNo
        End Get
        Set
            If (String.Equals(Me._TicketDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._TicketDetailNo = value
                Me.SendPropertyChanged("TicketDetailNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Char(10) is fixed width, and SQL Server pads shorter values with trailing spaces. A value
    ''' stored as "T123" comes back as "T123" followed by six spaces, so the ordinal check in this
    ''' setter then treats a later assignment of "T123" as a change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property TicketNo() As String
        Get
            Return Me._TicketNo
        End Get
        Set
            If (String.Equals(Me._TicketNo, value) = false) Then
                Me.SendPropertyChanging
                Me._TicketNo = value
                Me.SendPropertyChanged("TicketNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The column allows up to 100 characters. The setter does not check length, so a longer name
    ''' is held in memory until the row is written.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FileName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property FileName() As String
        Get
            Return Me._FileName
        End Get
        Set
            If (String.Equals(Me._FileName, value) = false) Then
                Me.SendPropertyChanging
                Me._FileName = value
                Me.SendPropertyChanged("FileName")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' Checked per object, so an entity with no subscribers pays only this test on each change.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TicketDepartmentDetails")>  _
Partial Public Class TicketDepartmentDetail
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _TicketDepartmentNo As Integer
    
    Private _Username As String
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Both this column and Username carry IsPrimaryKey, forming a composite key. One user can be
    ''' paired with several department numbers and one number with several users, but each pair
    ''' appears at most once.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketDepartmentNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property TicketDepartmentNo() As Integer
        Get
            Return Me._TicketDepartmentNo
        End Get
        Set
            If ((Me._TicketDepartmentNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TicketDepartmentNo = value
                Me.SendPropertyChanged("TicketDepartmentNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Username", DbType:="VarChar(100) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property Username() As String
        Get
            Return Me._Username
        End Get
        Set
            ' The comparison here is case-sensitive, so "Ann" replacing "ann" raises both events
            ' and marks the key as changed.
            If (String.Equals(Me._Username, value) = false) Then
                Me.SendPropertyChanging
                Me._Username = value
                Me.SendPropertyChanged("Username")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            ' Sends the same shared empty-name arguments, whichever of the two key properties is
            ' changing.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TicketDepartments")>  _
Partial Public Class TicketDepartment
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _TicketDepartmentNo As Integer
    
    Private _TicketDepartmentName As String
    
    ''' <summary>
    ''' Whether the object stands in the database; no column, and the data layer leaves it False.
    ''' </summary>
    Public Property ExistsInDatabase As Boolean
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Same Int type and column name as the key in TicketDepartmentDetail, so values are not
    ''' limited to 255 as the TinyInt keys of statuses and destinations are.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketDepartmentNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property TicketDepartmentNo() As Integer
        Get
            Return Me._TicketDepartmentNo
        End Get
        Set
            If ((Me._TicketDepartmentNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TicketDepartmentNo = value
                Me.SendPropertyChanged("TicketDepartmentNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketDepartmentName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property TicketDepartmentName() As String
        Get
            Return Me._TicketDepartmentName
        End Get
        Set
            ' The name is not part of the key, so two departments may share a name without
            ' breaking the mapping.
            If (String.Equals(Me._TicketDepartmentName, value) = false) Then
                Me.SendPropertyChanging
                Me._TicketDepartmentName = value
                Me.SendPropertyChanged("TicketDepartmentName")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            ' Raised before either of the two mapped columns changes. ExistsInDatabase has a plain
            ' auto-implemented setter and raises neither event.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TicketDestinations")>  _
Partial Public Class TicketDestination
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' TinyInt key, as in TicketStatus. Assigning an Integer above 255 fails during conversion to
    ''' Byte before the setter runs.
    ''' </summary>
    Private _TicketDestinationNo As Byte
    
    Private _TicketDestinationName As String
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketDestinationNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property TicketDestinationNo() As Byte
        Get
            Return Me._TicketDestinationNo
        End Get
        Set
            If ((Me._TicketDestinationNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TicketDestinationNo = value
                Me.SendPropertyChanged("TicketDestinationNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketDestinationName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property TicketDestinationName() As String
        Get
            Return Me._TicketDestinationName
        End Get
        Set
            ' A destination name that differs only by trailing spaces or case still counts as a
            ' change and notifies listeners.
            If (String.Equals(Me._TicketDestinationName, value) = false) Then
                Me.SendPropertyChanging
                Me._TicketDestinationName = value
                Me.SendPropertyChanged("TicketDestinationName")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            ' This event follows the assignment, so handlers reading the property see the new
            ' value.
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Priority")>  _
Partial Public Class Priority
    
    ''' <summary>
    ''' No column in this class is marked IsPrimaryKey. LINQ to SQL can read Priority rows through
    ''' the context but refuses to insert, update or delete them.
    ''' </summary>
    Private _PriorityNo As Integer
    
    Private _PriorityName As String
    
    ''' <summary>
    ''' Unlike the other classes, Priority implements no notification interfaces, so nothing outside
    ''' the object can observe its changes.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PriorityNo", DbType:="Int NOT NULL")>  _
    Public Property PriorityNo() As Integer
        Get
            Return Me._PriorityNo
        End Get
        Set
            ' The equality test only skips redundant writes. Because no events are raised, a data
            ' context cannot learn of a change through notifications.
            If ((Me._PriorityNo = value)  _
                        = false) Then
                Me._PriorityNo = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PriorityName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property PriorityName() As String
        Get
            Return Me._PriorityName
        End Get
        Set
            ' Uses the same ordinal, Nothing-tolerant comparison as the other setters. A differing
            ' value is simply stored, with no notification.
            If (String.Equals(Me._PriorityName, value) = false) Then
                Me._PriorityName = value
            End If
        End Set
    End Property
End Class
