' Maps three small lookup tables, dbo.ServiceStatus, dbo.ProductStatus and dbo.TableStatus, to
' LINQ to SQL entities. Each table pairs a TinyInt code with a VarChar name, and TableStatus also
' holds three byte components. Every setter follows one order: return early if the value is
' unchanged, raise PropertyChanging, write the field, then raise PropertyChanged with the property
' name. LINQ to SQL relies on the first event to snapshot originals before an edit. Rows loaded
' from the database bypass the setters through the Storage fields.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Pairs a service status code with its display name.
''' </summary>
<Table(Name:="dbo.ServiceStatus")>
Public Class ServiceStatus
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Public Sub New()
    End Sub
    Private _ServiceStatusNo As System.Byte

    Private _ServiceStatusName As System.String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' TinyInt maps to Byte, so codes run from 0 to 255. The key is not marked database-generated,
    ''' so the caller must assign it, and a new instance left unset is inserted as code 0.
    ''' </summary>
    <Column(Storage:="_ServiceStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property ServiceStatusNo As System.Byte
        Get
            Return Me._ServiceStatusNo
        End Get
        Set(ByVal value As System.Byte)
            ' A Byte can't be Nothing, so this plain <> test has no null case, unlike the
            ' String.Equals checks on text columns.
            If (Me._ServiceStatusNo <> value) Then
                Me.SendPropertyChanging()
                Me._ServiceStatusNo = value
                Me.SendPropertyChanged("ServiceStatusNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar is not padded, so names read back exactly as stored, up to 100 characters. The
    ''' mapping marks the column as not nullable, while a new instance starts with Nothing here.
    ''' </summary>
    <Column(Storage:="_ServiceStatusName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property ServiceStatusName As System.String
        Get
            Return Me._ServiceStatusName
        End Get
        Set(ByVal value As System.String)
            If (String.Equals(Me._ServiceStatusName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceStatusName = value
                Me.SendPropertyChanged("ServiceStatusName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Runs before the write, so listeners and the change tracker still see the old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    ''' <summary>
    ''' Shared by every instance. Its empty name does not identify which property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs([String].Empty)
End Class

''' <summary>
''' Same shape as ServiceStatus, but for product status codes and names.
''' </summary>
<Table(Name:="dbo.ProductStatus")>
Public Class ProductStatus
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Starts at 0 in a new instance, which is also a valid TinyInt key, so an unassigned key is
    ''' not detectable from its value.
    ''' </summary>
    Private _ProductStatusNo As System.Byte
    Private _ProductStatusName As System.String
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The caller supplies this code, because nothing marks it as generated by the database.
    ''' </summary>
    <Column(Storage:="_ProductStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property ProductStatusNo As System.Byte
        Get
            Return Me._ProductStatusNo
        End Get
        Set(ByVal value As System.Byte)
            If (Me._ProductStatusNo <> value) Then
                Me.SendPropertyChanging()
                Me._ProductStatusNo = value
                Me.SendPropertyChanged("ProductStatusNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds up to 100 characters without padding.
    ''' </summary>
    <Column(Storage:="_ProductStatusName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property ProductStatusName As System.String
        Get
            Return Me._ProductStatusName
        End Get
        Set(ByVal value As System.String)
            If (String.Equals(Me._ProductStatusName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductStatusName = value
                Me.SendPropertyChanged("ProductStatusName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A derived class can override this to add work before any property write.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates new args on each raise because each call carries a different property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs([String].Empty)
End Class
''' <summary>
''' Extends the code-and-name pattern with three byte columns named Red, Green and Blue.
''' </summary>
<Table(Name:="dbo.TableStatus")>
Public Class TableStatus
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Public Sub New()
    End Sub

    Private _TableStatusNo As System.Byte
    Private _TableStatusName As System.String
    ''' <summary>
    ''' Each of these three is a separate TinyInt column holding 0 to 255. Setting all three to new
    ''' values raises three separate changing/changed pairs.
    ''' </summary>
    Private _Red As System.Byte
    Private _Green As System.Byte
    Private _Blue As System.Byte

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    <Column(Storage:="_TableStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property TableStatusNo As System.Byte
        Get
            Return Me._TableStatusNo
        End Get
        Set(ByVal value As System.Byte)
            ' Reassigning the same code, such as 3 over 3, raises nothing, so no spurious update
            ' is recorded.
            If (Me._TableStatusNo <> value) Then
                Me.SendPropertyChanging()
                Me._TableStatusNo = value
                Me.SendPropertyChanged("TableStatusNo")
            End If
        End Set
    End Property

    <Column(Storage:="_TableStatusName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property TableStatusName As System.String
        Get
            Return Me._TableStatusName
        End Get
        Set(ByVal value As System.String)
            If (String.Equals(Me._TableStatusName, value) = False) Then
                Me.SendPropertyChanging()
                Me._TableStatusName = value
                Me.SendPropertyChanged("TableStatusName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Byte setter can't be given 256 or more. Visual Basic throws an OverflowException
    ''' converting such an Integer to Byte before the setter runs.
    ''' </summary>
    <Column(Storage:="_Red", DbType:="TinyInt NOT NULL")>
    Public Property Red As System.Byte
        Get
            Return Me._Red
        End Get
        Set(ByVal value As System.Byte)
            If (Me._Red <> value) Then
                Me.SendPropertyChanging()
                Me._Red = value
                Me.SendPropertyChanged("Red")
            End If
        End Set
    End Property

    <Column(Storage:="_Green", DbType:="TinyInt NOT NULL")>
    Public Property Green As System.Byte
        Get
            Return Me._Green
        End Get
        Set(ByVal value As System.Byte)
            If (Me._Green <> value) Then
                Me.SendPropertyChanging()
                Me._Green = value
                Me.SendPropertyChanged("Green")
            End If
        End Set
    End Property

    <Column(Storage:="_Blue", DbType:="TinyInt NOT NULL")>
    Public Property Blue As System.Byte
        Get
            Return Me._Blue
        End Get
        Set(ByVal value As System.Byte)
            If (Me._Blue <> value) Then
                Me.SendPropertyChanging()
                Me._Blue = value
                Me.SendPropertyChanged("Blue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same guard and order as the other entities. The event fires only when a handler is
    ''' attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Passes the exact property name, so a binding can refresh a single column such as "Green".
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Reused for every PropertyChanging raise on every TableStatus instance.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs([String].Empty)
End Class
