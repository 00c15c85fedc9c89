' Holds one row of dbo.Services for LINQ to SQL, mostly strings and dates. Each column is backed
' by a private field that the Column attribute names as storage, so rows read from the database
' fill the fields without calling the setters. Assigning a property in code goes through its
' setter. When the new value equals the current one, the setter does nothing. Otherwise it raises
' PropertyChanging, writes the field, and raises PropertyChanged with the property name. Nothing
' here fills in the created and updated stamps, so the caller must set them before an insert is
' submitted.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.Services")> _
Public Class Service
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

#Region " Properties "
    Private _ServiceNo As String

    Private _ServiceID As String

    Private _ServiceDate As Date

    Private _EstimatedFixed As Date

    Private _SalesNo As String

    Private _ShipTo As String

    Private _Phone As String

    Private _HP As String

    Private _CustomerNo As String

    Private _Problem As String

    Private _Description As String

    Private _ProductNo As String

    Private _SerialNumber As String

    Private _ServiceStatusNo As Byte

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date


    ''' <summary>
    ''' Char(10) is fixed width, so a value read back from the database comes padded with spaces,
    ''' for example "SV1" returns as "SV1" plus seven spaces. Comparing it with an unpadded string
    ''' therefore counts as a change.
    ''' </summary>
    <Column(Storage:="_ServiceNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property ServiceNo() As String
        Get
            Return Me._ServiceNo
        End Get
        Set(value As String)
            ' The ordinal comparison also treats Nothing and an empty string as different, so
            ' either one replacing the other raises both events.
            If (Not String.Equals(Me._ServiceNo, value)) Then
                Me.SendPropertyChanging()
                Me._ServiceNo = value
                Me.SendPropertyChanged("ServiceNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ServiceID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property ServiceID() As String
        Get
            Return Me._ServiceID
        End Get
        Set(value As String)
            If (Not String.Equals(Me._ServiceID, value)) Then
                Me.SendPropertyChanging()
                Me._ServiceID = value
                Me.SendPropertyChanged("ServiceID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date column keeps only the day, so a time part set here is lost on save. In memory,
    ''' though, the comparison uses the full ticks, and 09:00 over 10:00 on the same day still
    ''' raises events.
    ''' </summary>
    <Column(Storage:="_ServiceDate", DbType:="Date NOT NULL")> _
    Public Property ServiceDate() As Date
        Get
            Return Me._ServiceDate
        End Get
        Set(value As Date)
            If ((Me._ServiceDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceDate = value
                Me.SendPropertyChanged("ServiceDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Date-only rule as ServiceDate. An unset value is 1 January of year 1, which the Date
    ''' type can store.
    ''' </summary>
    <Column(Storage:="_EstimatedFixed", DbType:="Date NOT NULL")> _
    Public Property EstimatedFixed() As Date
        Get
            Return Me._EstimatedFixed
        End Get
        Set(value As Date)
            If ((Me._EstimatedFixed = value) = False) Then
                Me.SendPropertyChanging()
                Me._EstimatedFixed = value
                Me.SendPropertyChanged("EstimatedFixed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Without NOT NULL this Char(10) column accepts Nothing, so a service can exist with no sales
    ''' number.
    ''' </summary>
    <Column(Storage:="_SalesNo", DbType:="Char(10)")> _
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set(value As String)
            If (Not String.Equals(Me._SalesNo, value)) Then
                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ShipTo", DbType:="VarChar(100)")> _
    Public Property ShipTo() As String
        Get
            Return Me._ShipTo
        End Get
        Set(value As String)
            If (Not String.Equals(Me._ShipTo, value)) Then
                Me.SendPropertyChanging()
                Me._ShipTo = value
                Me.SendPropertyChanged("ShipTo")
            End If
        End Set
    End Property

    <Column(Storage:="_Phone", DbType:="VarChar(100)")> _
    Public Property Phone() As String
        Get
            Return Me._Phone
        End Get
        Set(value As String)
            If (Not String.Equals(Me._Phone, value)) Then
                Me.SendPropertyChanging()
                Me._Phone = value
                Me.SendPropertyChanged("Phone")
            End If
        End Set
    End Property

    <Column(Storage:="_HP", DbType:="VarChar(100)")> _
    Public Property HP() As String
        Get
            Return Me._HP
        End Get
        Set(value As String)
            If (Not String.Equals(Me._HP, value)) Then
                Me.SendPropertyChanging()
                Me._HP = value
                Me.SendPropertyChanged("HP")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL with CanBeNull False: the database rejects an insert or update that leaves this
    ''' Nothing.
    ''' </summary>
    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(value As String)
            If (Not String.Equals(Me._CustomerNo, value)) Then
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Problem", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property Problem() As String
        Get
            Return Me._Problem
        End Get
        Set(value As String)
            If (Not String.Equals(Me._Problem, value)) Then
                Me.SendPropertyChanging()
                Me._Problem = value
                Me.SendPropertyChanged("Problem")
            End If
        End Set
    End Property

    <Column(Storage:="_Description", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (Not String.Equals(Me._Description, value)) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(value As String)
            If (Not String.Equals(Me._ProductNo, value)) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SerialNumber", DbType:="VarChar(100)")> _
    Public Property SerialNumber() As String
        Get
            Return Me._SerialNumber
        End Get
        Set(value As String)
            If (Not String.Equals(Me._SerialNumber, value)) Then
                Me.SendPropertyChanging()
                Me._SerialNumber = value
                Me.SendPropertyChanged("SerialNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte matches TinyInt, so status numbers range from 0 to 255, and 0 is the value of a new
    ''' object.
    ''' </summary>
    <Column(Storage:="_ServiceStatusNo", DbType:="TinyInt NOT NULL")> _
    Public Property ServiceStatusNo() As Byte
        Get
            Return Me._ServiceStatusNo
        End Get
        Set(value As Byte)
            If ((Me._ServiceStatusNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceStatusNo = value
                Me.SendPropertyChanged("ServiceStatusNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._CreatedBy, value) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL DateTime starts in 1753, so an unset CreatedOn, which holds year 1, cannot be stored and
    ''' must be assigned before submitting.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            ' The comparison is on ticks, so two times that differ by one tick still count as a
            ' change.
            If ((Me._CreatedOn = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The updated user must be filled even on a fresh insert, because the column is NOT NULL.
    ''' </summary>
    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(value As String)
            If (Not String.Equals(Me._UpdateBy, value)) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The DateTime range rule from CreatedOn applies here too.
    ''' </summary>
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

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

#End Region

#Region " Methods "

    ''' <summary>
    ''' Shared by all Service objects; its empty name means no specific property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Called before the field changes, so a change-tracking listener can still capture the old
    ''' value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Receives the exact property name string used by each setter, which binding code matches
    ''' against.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub


#End Region
End Class
