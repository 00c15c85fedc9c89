' Defines two LINQ to SQL entity classes, one for dbo.ServiceWorkOrderReminderSettings and one for
' dbo.ServiceWorkOrderCalling. Each declares a primary key, so a DataContext can track, insert,
' update and delete them. Both implement INotifyPropertyChanging and INotifyPropertyChanged. Every
' setter compares the new value with its field and acts only when they differ: it raises
' PropertyChanging, writes the field, then raises PropertyChanged with the property name. LINQ to
' SQL uses PropertyChanging to note that an entity is about to change, so the event order in each
' setter must be kept.
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.ServiceWorkOrderReminderSettings")> _
Public Class ServiceWorkOrderReminderSetting
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' A single shared PropertyChangingEventArgs with an empty name is reused for every change on
    ''' every instance. This avoids an allocation per assignment; listeners learn only that
    ''' something is changing, not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ServiceWorkOrderReminderSettingNo As Integer

    Private _ReminderNo As Integer

    Private _ReminderDays As Integer

    Private _SMSTemplate As String

    Private _EmailTemplate As String

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' The key is Int but not marked IsDbGenerated. Callers must therefore assign a unique number
    ''' before inserting, and a second row with an existing number is rejected on submit.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderReminderSettingNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property ServiceWorkOrderReminderSettingNo() As Integer
        Get
            Return Me._ServiceWorkOrderReminderSettingNo
        End Get
        Set
            If ((Me._ServiceWorkOrderReminderSettingNo = value)  _
                        = false) Then
                ' PropertyChanging fires before the field is written, so a tracker can still read
                ' the old value. Moving the assignment above this call would let the tracker see
                ' the new value as the original.
                Me.SendPropertyChanging
                Me._ServiceWorkOrderReminderSettingNo = value
                ' The string passed here must match the property name exactly. Binding and
                ' tracking code match on it, and a rename that misses the literal sends the wrong
                ' name.
                Me.SendPropertyChanged("ServiceWorkOrderReminderSettingNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ReminderNo", DbType:="Int NOT NULL")>  _
    Public Property ReminderNo() As Integer
        Get
            Return Me._ReminderNo
        End Get
        Set
            If ((Me._ReminderNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ReminderNo = value
                Me.SendPropertyChanged("ReminderNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ReminderDays", DbType:="Int NOT NULL")>  _
    Public Property ReminderDays() As Integer
        Get
            Return Me._ReminderDays
        End Get
        Set
            If ((Me._ReminderDays = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ReminderDays = value
                Me.SendPropertyChanged("ReminderDays")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both template columns are VarChar(MAX) without NOT NULL, so either template may be Nothing.
    ''' </summary>
    <Column(Storage:="_SMSTemplate", DbType:="VarChar(MAX)")>  _
    Public Property SMSTemplate() As String
        Get
            Return Me._SMSTemplate
        End Get
        Set
            If (String.Equals(Me._SMSTemplate, value) = false) Then
                Me.SendPropertyChanging
                Me._SMSTemplate = value
                Me.SendPropertyChanged("SMSTemplate")
            End If
        End Set
    End Property

    <Column(Storage:="_EmailTemplate", DbType:="VarChar(MAX)")>  _
    Public Property EmailTemplate() As String
        Get
            Return Me._EmailTemplate
        End Get
        Set
            If (String.Equals(Me._EmailTemplate, value) = false) Then
                Me.SendPropertyChanging
                Me._EmailTemplate = value
                Me.SendPropertyChanged("EmailTemplate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The two events satisfy the change-notification interfaces. No handler is attached inside
    ''' this class; a DataContext or UI binding subscribes from outside.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the hidden field Visual Basic creates for the event. It is Nothing
    ''' until a handler is added, in which case nothing is raised.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Each call allocates new event arguments carrying the property name, unlike the shared empty
    ''' arguments used for PropertyChanging.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class


''' <summary>
''' Maps one row of dbo.ServiceWorkOrderCalling. It has the same setter and notification pattern as
''' the reminder setting class above, with its own shared empty arguments.
''' </summary>
<Table(Name:="dbo.ServiceWorkOrderCalling")> _
Public Class ServiceWorkOrderCalling
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ServiceWorkOrderCallingNo As String

    Private _ServiceWorkOrderNo As String
    Private _CreatedBy As String
    Private _CreatedOn As Date

    Private _Title As String

    Private _CallingBy As String

    Private _Responses As String

    Public Sub New()
        MyBase.New
    End Sub


#Region "column"
    ''' <summary>
    ''' The key is a Char(15) string, so SQL Server pads shorter keys with spaces. A key set here as
    ''' "C1" comes back as "C1" plus thirteen spaces and is not ordinally equal to "C1".
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderCallingNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property ServiceWorkOrderCallingNo() As String
        Get
            Return Me._ServiceWorkOrderCallingNo
        End Get
        Set
            If (String.Equals(Me._ServiceWorkOrderCallingNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ServiceWorkOrderCallingNo = value
                Me.SendPropertyChanged("ServiceWorkOrderCallingNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ServiceWorkOrderNo is Char(10) NOT NULL. It must be set before submitting, and it comes back
    ''' space-padded like the other Char columns.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>
    Public Property ServiceWorkOrderNo() As String

        Get
            Return Me._ServiceWorkOrderNo
        End Get

        Set
            If (String.Equals(Me._ServiceWorkOrderNo, value) = False) Then
                Me.SendPropertyChanging
                Me._ServiceWorkOrderNo = value
                Me.SendPropertyChanged("ServiceWorkOrderNo")
            End If
        End Set
    End Property
    <Column(Storage:="_CreatedBy", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property CreatedBy() As String

        Get
            Return Me._CreatedBy
        End Get

        Set
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreatedOn maps to SQL datetime, which keeps the time of day but rounds to steps of about
    ''' 3.33 milliseconds. A value read back can differ slightly from the one assigned.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date

        Get
            Return Me._CreatedOn
        End Get

        Set
            ' Date equality here compares full ticks. Reassigning a value that differs only in
            ' milliseconds still raises both events and marks the entity changed.
            If (Me._CreatedOn = value) = False Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_Title", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property Title() As String
        Get
            Return Me._Title
        End Get
        Set
            If (String.Equals(Me._Title, value) = false) Then
                Me.SendPropertyChanging
                Me._Title = value
                Me.SendPropertyChanged("Title")
            End If
        End Set
    End Property

    <Column(Storage:="_CallingBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CallingBy() As String
        Get
            Return Me._CallingBy
        End Get
        Set
            If (String.Equals(Me._CallingBy, value) = false) Then
                Me.SendPropertyChanging
                Me._CallingBy = value
                Me.SendPropertyChanged("CallingBy")
            End If
        End Set
    End Property

    <Column(Storage:="_Responses", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
    Public Property Responses() As String
        Get
            Return Me._Responses
        End Get
        Set
            If (String.Equals(Me._Responses, value) = false) Then
                Me.SendPropertyChanging
                Me._Responses = value
                Me.SendPropertyChanged("Responses")
            End If
        End Set
    End Property

#End Region
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises PropertyChanging only when at least one handler is attached, always with the shared
    ''' empty arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Raises PropertyChanged only when a handler is attached, passing the name given by the
    ''' calling setter.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) = True) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
