''' <summary>
''' Maps one row of the dbo.AccountHistories table to an object that LINQ to SQL can load, track and
''' save. Each column property writes to a private field, and LINQ to SQL fills those fields
''' directly when loading a row. Every setter compares the new value with the stored one and does
''' nothing when they match. When they differ, the setter raises PropertyChanging, assigns the
''' field, then raises PropertyChanged with the property's name. That order lets a change tracker
''' record the object before the value moves and lets bound views refresh after it.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.AccountHistories")> _
Public Class AccountHistory
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging raise on every
    ''' AccountHistory. No allocation happens per set, but a listener learns only that this object
    ''' is about to change, not which column.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _AccountHistoryNo As String

    Private _AccountNo As String

    Private _CostCenterNo As System.Nullable(Of Integer)

    Private _SourceNo As Byte

    Private _OtherNo As String

    Private _RefNo As String

    Private _RefID As String

    Private _RefDate As Date

    Private _ReconciledDate As System.Nullable(Of Date)

    Private _ChequeNo As String

    Private _ChequeDate As System.Nullable(Of Date)

    Private _JournalVoucherDetailNo As String

    Private _Description As String

    Private _Rate As Decimal

    Private _Debit As Decimal

    Private _Credit As Decimal

    Private _RefDetailNo As String

    Private _BranchNo As System.Nullable(Of Integer)

    ''' <summary>
    ''' Fields keep their type defaults until set: strings are Nothing, amounts are 0 and RefDate is
    ''' the default Date. AccountHistoryNo, AccountNo, RefNo and RefID are NOT NULL columns, so they
    ''' need values before an insert is submitted.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Identifies the row for updates and deletes. Nothing in the class generates it, so the caller
    ''' must assign the Char(18) key before inserting.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountHistoryNo", DbType:="Char(18) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property AccountHistoryNo() As String
        Get
            Return Me._AccountHistoryNo
        End Get
        Set(value As String)
            ' The shared String.Equals is ordinal, case-sensitive and accepts Nothing on either
            ' side. Setting "abc" over "ABC" raises both events, and so does "" over Nothing. A
            ' value read back from a Char(n) column comes padded with trailing spaces, so it
            ' differs from the same text without padding.
            If (String.Equals(Me._AccountHistoryNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._AccountHistoryNo = value
                Me.SendPropertyChanged("AccountHistoryNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property AccountNo() As String
        Get
            Return Me._AccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._AccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._AccountNo = value
                Me.SendPropertyChanged("AccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CostCenterNo", DbType:="Int")> _
    Public Property CostCenterNo() As System.Nullable(Of Integer)
        Get
            Return Me._CostCenterNo
        End Get
        Set(value As System.Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal. Nothing over Nothing raises no
            ' events, Nothing over 5 raises both, and 5 over 5 raises none.
            If (Me._CostCenterNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CostCenterNo = value
                Me.SendPropertyChanged("CostCenterNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte covers 0 to 255, the same range as TinyInt, so any value the property accepts fits the
    ''' column. Being a value type, it can never be null, which matches NOT NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SourceNo", DbType:="TinyInt NOT NULL")> _
    Public Property SourceNo() As Byte
        Get
            Return Me._SourceNo
        End Get
        Set(value As Byte)
            If ((Me._SourceNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._SourceNo = value
                Me.SendPropertyChanged("SourceNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherNo", DbType:="Char(10)")> _
    Public Property OtherNo() As String
        Get
            Return Me._OtherNo
        End Get
        Set(value As String)
            If (String.Equals(Me._OtherNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._OtherNo = value
                Me.SendPropertyChanged("OtherNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set(value As String)
            If (String.Equals(Me._RefNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._RefNo = value
                Me.SendPropertyChanged("RefNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property RefID() As String
        Get
            Return Me._RefID
        End Get
        Set(value As String)
            If (String.Equals(Me._RefID, value) = False) Then
                Me.SendPropertyChanging()
                Me._RefID = value
                Me.SendPropertyChanged("RefID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is SQL Date, so a time part on the assigned value is not stored. The value reads
    ''' back at midnight.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefDate", DbType:="Date NOT NULL")> _
    Public Property RefDate() As Date
        Get
            Return Me._RefDate
        End Get
        Set(value As Date)
            If ((Me._RefDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._RefDate = value
                Me.SendPropertyChanged("RefDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReconciledDate", DbType:="Date")> _
    Public Property ReconciledDate() As System.Nullable(Of Date)
        Get
            Return Me._ReconciledDate
        End Get
        Set(value As System.Nullable(Of Date))
            If (Me._ReconciledDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ReconciledDate = value
                Me.SendPropertyChanged("ReconciledDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChequeNo", DbType:="VarChar(50)")> _
    Public Property ChequeNo() As String
        Get
            Return Me._ChequeNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ChequeNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ChequeNo = value
                Me.SendPropertyChanged("ChequeNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ChequeDate", DbType:="Date")> _
    Public Property ChequeDate() As System.Nullable(Of Date)
        Get
            Return Me._ChequeDate
        End Get
        Set(value As System.Nullable(Of Date))
            If (Me._ChequeDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ChequeDate = value
                Me.SendPropertyChanged("ChequeDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalVoucherDetailNo", DbType:="Char(15)")> _
    Public Property JournalVoucherDetailNo() As String
        Get
            Return Me._JournalVoucherDetailNo
        End Get
        Set(value As String)
            If (String.Equals(Me._JournalVoucherDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._JournalVoucherDetailNo = value
                Me.SendPropertyChanged("JournalVoucherDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves Description out of the optimistic-concurrency comparison LINQ to
    ''' SQL makes on update. A Text column cannot be compared in a WHERE clause, and a concurrent
    ''' edit to Description alone will not cause a conflict. No member is marked as a version, so
    ''' the other columns stay in that check.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money keeps four decimal places, so 1.23456 is saved as 1.2346. Decimal equality ignores
    ''' trailing zeros: setting 1.00 over 1.0 raises no events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Rate", DbType:="Money NOT NULL")> _
    Public Property Rate() As Decimal
        Get
            Return Me._Rate
        End Get
        Set(value As Decimal)
            If ((Me._Rate = value) = False) Then
                Me.SendPropertyChanging()
                Me._Rate = value
                Me.SendPropertyChanged("Rate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Debit", DbType:="Money NOT NULL")> _
    Public Property Debit() As Decimal
        Get
            Return Me._Debit
        End Get
        Set(value As Decimal)
            If ((Me._Debit = value) = False) Then
                Me.SendPropertyChanging()
                Me._Debit = value
                Me.SendPropertyChanged("Debit")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Credit", DbType:="Money NOT NULL")> _
    Public Property Credit() As Decimal
        Get
            Return Me._Credit
        End Get
        Set(value As Decimal)
            If ((Me._Credit = value) = False) Then
                Me.SendPropertyChanging()
                Me._Credit = value
                Me.SendPropertyChanged("Credit")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefDetailNo", DbType:="Char(15)")> _
    Public Property RefDetailNo() As String
        Get
            Return Me._RefDetailNo
        End Get
        Set(value As String)
            If (String.Equals(Me._RefDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._RefDetailNo = value
                Me.SendPropertyChanged("RefDetailNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")> _
    Public Property BranchNo() As System.Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._BranchNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' A LINQ to SQL change tracker and data-binding consumers subscribe to these two events. The
    ''' setters raise them through the two Send methods below.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the event's backing delegate. It is Nothing while no handler is
        ' attached, and then nothing is raised.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Overridable, so a derived class can intercept or extend both notifications. An override that
    ''' skips the raise stops change tracking for this object.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            ' Unlike the changing event, a new args object carries the specific property name.
            ' Listeners can therefore refresh only the affected column.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
