''' <summary>
''' Maps each row of dbo.Lottery to a LINQ to SQL entity whose properties report edits to the
''' DataContext's change tracker. Loading writes the private fields named by Storage directly, so
''' only assignments made by calling code go through the setters. Every setter skips both events
''' when the new value equals the stored one, so assigning an unchanged value never marks the row as
''' modified. Columns that may be NULL use Nullable fields, so a missing sales number, date or
''' schedule number round-trips as Nothing.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Lottery")> _
Public Class Lottery
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared by all Lottery instances and reused for every PropertyChanging event, so the event
    ''' never carries a property name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _LotteryNo As Long

    Private _SalesNo As String

    Private _POSSalesNo As System.Nullable(Of Long)

    Private _LotteryID As String

    Private _CustomerNo As String

    Private _ExpiredDate As System.Nullable(Of Date)

    Private _IsUsed As Boolean

    Private _UsedDate As System.Nullable(Of Date)

    Private _LotteryScheduleNo As System.Nullable(Of Long)

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Primary key of the row, which the DataContext uses to tell rows apart, so two Lottery
    ''' objects with the same value stand for the same row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LotteryNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)> _
    Public Property LotteryNo() As Long
        Get
            Return Me._LotteryNo
        End Get
        Set
            If ((Me._LotteryNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._LotteryNo = value
                Me.SendPropertyChanged("LotteryNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed length, so values read back from the database are padded with trailing
    ''' spaces to ten characters, and String.Equals treats an assigned unpadded value such as "A1"
    ''' as different from the loaded padded one and raises both events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="Char(10)")> _
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set
            If (String.Equals(Me._SalesNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSSalesNo", DbType:="BigInt")> _
    Public Property POSSalesNo() As System.Nullable(Of Long)
        Get
            Return Me._POSSalesNo
        End Get
        Set
            ' Nullable Equals treats two empty values as equal and an empty value as unequal to
            ' any number, so assigning Nothing over Nothing is silent, while Nothing to 5 or 5 to
            ' Nothing raises both events.
            If (Me._POSSalesNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._POSSalesNo = value
                Me.SendPropertyChanged("POSSalesNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull false marks the column as required in the mapping, but the setter itself accepts
    ''' Nothing and compares it like any other string.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LotteryID", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property LotteryID() As String
        Get
            Return Me._LotteryID
        End Get
        Set
            If (String.Equals(Me._LotteryID, value) = false) Then
                Me.SendPropertyChanging
                Me._LotteryID = value
                Me.SendPropertyChanged("LotteryID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set
            If (String.Equals(Me._CustomerNo, value) = false) Then
                Me.SendPropertyChanging
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The database column holds only a date, while a .NET Date also carries a time of day, so
    ''' assigning a value with a time differs in ticks from a loaded midnight value and counts as a
    ''' change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExpiredDate", DbType:="Date")> _
    Public Property ExpiredDate() As System.Nullable(Of Date)
        Get
            Return Me._ExpiredDate
        End Get
        Set
            If (Me._ExpiredDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ExpiredDate = value
                Me.SendPropertyChanged("ExpiredDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsUsed", DbType:="Bit NOT NULL")> _
    Public Property IsUsed() As Boolean
        Get
            Return Me._IsUsed
        End Get
        Set
            If ((Me._IsUsed = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsUsed = value
                Me.SendPropertyChanged("IsUsed")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UsedDate", DbType:="Date")> _
    Public Property UsedDate() As System.Nullable(Of Date)
        Get
            Return Me._UsedDate
        End Get
        Set
            If (Me._UsedDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._UsedDate = value
                Me.SendPropertyChanged("UsedDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LotteryScheduleNo", DbType:="BigInt")> _
    Public Property LotteryScheduleNo() As System.Nullable(Of Long)
        Get
            Return Me._LotteryScheduleNo
        End Get
        Set
            If (Me._LotteryScheduleNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._LotteryScheduleNo = value
                Me.SendPropertyChanged("LotteryScheduleNo")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises PropertyChanging only when a handler is attached, checking the hidden
    ''' PropertyChangingEvent field that Visual Basic generates for the event; being Overridable, it
    ''' lets a derived entity intercept edits before the field changes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
