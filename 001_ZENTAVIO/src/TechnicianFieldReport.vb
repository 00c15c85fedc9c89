''' <summary>
''' Maps each row of the dbo.TechnicianFieldReports table to an object that LINQ to SQL can load,
''' track and write back. Each mapped property keeps its value in the private field named by its
''' Storage setting. LINQ to SQL writes that field directly when it loads a row, so loading raises
''' no events. A setter acts only when the new value differs from the stored one: it raises
''' PropertyChanging, assigns the field, then raises PropertyChanged with the property's name.
''' TechnicianFieldReportNo is the primary key that identifies the row for updates and deletes.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TechnicianFieldReports")>
Public Class TechnicianFieldReport
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance serves every entity and every property, so no allocation happens per
    ''' change. The empty property name tells listeners that some property is about to change
    ''' without naming which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' The key is not marked as database-generated, so LINQ to SQL sends whatever value this field
    ''' holds on insert. It stays 0 until it is assigned.
    ''' </summary>
    Private _TechnicianFieldReportNo As Long
    
    Private _CustomerNo As String
    
    ''' <summary>
    ''' A Date left unassigned holds the type's minimum value. CreatedOn and UpdateOn map to SQL
    ''' DateTime, whose range starts in 1753, so both must be set before an insert can succeed.
    ''' </summary>
    Private _FieldReportDate As Date
    
    Private _TechnicianNo As String
    
    ''' <summary>
    ''' A nullable backing field lets the Int column hold NULL: Nothing here is written as NULL.
    ''' </summary>
    Private _JobTypeNo As System.Nullable(Of Integer)
    
    Private _JobTitle As String
    
    Private _JobDescription As String
    
    Private _Question As String
    
    Private _FileName As String
    
    Private _CreatedBy As String
    
    Private _CreatedOn As Date
    
    Private _UpdateBy As String
    
    Private _UpdateOn As Date
    
    Private _ServiceWorkOrderNo As String
    
    Private _TicketNo As String

    Private _ApprovedBy As String
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Only the base constructor runs, so every string field starts as Nothing. The columns marked
    ''' NOT NULL with CanBeNull false must be filled before submitting.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TechnicianFieldReportNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property TechnicianFieldReportNo() As Long
        Get
            Return Me._TechnicianFieldReportNo
        End Get
        Set
            ' The Long key is compared by value, so assigning the same number again raises no
            ' events and is not tracked as a change.
            If ((Me._TechnicianFieldReportNo = value)  _
                        = false) Then
                ' PropertyChanging must fire before the field changes so that a tracking
                ' DataContext can capture the original value. Swapping these steps would make it
                ' record the new value as the old one.
                Me.SendPropertyChanging
                Me._TechnicianFieldReportNo = value
                Me.SendPropertyChanged("TechnicianFieldReportNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side and compares ordinally with
            ' case. "abc" to "ABC" therefore counts as a change. A Char(10) value read back
            ' padded, such as "C1" followed by 8 spaces, differs from "C1" and is also treated as
            ' a change.
            If (String.Equals(Me._CustomerNo, value) = false) Then
                Me.SendPropertyChanging
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FieldReportDate", DbType:="Date NOT NULL")>  _
    Public Property FieldReportDate() As Date
        Get
            Return Me._FieldReportDate
        End Get
        Set
            ' Date equality compares ticks, including the time part. The column is Date only, so
            ' any time of day assigned here is dropped when the row is stored.
            If ((Me._FieldReportDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FieldReportDate = value
                Me.SendPropertyChanged("FieldReportDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TechnicianNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property TechnicianNo() As String
        Get
            Return Me._TechnicianNo
        End Get
        Set
            If (String.Equals(Me._TechnicianNo, value) = false) Then
                Me.SendPropertyChanging
                Me._TechnicianNo = value
                Me.SendPropertyChanged("TechnicianNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JobTypeNo", DbType:="Int")>  _
    Public Property JobTypeNo() As System.Nullable(Of Integer)
        Get
            Return Me._JobTypeNo
        End Get
        Set
            ' Nullable.Equals treats two Nothing values as equal and Nothing versus 5 as
            ' different. This avoids VB's = on nullables, which yields Nothing when either side is
            ' Nothing and would fail the If test.
            If (Me._JobTypeNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._JobTypeNo = value
                Me.SendPropertyChanged("JobTypeNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JobTitle", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
    Public Property JobTitle() As String
        Get
            Return Me._JobTitle
        End Get
        Set
            If (String.Equals(Me._JobTitle, value) = false) Then
                Me.SendPropertyChanging
                Me._JobTitle = value
                Me.SendPropertyChanged("JobTitle")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JobDescription", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
    Public Property JobDescription() As String
        Get
            Return Me._JobDescription
        End Get
        Set
            If (String.Equals(Me._JobDescription, value) = false) Then
                Me.SendPropertyChanging
                Me._JobDescription = value
                Me.SendPropertyChanged("JobDescription")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Question is the only VarChar(MAX) column here that accepts NULL, so leaving it as Nothing is
    ''' valid on insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Question", DbType:="VarChar(MAX)")>  _
    Public Property Question() As String
        Get
            Return Me._Question
        End Get
        Set
            If (String.Equals(Me._Question, value) = false) Then
                Me.SendPropertyChanging
                Me._Question = value
                Me.SendPropertyChanged("Question")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FileName", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            ' A changed CreatedOn is tracked like any other column. Nothing in this class fills it
            ' automatically.
            If ((Me._CreatedOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If (String.Equals(Me._UpdateBy, value) = false) Then
                Me.SendPropertyChanging
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>  _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((Me._UpdateOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' ServiceWorkOrderNo and TicketNo both map to nullable Char(10) columns, so Nothing is stored
    ''' as NULL rather than rejected.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceWorkOrderNo", DbType:="Char(10)")>  _
    Public Property ServiceWorkOrderNo() As String
        Get
            Return Me._ServiceWorkOrderNo
        End Get
        Set
            If (String.Equals(Me._ServiceWorkOrderNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ServiceWorkOrderNo = value
                Me.SendPropertyChanged("ServiceWorkOrderNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketNo", DbType:="Char(10)")>  _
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
    ''' ApprovedBy is limited to 50 characters and may not be NULL. The server checks both rules
    ''' when changes are submitted, not when this setter runs.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ApprovedBy", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property ApprovedBy() As String
        Get
            Return Me._ApprovedBy
        End Get
        Set
            If (String.Equals(Me._ApprovedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._ApprovedBy = value
                Me.SendPropertyChanged("ApprovedBy")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The event's implicit delegate field is Nothing until someone subscribes, so the event is
    ''' raised only when there is a listener. Overridable lets a derived class change or extend the
    ''' notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' A new args object is created on each call because it carries the specific property name.
    ''' This lets bound controls or trackers refresh only the affected property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
End Class
