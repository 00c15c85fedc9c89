' Maps four database tables to LINQ to SQL entity classes that carry change notifications. Each
' class pairs private storage fields with public properties whose Column attributes give the table
' column, SQL type, nullability and key role. Every setter follows the same order: skip if the
' value is unchanged, raise PropertyChanging, assign the field, then raise PropertyChanged with
' the property name. A DataContext tracking these objects relies on that order to snapshot
' original values before an edit and to know which columns to write on SubmitChanges.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

#Region "Security"
''' <summary>
''' Entity for dbo.RoleCustomerTypes. Both columns are marked IsPrimaryKey, so identity is the pair
''' (RoleNo, CustomerTypeNo) and the same role may appear once per customer type.
''' </summary>
<Table(Name:="dbo.RoleCustomerTypes")> _
Public Class RoleCustomerType
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by all instances, so a change notification allocates no arguments; the empty property
    ''' name carries no column information.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _RoleNo As Integer
    Private _CustomerTypeNo As Integer


    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    ''' <summary>
    ''' Storage points LINQ to SQL at the private field, so loading a row from the database writes
    ''' _RoleNo directly and raises neither event.
    ''' </summary>
    <Column(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property RoleNo() As Integer
        Get
            Return Me._RoleNo
        End Get
        Set(ByVal value As Integer)
            ' Assigning the current value is a no-op, e.g. setting RoleNo to 5 when it already
            ' holds 5 raises no events and leaves the entity unmodified.
            If ((Me._RoleNo = value) = False) Then
                ' Raised before the field changes so a listener such as the change tracker can
                ' still read the old value; reversing these two lines would hand it the new value
                ' instead.
                Me.SendPropertyChanging()
                Me._RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property CustomerTypeNo() As Integer
        Get
            Return Me._CustomerTypeNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._CustomerTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerTypeNo = value
                Me.SendPropertyChanged("CustomerTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overridable so a derived class can hook in before any column edit; it runs once per
    ''' effective change, never for same-value assignments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing event, each call builds fresh arguments holding the property name, e.g.
    ''' "CustomerTypeNo".
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub


End Class

''' <summary>
''' Entity for dbo.RoleSupplierTypes, with the same composite key shape and the same setter order as
''' RoleCustomerType, keyed by (RoleNo, SupplierTypeNo).
''' </summary>
<Table(Name:="dbo.RoleSupplierTypes")> _
Public Class RoleSupplierType
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _RoleNo As Integer
    Private _SupplierTypeNo As Integer


    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    <Column(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property RoleNo() As Integer
        Get
            Return Me._RoleNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._RoleNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._RoleNo = value
                Me.SendPropertyChanged("RoleNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SupplierTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property SupplierTypeNo() As Integer
        Get
            Return Me._SupplierTypeNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._SupplierTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._SupplierTypeNo = value
                Me.SendPropertyChanged("SupplierTypeNo")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Entity for dbo.Folders with a single integer key and a nullable ParentNo column.
''' </summary>
<Table(Name:="dbo.Folders")> _
Public Class Folder
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _FolderNo As Integer
    Private _FolderName As String
    Private _ParentNo As System.Nullable(Of Integer)
    Private _IsSystemFolder As Boolean

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    ''' <summary>
    ''' The key is not marked IsDbGenerated, so the caller must assign FolderNo before inserting;
    ''' two new folders left at 0 would collide.
    ''' </summary>
    <Column(Storage:="_FolderNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property FolderNo() As Integer
        Get
            Return Me._FolderNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._FolderNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._FolderNo = value
                Me.SendPropertyChanged("FolderNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False lets LINQ to SQL treat the column as required, so a folder whose name is
    ''' Nothing should not reach SubmitChanges.
    ''' </summary>
    <Column(Storage:="_FolderName", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)> _
    Public Property FolderName() As String
        Get
            Return Me._FolderName
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive: renaming "Docs" to "docs" raises both
            ' events, and Nothing versus "" also counts as a change.
            If (String.Equals(Me._FolderName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FolderName = value
                Me.SendPropertyChanged("FolderName")
            End If
        End Set
    End Property

    <Column(Storage:="_ParentNo", DbType:="Int")> _
    Public Property ParentNo() As System.Nullable(Of Integer)
        Get
            Return Me._ParentNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable.Equals treats two empty values as equal, so Nothing to Nothing does
            ' nothing, while Nothing to 3 or 3 to Nothing raises both events.
            If (Me._ParentNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ParentNo = value
                Me.SendPropertyChanged("ParentNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Bit maps to Boolean; the column is NOT NULL, so a Boolean with no nullable wrapper is
    ''' enough.
    ''' </summary>
    <Column(Storage:="_IsSystemFolder", DbType:="Bit NOT NULL")> _
    Public Property IsSystemFolder() As Boolean
        Get
            Return Me._IsSystemFolder
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsSystemFolder = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsSystemFolder = value
                Me.SendPropertyChanged("IsSystemFolder")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class


#End Region


#Region "POS SN"
''' <summary>
''' Entity for dbo.POSSN. The key is (SalesDetailNo, ProductSerialNumberNo), so a serial number may
''' appear once per sales detail line; SalesNo and Qty are plain data.
''' </summary>
<Table(Name:="dbo.POSSN")> _
Public Class POSSN
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _SalesDetailNo As String
    Private _ProductSerialNumberNo As String
    Private _SalesNo As Long
    Private _Qty As Decimal

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    <Column(Storage:="_SalesDetailNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property SalesDetailNo() As String
        Get
            Return Me._SalesDetailNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesDetailNo = value
                Me.SendPropertyChanged("SalesDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed width, so SQL Server returns shorter values padded with spaces to 10
    ''' characters. A later assignment of the unpadded text then fails String.Equals and raises
    ''' events.
    ''' </summary>
    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductSerialNumberNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SalesNo is not part of the key; many rows can share one SalesNo and changing it does not
    ''' alter the row's identity.
    ''' </summary>
    <Column(Storage:="_SalesNo", DbType:="BigInt NOT NULL")>
    Public Property SalesNo() As Long
        Get
            Return Me._SalesNo
        End Get
        Set(ByVal value As Long)
            If ((Me._SalesNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) stores at most 13 digits before the point and 5 after it.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality is numeric, so replacing 1.0 with 1.00 raises no event even though
            ' the stored scale differs.
            If ((Me._Qty = value) = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property


    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
#End Region

#Region "Chat"
''' <summary>
''' Entity for dbo.ChatHistories, one row per message, keyed by a database-generated number.
''' </summary>
<Table(Name:="dbo.ChatHistories")> _
Public Class ChatHistory
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _No As Long
    Private _ChatDate As Date
    Private _FromUserName As String
    Private _ToUserName As String
    Private _Message As String


    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    ''' <summary>
    ''' IDENTITY with IsDbGenerated means SQL Server assigns No on insert and the value set
    ''' beforehand is not sent. AutoSync.OnInsert has LINQ to SQL read the new number back into _No
    ''' after SubmitChanges, so the object then carries its real key.
    ''' </summary>
    <Column(Storage:="_No", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property No() As Long
        Get
            Return Me._No
        End Get
        Set(ByVal value As Long)
            If ((Me._No = value) = False) Then
                Me.SendPropertyChanging()
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date equality compares exact ticks; SQL DateTime rounds to about 3 ms, so a value read back
    ''' can differ from the one originally assigned.
    ''' </summary>
    <Column(Storage:="_ChatDate", DbType:="DateTime NOT NULL")>
    Public Property ChatDate() As Date
        Get
            Return Me._ChatDate
        End Get
        Set(ByVal value As Date)
            If ((Me._ChatDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._ChatDate = value
                Me.SendPropertyChanged("ChatDate")
            End If
        End Set
    End Property

    <Column(Storage:="_FromUserName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property FromUserName() As String
        Get
            Return Me._FromUserName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FromUserName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FromUserName = value
                Me.SendPropertyChanged("FromUserName")
            End If
        End Set
    End Property

    <Column(Storage:="_ToUserName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property ToUserName() As String
        Get
            Return Me._ToUserName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ToUserName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ToUserName = value
                Me.SendPropertyChanged("ToUserName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves Message out of the optimistic concurrency WHERE clause on updates
    ''' and deletes; SQL Server cannot compare Text columns with the equality operator.
    ''' </summary>
    <Column(Storage:="_Message", DbType:="Text NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property Message() As String
        Get
            Return Me._Message
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Message, value) = False) Then
                Me.SendPropertyChanging()
                Me._Message = value
                Me.SendPropertyChanged("Message")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same notification pair as the other entities: the shared empty arguments go out before the
    ''' field is written.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Listeners receive the changed property's name, e.g. "Message", after the new value is
    ''' stored.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
#End Region
