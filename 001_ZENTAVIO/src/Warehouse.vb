' Maps one row of dbo.Warehouses to a LINQ to SQL entity holding a warehouse's key, name,
' location, suspension flag, description, coordinates, ID text and branch number. Every setter
' follows the same guarded sequence: it skips equal values, raises PropertyChanging, writes the
' storage field, then raises PropertyChanged with the property name. Since each Column names its
' Storage field, rows loaded from the database fill the fields without raising events.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.Warehouses")> _
Public Class Warehouse
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private _WarehouseNo As String

    Private _WarehouseName As String

    Private _Location As String

    Private _IsSuspended As Boolean

    Private _Description As String

    Private _Latitude As Nullable(Of Decimal)

    Private _Longitude As Nullable(Of Decimal)
#Region "Notification Events"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' A single shared instance with an empty name is reused for every PropertyChanging event, so
    ''' it carries no indication of which property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
#End Region

    ''' <summary>
    ''' Char(5) is fixed length, so a key such as "W1" is read back as "W1" followed by three
    ''' spaces, and the exact String.Equals check in the setter sees the two as different values.
    ''' </summary>
    <Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property WarehouseNo() As String
        Get
            Return Me._WarehouseNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._WarehouseNo, value) = False Then
                Me.SendPropertyChanging()
                Me._WarehouseNo = value
                Me.SendPropertyChanged("WarehouseNo")
            End If
        End Set
    End Property

    <Column(Storage:="_WarehouseName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property WarehouseName() As String
        Get
            Return Me._WarehouseName
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._WarehouseName, value) = False Then
                Me.SendPropertyChanging()
                Me._WarehouseName = value
                Me.SendPropertyChanged("WarehouseName")
            End If
        End Set
    End Property

    <Column(Storage:="_Location", DbType:="VarChar(50)")> _
    Public Property Location() As String
        Get
            Return Me._Location
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._Location, value) = False Then
                Me.SendPropertyChanging()
                Me._Location = value
                Me.SendPropertyChanged("Location")
            End If
        End Set
    End Property

    <Column(Storage:="_IsSuspended", DbType:="Bit NOT NULL")> _
    Public Property IsSuspended() As Boolean
        Get
            Return Me._IsSuspended
        End Get
        Set(ByVal value As Boolean)
            ' Booleans are compared directly, so only a real flip from False to True or back
            ' raises events.
            If (_IsSuspended = value) = False Then
                Me.SendPropertyChanging()
                Me._IsSuspended = value
                Me.SendPropertyChanged("IsSuspended")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves this Text column out of the WHERE clause LINQ to SQL builds for
    ''' optimistic concurrency, so a concurrent edit to the description alone does not cause an
    ''' update conflict.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._Description, value) = False Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,8) keeps eight fractional digits, and the value is nullable so a warehouse can
    ''' have no coordinates; a value with more than eight fractional digits is rounded when saved.
    ''' </summary>
    <Column(Storage:="_Latitude", DbType:="Decimal(18,8)")> _
    Public Property Latitude() As Nullable(Of Decimal)
        Get
            Return Me._Latitude
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            ' Nullable.Equals treats two empty values as equal and compares by value otherwise, so
            ' setting 0 over Nothing raises events but setting Nothing again does not.
            If Me._Latitude.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._Latitude = value
                Me.SendPropertyChanged("Latitude")
            End If
        End Set
    End Property

    <Column(Storage:="_Longitude", DbType:="Decimal(18,8)")> _
    Public Property Longitude() As Nullable(Of Decimal)
        Get
            Return Me._Longitude
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Me._Longitude.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._Longitude = value
                Me.SendPropertyChanged("Longitude")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared after the other members but mapped and notified in the same way, using the fully
    ''' qualified ColumnAttribute.
    ''' </summary>
    Private _WarehouseID As String

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseID", DbType:="VarChar(100)")> _
    Public Property WarehouseID() As String
        Get
            Return Me._WarehouseID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WarehouseID, value) = False) Then
                Me.SendPropertyChanging()
                Me._WarehouseID = value
                Me.SendPropertyChanged("WarehouseID")
            End If
        End Set
    End Property

    Private _BranchNo As Integer

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int NOT NULL")> _
    Public Property BranchNo() As Integer
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As Integer)
            ' The inequality test has the same effect as the other setters' "= False" checks:
            ' events fire only when the branch number actually changes.
            If (Me._BranchNo <> value) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overridable hooks shared by every setter; the changing hook must run before the field is
    ''' written so trackers can still read the old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
              = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
              = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
