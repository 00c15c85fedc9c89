' Maps one row of the dbo.POSFeedbacks table for LINQ to SQL. Each row is a feedback record that
' can point at a sale, a sales detail and a feedback guest by number. Each property setter first
' compares the new value with its backing field. Only when they differ does it raise
' PropertyChanging, store the value, then raise PropertyChanged. LINQ to SQL fills the private
' fields named by each Column Storage directly when loading, so loads raise no events and only
' later assignments through the properties do.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Table(Name:="dbo.POSFeedbacks")>
Public Class POSFeedback
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Every PropertyChanging event gets this one shared instance, so raising it allocates nothing.
    ''' Its empty name tells listeners that the entity as a whole is about to change, not one named
    ''' member.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Table Property"
    Private _POSFeedbackNo As Long
    ''' <summary>
    ''' The key has no IsDbGenerated flag, so LINQ to SQL inserts whatever value is set here; a new
    ''' row left at the default 0 is inserted with key 0.
    ''' </summary>
    <Column(Storage:="_POSFeedbackNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property POSFeedbackNo() As Long
        Get
            Return Me._POSFeedbackNo
        End Get
        Set(value As Long)
            If (Me._POSFeedbackNo <> value) Then
                ' Changing is raised before the field is written so a change tracker can still
                ' copy the old value; raised afterwards, the copy would already hold the new value
                ' and the edit would go unseen.
                Me.SendPropertyChanging()
                Me._POSFeedbackNo = value
                Me.SendPropertyChanged("POSFeedbackNo")
            End If
        End Set
    End Property

    Private _FeedbackNo As Integer
    <Column(Storage:="_FeedbackNo", DbType:="Int NOT NULL")>
    Public Property FeedbackNo() As Integer
        Get
            Return Me._FeedbackNo
        End Get
        Set(value As Integer)
            If (Me._FeedbackNo <> value) Then
                Me.SendPropertyChanging()
                Me._FeedbackNo = value
                Me.SendPropertyChanged("FeedbackNo")
            End If
        End Set
    End Property

    Private _FeedbackDate As Date
    <Column(Storage:="_FeedbackDate", DbType:="DateTime NOT NULL")>
    Public Property FeedbackDate() As Date
        Get
            Return Me._FeedbackDate
        End Get
        Set(value As Date)
            If (Me._FeedbackDate <> value) Then
                Me.SendPropertyChanging()
                Me._FeedbackDate = value
                Me.SendPropertyChanged("FeedbackDate")
            End If
        End Set
    End Property

    Private _SalesNo As System.Nullable(Of Long)
    <Column(Storage:="_SalesNo", DbType:="BigInt")>
    Public Property SalesNo() As System.Nullable(Of Long)
        Get
            Return Me._SalesNo
        End Get
        Set(value As System.Nullable(Of Long))
            ' Nullable values are compared with Equals rather than <>. In VB, Nothing <> 5 yields
            ' Nothing, which If treats as False, so a change to or from null would be dropped;
            ' Equals returns False there and the change is recorded.
            If (Me._SalesNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    Private _SalesDetailNo As String
    <Column(Storage:="_SalesDetailNo", DbType:="VarChar(50)")>
    Public Property SalesDetailNo() As String
        Get
            Return Me._SalesDetailNo
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' Nothing to "" counts as a change, and so does a change of letter case alone.
            If (String.Equals(Me._SalesDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesDetailNo = value
                Me.SendPropertyChanged("SalesDetailNo")
            End If
        End Set
    End Property

    Private _POSFeedbackGuestNo As System.Nullable(Of Long)
    <Column(Storage:="_POSFeedbackGuestNo", DbType:="BigInt")>
    Public Property POSFeedbackGuestNo() As System.Nullable(Of Long)
        Get
            Return Me._POSFeedbackGuestNo
        End Get
        Set(value As System.Nullable(Of Long))
            If (Me._POSFeedbackGuestNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._POSFeedbackGuestNo = value
                Me.SendPropertyChanged("POSFeedbackGuestNo")
            End If
        End Set
    End Property

    Private _Description As String
    ''' <summary>
    ''' VarChar(MAX) puts no practical length limit on the text, unlike the 50-character
    ''' SalesDetailNo column.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property
#End Region

#Region "Function"

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a derived class can add work around the notification; every setter calls it
    ''' just before writing its field.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        ' PropertyChangingEvent is the hidden delegate field VB generates for the event; it is
        ' Nothing while no handler is attached, and raising is then skipped.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    ''' <summary>
    ''' A new args object is created per call because, unlike the changing event, this one must
    ''' carry the property name, for example "SalesNo".
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If (Not (Me.PropertyChangedEvent) Is Nothing) Then

            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

#End Region

End Class
