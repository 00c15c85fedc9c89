' Holds one row of the dbo.CompanyProfile table as a LINQ to SQL entity. The Table and Column
' attributes tell a DataContext which column each private field maps to. Because every Column
' names a Storage field, rows loaded from the database are written straight into those fields,
' without running the setters or raising events. Each public setter compares the new value with
' the stored one and, only when they differ, raises PropertyChanging, writes the field, then
' raises PropertyChanged with the property's name. That fixed order lets a DataContext, which
' listens to PropertyChanging to capture original values, see the old value before it is replaced.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Implementing INotifyPropertyChanging lets LINQ to SQL track changes through events instead of
''' keeping a second copy of each loaded row to compare at SubmitChanges.
''' </summary>
<Table(Name:="dbo.CompanyProfile")> _
Public Class CompanyProfile
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Define Variable"
    ''' <summary>
    ''' The primary key is Integer, so a new instance starts at 0 until ID is set.
    ''' </summary>
    Private _ID As Integer
    ''' <summary>
    ''' Every string field starts as Nothing and the setters accept Nothing, so a column left unset
    ''' is sent as NULL when a new row is inserted.
    ''' </summary>
    Private _HeaderInformation As String
    Private _CompanyName As String
    Private _FooterInformation As String
    Private _Address As String
    Private _FirstPhoneNumber As String
    Private _SecondPhoneNumber As String
    Private _ThirdPhoneNumber As String
    Private _FirstFaxNumber As String
    Private _SecondFaxNumber As String
    Private _ThirdFaxNumber As String
    Private _POBox As String
    Private _Email As String
    Private _WebAddress As String
    Private _Description As String
    Private _Logo As String
    Private _City As String
    Private _Country As String
    Private _NPWP As String
    Private _MerchantID As String
    ''' <summary>
    ''' One shared argument object with no property name is passed on every PropertyChanging call. A
    ''' handler therefore learns that some property of this instance is about to change, but not
    ''' which one. It can be shared across all instances because it carries no per-call data.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
#End Region

#Region "Property"
    ''' <summary>
    ''' The key is not marked IsDbGenerated, so the caller must assign ID before inserting. LINQ to
    ''' SQL does not allow the identity member of an entity it already tracks to be changed.
    ''' </summary>
    <Column(Storage:="_ID", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property ID() As Integer
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Integer)
            ' Equal values skip the whole block, so assigning the current ID (for example 5 over
            ' 5) raises no events and the entity is not marked as changed.
            If Me._ID <> value Then
                Me.SendPropertyChanging()
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property

    <Column(Storage:="_HeaderInformation", DbType:="VarChar(100)")> _
    Public Property HeaderInformation() As String
        Get
            Return Me._HeaderInformation
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals is ordinal and case-sensitive and handles Nothing on either
            ' side. Nothing over Nothing raises nothing, but "Head" over "head", or "Head" over
            ' Nothing, counts as a change and raises both events.
            If Not String.Equals(Me._HeaderInformation, value) Then
                ' PropertyChanging must come before the assignment so that a change tracker still
                ' reads the old value; moving it after the assignment would make the original
                ' value look like the new one.
                Me.SendPropertyChanging()
                Me._HeaderInformation = value
                ' PropertyChanged is raised only after the field holds the new value, so handlers
                ' that read HeaderInformation see the updated text.
                Me.SendPropertyChanged("HeaderInformation")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CompanyName maps to a NOT NULL column with CanBeNull:=False, yet the setter accepts Nothing,
    ''' so a new profile needs a name assigned before SubmitChanges or saving the row fails.
    ''' </summary>
    <Column(Storage:="_CompanyName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CompanyName() As String
        Get
            Return Me._CompanyName
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._CompanyName, value) Then
                Me.SendPropertyChanging()
                Me._CompanyName = value
                Me.SendPropertyChanged("CompanyName")
            End If
        End Set
    End Property

    <Column(Storage:="_FooterInformation", DbType:="VarChar(100)")> _
    Public Property FooterInformation() As String
        Get
            Return Me._FooterInformation
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._FooterInformation, value) Then
                Me.SendPropertyChanging()
                Me._FooterInformation = value
                Me.SendPropertyChanged("FooterInformation")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The DbType lengths (100 here, 50 for POBox, Email and WebAddress, 200 for Description, 250
    ''' for Logo) are not enforced by the setters; only the database applies them when the row is
    ''' saved.
    ''' </summary>
    <Column(Storage:="_Address", DbType:="VarChar(100)")> _
    Public Property Address() As String
        Get
            Return Me._Address
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Address, value) Then
                Me.SendPropertyChanging()
                Me._Address = value
                Me.SendPropertyChanged("Address")
            End If
        End Set
    End Property

    <Column(Storage:="_FirstPhoneNumber", DbType:="VarChar(100)")> _
    Public Property FirstPhoneNumber() As String
        Get
            Return Me._FirstPhoneNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._FirstPhoneNumber, value) Then
                Me.SendPropertyChanging()
                Me._FirstPhoneNumber = value
                Me.SendPropertyChanged("FirstPhoneNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_SecondPhoneNumber", DbType:="VarChar(100)")> _
    Public Property SecondPhoneNumber() As String
        Get
            Return Me._SecondPhoneNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SecondPhoneNumber, value) Then
                Me.SendPropertyChanging()
                Me._SecondPhoneNumber = value
                Me.SendPropertyChanged("SecondPhoneNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_ThirdPhoneNumber", DbType:="VarChar(100)")> _
    Public Property ThirdPhoneNumber() As String
        Get
            Return Me._ThirdPhoneNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ThirdPhoneNumber, value) Then
                Me.SendPropertyChanging()
                Me._ThirdPhoneNumber = value
                Me.SendPropertyChanged("ThirdPhoneNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_FirstFaxNumber", DbType:="VarChar(100)")> _
    Public Property FirstFaxNumber() As String
        Get
            Return Me._FirstFaxNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._FirstFaxNumber, value) Then
                Me.SendPropertyChanging()
                Me._FirstFaxNumber = value
                Me.SendPropertyChanged("FirstFaxNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_SecondFaxNumber", DbType:="VarChar(100)")> _
    Public Property SecondFaxNumber() As String
        Get
            Return Me._SecondFaxNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SecondFaxNumber, value) Then
                Me.SendPropertyChanging()
                Me._SecondFaxNumber = value
                Me.SendPropertyChanged("SecondFaxNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_ThirdFaxNumber", DbType:="VarChar(100)")> _
    Public Property ThirdFaxNumber() As String
        Get
            Return Me._ThirdFaxNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ThirdFaxNumber, value) Then
                Me.SendPropertyChanging()
                Me._ThirdFaxNumber = value
                Me.SendPropertyChanged("ThirdFaxNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_POBox", DbType:="VarChar(50)")> _
    Public Property POBox() As String
        Get
            Return Me._POBox
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._POBox, value) Then
                Me.SendPropertyChanging()
                Me._POBox = value
                Me.SendPropertyChanged("POBox")
            End If
        End Set
    End Property

    <Column(Storage:="_Email", DbType:="VarChar(50)")> _
    Public Property Email() As String
        Get
            Return Me._Email
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Email, value) Then
                Me.SendPropertyChanging()
                Me._Email = value
                Me.SendPropertyChanged("Email")
            End If
        End Set
    End Property

    <Column(Storage:="_WebAddress", DbType:="VarChar(50)")> _
    Public Property WebAddress() As String
        Get
            Return Me._WebAddress
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._WebAddress, value) Then
                Me.SendPropertyChanging()
                Me._WebAddress = value
                Me.SendPropertyChanged("WebAddress")
            End If
        End Set
    End Property

    <Column(Storage:="_Description", DbType:="VarChar(200)")> _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Description, value) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Column(Storage:="_Logo", DbType:="VarChar(250)")> _
    Public Property Logo() As String
        Get
            Return Me._Logo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Logo, value) Then
                Me.SendPropertyChanging()
                Me._Logo = value
                Me.SendPropertyChanged("Logo")
            End If
        End Set
    End Property

    <Column(Storage:="_City", DbType:="VarChar(100)")> _
    Public Property City() As String
        Get
            Return Me._City
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._City, value) Then
                Me.SendPropertyChanging()
                Me._City = value
                Me.SendPropertyChanged("City")
            End If
        End Set
    End Property

    <Column(Storage:="_Country", DbType:="VarChar(100)")> _
    Public Property Country() As String
        Get
            Return Me._Country
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Country, value) Then
                Me.SendPropertyChanging()
                Me._Country = value
                Me.SendPropertyChanged("Country")
            End If
        End Set
    End Property

    <Column(Storage:="_NPWP", DbType:="VarChar(100)")> _
    Public Property NPWP() As String
        Get
            Return Me._NPWP
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._NPWP, value) Then
                Me.SendPropertyChanging()
                Me._NPWP = value
                Me.SendPropertyChanged("NPWP")
            End If
        End Set
    End Property

    <Column(Storage:="_MerchantID", DbType:="VarChar(100)")> _
    Public Property MerchantID() As String
        Get
            Return Me._MerchantID
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._MerchantID, value) Then
                Me.SendPropertyChanging()
                Me._MerchantID = value
                Me.SendPropertyChanged("MerchantID")
            End If
        End Set
    End Property

#End Region

#Region "Class Initialize and Terminate"

    ''' <summary>
    ''' LINQ to SQL calls this parameterless constructor when it materializes a row. It sets
    ''' nothing, because loaded values are written through the Storage fields afterwards.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region "Event"
    ''' <summary>
    ''' Both events are declared explicitly to satisfy the two interfaces. VB exposes their handler
    ''' lists as the hidden PropertyChangingEvent and PropertyChangedEvent fields tested below.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Skips raising the event when no handler is attached. Overridable lets a subclass add
    ''' behaviour, but an override that never calls this base method would stop a DataContext from
    ''' recording original values.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    ''' <summary>
    ''' A new argument object is created for each call because, unlike the changing event, it
    ''' carries the specific property name. The strings passed in must match the property names
    ''' exactly for data binding to refresh the right control.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region


End Class
