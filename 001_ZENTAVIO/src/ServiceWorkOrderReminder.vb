' Defines a LINQ to SQL entity for rows of dbo.ServiceWorkOrderReminders, identified by the pair
' of work order number and No, with a reminder date and optional SMS and email template texts.
' Each setter compares the incoming value with the stored one and, only when they differ, raises
' PropertyChanging before the assignment and PropertyChanged after it, which lets a DataContext
' notice edits for SubmitChanges.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

<Table(Name:="dbo.ServiceWorkOrderReminders")>
Public Class ServiceWorkOrderReminder
    Implements INotifyPropertyChanging, INotifyPropertyChanged


#Region "Properties"
    Private _ServiceWorkOrderNo As String

    <Column(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ServiceWorkOrderNo() As String
        Get
            Return Me._ServiceWorkOrderNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ServiceWorkOrderNo, value) Then
                ' Changing must fire before the field is overwritten so a change tracker can still
                ' capture the original value; reversing the order would lose it.
                Me.SendPropertyChanging()
                Me._ServiceWorkOrderNo = value
                Me.SendPropertyChanged("ServiceWorkOrderNo")
            End If
        End Set
    End Property

    Private _No As Integer
    ''' <summary>
    ''' Together with ServiceWorkOrderNo this forms a composite primary key, so one work order can
    ''' hold several reminders such as No 1 and No 2; LINQ to SQL does not allow a key member of an
    ''' object it already tracks to be changed.
    ''' </summary>
    <Column(Storage:="_No", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property No() As Integer
        Get
            Return Me._No
        End Get
        Set(ByVal value As Integer)
            If Me._No <> value Then
                Me.SendPropertyChanging()
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property


    Private _RemiderDate As Date
    <Column(Storage:="_RemiderDate", DbType:="Date NOT NULL")>
    Public Property RemiderDate() As Date
        Get
            Return Me._RemiderDate
        End Get
        Set(ByVal value As Date)
            If Me._RemiderDate <> value Then
                Me.SendPropertyChanging()
                Me._RemiderDate = value
                Me.SendPropertyChanged("RemiderDate")
            End If
        End Set
    End Property

    Private _SMSTemplate As String
    <Column(Storage:="_SMSTemplate", DbType:="VarChar(MAX)")>
    Public Property SMSTemplate() As String
        Get
            Return Me._SMSTemplate
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SMSTemplate, value) Then
                Me.SendPropertyChanging()
                Me._SMSTemplate = value
                Me.SendPropertyChanged("SMSTemplate")
            End If
        End Set
    End Property

    Private _EmailTemplate As String
    <Column(Storage:="_EmailTemplate", DbType:="VarChar(MAX)")>
    Public Property EmailTemplate() As String
        Get
            Return Me._EmailTemplate
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._EmailTemplate, value) Then
                Me.SendPropertyChanging()
                Me._EmailTemplate = value
                Me.SendPropertyChanged("EmailTemplate")
            End If
        End Set
    End Property
#End Region

#Region "Implements"
    ''' <summary>
    ''' One shared instance with an empty name serves every PropertyChanging notification, saving an
    ''' allocation per assignment; listeners therefore learn only that something is about to change,
    ''' not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If PropertyChangedEvent IsNot Nothing Then
            ' PropertyChanged gets a new argument object on each call because it carries the
            ' specific property name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region
End Class
