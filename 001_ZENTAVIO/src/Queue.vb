' Maps one row of the dbo.Queue table for LINQ to SQL. A row is a queue entry with its own key, a
' queue ID, a date, a queue department number, and optional customer, reference and POS numbers.
' Every setter follows one order: skip if the value is unchanged, raise PropertyChanging, write
' the backing field, then raise PropertyChanged with the property's name. Loads from the database
' write the Storage fields directly and raise neither event.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Table(Name:="dbo.Queue")>
Public Class Queue
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' Shared args with an empty property name, reused for every PropertyChanging event so that
    ''' raising it allocates nothing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Table Property"
    Private _QueueNo As Long
    ''' <summary>
    ''' Not flagged as database-generated, so the caller sets the key before inserting; two new rows
    ''' both left at 0 would clash on it.
    ''' </summary>
    <Column(Storage:="_QueueNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property QueueNo() As Long
        Get
            Return Me._QueueNo
        End Get
        Set(value As Long)
            ' The equality guard keeps a same-value assignment from raising events and from
            ' marking the entity as changed.
            If (Me._QueueNo <> value) Then
                Me.SendPropertyChanging()
                Me._QueueNo = value
                Me.SendPropertyChanged("QueueNo")
            End If
        End Set
    End Property

    Private _QueueID As Integer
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

    Private _QueueDate As Date
    ''' <summary>
    ''' The SQL Date type keeps no time of day. A value set to 10:30 on a day comes back as midnight
    ''' of that day after a save and reload, unlike the DateTime date columns of the other tables.
    ''' </summary>
    <Column(Storage:="_QueueDate", DbType:="Date NOT NULL")>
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

    Private _QueueDepartmentNo As Integer
    ''' <summary>
    ''' Required Int here, while QueueCurrent maps a column of the same name as a nullable Int.
    ''' </summary>
    <Column(Storage:="_QueueDepartmentNo", DbType:="Int NOT NULL")>
    Public Property QueueDepartmentNo() As Integer
        Get
            Return Me._QueueDepartmentNo
        End Get
        Set(value As Integer)
            If (Me._QueueDepartmentNo <> value) Then
                Me.SendPropertyChanging()
                Me._QueueDepartmentNo = value
                Me.SendPropertyChanged("QueueDepartmentNo")
            End If
        End Set
    End Property

    Private _CustomerNo As String
    ''' <summary>
    ''' Char(10) is fixed length, so SQL Server pads a shorter value with spaces. "A1" reads back as
    ''' "A1" followed by eight spaces and no longer equals "A1" under String.Equals.
    ''' </summary>
    <Column(Storage:="_CustomerNo", DbType:="Char(10)")>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    Private _RefNo As String
    <Column(Storage:="_RefNo", DbType:="VarChar(100)")>
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set(value As String)
            If (String.Equals(Me._RefNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._RefNo = value
                Me.SendPropertyChanged("RefNo")
            End If
        End Set
    End Property

    Private _POSNo As String
    <Column(Storage:="_POSNo", DbType:="VarChar(50)")>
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

#End Region

#Region "Function"

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Each setter calls this before its field changes so a listener, such as LINQ to SQL change
    ''' tracking, can record the original values first.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If (Not (Me.PropertyChangingEvent) Is Nothing) Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    ''' <summary>
    ''' Raised only after the field holds the new value, so handlers that read the property see the
    ''' updated state.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If (Not (Me.PropertyChangedEvent) Is Nothing) Then

            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

#End Region

End Class
