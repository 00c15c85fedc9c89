' Represents one row of dbo.SalesInstallments for LINQ to SQL. Each row is one scheduled payment
' of a sale, numbered within that sale, with a due date, amount, amount owed, fine, remaining fine
' and an optional last payment date. Its shape matches the purchase installment, differing only in
' its table and in the names of the key and parent-number columns. Setters raise PropertyChanging,
' store the value and raise PropertyChanged only when the new value differs from the stored one.
' Loads from the database fill the Storage fields directly and raise no events.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.SalesInstallments")>
Public Class SalesInstallment
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' Reused by every instance and every property, since the changing notification never names a
    ''' property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _SalesInstallmentNo As String

    Private _SalesNo As String

    Private _No As Integer

    Private _DueDate As DateTime

    Private _Amount As Decimal

    Private _MustPay As Decimal

    Private _Fine As Decimal

    Private _FineLeft As Decimal

    Private _LastPaymentDate As Nullable(Of DateTime)

    Public Event PropertyChanging As PropertyChangingEventHandler _
        Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()

    End Sub

    <Column(Storage:="_SalesInstallmentNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property SalesInstallmentNo() As String
        Get
            Return Me._SalesInstallmentNo
        End Get
        Set
            ' String.Equals here is ordinal and accepts Nothing, so setting Nothing on a new
            ' object whose key is still Nothing raises no events, while "ab" replacing "AB" does.
            If (String.Equals(Me._SalesInstallmentNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesInstallmentNo = value
                Me.SendPropertyChanged("SalesInstallmentNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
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

    <Column(Storage:="_No", DbType:="Int NOT NULL")> _
    Public Property No() As Integer
        Get
            Return Me._No
        End Get
        Set
            If ((Me._No = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    <Column(Storage:="_DueDate", DbType:="Date NOT NULL")> _
    Public Property DueDate() As DateTime
        Get
            Return Me._DueDate
        End Get
        Set
            If ((Me._DueDate = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._DueDate = value
                Me.SendPropertyChanged("DueDate")
            End If
        End Set
    End Property

    <Column(Storage:="_Amount", DbType:="Money NOT NULL")> _
    Public Property Amount() As Decimal
        Get
            Return Me._Amount
        End Get
        Set
            If ((Me._Amount = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._Amount = value
                Me.SendPropertyChanged("Amount")
            End If
        End Set
    End Property

    <Column(Storage:="_MustPay", DbType:="Money NOT NULL")> _
    Public Property MustPay() As Decimal
        Get
            Return Me._MustPay
        End Get
        Set
            If ((Me._MustPay = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._MustPay = value
                Me.SendPropertyChanged("MustPay")
            End If
        End Set
    End Property

    <Column(Storage:="_Fine", DbType:="Money NOT NULL")> _
    Public Property Fine() As Decimal
        Get
            Return Me._Fine
        End Get
        Set
            ' As with the other money columns, equality is by value, so assigning 5.5 over 5.50
            ' raises no events.
            If ((Me._Fine = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._Fine = value
                Me.SendPropertyChanged("Fine")
            End If
        End Set
    End Property

    <Column(Storage:="_FineLeft", DbType:="Money NOT NULL")> _
    Public Property FineLeft() As Decimal
        Get
            Return Me._FineLeft
        End Get
        Set
            If ((Me._FineLeft = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._FineLeft = value
                Me.SendPropertyChanged("FineLeft")
            End If
        End Set
    End Property

    <Column(Storage:="_LastPaymentDate", DbType:="Date")> _
    Public Property LastPaymentDate() As Nullable(Of DateTime)
        Get
            Return Me._LastPaymentDate
        End Get
        Set
            ' Comparing through Equals rather than = matters here: = on two Nullable values yields
            ' Nothing when either is empty, while Equals gives a definite True or False.
            If (Me._LastPaymentDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._LastPaymentDate = value
                Me.SendPropertyChanged("LastPaymentDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overridable so a derived class can add its own work before each change; the base only
    ''' forwards to subscribers when there are any.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Runs after the field is updated, so a handler reading SalesNo or any other property during
    ''' the event gets the new value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
