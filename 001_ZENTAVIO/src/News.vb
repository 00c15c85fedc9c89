' Maps one row of the dbo.News table to an object that LINQ to SQL can load, track and write back,
' with one property per column. Each setter compares the incoming value with its backing field.
' Only when they differ does it raise PropertyChanging, store the value, then raise
' PropertyChanged with the property's name. The two Send helpers are the only place those events
' are raised, so a change tracker or bound UI subscribed to them sees each real edit and none for
' a repeated assignment. No validation happens here; column limits such as VarChar(100) are left
' to the database.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.News")> _
Public Class News
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging call on every
    ''' News object, so no arguments are allocated per edit; listeners therefore cannot learn from
    ''' it which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _NewsNo As Integer
    
    Private _NewsTitle As String
    
    Private _NewsInfo As String
    
    ''' <summary>
    ''' Date fields hold Date.MinValue (0001-01-01) until assigned; the SQL Date type accepts that
    ''' value, so an unset FromDate or ToDate is saved as that date rather than rejected.
    ''' </summary>
    Private _FromDate As Date
    
    Private _ToDate As Date
    
    Private _IsShown As Boolean
    
    Private _IsAllUser As Boolean
    
    Private _NewsSourceTypeNo As System.Nullable(Of Byte)
    
    Private _UserSourceNo As System.Nullable(Of Byte)
    
    Private _CreatedBy As String
    
    ''' <summary>
    ''' Nullable dates map to DateTime columns, whose SQL Server range begins in 1753, so a non-null
    ''' value earlier than that fails on save, while Nothing is stored as NULL.
    ''' </summary>
    Private _CreatedOn As System.Nullable(Of Date)
    
    Private _UpdateBy As String
    
    Private _UpdateOn As System.Nullable(Of Date)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' NewsNo is the key LINQ to SQL uses to identify this object and to target updates and
    ''' deletes; it is not marked as database-generated, so the caller must assign a unique value
    ''' before inserting.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NewsNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property NewsNo() As Integer
        Get
            Return Me._NewsNo
        End Get
        Set
            ' Plain value comparison: assigning the number already held skips both events, so the
            ' object is not reported as changed.
            If ((Me._NewsNo = value)  _
                        = false) Then
                ' Changing is raised before the field is written so listeners can still read the
                ' old value; swapping these two lines would hand them the new one instead.
                Me.SendPropertyChanging
                Me._NewsNo = value
                Me.SendPropertyChanged("NewsNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NewsTitle", DbType:="VarChar(100)")>  _
    Public Property NewsTitle() As String
        Get
            Return Me._NewsTitle
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side without throwing and
            ' compares case-sensitively, so changing only the letter case still counts as an edit.
            If (String.Equals(Me._NewsTitle, value) = false) Then
                Me.SendPropertyChanging
                Me._NewsTitle = value
                Me.SendPropertyChanged("NewsTitle")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CanBeNull false tells LINQ to SQL that Nothing is not a valid value here. UpdateCheck.Never
    ''' leaves this column out of the optimistic concurrency comparison, since SQL Server cannot
    ''' compare Text values with =, so a concurrent change to this text alone goes undetected.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NewsInfo", DbType:="Text NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
    Public Property NewsInfo() As String
        Get
            Return Me._NewsInfo
        End Get
        Set
            If (String.Equals(Me._NewsInfo, value) = false) Then
                Me.SendPropertyChanging
                Me._NewsInfo = value
                Me.SendPropertyChanged("NewsInfo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FromDate", DbType:="Date NOT NULL")>  _
    Public Property FromDate() As Date
        Get
            Return Me._FromDate
        End Get
        Set
            If ((Me._FromDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FromDate = value
                Me.SendPropertyChanged("FromDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ToDate", DbType:="Date NOT NULL")>  _
    Public Property ToDate() As Date
        Get
            Return Me._ToDate
        End Get
        Set
            If ((Me._ToDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ToDate = value
                Me.SendPropertyChanged("ToDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsShown", DbType:="Bit NOT NULL")>  _
    Public Property IsShown() As Boolean
        Get
            Return Me._IsShown
        End Get
        Set
            If ((Me._IsShown = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsShown = value
                Me.SendPropertyChanged("IsShown")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsAllUser", DbType:="Bit NOT NULL")>  _
    Public Property IsAllUser() As Boolean
        Get
            Return Me._IsAllUser
        End Get
        Set
            If ((Me._IsAllUser = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsAllUser = value
                Me.SendPropertyChanged("IsAllUser")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NewsSourceTypeNo", DbType:="TinyInt")>  _
    Public Property NewsSourceTypeNo() As System.Nullable(Of Byte)
        Get
            Return Me._NewsSourceTypeNo
        End Get
        Set
            ' Nullable.Equals treats two Nothing values as equal and Nothing against any number as
            ' different; for example, moving from Nothing to 0 raises both events.
            If (Me._NewsSourceTypeNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._NewsSourceTypeNo = value
                Me.SendPropertyChanged("NewsSourceTypeNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserSourceNo", DbType:="TinyInt")>  _
    Public Property UserSourceNo() As System.Nullable(Of Byte)
        Get
            Return Me._UserSourceNo
        End Get
        Set
            If (Me._UserSourceNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._UserSourceNo = value
                Me.SendPropertyChanged("UserSourceNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime")>  _
    Public Property CreatedOn() As System.Nullable(Of Date)
        Get
            Return Me._CreatedOn
        End Get
        Set
            If (Me._CreatedOn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100)")>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime")>  _
    Public Property UpdateOn() As System.Nullable(Of Date)
        Get
            Return Me._UpdateOn
        End Get
        Set
            If (Me._UpdateOn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the delegate field VB creates behind the event and stays
        ' Nothing until a handler is attached.
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Overridable so a derived class can react to every property edit; an override must call the
    ''' base version or the events stop reaching subscribers.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' Testing first avoids building a new PropertyChangedEventArgs when nobody listens; unlike
        ' the changing event, each call carries the real property name.
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
