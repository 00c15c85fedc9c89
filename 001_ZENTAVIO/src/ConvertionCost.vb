' Maps one row of dbo.ConvertionCost to an entity that LINQ to SQL loads, tracks and writes back,
' including a monetary CostValue and an expense account number. Each setter compares the new value
' with the stored one, raises PropertyChanging, assigns the private field named in its Column
' Storage, then raises PropertyChanged with the property name. Both events go through the two
' overridable Send methods at the end. An assignment of an equal value changes nothing and raises
' nothing.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ConvertionCost")>
Public Class ConvertionCost
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single args object with an empty name, shared across all ConvertionCost instances, serves
    ''' every PropertyChanging raise, so listeners learn only that something on the object is about
    ''' to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ConvertionCostNo As String
    Private _ConvertionCostID As String
    Private _ConvertionCostName As String
    Private _IsSuspended As Boolean
    Private _CostValue As Decimal
    Private _ExpenseAccountNo As String
    Private _CreatedBy As String
    Private _CreatedOn As Date
    Private _UpdateBy As String
    Private _UpdateOn As Date
    Private _BranchNo As Nullable(Of Integer)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' All columns start at type defaults: strings are Nothing despite NOT NULL, CostValue is 0,
    ''' and both audit dates are the minimum Date, which SQL Server DateTime cannot store. All of
    ''' these must be assigned before an insert.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The database keeps at most five characters in this Char(5) key and pads shorter ones with
    ''' spaces, so a three-character key comes back with two trailing spaces. LINQ to SQL keys
    ''' object identity on this column.
    ''' </summary>
    <Column(Storage:="_ConvertionCostNo", DbType:="Char(5) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ConvertionCostNo() As String
        Get
            Return Me._ConvertionCostNo
        End Get
        Set(ByVal value As String)
            ' String.Equals here is ordinal, case-sensitive and tolerant of Nothing, so only an
            ' actual difference in characters fires the two events.
            If (String.Equals(Me._ConvertionCostNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ConvertionCostNo = value
                Me.SendPropertyChanged("ConvertionCostNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ConvertionCostID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property ConvertionCostID() As String
        Get
            Return Me._ConvertionCostID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ConvertionCostID, value) = False) Then
                Me.SendPropertyChanging()
                Me._ConvertionCostID = value
                Me.SendPropertyChanged("ConvertionCostID")
            End If
        End Set
    End Property

    <Column(Storage:="_ConvertionCostName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property ConvertionCostName() As String
        Get
            Return Me._ConvertionCostName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ConvertionCostName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ConvertionCostName = value
                Me.SendPropertyChanged("ConvertionCostName")
            End If
        End Set
    End Property

    <Column(Storage:="_IsSuspended", DbType:="Bit NOT NULL")>
    Public Property IsSuspended() As Boolean
        Get
            Return Me._IsSuspended
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsSuspended = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsSuspended = value
                Me.SendPropertyChanged("IsSuspended")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Money column holds four decimal places, so a Decimal with more fractional digits loses the
    ''' extra digits when saved and reads back shorter.
    ''' </summary>
    <Column(Storage:="_CostValue", DbType:="Money NOT NULL")>
    Public Property CostValue() As Decimal
        Get
            Return Me._CostValue
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale, so replacing 1.5 with 1.50 counts as no change,
            ' raises no events, and leaves the stored scale at one digit.
            If ((Me._CostValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._CostValue = value
                Me.SendPropertyChanged("CostValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like the key, this Char(10) column returns shorter values padded with spaces to ten
    ''' characters. A comparison against an unpadded account number then differs until the padding
    ''' is trimmed.
    ''' </summary>
    <Column(Storage:="_ExpenseAccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ExpenseAccountNo() As String
        Get
            Return Me._ExpenseAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ExpenseAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ExpenseAccountNo = value
                Me.SendPropertyChanged("ExpenseAccountNo")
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

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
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
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If ((Me._UpdateOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    <Column(Storage:="_BranchNo", DbType:="Int")>
    Public Property BranchNo() As Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' An empty Nullable differs from 0, so moving BranchNo from Nothing to 0 raises both
            ' events, while Nothing to Nothing raises none.
            If (Me._BranchNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fires only when a handler is attached. An override here changes what all eleven setters send
    ''' before their write.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A fresh args object per call carries the property name, which is the only way
    ''' PropertyChanged listeners learn which column moved, because the changing event names none.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
