' Maps one row of the dbo.QueueCurrent table for LINQ to SQL. A row is a current-queue entry with
' a POS number, a user name, a skip flag, an optional finish time, remarks and an optional queue
' department. Its backing fields are declared after the properties, which VB allows; each Column
' names its field through Storage, and LINQ to SQL fills those fields directly on load without
' raising events. Setters act only when the value differs: they raise PropertyChanging, write the
' field, then raise PropertyChanged.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Table(Name:="dbo.QueueCurrent")>
Public Class QueueCurrent
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Table Property"
    ''' <summary>
    ''' Primary key with no IsDbGenerated flag, so the value set here is the one inserted.
    ''' </summary>
    <Column(Storage:="_CurrentQueueNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CurrentQueueNo() As Long
        Get
            Return Me._CurrentQueueNo
        End Get
        Set(value As Long)
            ' Testing the equality against False is the same test as <>, so events fire only when
            ' the new number differs.
            If ((Me._CurrentQueueNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._CurrentQueueNo = value
                Me.SendPropertyChanged("CurrentQueueNo")
            End If
        End Set
    End Property

    Private _CurrentQueueNo As Long

    <Column(Storage:="_QueueID", DbType:="Int NOT NULL")>
    Public Property QueueID() As Integer
        Get
            Return Me._QueueID
        End Get
        Set(value As Integer)
            If (Me._QueueID <> value) Then
                Me.SendPropertyChanging()
                Me._QueueID = value
                Me.SendPropertyChanged("QueueID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime, so unlike QueueDate in the Queue table the time of day is kept.
    ''' </summary>
    <Column(Storage:="_QueueDate", DbType:="DateTime NOT NULL")>
    Public Property QueueDate() As Date
        Get
            Return Me._QueueDate
        End Get
        Set(value As Date)
            If (Me._QueueDate <> value) Then
                Me.SendPropertyChanging()
                Me._QueueDate = value
                Me.SendPropertyChanged("QueueDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False makes LINQ to SQL treat the column as required; the setter itself does not
    ''' check for Nothing.
    ''' </summary>
    <Column(Storage:="_POSNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property POSNo() As String
        Get
            Return Me._POSNo
        End Get
        Set(value As String)
            If (String.Equals(Me._POSNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._POSNo = value
                Me.SendPropertyChanged("POSNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Username", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property Username() As String
        Get
            Return Me._Username
        End Get
        Set(value As String)
            If (String.Equals(Me._Username, value) = False) Then
                Me.SendPropertyChanging()
                Me._Username = value
                Me.SendPropertyChanged("Username")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to Boolean, so a new instance starts at False.
    ''' </summary>
    <Column(Storage:="_IsSkip", DbType:="Bit NOT NULL")>
    Public Property IsSkip() As Boolean
        Get
            Return Me._IsSkip
        End Get
        Set(value As Boolean)
            If (Me._IsSkip <> value) Then
                Me.SendPropertyChanging()
                Me._IsSkip = value
                Me.SendPropertyChanged("IsSkip")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable DateTime: Nothing is stored as SQL NULL, and Equals in the setter lets a change
    ''' between Nothing and a date be detected.
    ''' </summary>
    <Column(Storage:="_FinishDate", DbType:="DateTime")>
    Public Property FinishDate() As System.Nullable(Of Date)
        Get
            Return Me._FinishDate
        End Get
        Set(value As System.Nullable(Of Date))
            If (Me._FinishDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._FinishDate = value
                Me.SendPropertyChanged("FinishDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server cannot compare Text columns with =. UpdateCheck.Never therefore leaves Remarks
    ''' out of the original-value check LINQ to SQL adds to UPDATE and DELETE statements, so a
    ''' concurrent edit to Remarks alone is not seen as a conflict.
    ''' </summary>
    <Column(Storage:="_Remarks", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>
    Public Property Remarks() As String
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

    ''' <summary>
    ''' Nullable Int here, while QueueDepartment holds the matching number as a required key.
    ''' </summary>
    <Column(Storage:="_QueueDepartmentNo", DbType:="Int")>
    Public Property QueueDepartmentNo() As System.Nullable(Of Integer)
        Get
            Return Me._QueueDepartmentNo
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._QueueDepartmentNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._QueueDepartmentNo = value
                Me.SendPropertyChanged("QueueDepartmentNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Backing fields named in the Storage settings above; LINQ to SQL reads and writes them
    ''' directly, bypassing the setters and their events.
    ''' </summary>
    Private _QueueID As Integer

    Private _QueueDate As Date

    Private _POSNo As String

    Private _Username As String

    Private _IsSkip As Boolean

    Private _FinishDate As System.Nullable(Of Date)

    Private _Remarks As String

    Private _QueueDepartmentNo As System.Nullable(Of Integer)
#End Region

#Region "Function"

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Passes the shared empty-name args, so listeners learn that the row is about to change but
    ''' not which column.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If (Not (Me.PropertyChangingEvent) Is Nothing) Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    ''' <summary>
    ''' Called only after the field is written, with the column's property name, for example
    ''' "IsSkip".
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If (Not (Me.PropertyChangedEvent) Is Nothing) Then

            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

#End Region

End Class
