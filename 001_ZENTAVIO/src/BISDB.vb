' Maps four database tables (settings, sales payments, user sessions and tax calculation types) to
' classes that LINQ to SQL can load, track and save. Each class keeps one private field per
' column, and its Column attribute points LINQ to SQL at that field through Storage, so rows are
' loaded straight into the fields without running the setters. Every setter compares the new value
' with the field first and only on a real change raises PropertyChanging, assigns, then raises
' PropertyChanged. That order lets a change tracker listening to PropertyChanging capture the old
' state before the field is overwritten. The classes share no state with each other.
Option Infer Off
Option Explicit On
Option Strict On
#Region "Imports..."
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Data.SqlClient
#End Region
''' <summary>
''' One row of dbo.Settings, keyed by the integer SettingNo, with a name of up to 200 characters and
''' a value held as unbounded text. A value of any other type must be turned into a string before it
''' is stored here.
''' </summary>
<Table(Name:="dbo.Settings")>
Public Class Setting
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Shared by every Setting instance and reused for every PropertyChanging raise. Its property
    ''' name is empty, so a listener learns only that some property of the object is about to
    ''' change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _SettingNo As Integer
    Private _SettingName As String
    Private _SettingValue As String
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' SettingNo is the only key column, so it is what picks the row that an update or delete on
    ''' this entity targets.
    ''' </summary>
    <Column(Storage:="_SettingNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property SettingNo() As Integer
        Get
            Return Me._SettingNo
        End Get
        Set(value As Integer)
            ' The guard keeps an assignment of the same number silent. Setting 5 when the field
            ' already holds 5 raises neither event, and the object is not flagged as changed.
            If ((Me._SettingNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._SettingNo = value
                Me.SendPropertyChanged("SettingNo")
            End If
        End Set
    End Property
    ''' <summary>
    ''' CanBeNull False describes the column only. The setter itself accepts Nothing, so a Nothing
    ''' name is rejected only when the row is written.
    ''' </summary>
    <Column(Storage:="_SettingName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property SettingName() As String
        Get
            Return Me._SettingName
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally with
            ' case. "Tax" to "TAX" therefore counts as a change and raises both events, while
            ' Nothing to Nothing does not.
            If (String.Equals(Me._SettingName, value) = False) Then
                Me.SendPropertyChanging()
                Me._SettingName = value
                Me.SendPropertyChanged("SettingName")
            End If
        End Set
    End Property
    <Column(Storage:="_SettingValue", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property SettingValue() As String
        Get
            Return Me._SettingValue
        End Get
        Set(value As String)
            If (String.Equals(Me._SettingValue, value) = False) Then
                Me.SendPropertyChanging()
                Me._SettingValue = value
                Me.SendPropertyChanged("SettingValue")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The name the program uses for SettingNo, an EnumSettings value.
    ''' </summary>
    Public ReadOnly Property ID() As Integer
        Get
            Return Me._SettingNo
        End Get
    End Property
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' PropertyChangingEvent is the hidden delegate field that Visual Basic declares for the
    ''' PropertyChanging event. It is Nothing while no handler is attached, and in that case the
    ''' raise is skipped. The method is Overridable, so a subclass can add work around each
    ''' notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    ''' <summary>
    ''' A new PropertyChangedEventArgs is built on each call so that it carries the name passed by
    ''' the setter. That name must match the property name exactly for bindings to refresh.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
''' <summary>
''' One payment recorded against a sale, keyed by a string payment number and linked to its sale
''' through SalesNo. It holds the method, the amount, fee figures and up to four account numbers,
''' plus an optional voucher and card number.
''' </summary>
<Table(Name:="dbo.SalesPayments")>
Public Class SalesPayment
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    ''' <summary>
    ''' The key is a VarChar(50) string, so it has to be set by the code before insert. Nothing in
    ''' this class generates it.
    ''' </summary>
    Private _SalesPaymentNo As String
    ''' <summary>
    ''' SalesNo and the account-number fields map to Char(10), a fixed-length type that SQL Server
    ''' pads with spaces. A shorter value read back may carry trailing spaces, and the ordinal
    ''' compare in the setter would then treat it as different from the unpadded string.
    ''' </summary>
    Private _SalesNo As String
    Private _PaymentMethodNo As Integer
    Private _Fee As Decimal
    Private _FeeAccountNo As String
    Private _BankAccountNo As String
    Private _IncomeAccountNo As String
    Private _VoucherNo As Global.System.Nullable(Of Long)
    Private _CardNo As String
    Private _Amount As Decimal
    Private _FeeValue As Decimal
    Private _IsDiscount As Boolean
    Private _ActualFee As Decimal
    Private _SalesDiscountAccountNo As String
    Private _ActualFeeValue As Decimal
    Public Sub New()
        MyBase.New()
    End Sub
    <Column(Storage:="_SalesPaymentNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SalesPaymentNo() As String
        Get
            Return Me._SalesPaymentNo
        End Get
        Set(value As String)
            If (String.Equals(Me._SalesPaymentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesPaymentNo = value
                Me.SendPropertyChanged("SalesPaymentNo")
            End If
        End Set
    End Property
    <Column(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set(value As String)
            If (String.Equals(Me._SalesNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property
    <Column(Storage:="_PaymentMethodNo", DbType:="Int NOT NULL")>
    Public Property PaymentMethodNo() As Integer
        Get
            Return Me._PaymentMethodNo
        End Get
        Set(value As Integer)
            If ((Me._PaymentMethodNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._PaymentMethodNo = value
                Me.SendPropertyChanged("PaymentMethodNo")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Decimal(18,5) keeps five places after the point. SQL Server rounds anything finer when the
    ''' row is stored, so 1.234567 is saved as 1.23457, and a reload can differ from the value that
    ''' was set.
    ''' </summary>
    <Column(Storage:="_Fee", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Fee() As Decimal
        Get
            Return Me._Fee
        End Get
        Set(value As Decimal)
            If ((Me._Fee = value) = False) Then
                Me.SendPropertyChanging()
                Me._Fee = value
                Me.SendPropertyChanged("Fee")
            End If
        End Set
    End Property
    ''' <summary>
    ''' FeeAccountNo, BankAccountNo, IncomeAccountNo and SalesDiscountAccountNo have no NOT NULL in
    ''' their DbType, so Nothing is a valid stored value for each of them.
    ''' </summary>
    <Column(Storage:="_FeeAccountNo", DbType:="Char(10)")>
    Public Property FeeAccountNo() As String
        Get
            Return Me._FeeAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._FeeAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._FeeAccountNo = value
                Me.SendPropertyChanged("FeeAccountNo")
            End If
        End Set
    End Property
    <Column(Storage:="_BankAccountNo", DbType:="Char(10)")>
    Public Property BankAccountNo() As String
        Get
            Return Me._BankAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._BankAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._BankAccountNo = value
                Me.SendPropertyChanged("BankAccountNo")
            End If
        End Set
    End Property
    <Column(Storage:="_IncomeAccountNo", DbType:="Char(10)")>
    Public Property IncomeAccountNo() As String
        Get
            Return Me._IncomeAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._IncomeAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._IncomeAccountNo = value
                Me.SendPropertyChanged("IncomeAccountNo")
            End If
        End Set
    End Property
    ''' <summary>
    ''' VoucherNo is the only optional numeric column here. Nothing maps to SQL NULL.
    ''' </summary>
    <Column(Storage:="_VoucherNo", DbType:="BigInt")>
    Public Property VoucherNo() As Global.System.Nullable(Of Long)
        Get
            Return Me._VoucherNo
        End Get
        Set(value As Global.System.Nullable(Of Long))
            ' Nullable.Equals treats two empty values as equal and an empty value as unequal to
            ' any number. Assigning Nothing over Nothing stays silent, while Nothing to 7 or 7 to
            ' Nothing raises both events.
            If (Me._VoucherNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._VoucherNo = value
                Me.SendPropertyChanged("VoucherNo")
            End If
        End Set
    End Property
    <Column(Storage:="_CardNo", DbType:="VarChar(200)")>
    Public Property CardNo() As String
        Get
            Return Me._CardNo
        End Get
        Set(value As String)
            If (String.Equals(Me._CardNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CardNo = value
                Me.SendPropertyChanged("CardNo")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Money keeps four decimal places, unlike the five kept by Fee and ActualFee. An amount of
    ''' 10.12345 is stored as 10.1235.
    ''' </summary>
    <Column(Storage:="_Amount", DbType:="Money NOT NULL")>
    Public Property Amount() As Decimal
        Get
            Return Me._Amount
        End Get
        Set(value As Decimal)
            If ((Me._Amount = value) = False) Then
                Me.SendPropertyChanging()
                Me._Amount = value
                Me.SendPropertyChanged("Amount")
            End If
        End Set
    End Property
    ''' <summary>
    ''' FeeValue and ActualFeeValue are Money like Amount. ActualFee and ActualFeeValue pair with
    ''' Fee and FeeValue with the same column types, so each pair is stored at the same precision.
    ''' </summary>
    <Column(Storage:="_FeeValue", DbType:="Money NOT NULL")>
    Public Property FeeValue() As Decimal
        Get
            Return Me._FeeValue
        End Get
        Set(value As Decimal)
            If ((Me._FeeValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._FeeValue = value
                Me.SendPropertyChanged("FeeValue")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Bit NOT NULL maps to Boolean. The guard compares the two Booleans, so only a flip from True
    ''' to False or back raises the events.
    ''' </summary>
    <Column(Storage:="_IsDiscount", DbType:="Bit NOT NULL")>
    Public Property IsDiscount() As Boolean
        Get
            Return Me._IsDiscount
        End Get
        Set(value As Boolean)
            If ((Me._IsDiscount = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsDiscount = value
                Me.SendPropertyChanged("IsDiscount")
            End If
        End Set
    End Property
    <Column(Storage:="_ActualFee", DbType:="Decimal(18,5) NOT NULL")>
    Public Property ActualFee() As Decimal
        Get
            Return Me._ActualFee
        End Get
        Set(value As Decimal)
            If ((Me._ActualFee = value) = False) Then
                Me.SendPropertyChanging()
                Me._ActualFee = value
                Me.SendPropertyChanged("ActualFee")
            End If
        End Set
    End Property
    <Column(Storage:="_SalesDiscountAccountNo", DbType:="Char(10)")>
    Public Property SalesDiscountAccountNo() As String
        Get
            Return Me._SalesDiscountAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._SalesDiscountAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesDiscountAccountNo = value
                Me.SendPropertyChanged("SalesDiscountAccountNo")
            End If
        End Set
    End Property
    <Column(Storage:="_ActualFeeValue", DbType:="Money NOT NULL")>
    Public Property ActualFeeValue() As Decimal
        Get
            Return Me._ActualFeeValue
        End Get
        Set(value As Decimal)
            If ((Me._ActualFeeValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._ActualFeeValue = value
                Me.SendPropertyChanged("ActualFeeValue")
            End If
        End Set
    End Property
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Same notification pattern as in Setting. Each class declares its own events and its own
    ''' shared empty arguments, so nothing here is shared with the other entity types.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
''' <summary>
''' One row of dbo.UserSessions, keyed by a 64-bit number, recording a user name, a session number,
''' the login time and an optional description of up to 250 characters.
''' </summary>
<Table(Name:="dbo.UserSessions")>
Public Class UserSession
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _UserSessionNo As Long
    ''' <summary>
    ''' SessionID is a separate Int column from the BigInt key UserSessionNo. Several rows can hold
    ''' the same SessionID, because only UserSessionNo is marked as the key.
    ''' </summary>
    Private _SessionID As Integer
    Private _UserName As String
    ''' <summary>
    ''' SQL DateTime cannot hold the default Date value, so a session whose LoginDate is never set
    ''' fails when it is saved. DateTime also stores time only to about three milliseconds, so a
    ''' reloaded LoginDate may not equal the value that was set.
    ''' </summary>
    Private _LoginDate As Date
    Private _Description As String
    Public Sub New()
        MyBase.New()
    End Sub
    <Column(Storage:="_UserSessionNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property UserSessionNo() As Long
        Get
            Return Me._UserSessionNo
        End Get
        Set(value As Long)
            ' Long values are compared directly. Only a different key value raises the events.
            If ((Me._UserSessionNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._UserSessionNo = value
                Me.SendPropertyChanged("UserSessionNo")
            End If
        End Set
    End Property
    <Column(Storage:="_SessionID", DbType:="Int NOT NULL")>
    Public Property SessionID() As Integer
        Get
            Return Me._SessionID
        End Get
        Set(value As Integer)
            If ((Me._SessionID = value) = False) Then
                Me.SendPropertyChanging()
                Me._SessionID = value
                Me.SendPropertyChanged("SessionID")
            End If
        End Set
    End Property
    <Column(Storage:="_UserName", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set(value As String)
            If (String.Equals(Me._UserName, value) = False) Then
                Me.SendPropertyChanging()
                Me._UserName = value
                Me.SendPropertyChanged("UserName")
            End If
        End Set
    End Property
    <Column(Storage:="_LoginDate", DbType:="DateTime NOT NULL")>
    Public Property LoginDate() As Date
        Get
            Return Me._LoginDate
        End Get
        Set(value As Date)
            ' Date equality compares the full tick count, so two times that differ by less than a
            ' millisecond still count as a change.
            If ((Me._LoginDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._LoginDate = value
                Me.SendPropertyChanged("LoginDate")
            End If
        End Set
    End Property
    <Column(Storage:="_Description", DbType:="VarChar(250)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            ' Description is the only nullable column of this table. Changing it from Nothing to
            ' an empty string counts as a change, because String.Equals treats the two as
            ' different.
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
''' <summary>
''' One row of dbo.TaxCalcTypes, a small lookup that pairs a byte-sized number with a required name
''' of up to 100 characters.
''' </summary>
<Table(Name:="dbo.TaxCalcTypes")>
Public Class TaxCalcType
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    ''' <summary>
    ''' Byte matches SQL TinyInt, so the key ranges from 0 to 255 and the table can hold at most 256
    ''' types.
    ''' </summary>
    Private _TaxCalcTypeNo As Byte
    Private _TaxCalcTypeName As String
    Public Sub New()
        MyBase.New()
    End Sub
    <Column(Storage:="_TaxCalcTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property TaxCalcTypeNo() As Byte
        Get
            Return Me._TaxCalcTypeNo
        End Get
        Set(value As Byte)
            ' With Option Strict On, the value must already be a Byte. A wider integer needs an
            ' explicit conversion, and that conversion fails if the number is outside 0 to 255.
            If ((Me._TaxCalcTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._TaxCalcTypeNo = value
                Me.SendPropertyChanged("TaxCalcTypeNo")
            End If
        End Set
    End Property
    <Column(Storage:="_TaxCalcTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property TaxCalcTypeName() As String
        Get
            Return Me._TaxCalcTypeName
        End Get
        Set(value As String)
            ' As in the other classes, a same-text assignment stays silent, so reloading a name
            ' into an unchanged object leaves it unflagged.
            If (String.Equals(Me._TaxCalcTypeName, value) = False) Then
                Me.SendPropertyChanging()
                Me._TaxCalcTypeName = value
                Me.SendPropertyChanged("TaxCalcTypeName")
            End If
        End Set
    End Property
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' The PropertyChanging raise carries no property name, so a listener that needs to know which
    ''' column changed has to wait for PropertyChanged.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    ''' <summary>
    ''' This is the last step of every setter in TaxCalcType, and it runs only after the field
    ''' already holds the new value. A handler that reads the property here therefore sees the
    ''' updated value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
