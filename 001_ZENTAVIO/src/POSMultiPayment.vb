' Maps one row of dbo.POSMultiPayments to an object that LINQ to SQL can load, track and save,
' covering the payment's sale, method, fee, discount, account and card columns. Each setter
' compares the new value with its storage field and acts only when they differ. It then calls
' SendPropertyChanging, writes the field and calls SendPropertyChanged with the property name.
' This order lets a change tracker listening to PropertyChanging capture the old values before the
' write. Because each Column names a Storage field, LINQ to SQL fills those fields directly when
' it loads rows, so loading raises no change events.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping


''' <summary>
''' The Table name binds the class to dbo.POSMultiPayments, and POSPaymentNo, the only member
''' flagged IsPrimaryKey, is what LINQ to SQL uses to identify a row for updates and deletes.
''' </summary>
<Table(Name:="dbo.POSMultiPayments")> _
Public Class POSMultiPayment
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private _POSPaymentNo As String

    Private _SalesNo As Long

    Private _PaymentMethodNo As Integer

    Private _Fee As Decimal

    Private _BankAccountNo As String

    Private _FeeAccountNo As String

    Private _IncomeAccountNo As String

    ''' <summary>
    ''' Nullable so that a row with no value in the BigInt column loads as Nothing instead of
    ''' failing.
    ''' </summary>
    Private _VoucherNo As System.Nullable(Of Long)

    Private _CardNo As String

    Private _Amount As Decimal

    Private _FeeValue As Decimal

    Private _IsDiscount As Boolean

    Private _ActualFee As Decimal

    Private _SalesDiscountAccountNo As String

    Private _ActualFeeValue As Decimal

    Private _DiscountPercentage As String

    Private _DiscountValue As Decimal

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging event, so
    ''' listeners cannot tell from these arguments which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Being the primary key, this value should be set before the entity is attached or inserted
    ''' and not changed afterwards, since it identifies the row.
    ''' </summary>
    <Column(Storage:="_POSPaymentNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property POSPaymentNo() As String
        Get
            Return Me._POSPaymentNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally with
            ' case sensitivity, so "abc" replacing "ABC" raises events, while Nothing replacing
            ' Nothing raises none.
            If String.Equals(Me._POSPaymentNo, value) = False Then
                ' Raised before the field is written so that a tracker listening to
                ' PropertyChanging still sees the old value.
                Me.SendPropertyChanging()
                Me._POSPaymentNo = value
                ' The literal must match the property name exactly, because data-binding listeners
                ' look the property up by this string; renaming the property without this literal
                ' leaves bindings stale.
                Me.SendPropertyChanged("POSPaymentNo")
            End If
        End Set
    End Property


    <Column(Storage:="_SalesNo", DbType:="BigInt NOT NULL")> _
    Public Property SalesNo() As Long
        Get
            Return Me._SalesNo
        End Get
        Set(ByVal value As Long)
            If ((Me._SalesNo = value) _
          = False) Then
                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property


    <Column(Storage:="_PaymentMethodNo", DbType:="Int NOT NULL")> _
    Public Property PaymentMethodNo() As Integer
        Get
            Return Me._PaymentMethodNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._PaymentMethodNo = value) _
          = False) Then
                Me.SendPropertyChanging()
                Me._PaymentMethodNo = value
                Me.SendPropertyChanged("PaymentMethodNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Decimal(18,5) keeps five fractional digits in the database, whereas the Money columns below
    ''' keep four.
    ''' </summary>
    <Column(Storage:="_Fee", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Fee() As Decimal
        Get
            Return Me._Fee
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale, so changing Fee from 2.5 to 2.50 counts as no
            ' change: no events fire and the stored 2.5 keeps its original scale.
            If ((Me._Fee = value) _
          = False) Then
                Me.SendPropertyChanging()
                Me._Fee = value
                Me.SendPropertyChanged("Fee")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Char(10) is fixed length, so a shorter value such as "A1" is read back padded with spaces to
    ''' ten characters, and the exact String.Equals check treats "A1" and the padded form as
    ''' different.
    ''' </summary>
    <Column(Storage:="_BankAccountNo", DbType:="Char(10)")> _
    Public Property BankAccountNo() As String
        Get
            Return Me._BankAccountNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._BankAccountNo, value) = False Then
                Me.SendPropertyChanging()
                Me._BankAccountNo = value
                Me.SendPropertyChanged("BankAccountNo")
            End If
        End Set
    End Property


    <Column(Storage:="_FeeAccountNo", DbType:="Char(10)")> _
    Public Property FeeAccountNo() As String
        Get
            Return Me._FeeAccountNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._FeeAccountNo, value) = False Then
                Me.SendPropertyChanging()
                Me._FeeAccountNo = value
                Me.SendPropertyChanged("FeeAccountNo")
            End If
        End Set
    End Property


    <Column(Storage:="_IncomeAccountNo", DbType:="Char(10)")> _
    Public Property IncomeAccountNo() As String
        Get
            Return Me._IncomeAccountNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._IncomeAccountNo, value) = False Then
                Me.SendPropertyChanging()
                Me._IncomeAccountNo = value
                Me.SendPropertyChanged("IncomeAccountNo")
            End If
        End Set
    End Property


    <Column(Storage:="_VoucherNo", DbType:="BigInt")> _
    Public Property VoucherNo() As System.Nullable(Of Long)
        Get
            Return Me._VoucherNo
        End Get
        Set(ByVal value As System.Nullable(Of Long))
            ' Nullable.Equals returns True when both values are empty or both hold the same
            ' number, so assigning Nothing over Nothing raises no events, while 5 replacing
            ' Nothing does.
            If Me._VoucherNo.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._VoucherNo = value
                Me.SendPropertyChanged("VoucherNo")
            End If
        End Set
    End Property


    <Column(Storage:="_CardNo", DbType:="VarChar(200)")> _
    Public Property CardNo() As String
        Get
            Return Me._CardNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._CardNo, value) = False Then
                Me.SendPropertyChanging()
                Me._CardNo = value
                Me.SendPropertyChanged("CardNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Money keeps four decimal places, so a Decimal with more fractional digits is rounded when
    ''' saved and may differ from the in-memory value after a reload.
    ''' </summary>
    <Column(Storage:="_Amount", DbType:="Money NOT NULL")> _
    Public Property Amount() As Decimal
        Get
            Return Me._Amount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Amount = value) _
          = False) Then
                Me.SendPropertyChanging()
                Me._Amount = value
                Me.SendPropertyChanged("Amount")
            End If
        End Set
    End Property


    <Column(Storage:="_FeeValue", DbType:="Money NOT NULL")> _
    Public Property FeeValue() As Decimal
        Get
            Return Me._FeeValue
        End Get
        Set(ByVal value As Decimal)
            If ((Me._FeeValue = value) _
          = False) Then
                Me.SendPropertyChanging()
                Me._FeeValue = value
                Me.SendPropertyChanged("FeeValue")
            End If
        End Set
    End Property


    ''' <summary>
    ''' A Boolean with a Bit NOT NULL column, so no three-state value is possible and a new object
    ''' starts as False.
    ''' </summary>
    <Column(Storage:="_IsDiscount", DbType:="Bit NOT NULL")> _
    Public Property IsDiscount() As Boolean
        Get
            Return Me._IsDiscount
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsDiscount = value) _
          = False) Then
                Me.SendPropertyChanging()
                Me._IsDiscount = value
                Me.SendPropertyChanged("IsDiscount")
            End If
        End Set
    End Property


    <Column(Storage:="_ActualFee", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property ActualFee() As Decimal
        Get
            Return Me._ActualFee
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ActualFee = value) _
          = False) Then
                Me.SendPropertyChanging()
                Me._ActualFee = value
                Me.SendPropertyChanged("ActualFee")
            End If
        End Set
    End Property


    <Column(Storage:="_SalesDiscountAccountNo", DbType:="Char(10)")> _
    Public Property SalesDiscountAccountNo() As String
        Get
            Return Me._SalesDiscountAccountNo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._SalesDiscountAccountNo, value) = False Then
                Me.SendPropertyChanging()
                Me._SalesDiscountAccountNo = value
                Me.SendPropertyChanged("SalesDiscountAccountNo")
            End If
        End Set
    End Property


    <Column(Storage:="_ActualFeeValue", DbType:="Money NOT NULL")> _
    Public Property ActualFeeValue() As Decimal
        Get
            Return Me._ActualFeeValue
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ActualFeeValue = value) _
          = False) Then
                Me.SendPropertyChanging()
                Me._ActualFeeValue = value
                Me.SendPropertyChanged("ActualFeeValue")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Although the name suggests a number, the value is held as text and mapped NOT NULL with
    ''' CanBeNull False, so the mapping treats Nothing as invalid for this column.
    ''' </summary>
    <Column(Storage:="_DiscountPercentage", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property DiscountPercentage() As String
        Get
            Return Me._DiscountPercentage
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._DiscountPercentage, value) = False Then
                Me.SendPropertyChanging()
                Me._DiscountPercentage = value
                Me.SendPropertyChanged("DiscountPercentage")
            End If
        End Set
    End Property


    <Column(Storage:="_DiscountValue", DbType:="Money NOT NULL")> _
    Public Property DiscountValue() As Decimal
        Get
            Return Me._DiscountValue
        End Get
        Set(ByVal value As Decimal)
            If ((Me._DiscountValue = value) _
          = False) Then
                Me.SendPropertyChanging()
                Me._DiscountValue = value
                Me.SendPropertyChanged("DiscountValue")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Overridable so a subclass can add work around the notification; every setter calls it before
    ''' assigning.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
              = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds new arguments on each call because, unlike the changing event, each one carries the
    ''' specific property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
              = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
