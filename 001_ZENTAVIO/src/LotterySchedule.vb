''' <summary>
''' Maps rows of dbo.LotterySchedules, each holding a date range and an optional end date, to LINQ
''' to SQL entities. Loaded rows fill the private fields directly, while assignments through the
''' properties notify the DataContext before and after each change. The two range dates are required
''' and so are plain Date values, while the end date is Nullable so an unset value stays Nothing.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.LotterySchedules")> _
Public Class LotterySchedule
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _No As Long

    ''' <summary>
    ''' Because this type cannot hold Nothing, a new schedule starts with Date's default value here
    ''' and in ToDate until a value is assigned or loaded.
    ''' </summary>
    Private _FromDate As Date

    Private _ToDate As Date

    Private _EndOfLottery As System.Nullable(Of Date)

    Public Sub New()
        MyBase.New
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)> _
    Public Property No() As Long
        Get
            Return Me._No
        End Get
        Set
            If ((Me._No = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FromDate", DbType:="Date NOT NULL")> _
    Public Property FromDate() As Date
        Get
            Return Me._FromDate
        End Get
        Set
            ' Date equality compares ticks, so two values on the same day with different times
            ' count as different and raise both events, even though the Date column keeps only the
            ' day.
            If ((Me._FromDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FromDate = value
                Me.SendPropertyChanged("FromDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ToDate", DbType:="Date NOT NULL")> _
    Public Property ToDate() As Date
        Get
            Return Me._ToDate
        End Get
        Set
            ' Each setter checks only its own field, and nothing here relates ToDate to FromDate,
            ' so either one can be assigned first.
            If ((Me._ToDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ToDate = value
                Me.SendPropertyChanged("ToDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EndOfLottery", DbType:="Date")> _
    Public Property EndOfLottery() As System.Nullable(Of Date)
        Get
            Return Me._EndOfLottery
        End Get
        Set
            ' Nothing compared with Nothing is equal and raises no events, while clearing a set
            ' end date, or setting one for the first time, raises both.
            If (Me._EndOfLottery.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._EndOfLottery = value
                Me.SendPropertyChanged("EndOfLottery")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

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
