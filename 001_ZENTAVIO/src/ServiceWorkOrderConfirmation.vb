' Maps rows of dbo.ServiceWorkOrderConfirmations. Each row holds a work order number, a from and a
' to status number stored as TinyInt, remarks, and creation details. Each setter skips equal
' values. Otherwise it calls SendPropertyChanging, writes the field, then calls
' SendPropertyChanged with the property name. LINQ to SQL listens to PropertyChanging to copy an
' entity's original values before its first edit, and this changing, assign, changed order is what
' lets SubmitChanges detect the edit.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.ServiceWorkOrderConfirmations")> _
Public Class ServiceWorkOrderConfirmation
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared argument object with an empty property name is reused for every PropertyChanging
    ''' raise, so nothing is allocated per change. Listeners cannot tell from it which property is
    ''' about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ServiceWorkOrderStatusConfirmationNo As String

    Private _ServiceWorkOrderNo As String

    Private _FromServiceWorkOrderStatusNo As Byte

    Private _ToServiceWorkOrderStatusNo As Byte

    Private _Remarks As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' As primary key, this value gives the object its identity and the WHERE clause for updates
    ''' and deletes. LINQ to SQL rejects SubmitChanges if it changes on an object it already tracks.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderStatusConfirmationNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property ServiceWorkOrderStatusConfirmationNo As String
        Get
            Return Me._ServiceWorkOrderStatusConfirmationNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ServiceWorkOrderStatusConfirmationNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceWorkOrderStatusConfirmationNo = value
                Me.SendPropertyChanged("ServiceWorkOrderStatusConfirmationNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property ServiceWorkOrderNo As String
        Get
            Return Me._ServiceWorkOrderNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ServiceWorkOrderNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceWorkOrderNo = value
                Me.SendPropertyChanged("ServiceWorkOrderNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt maps to Byte, so status numbers range from 0 to 255; converting an Integer such as
    ''' 256 to Byte throws OverflowException before the setter runs.
    ''' </summary>
    <Column(Storage:="_FromServiceWorkOrderStatusNo", DbType:="TinyInt NOT NULL")> _
    Public Property FromServiceWorkOrderStatusNo As Byte
        Get
            Return Me._FromServiceWorkOrderStatusNo
        End Get
        Set(value As Byte)
            If ((Me._FromServiceWorkOrderStatusNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._FromServiceWorkOrderStatusNo = value
                Me.SendPropertyChanged("FromServiceWorkOrderStatusNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ToServiceWorkOrderStatusNo", DbType:="TinyInt NOT NULL")> _
    Public Property ToServiceWorkOrderStatusNo As Byte
        Get
            Return Me._ToServiceWorkOrderStatusNo
        End Get
        Set(value As Byte)
            If ((Me._ToServiceWorkOrderStatusNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._ToServiceWorkOrderStatusNo = value
                Me.SendPropertyChanged("ToServiceWorkOrderStatusNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Remarks", DbType:="VarChar(MAX)")> _
    Public Property Remarks As String
        Get
            Return Me._Remarks
        End Get
        Set(value As String)
            If (String.Equals(Me._Remarks, value) = False) Then
                Me.SendPropertyChanging()
                Me._Remarks = value
                Me.SendPropertyChanged("Remarks")
            End If
        End Set
    End Property


    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CreatedBy As String
        Get
            Return Me._CreatedBy
        End Get
        Set(value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(value As Date)
            If ((Date.Compare(Me._CreatedOn, value) = 0) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raises PropertyChanging only when a handler is attached; PropertyChangingEvent is the hidden
    ''' delegate field VB generates for the event. It is Overridable, so a subclass can hook in
    ''' before the field changes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, ServiceWorkOrderConfirmation.emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates new arguments for each raise, using the name the setter passes, which must match the
    ''' property name for bindings to refresh. Setting ToServiceWorkOrderStatusNo from 2 to 3 raises
    ''' changing with the empty name, stores 3, then raises changed with
    ''' "ToServiceWorkOrderStatusNo"; setting 3 again raises nothing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
