''' <summary>
''' Maps one row of dbo.JournalVouchers for LINQ to SQL: the voucher key, journal date, optional
''' cost centre and branch, debit and credit totals, a closed flag and audit columns. Each property
''' stores into the private field named in its Column attribute, and each setter raises
''' PropertyChanging, writes the field, then raises PropertyChanged with its name, doing nothing
''' when the value is unchanged. The totals and IsClosed are plain stored values: nothing here
''' computes the totals, ties debit to credit, or blocks edits once IsClosed is True.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.JournalVouchers")> _
Public Class JournalVoucher

    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging notice from
    ''' every voucher, so listeners are told the object is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _JournalVoucherNo As String

    Private _JournalVoucherID As String

    Private _JournalDate As Date

    Private _CostCenterNo As Global.System.Nullable(Of Integer)

    Private _TotalDebit As Decimal

    Private _TotalCredit As Decimal

    Private _IsClosed As Boolean

    Private _Description As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _BranchNo As Global.System.Nullable(Of Integer)

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Primary key column; Char(10) is fixed-length, so SQL Server pads shorter keys with spaces
    ''' and a key read back can differ from the one set, for example "JV7" returns with seven
    ''' trailing spaces.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalVoucherNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property JournalVoucherNo() As String
        Get
            Return Me._JournalVoucherNo
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' Nothing over Nothing raises no events while "jv7" to "JV7" counts as a change.
            If (String.Equals(Me._JournalVoucherNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._JournalVoucherNo = value
                Me.SendPropertyChanged("JournalVoucherNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalVoucherID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property JournalVoucherID() As String
        Get
            Return Me._JournalVoucherID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._JournalVoucherID, value) = False) Then
                Me.SendPropertyChanging()
                Me._JournalVoucherID = value
                Me.SendPropertyChanged("JournalVoucherID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column type is Date, which keeps no time of day, so a time set here is lost on storage;
    ''' setting 10:00 and then 11:00 on the same day still raises events both times, since the
    ''' comparison looks at the full value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalDate", DbType:="Date NOT NULL")> _
    Public Property JournalDate() As Date
        Get
            Return Me._JournalDate
        End Get
        Set(ByVal value As Date)
            If ((Me._JournalDate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._JournalDate = value
                Me.SendPropertyChanged("JournalDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CostCenterNo", DbType:="Int")> _
    Public Property CostCenterNo() As Global.System.Nullable(Of Integer)
        Get
            Return Me._CostCenterNo
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal and empty as different from any
            ' number, so clearing a cost centre from 5 to Nothing raises both events, while
            ' Nothing to Nothing raises none.
            If (Me._CostCenterNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CostCenterNo = value
                Me.SendPropertyChanged("CostCenterNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money keeps four decimal places in SQL Server, so a value such as 10.12345 is rounded when
    ''' stored and reads back as 10.1235.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalDebit", DbType:="Money NOT NULL")> _
    Public Property TotalDebit() As Decimal
        Get
            Return Me._TotalDebit
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale, so changing 100.0 to 100.00 counts as no change and
            ' raises nothing, though the stored digits differ.
            If ((Me._TotalDebit = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._TotalDebit = value
                Me.SendPropertyChanged("TotalDebit")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalCredit", DbType:="Money NOT NULL")> _
    Public Property TotalCredit() As Decimal
        Get
            Return Me._TotalCredit
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TotalCredit = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._TotalCredit = value
                Me.SendPropertyChanged("TotalCredit")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")> _
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set(ByVal value As Boolean)
            ' Events fire only when the flag actually flips; setting True on an already closed
            ' voucher does nothing.
            If ((Me._IsClosed = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsClosed = value
                Me.SendPropertyChanged("IsClosed")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")> _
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
    ''' These audit columns allow 100 characters, against 50 for the matching columns in Budget; the
    ''' mapping marks them NOT NULL, but the setter takes Nothing without a check.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            ' Date equality compares ticks, so a creation time moved by one millisecond still
            ' counts as a change.
            If ((Me._CreatedOn = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If ((Me._UpdateOn = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")> _
    Public Property BranchNo() As Global.System.Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._BranchNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field behind the event; with no handler
        ' attached the notice is skipped.
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Overridable, so a derived class can change how notices go out; each call allocates new args
    ''' holding the name passed by the setter.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
