' Maps three tables for LINQ to SQL: a balance per customer and wallet type, the names of the
' wallet types, and a log of wallet movements that records the balance before, the amount and the
' balance after. The classes share no state and call nothing in one another. They relate only
' through matching CustomerNo and WalletTypeNo values, which queries have to join. Every setter in
' all three classes compares values, raises PropertyChanging, assigns the field and then raises
' PropertyChanged, so a tracking data context captures the old value before it changes.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.CustomerWallets")>
Public Class CustomerWallet
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Each class keeps its own shared empty-name args and reuses them for every changing event of
    ''' that class.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _CustomerNo As String

    Private _WalletTypeNo As Integer

    Private _Balance As Decimal

    ''' <summary>
    ''' CustomerNo and WalletTypeNo are both marked IsPrimaryKey, which makes a composite key. One
    ''' customer can have a row for wallet type 1 and another for wallet type 2, but not two rows
    ''' for the same type.
    ''' </summary>
    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(ByVal value As String)
            ' String.Equals accepts Nothing and compares ordinally, so a padded value loaded from
            ' Char(10) and its trimmed form count as different.
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' As part of the key, this value identifies the row, so it must be set before the entity is
    ''' inserted.
    ''' </summary>
    <Column(Storage:="_WalletTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property WalletTypeNo() As Integer
        Get
            Return Me._WalletTypeNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._WalletTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._WalletTypeNo = value
                Me.SendPropertyChanged("WalletTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money keeps four decimal places while Decimal can hold more. A value such as 10.12345 is
    ''' rounded when stored, so a reload can differ from the assigned value.
    ''' </summary>
    <Column(Storage:="_Balance", DbType:="Money NOT NULL")>
    Public Property Balance() As Decimal
        Get
            Return Me._Balance
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale, so changing 5.0 to 5.00 counts as no change and
            ' raises no events.
            If ((Me._Balance = value) = False) Then
                Me.SendPropertyChanging()
                Me._Balance = value
                Me.SendPropertyChanged("Balance")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Lookup table of wallet type names keyed by WalletTypeNo. No association attribute links it to
''' the other two classes, so joins on that number are written in queries.
''' </summary>
<Table(Name:="dbo.WalletTypes")>
Public Class WalletType
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _WalletTypeNo As Integer

    Private _WalletTypeName As String

    <Column(Storage:="_WalletTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property WalletTypeNo() As Integer
        Get
            Return Me._WalletTypeNo
        End Get
        Set(ByVal value As Integer)
            ' Integer equality decides whether to notify, so assigning the current number again
            ' raises nothing.
            If ((Me._WalletTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._WalletTypeNo = value
                Me.SendPropertyChanged("WalletTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_WalletTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property WalletTypeName() As String
        Get
            Return Me._WalletTypeName
        End Get
        Set(ByVal value As String)
            ' WalletTypeName is NOT NULL, so Nothing must not be left in it when the row is
            ' submitted.
            If (String.Equals(Me._WalletTypeName, value) = False) Then
                Me.SendPropertyChanging()
                Me._WalletTypeName = value
                Me.SendPropertyChanged("WalletTypeName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Each row records one wallet movement. The class does not compute BalanceAfter from BalanceBefore
''' and Amount; whatever the caller assigns to the three Money properties is what gets stored. For
''' example, 100 before and 25 amount are kept alongside whatever after value is set.
''' </summary>
<Table(Name:="dbo.HistoryWallets")>
Public Class HistoryWallet
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _HistoryWalletNo As Long

    Private _TransactionTypeNo As Integer

    Private _WalletTypeNo As Integer

    Private _BalanceBefore As Decimal

    Private _Amount As Decimal

    Private _BalanceAfter As Decimal

    Private _Remarks As String

    Private _Description As String

    Private _RefNo As String

    Private _CustomerNo As String

    ''' <summary>
    ''' Long covers the full BigInt range. The key has no IsDbGenerated, so the number assigned here
    ''' is the one an insert sends.
    ''' </summary>
    <Column(Storage:="_HistoryWalletNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property HistoryWalletNo() As Long
        Get
            Return Me._HistoryWalletNo
        End Get
        Set(ByVal value As Long)
            If ((Me._HistoryWalletNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._HistoryWalletNo = value
                Me.SendPropertyChanged("HistoryWalletNo")
            End If
        End Set
    End Property

    <Column(Storage:="_TransactionTypeNo", DbType:="Int NOT NULL")>
    Public Property TransactionTypeNo() As Integer
        Get
            Return Me._TransactionTypeNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._TransactionTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._TransactionTypeNo = value
                Me.SendPropertyChanged("TransactionTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is not part of the key here, so one customer can have many history rows for the
    ''' same wallet type.
    ''' </summary>
    <Column(Storage:="_WalletTypeNo", DbType:="Int NOT NULL")>
    Public Property WalletTypeNo() As Integer
        Get
            Return Me._WalletTypeNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._WalletTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._WalletTypeNo = value
                Me.SendPropertyChanged("WalletTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_BalanceBefore", DbType:="Money NOT NULL")>
    Public Property BalanceBefore() As Decimal
        Get
            Return Me._BalanceBefore
        End Get
        Set(ByVal value As Decimal)
            If ((Me._BalanceBefore = value) = False) Then
                Me.SendPropertyChanging()
                Me._BalanceBefore = value
                Me.SendPropertyChanged("BalanceBefore")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Amount is stored as given, with no sign rule in this class. Money rounds it to four decimal
    ''' places.
    ''' </summary>
    <Column(Storage:="_Amount", DbType:="Money NOT NULL")>
    Public Property Amount() As Decimal
        Get
            Return Me._Amount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Amount = value) = False) Then
                Me.SendPropertyChanging()
                Me._Amount = value
                Me.SendPropertyChanged("Amount")
            End If
        End Set
    End Property

    <Column(Storage:="_BalanceAfter", DbType:="Money NOT NULL")>
    Public Property BalanceAfter() As Decimal
        Get
            Return Me._BalanceAfter
        End Get
        Set(ByVal value As Decimal)
            If ((Me._BalanceAfter = value) = False) Then
                Me.SendPropertyChanging()
                Me._BalanceAfter = value
                Me.SendPropertyChanged("BalanceAfter")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server cannot compare Text columns with =, so UpdateCheck.Never keeps Remarks out of the
    ''' optimistic-concurrency WHERE clause that LINQ to SQL builds on update. The other columns
    ''' keep the default check.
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

    ''' <summary>
    ''' This column is excluded from update checks for the same Text reason as Remarks, but unlike
    ''' Remarks it is NOT NULL, so it needs a value before insert.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(50) NOT NULL: the reference must be set, and a string longer than 50 characters is
    ''' rejected by SQL Server when it is submitted.
    ''' </summary>
    <Column(Storage:="_RefNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RefNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._RefNo = value
                Me.SendPropertyChanged("RefNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column has the same Char(10) width as the CustomerWallet key, so a loaded value may
    ''' carry trailing spaces.
    ''' </summary>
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

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The event is raised only when a handler has subscribed, and the shared args carry no
    ''' property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A fresh args object carries the name of the property that changed, so a listener can react
    ''' to that one column.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
