' Maps one row of dbo.JournalTemplate to an object for LINQ to SQL and raises change notifications
' when a property's value actually changes. Each setter compares the incoming value with its
' private field. Only when they differ does it call SendPropertyChanging, assign the field, and
' then call SendPropertyChanged with the property's name. LINQ to SQL writes the fields named in
' each Column Storage argument directly when loading rows, so only later edits through the
' properties are reported to a tracking DataContext.
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.JournalTemplate")>
Public Class JournalTemplate
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    Private _JournalTemplateNo As Integer

    Private _JournalTemplateName As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' This is the only primary key. It is not marked as database-generated, so the caller must
    ''' assign a unique value before insert. LINQ to SQL then uses it to locate the row for updates
    ''' and deletes.
    ''' </summary>
    <Column(Storage:="_JournalTemplateNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property JournalTemplateNo() As Integer
        Get
            Return Me._JournalTemplateNo
        End Get
        Set(ByVal value As Integer)
            ' Changing must fire before the field is overwritten so a listening DataContext can
            ' still record the original value. Assigning the number already held raises nothing
            ' and leaves the entity unmodified.
            If ((Me._JournalTemplateNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._JournalTemplateNo = value
                Me.SendPropertyChanged("JournalTemplateNo")
            End If
        End Set
    End Property

    <Column(Storage:="_JournalTemplateName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property JournalTemplateName() As String
        Get
            Return Me._JournalTemplateName
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally and
            ' case-sensitively. Changing "abc" to "ABC" counts as a change, while Nothing to
            ' Nothing does not.
            If (String.Equals(Me._JournalTemplateName, value) = False) Then
                Me.SendPropertyChanging()
                Me._JournalTemplateName = value
                Me.SendPropertyChanged("JournalTemplateName")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date.Compare looks only at ticks, so the same instant with a different Kind is treated as
    ''' equal. A new entity holds Date.MinValue, which is below the SQL DateTime range, so this must
    ''' be set before insert.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Date.Compare(Me._CreatedOn, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Date.Compare(Me._UpdateOn, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging notification,
    ''' which avoids an allocation per edit. Listeners cannot tell from it which property is about
    ''' to change.
    ''' </summary>
    Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' This runs only after the field already holds the new value, so handlers reading the property
    ''' see the updated value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
