' Maps one row of dbo.PurchaseInstallments for LINQ to SQL: a single scheduled payment belonging
' to a purchase, with its sequence number, due date, amounts, fine balance and the date it was
' last paid. Every setter follows the same order: compare, raise PropertyChanging, write the
' backing field, raise PropertyChanged. A setter does nothing when the value is unchanged, so a
' tracking DataContext only sees real edits. The Column attributes name the backing fields as
' storage, so values loaded from the database go straight into the fields without passing through
' the setters or raising events.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.PurchaseInstallments")>
Public Class PurchaseInstallment
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' The key is a fixed-width Char(15) column; SQL Server pads shorter values with spaces, so a
    ''' value read back can differ from the one assigned under the ordinal String.Equals check.
    ''' </summary>
    Private _PurchaseInstallmentNo As String

    ''' <summary>
    ''' Links the installment to its purchase by value only; no association property to the purchase
    ''' object is declared here.
    ''' </summary>
    Private _PurchaseNo As String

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

    <Column(Storage:="_PurchaseInstallmentNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property PurchaseInstallmentNo() As String
        Get
            Return Me._PurchaseInstallmentNo
        End Get
        Set
            If (String.Equals(Me._PurchaseInstallmentNo, value) = false) Then
                Me.SendPropertyChanging
                Me._PurchaseInstallmentNo = value
                Me.SendPropertyChanged("PurchaseInstallmentNo")
            End If
        End Set
    End Property

    <Column(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
    Public Property PurchaseNo() As String
        Get
            Return Me._PurchaseNo
        End Get
        Set
            If (String.Equals(Me._PurchaseNo, value) = false) Then
                Me.SendPropertyChanging
                Me._PurchaseNo = value
                Me.SendPropertyChanged("PurchaseNo")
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
            ' DateTime equality compares ticks only, so assigning the same moment with a different
            ' Kind is treated as unchanged.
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
            ' Decimal equality ignores scale, so changing 100.0 to 100.00 counts as no change and
            ' raises no events.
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
            ' Nullable Equals treats two Nothing values as equal and a Nothing against a date as
            ' different, so clearing a date that is already empty raises nothing.
            If (Me._LastPaymentDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._LastPaymentDate = value
                Me.SendPropertyChanged("LastPaymentDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Passes the shared argument object with an empty name, so subscribers learn that something is
    ''' about to change but not which property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Called only after the field has been written, so handlers that read the property see the new
    ''' value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
