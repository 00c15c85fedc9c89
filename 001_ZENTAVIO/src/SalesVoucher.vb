' Maps one row of the dbo.SalesVouchers table to an object for LINQ to SQL: a voucher keyed by its
' number, with customer, date, money total, account numbers, remarks, print count and audit
' fields. Each setter compares the new value with the stored field and, only when they differ,
' raises PropertyChanging, writes the field and raises PropertyChanged. This lets a DataContext
' capture original values before the first edit and build the update from them.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Data.Linq

<Table(Name:="dbo.SalesVouchers")> _
Public Class SalesVoucher
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Reused for every changing notification in all instances, so the property name is never
    ''' reported at that point.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _SalesVoucherNo As String

    Private _SalesVoucherID As String

    Private _CustomerNo As String

    Private _SalesDate As Date

    Private _GrandTotal As Decimal

    Private _BankAccountNo As String

    Private _SalesAccountNo As String

    Private _Remarks As String

    Private _TotalPrint As Integer

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Primary key stored as fixed-length Char(10), so shorter values are returned space-padded.
    ''' Changing it on a tracked instance makes LINQ to SQL reject the submit.
    ''' </summary>
    <Column(Storage:="_SalesVoucherNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property SalesVoucherNo() As String
        Get
            Return Me._SalesVoucherNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SalesVoucherNo, value) Then
                Me.SendPropertyChanging()
                Me._SalesVoucherNo = value
                Me.SendPropertyChanged("SalesVoucherNo")
            End If
        End Set
    End Property
    ''' <summary>
    ''' NOT NULL, VarChar(50): SQL Server refuses Nothing here at insert, as well as text longer
    ''' than 50 characters.
    ''' </summary>
    <Column(Storage:="_SalesVoucherID", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property SalesVoucherID() As String
        Get
            Return Me._SalesVoucherID
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SalesVoucherID, value) Then
                Me.SendPropertyChanging()
                Me._SalesVoucherID = value
                Me.SendPropertyChanged("SalesVoucherID")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._CustomerNo, value) Then
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesDate", DbType:="Date NOT NULL")> _
    Public Property SalesDate() As Date
        Get
            Return Me._SalesDate
        End Get
        Set(ByVal value As Date)
            If (Me._SalesDate <> value) Then
                Me.SendPropertyChanging()
                Me._SalesDate = value
                Me.SendPropertyChanged("SalesDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The SQL money type keeps four decimal places, so any fraction digits beyond the fourth are
    ''' not stored.
    ''' </summary>
    <Column(Storage:="_GrandTotal", DbType:="Money NOT NULL")> _
    Public Property GrandTotal() As Decimal
        Get
            Return Me._GrandTotal
        End Get
        Set(ByVal value As Decimal)
            If (Me._GrandTotal <> value) Then
                Me.SendPropertyChanging()
                Me._GrandTotal = value
                Me.SendPropertyChanged("GrandTotal")
            End If
        End Set
    End Property

    <Column(Storage:="_BankAccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property BankAccountNo() As String
        Get
            Return Me._BankAccountNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._BankAccountNo, value) Then
                Me.SendPropertyChanging()
                Me._BankAccountNo = value
                Me.SendPropertyChanged("BankAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' No NOT NULL here, so this account number may be Nothing, unlike BankAccountNo above.
    ''' </summary>
    <Column(Storage:="_SalesAccountNo", DbType:="Char(10)")> _
    Public Property SalesAccountNo() As String
        Get
            Return Me._SalesAccountNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SalesAccountNo, value) Then
                Me.SendPropertyChanging()
                Me._SalesAccountNo = value
                Me.SendPropertyChanged("SalesAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server cannot compare Text values in a WHERE clause, so UpdateCheck.Never keeps this
    ''' column out of the optimistic concurrency check. A concurrent edit to Remarks by another
    ''' context is not detected and is overwritten.
    ''' </summary>
    <Column(Storage:="_Remarks", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Remarks() As String
        Get
            Return Me._Remarks
        End Get
        Set(ByVal value As String)
            ' Ordinal comparison: Nothing over Nothing raises nothing, while a change of letter
            ' case counts as an edit.
            If Not String.Equals(Me._Remarks, value) Then
                Me.SendPropertyChanging()
                Me._Remarks = value
                Me.SendPropertyChanged("Remarks")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalPrint starts at 0 on a new instance and is written as 0 unless assigned.
    ''' </summary>
    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")> _
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If (Me._TotalPrint <> value) Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._CreatedBy, value) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreatedOn must be set before an insert, because SQL Server datetime starts in 1753 and the
    ''' Date default of 1 January 0001 falls outside it.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Me._CreatedOn <> value) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._UpdateBy, value) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateOn is bound by the same datetime range as CreatedOn.
    ''' </summary>
    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Me._UpdateOn <> value) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable, so a derived class can extend the notification. The event's backing field is
    ''' Nothing until a handler subscribes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If (PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates new arguments on each call so that handlers receive the name of the property that
    ''' changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])

        If (PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
