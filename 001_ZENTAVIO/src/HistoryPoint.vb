' Maps one row of dbo.HistoryPoint to an object for LINQ to SQL: a dated points entry for a
' customer with a transaction type, optional sales and POS sales numbers, a point amount, remarks,
' a system flag, audit fields and an optional state byte. Every setter first checks whether the
' value differs. It then calls SendPropertyChanging, assigns the field and calls
' SendPropertyChanged, so listeners see the old value during the first event and the new one
' during the second. Value types compare with =, strings with String.Equals, and the two Nullable
' fields with Nullable.Equals.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.HistoryPoint")>
Public Class HistoryPoint
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One arguments object with an empty property name serves every PropertyChanging event of
    ''' every instance.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _HistoryPointNo As Long

    Private _HistoryPointDate As Date

    Private _TransactionPointTypeNo As Integer

    Private _CustomerNo As String

    Private _SalesNo As String

    Private _POSSalesNo As Nullable(Of Long)

    Private _Point As Integer

    Private _Remarks As String

    Private _IsSystem As Boolean

    Private _CreatedBy As String

    Private _CreatedOn As DateTime

    Private _UpdateBy As String

    Private _UpdateOn As DateTime

    Private _State As Nullable(Of Byte)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' BigInt maps to Long, and this is the only key column; LINQ to SQL uses it as the object's
    ''' identity and does not allow changing it on a tracked object.
    ''' </summary>
    <Column(Storage:="_HistoryPointNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property HistoryPointNo() As Long
        Get
            Return Me._HistoryPointNo
        End Get
        Set(ByVal value As Long)
            If ((Me._HistoryPointNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._HistoryPointNo = value
                Me.SendPropertyChanged("HistoryPointNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is SQL Date, which holds no time of day, while the field is a full Date; a time
    ''' part set here does not survive a round trip to the database.
    ''' </summary>
    <Column(Storage:="_HistoryPointDate", DbType:="Date NOT NULL")>
    Public Property HistoryPointDate() As Date
        Get
            Return Me._HistoryPointDate
        End Get
        Set(ByVal value As Date)
            ' Date equality compares ticks only, so two values at the same instant with different
            ' Kind count as equal and raise no events.
            If ((Me._HistoryPointDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._HistoryPointDate = value
                Me.SendPropertyChanged("HistoryPointDate")
            End If
        End Set
    End Property

    <Column(Storage:="_TransactionPointTypeNo", DbType:="Int NOT NULL")>
    Public Property TransactionPointTypeNo() As Integer
        Get
            Return Me._TransactionPointTypeNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._TransactionPointTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._TransactionPointTypeNo = value
                Me.SendPropertyChanged("TransactionPointTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesNo", DbType:="Char(10)")>
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' POSSalesNo and State are Nullable because their columns allow NULL; a missing value is
    ''' Nothing, not zero.
    ''' </summary>
    <Column(Storage:="_POSSalesNo", DbType:="BigInt")>
    Public Property POSSalesNo() As Nullable(Of Long)
        Get
            Return Me._POSSalesNo
        End Get
        Set(ByVal value As Nullable(Of Long))
            ' Nullable.Equals is used instead of = because = yields Nothing when either side is
            ' Nothing, and If treats that as False; with =, a change from Nothing to 5 would skip
            ' the assignment. Equals gives True for Nothing against Nothing and False for Nothing
            ' against 0.
            If (Me._POSSalesNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._POSSalesNo = value
                Me.SendPropertyChanged("POSSalesNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Point", DbType:="Int NOT NULL")>
    Public Property Point() As Integer
        Get
            Return Me._Point
        End Get
        Set(ByVal value As Integer)
            If ((Me._Point = value) = False) Then
                Me.SendPropertyChanging()
                Me._Point = value
                Me.SendPropertyChanged("Point")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text columns cannot be compared in SQL, so UpdateCheck.Never leaves Remarks out of the
    ''' optimistic concurrency check that LINQ to SQL builds from the other columns' original
    ''' values.
    ''' </summary>
    <Column(Storage:="_Remarks", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>
    Public Property Remarks() As String
        Get
            Return Me._Remarks
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Remarks, value) = False) Then
                Me.SendPropertyChanging()
                Me._Remarks = value
                Me.SendPropertyChanged("Remarks")
            End If
        End Set
    End Property

    <Column(Storage:="_IsSystem", DbType:="Bit NOT NULL")>
    Public Property IsSystem() As Boolean
        Get
            Return Me._IsSystem
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsSystem = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsSystem = value
                Me.SendPropertyChanged("IsSystem")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreatedBy and UpdateBy are NOT NULL columns, so Nothing passes this setter but is rejected
    ''' when the row is saved.
    ''' </summary>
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
    ''' SQL DateTime is less precise than .NET DateTime, so a value read back may differ in its
    ''' smallest ticks from the one assigned.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As DateTime
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As DateTime)
            If ((Me._CreatedOn = value) = False) Then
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
    Public Property UpdateOn() As DateTime
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As DateTime)
            If ((Me._UpdateOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' State is a nullable TinyInt, so when set it ranges 0 through 255.
    ''' </summary>
    <Column(Storage:="_State", DbType:="TinyInt")>
    Public Property State() As Nullable(Of Byte)
        Get
            Return Me._State
        End Get
        Set(ByVal value As Nullable(Of Byte))
            If (Me._State.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._State = value
                Me.SendPropertyChanged("State")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised only when a handler is attached, by checking the event's backing field; Not applies
    ''' to the whole Is Nothing test because Is binds tighter.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called after the field is assigned, naming the property so a listener can refresh just that
    ''' value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
