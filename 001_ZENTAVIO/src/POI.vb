' Maps six SQL Server tables to LINQ to SQL entity classes, one class per table, each holding one
' private field per column. Each Column attribute names its field through Storage, so LINQ to SQL
' fills the fields directly when it loads rows and does not run the setters. Five of the classes
' follow the same setter sequence: compare the new value with the old one, raise PropertyChanging,
' write the field, then raise PropertyChanged with the property's name. A DataContext relies on
' the event before the write to record original values for change tracking. POIDetailsInherit has
' no events and no primary key column, so LINQ to SQL treats it as read-only.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.FilterSalesMethods")>
Public Class FilterSalesMethod
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every change on every instance, which
    ''' works because it carries no per-change data; the result is that listeners to
    ''' PropertyChanging cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Byte covers 0 to 255, the same range as the TinyInt column, so every stored key fits without
    ''' conversion.
    ''' </summary>
    Private _FilterSalesMethodNo As Byte
    Private _FilterSalesMethodName As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_FilterSalesMethodNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property FilterSalesMethodNo() As Byte
        Get
            Return Me._FilterSalesMethodNo
        End Get
        Set(ByVal value As Byte)
            ' Skipping equal values means assigning the current value raises no events, so a
            ' DataContext does not mark the entity as modified.
            If ((Me._FilterSalesMethodNo = value) = False) Then
                ' This must come before the assignment so that change tracking can capture the
                ' original value while the field still holds it.
                Me.SendPropertyChanging()
                Me._FilterSalesMethodNo = value
                Me.SendPropertyChanged("FilterSalesMethodNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False states that the column takes no nulls, but the setter below still accepts
    ''' Nothing and does not check the 100-character limit, so both rules are only enforced by the
    ''' database when changes are submitted.
    ''' </summary>
    <Column(Storage:="_FilterSalesMethodName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property FilterSalesMethodName() As String
        Get
            Return Me._FilterSalesMethodName
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals handles Nothing on either side and compares ordinally and
            ' case-sensitively, so changing "cash" to "Cash" raises both events.
            If (String.Equals(Me._FilterSalesMethodName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FilterSalesMethodName = value
                Me.SendPropertyChanged("FilterSalesMethodName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the hidden delegate field that VB generates for the event; when it
    ''' is Nothing, nothing has subscribed, and the method does nothing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            ' Unlike the changing event, each call builds new args that carry the property name,
            ' such as "FilterSalesMethodName".
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Same shape and setter sequence as FilterSalesMethod: a Byte key and a required name of up to 100
''' characters.
''' </summary>
<Table(Name:="dbo.LogTypes")>
Public Class LogType
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _LogTypeNo As Byte
    Private _LogTypeName As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_LogTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property LogTypeNo() As Byte
        Get
            Return Me._LogTypeNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._LogTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._LogTypeNo = value
                Me.SendPropertyChanged("LogTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_LogTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property LogTypeName() As String
        Get
            Return Me._LogTypeName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._LogTypeName, value) = False) Then
                Me.SendPropertyChanging()
                Me._LogTypeName = value
                Me.SendPropertyChanged("LogTypeName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises the change-tracking event with the shared nameless args before any setter writes its
    ''' field.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Keyed by a 64-bit number; UserSourceNo is a plain TinyInt column and is not part of the key.
''' </summary>
<Table(Name:="dbo.POI")>
Public Class POI
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _No As Int64
    Private _UserSourceNo As Byte
    Private _RefNo As String
    Private _PlaceName As String
    Private _IconFileName As String
    Private _Description As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The key comes only from whatever the caller assigns to No; no IsDbGenerated setting appears,
    ''' so LINQ to SQL will not read back a database-generated value.
    ''' </summary>
    <Column(Storage:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property No() As Int64
        Get
            Return Me._No
        End Get
        Set(ByVal value As Int64)
            If ((Me._No = value) = False) Then
                Me.SendPropertyChanging()
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    <Column(Storage:="_UserSourceNo", DbType:="TinyInt NOT NULL")>
    Public Property UserSourceNo() As Byte
        Get
            Return Me._UserSourceNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._UserSourceNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._UserSourceNo = value
                Me.SendPropertyChanged("UserSourceNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed-length, so SQL Server pads shorter values with trailing spaces: "AB12" is
    ''' stored and read back as "AB12" followed by six spaces. Because the ordinal comparison below
    ''' treats those as different strings, assigning "AB12" to a loaded entity raises events and
    ''' marks it changed.
    ''' </summary>
    <Column(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RefNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._RefNo = value
                Me.SendPropertyChanged("RefNo")
            End If
        End Set
    End Property

    <Column(Storage:="_PlaceName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property PlaceName() As String
        Get
            Return Me._PlaceName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PlaceName, value) = False) Then
                Me.SendPropertyChanging()
                Me._PlaceName = value
                Me.SendPropertyChanged("PlaceName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' With no NOT NULL and no CanBeNull setting, the column is nullable and Nothing is a valid
    ''' value here, unlike PlaceName.
    ''' </summary>
    <Column(Storage:="_IconFileName", DbType:="VarChar(MAX)")>
    Public Property IconFileName() As String
        Get
            Return Me._IconFileName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._IconFileName, value) = False) Then
                Me.SendPropertyChanging()
                Me._IconFileName = value
                Me.SendPropertyChanged("IconFileName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable here, while UserAttendanceImage.Description is NOT NULL.
    ''' </summary>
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

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Holds coordinates under a string key; POINo has the same BigInt type as POI.No, but no
''' Association attribute links the two classes, so any join has to be written in the query.
''' </summary>
<Table(Name:="dbo.POIDetails")>
Public Class POIDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _POIDetailNo As String
    Private _POINo As Int64
    Private _Latitude As Decimal?
    Private _Longitude As Decimal?

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The key is text of up to 50 characters, not a number as in the other keyed tables.
    ''' </summary>
    <Column(Storage:="_POIDetailNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property POIDetailNo() As String
        Get
            Return Me._POIDetailNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._POIDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._POIDetailNo = value
                Me.SendPropertyChanged("POIDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_POINo", DbType:="BigInt NOT NULL")>
    Public Property POINo() As Int64
        Get
            Return Me._POINo
        End Get
        Set(ByVal value As Int64)
            If ((Me._POINo = value) = False) Then
                Me.SendPropertyChanging()
                Me._POINo = value
                Me.SendPropertyChanged("POINo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,8) keeps 10 digits before the point and 8 after, so -6.123456789 has one more
    ''' fractional digit than the column keeps; latitudes and longitudes need at most 3 digits
    ''' before the point.
    ''' </summary>
    <Column(Storage:="_Latitude", DbType:="Decimal(18,8)")>
    Public Property Latitude() As Decimal?
        Get
            Return Me._Latitude
        End Get
        Set(ByVal value As Decimal?)
            ' Nullable Equals treats two empty values as equal and an empty value as different
            ' from any number, so clearing 12.5 to Nothing raises both events, while Nothing to
            ' Nothing raises none.
            If (Me._Latitude.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Latitude = value
                Me.SendPropertyChanged("Latitude")
            End If
        End Set
    End Property

    <Column(Storage:="_Longitude", DbType:="Decimal(18,8)")>
    Public Property Longitude() As Decimal?
        Get
            Return Me._Longitude
        End Get
        Set(ByVal value As Decimal?)
            If (Me._Longitude.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Longitude = value
                Me.SendPropertyChanged("Longitude")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Carries the four POIDetail columns plus UserName and PlaceName. None of its columns is marked
''' IsPrimaryKey, so LINQ to SQL can query these rows but refuses to insert, update or delete them,
''' and it does not track their changes.
''' </summary>
<Table(Name:="dbo.POIDetailsInherit")>
Public Class POIDetailsInherit
    Private _POIDetailNo As String
    Private _POINo As Int64
    Private _Latitude As Decimal?
    Private _Longitude As Decimal?
    Private _UserName As String
    Private _PlaceName As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Same column definition as POIDetail.POIDetailNo but without IsPrimaryKey, so values are not
    ''' required to be unique here.
    ''' </summary>
    <Column(Storage:="_POIDetailNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property POIDetailNo() As String
        Get
            Return Me._POIDetailNo
        End Get
        Set(ByVal value As String)
            ' With no change events in this class, the comparison only skips an assignment that
            ' would change nothing.
            If (String.Equals(Me._POIDetailNo, value) = False) Then
                Me._POIDetailNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_POINo", DbType:="BigInt NOT NULL")>
    Public Property POINo() As Int64
        Get
            Return Me._POINo
        End Get
        Set(ByVal value As Int64)
            If ((Me._POINo = value) = False) Then
                Me._POINo = value
            End If
        End Set
    End Property

    <Column(Storage:="_Latitude", DbType:="Decimal(18,8)")>
    Public Property Latitude() As Decimal?
        Get
            Return Me._Latitude
        End Get
        Set(ByVal value As Decimal?)
            If (Me._Latitude.Equals(value) = False) Then
                Me._Latitude = value
            End If
        End Set
    End Property

    <Column(Storage:="_Longitude", DbType:="Decimal(18,8)")>
    Public Property Longitude() As Decimal?
        Get
            Return Me._Longitude
        End Get
        Set(ByVal value As Decimal?)
            If (Me._Longitude.Equals(value) = False) Then
                Me._Longitude = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required text of up to 100 characters, matching the name columns of the lookup tables.
    ''' </summary>
    <Column(Storage:="_UserName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UserName, value) = False) Then
                Me._UserName = value
            End If
        End Set
    End Property

    <Column(Storage:="_PlaceName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property PlaceName() As String
        Get
            Return Me._PlaceName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PlaceName, value) = False) Then
                Me._PlaceName = value
            End If
        End Set
    End Property
End Class

''' <summary>
''' Records an uploaded file with a time, a position and a description; unlike POIDetail, every
''' column here is NOT NULL.
''' </summary>
<Table(Name:="dbo.UserAttendanceImages")>
Public Class UserAttendanceImage
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _No As Int64
    Private _FileName As String
    ''' <summary>
    ''' Until set, this holds Date's default value, which is earlier than the lowest value the SQL
    ''' DateTime type accepts, so it must be assigned before a new row is written.
    ''' </summary>
    Private _UploadDate As Date
    ''' <summary>
    ''' Non-nullable, so a record whose position was never set stores 0 rather than a null.
    ''' </summary>
    Private _Latitude As Decimal
    Private _Longitude As Decimal
    Private _Description As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property No() As Int64
        Get
            Return Me._No
        End Get
        Set(ByVal value As Int64)
            If ((Me._No = value) = False) Then
                Me.SendPropertyChanging()
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    <Column(Storage:="_FileName", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property FileName() As String
        Get
            Return Me._FileName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FileName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FileName = value
                Me.SendPropertyChanged("FileName")
            End If
        End Set
    End Property

    <Column(Storage:="_UploadDate", DbType:="DateTime NOT NULL")>
    Public Property UploadDate() As Date
        Get
            Return Me._UploadDate
        End Get
        Set(ByVal value As Date)
            ' Date equality compares ticks only and ignores Kind, so equal ticks in local and UTC
            ' kinds count as unchanged. SQL DateTime also rounds to about 3 milliseconds, so a
            ' value read back may differ slightly from the one assigned.
            If ((Me._UploadDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._UploadDate = value
                Me.SendPropertyChanged("UploadDate")
            End If
        End Set
    End Property

    <Column(Storage:="_Latitude", DbType:="Decimal(18,8) NOT NULL")>
    Public Property Latitude() As Decimal
        Get
            Return Me._Latitude
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality compares numeric value and ignores scale, so changing 1.0 to 1.00
            ' raises no events and the entity stays unmodified.
            If ((Me._Latitude = value) = False) Then
                Me.SendPropertyChanging()
                Me._Latitude = value
                Me.SendPropertyChanged("Latitude")
            End If
        End Set
    End Property

    <Column(Storage:="_Longitude", DbType:="Decimal(18,8) NOT NULL")>
    Public Property Longitude() As Decimal
        Get
            Return Me._Longitude
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Longitude = value) = False) Then
                Me.SendPropertyChanging()
                Me._Longitude = value
                Me.SendPropertyChanged("Longitude")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike POI.Description, this column rejects nulls, so callers need an empty string rather
    ''' than Nothing when there is no text.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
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

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Same sequence as the other entities: raised before the field changes, with the shared
    ''' nameless args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raised after the field is written, naming the property that changed so that bound listeners
    ''' can refresh that value alone.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
