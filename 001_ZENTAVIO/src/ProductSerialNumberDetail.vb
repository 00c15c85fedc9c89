' Maps rows of dbo.ProductSerialNumberDetails, keyed by the pair RefDetailNo and
' ProductSerialNumberNo, to objects that LINQ to SQL can load and track. Because each Column names
' a Storage field, rows read from the database fill the fields directly and raise no events; only
' later sets through the properties do. Every setter follows the same order: skip when the value
' is equal, raise PropertyChanging, write the field, then raise PropertyChanged with the
' property's own name.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.ProductSerialNumberDetails")> _
Partial Public Class ProductSerialNumberDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _RefDetailNo As String

    Private _ProductSerialNumberNo As String

    Private _SourceNo As Byte

    Private _RefNo As String

    Private _RefID As String

    Private _RefDate As Date

    Private _ProductNo As String

    Private _Qty As Decimal

    Private _IsIn As Boolean

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' RefDetailNo is the first half of the key. LINQ to SQL refuses to submit a change to a key
    ''' member of an object it already tracks, so set both key properties before the object is
    ''' attached or inserted.
    ''' </summary>
    <Column(Storage:="_RefDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property RefDetailNo() As String
        Get
            Return Me._RefDetailNo
        End Get
        Set
            If (String.Equals(Me._RefDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._RefDetailNo = value
                Me.SendPropertyChanged("RefDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed length, so a shorter value such as "S1" is stored padded with spaces to
    ''' ten characters and comes back in that padded form, which String.Equals then treats as
    ''' different from "S1".
    ''' </summary>
    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt maps to Byte, so only 0 to 255 fit, and plain value equality with = decides whether
    ''' a set is a change.
    ''' </summary>
    <Column(Storage:="_SourceNo", DbType:="TinyInt NOT NULL")> _
    Public Property SourceNo() As Byte
        Get
            Return Me._SourceNo
        End Get
        Set
            If ((Me._SourceNo = value) = false) Then
                Me.SendPropertyChanging
                Me._SourceNo = value
                Me.SendPropertyChanged("SourceNo")
            End If
        End Set
    End Property

    <Column(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set
            If (String.Equals(Me._RefNo, value) = false) Then
                Me.SendPropertyChanging
                Me._RefNo = value
                Me.SendPropertyChanged("RefNo")
            End If
        End Set
    End Property

    <Column(Storage:="_RefID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property RefID() As String
        Get
            Return Me._RefID
        End Get
        Set
            If (String.Equals(Me._RefID, value) = false) Then
                Me.SendPropertyChanging
                Me._RefID = value
                Me.SendPropertyChanged("RefID")
            End If
        End Set
    End Property

    <Column(Storage:="_RefDate", DbType:="Date NOT NULL")> _
    Public Property RefDate() As Date
        Get
            Return Me._RefDate
        End Get
        Set
            ' This compares the full Date including the time of day, while the Date column keeps
            ' only the day, so moving just the time raises both events without changing what is
            ' saved.
            If ((Me._RefDate = value) = false) Then
                Me.SendPropertyChanging
                Me._RefDate = value
                Me.SendPropertyChanged("RefDate")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set
            If (String.Equals(Me._ProductNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set
            ' Decimal equality ignores trailing zeros, so setting 2.50 over 2.5 raises nothing.
            ' Decimal(18,5) keeps five places, so a sixth place, as in 1.234567, is not kept when
            ' saved.
            If ((Me._Qty = value) = false) Then
                Me.SendPropertyChanging
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Column(Storage:="_IsIn", DbType:="Bit NOT NULL")> _
    Public Property IsIn() As Boolean
        Get
            Return Me._IsIn
        End Get
        Set
            If ((Me._IsIn = value) = false) Then
                Me.SendPropertyChanging
                Me._IsIn = value
                Me.SendPropertyChanged("IsIn")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' With no handler subscribed, nothing is raised and the shared args object goes unused.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
