' Maps one row of dbo.LotteryWinners for LINQ to SQL. Each row links a lottery, a prize and a
' lottery schedule by their numeric keys and records a creation time. LINQ to SQL fills the
' private fields directly through each Column Storage setting, so loading raises no events.
' Assignments made by program code go through setters that skip equal values, raise
' PropertyChanging, store the value and then raise PropertyChanged, in that order. A tracking
' DataContext records original values on PropertyChanging, which is why the notification must come
' before the field is written.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.LotteryWinners")> _
Public Class LotteryWinner
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every instance and reused for each PropertyChanging notification. Its property
    ''' name is empty, so handlers learn only that some column is about to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' LINQ to SQL needs a public parameterless constructor to build objects from query results.
    ''' All fields start at their type defaults.
    ''' </summary>
    Public Sub New()
    End Sub

    Private _LotteryWinnerNo As Long

    Private _LotteryNo As Long

    Private _PrizeNo As Integer

    Private _LotteryScheduleNo As Long

    Private _CreatedOn As Date

    ''' <summary>
    ''' The key is not marked as database-generated, so the value held here is sent on insert, or 0
    ''' if it was never set. LINQ to SQL identifies the tracked object by it and refuses a change to
    ''' it once the object is tracked.
    ''' </summary>
    <Column(Storage:="_LotteryWinnerNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)> _
    Public Property LotteryWinnerNo As Long
        Get
            Return Me._LotteryWinnerNo
        End Get
        Set(ByVal value As Long)
            If ((Me._LotteryWinnerNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._LotteryWinnerNo = value
                Me.SendPropertyChanged("LotteryWinnerNo")
            End If
        End Set
    End Property

    <Column(Storage:="_LotteryNo", DbType:="BigInt NOT NULL")> _
    Public Property LotteryNo As Long
        Get
            Return Me._LotteryNo
        End Get
        Set(ByVal value As Long)
            If ((Me._LotteryNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._LotteryNo = value
                Me.SendPropertyChanged("LotteryNo")
            End If
        End Set
    End Property

    <Column(Storage:="_PrizeNo", DbType:="Int NOT NULL")> _
    Public Property PrizeNo As Integer
        Get
            Return Me._PrizeNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._PrizeNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._PrizeNo = value
                Me.SendPropertyChanged("PrizeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_LotteryScheduleNo", DbType:="BigInt NOT NULL")> _
    Public Property LotteryScheduleNo As Long
        Get
            Return Me._LotteryScheduleNo
        End Get
        Set(ByVal value As Long)
            If ((Me._LotteryScheduleNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._LotteryScheduleNo = value
                Me.SendPropertyChanged("LotteryScheduleNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing fills this in automatically. The default Date value lies below the lowest value the
    ''' datetime column type accepts, so it must be assigned before the row is inserted.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If ((Me._CreatedOn = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
