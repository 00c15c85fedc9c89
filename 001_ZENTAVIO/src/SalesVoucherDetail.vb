' Maps rows of dbo.SalesVoucherDetails for LINQ to SQL, keyed by SalesDetailVoucherNo alone, and
' carries two voucher numbers and a price for each row. All four properties follow one pattern: a
' setter skips equal values, otherwise raises PropertyChanging with shared empty arguments, stores
' the field and raises PropertyChanged with the property name. The Storage names in the Column
' attributes point LINQ to SQL at the private fields, so rows loaded from the database fill those
' fields without running the setters or raising events.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name := "dbo.SalesVoucherDetails")>  _
Public Class SalesVoucherDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _SalesDetailVoucherNo As String
    
    Private _SalesVoucherNo As String
    
    Private _VoucherNo As Long
    
    Private _Price As Decimal
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
    End Sub
    
    ''' <summary>
    ''' Char(15) is fixed-length, so SQL Server pads shorter values with spaces: a key of A1 comes
    ''' back as A1 followed by 13 spaces, and String.Equals treats the two as different.
    ''' </summary>
    <Column(Storage:="_SalesDetailVoucherNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property SalesDetailVoucherNo() As String
        Get
            Return Me._SalesDetailVoucherNo
        End Get
        Set
            If (String.Equals(Me._SalesDetailVoucherNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesDetailVoucherNo = value
                Me.SendPropertyChanged("SalesDetailVoucherNo")
            End If
        End Set
    End Property
    
    <Column(Storage:="_SalesVoucherNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property SalesVoucherNo() As String
        Get
            Return Me._SalesVoucherNo
        End Get
        Set
            If (String.Equals(Me._SalesVoucherNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesVoucherNo = value
                Me.SendPropertyChanged("SalesVoucherNo")
            End If
        End Set
    End Property
    
    <Column(Storage:="_VoucherNo", DbType:="BigInt NOT NULL")>  _
    Public Property VoucherNo() As Long
        Get
            Return Me._VoucherNo
        End Get
        Set
            If ((Me._VoucherNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._VoucherNo = value
                Me.SendPropertyChanged("VoucherNo")
            End If
        End Set
    End Property
    
    <Column(Storage:="_Price", DbType:="Money NOT NULL")>  _
    Public Property Price() As Decimal
        Get
            Return Me._Price
        End Get
        Set
            ' Decimal equality ignores scale, so setting 5.00 over a stored 5.0 raises no events.
            ' Money keeps four decimal places, so any extra digits are rounded when the row is
            ' saved.
            If ((Me._Price = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Price = value
                Me.SendPropertyChanged("Price")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
