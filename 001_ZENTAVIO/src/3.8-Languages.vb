' Maps four database tables to LINQ to SQL entity classes: imported account history rows,
' languages, and per-language names for products and categories. Each Column attribute names a
' private field as Storage, so the data context fills fields directly when loading rows and skips
' the setters and their events. Every setter compares the old and new values first. Only when they
' differ does it raise PropertyChanging, assign the field and then raise PropertyChanged with the
' property's name. The changing notification must come first so the context's change tracker can
' record the entity as modified before the value is replaced.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' Each instance is one row. Debit, Credit and Rate are stored as money amounts next to account,
''' branch, reference and cheque details.
''' </summary>
<Table(Name:="dbo.ImportAccountHistories")>
Public Class ImportAccountHistory
  Implements INotifyPropertyChanging, INotifyPropertyChanged

  ''' <summary>
  ''' One args object with an empty property name is shared by every instance and reused on each
  ''' PropertyChanging. That event therefore never says which property is about to change; only
  ''' PropertyChanged carries a name.
  ''' </summary>
  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  ''' <summary>
  ''' Backs the BigInt primary key. The attribute has no IsDbGenerated, so callers must assign the
  ''' key themselves before inserting a new row.
  ''' </summary>
  Private _ImportAccountHistoryNo As Long
  Private _AccountNo As String
  Private _AccountID As String
  Private _BranchNo As Integer
  ''' <summary>
  ''' Nullable because the column allows NULL. Leaving it as Nothing writes NULL rather than 0.
  ''' </summary>
  Private _CostCenterNo As System.Nullable(Of Integer)
  ''' <summary>
  ''' TinyInt maps to Byte, so only values 0 to 255 fit.
  ''' </summary>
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
  ''' <summary>
  ''' Rate, Debit and Credit are NOT NULL money columns mapped to Decimal. A new instance starts
  ''' with all three at 0 until they are set.
  ''' </summary>
  Private _Rate As Decimal
  Private _Debit As Decimal
  Private _Credit As Decimal

  Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  ''' <summary>
  ''' The primary key is also the value LINQ to SQL uses to match this object with its row on update
  ''' and delete.
  ''' </summary>
  <Column(Storage:="_ImportAccountHistoryNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
  Public Property ImportAccountHistoryNo() As Long
    Get
      Return Me._ImportAccountHistoryNo
    End Get
    Set(value As Long)
      ' Assigning the current value again raises no events, so the entity is not marked as changed
      ' and no UPDATE is produced for it.
      If ((Me._ImportAccountHistoryNo = value) = False) Then
        ' Must run before the field changes, because the tracker keeps the original values at this
        ' point for the later update and concurrency checks.
        Me.SendPropertyChanging()
        Me._ImportAccountHistoryNo = value
        Me.SendPropertyChanged("ImportAccountHistoryNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Char(10) is fixed width, so values read back are padded with spaces to 10 characters. Setting
  ''' "A1" on a row loaded as "A1" followed by eight spaces counts as a change, because
  ''' String.Equals compares ordinally.
  ''' </summary>
  <Column(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property AccountNo() As String
    Get
      Return Me._AccountNo
    End Get
    Set(value As String)
      ' The shared String.Equals form accepts Nothing on either side without throwing. Nothing
      ' compared with Nothing is equal; Nothing compared with "" is not.
      If (String.Equals(Me._AccountNo, value) = False) Then
        Me.SendPropertyChanging()
        Me._AccountNo = value
        Me.SendPropertyChanged("AccountNo")
      End If
    End Set
  End Property

  <Column(Storage:="_AccountID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property AccountID() As String
    Get
      Return Me._AccountID
    End Get
    Set(value As String)
      If (String.Equals(Me._AccountID, value) = False) Then
        Me.SendPropertyChanging()
        Me._AccountID = value
        Me.SendPropertyChanged("AccountID")
      End If
    End Set
  End Property

  <Column(Storage:="_BranchNo", DbType:="Int NOT NULL")>
  Public Property BranchNo() As Integer
    Get
      Return Me._BranchNo
    End Get
    Set(value As Integer)
      If ((Me._BranchNo = value) = False) Then
        Me.SendPropertyChanging()
        Me._BranchNo = value
        Me.SendPropertyChanged("BranchNo")
      End If
    End Set
  End Property

  <Column(Storage:="_CostCenterNo", DbType:="Int")>
  Public Property CostCenterNo() As System.Nullable(Of Integer)
    Get
      Return Me._CostCenterNo
    End Get
    Set(value As System.Nullable(Of Integer))
      ' Nullable.Equals treats two Nothing values as equal and Nothing against 5 as different, so
      ' clearing an already empty value raises nothing.
      If (Me._CostCenterNo.Equals(value) = False) Then
        Me.SendPropertyChanging()
        Me._CostCenterNo = value
        Me.SendPropertyChanged("CostCenterNo")
      End If
    End Set
  End Property

  <Column(Storage:="_SourceNo", DbType:="TinyInt NOT NULL")>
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

  <Column(Storage:="_OtherNo", DbType:="Char(10)")>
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

  <Column(Storage:="_RefNo", DbType:="Char(10)")>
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

  ''' <summary>
  ''' RefID is NOT NULL with CanBeNull False, so it must be set before the entity is submitted.
  ''' </summary>
  <Column(Storage:="_RefID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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

  <Column(Storage:="_RefDate", DbType:="Date NOT NULL")>
  Public Property RefDate() As Date
    Get
      Return Me._RefDate
    End Get
    Set(value As Date)
      ' Date equality includes the time of day, but the column is Date and keeps only the day.
      ' Setting the same day with a different time still raises both events.
      If ((Me._RefDate = value) = False) Then
        Me.SendPropertyChanging()
        Me._RefDate = value
        Me.SendPropertyChanged("RefDate")
      End If
    End Set
  End Property

  <Column(Storage:="_ReconciledDate", DbType:="Date")>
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

  ''' <summary>
  ''' ChequeNo is VarChar, so unlike the Char columns it is not space-padded when read back.
  ''' </summary>
  <Column(Storage:="_ChequeNo", DbType:="VarChar(50)")>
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

  <Column(Storage:="_ChequeDate", DbType:="Date")>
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

  <Column(Storage:="_JournalVoucherDetailNo", DbType:="Char(15)")>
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
  ''' UpdateCheck.Never leaves this Text column out of the original-value comparison in generated
  ''' UPDATE statements. SQL Server cannot compare text values with equality.
  ''' </summary>
  <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>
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

  <Column(Storage:="_Rate", DbType:="Money NOT NULL")>
  Public Property Rate() As Decimal
    Get
      Return Me._Rate
    End Get
    Set(value As Decimal)
      ' Decimal equality compares numeric value, so replacing 1.0 with 1.00 raises no events even
      ' though the scale differs.
      If ((Me._Rate = value) = False) Then
        Me.SendPropertyChanging()
        Me._Rate = value
        Me.SendPropertyChanged("Rate")
      End If
    End Set
  End Property

  <Column(Storage:="_Debit", DbType:="Money NOT NULL")>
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

  <Column(Storage:="_Credit", DbType:="Money NOT NULL")>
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

  ''' <summary>
  ''' Overridable, so a subclass can add its own behaviour around the notification. The reference to
  ''' PropertyChangingEvent is the event's hidden backing delegate, which is Nothing while no
  ''' handler is attached.
  ''' </summary>
  Protected Overridable Sub SendPropertyChanging()
    If ((Me.PropertyChangingEvent Is Nothing) = False) Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  ''' <summary>
  ''' Creates new args on each call to carry the name. The string literals in the setters must match
  ''' the property names exactly, so renaming a property means updating its literal too.
  ''' </summary>
  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    If ((Me.PropertyChangedEvent Is Nothing) = False) Then
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End If
  End Sub
End Class

''' <summary>
''' Lookup table of languages. Its byte key is the LanguageNo that the ProductLanguage and
''' CategoryLanguage rows carry.
''' </summary>
<Table(Name:="dbo.Languages")>
Public Class Language
  Implements INotifyPropertyChanging, INotifyPropertyChanged

  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  ''' <summary>
  ''' A TinyInt key limits the table to 256 distinct language numbers, 0 through 255.
  ''' </summary>
  Private _LanguageNo As Byte
  Private _LanguageName As String

  Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  <Column(Storage:="_LanguageNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
  Public Property LanguageNo() As Byte
    Get
      Return Me._LanguageNo
    End Get
    Set(value As Byte)
      If ((Me._LanguageNo = value) = False) Then
        Me.SendPropertyChanging()
        Me._LanguageNo = value
        Me.SendPropertyChanged("LanguageNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' VarChar holds non-Unicode text, unlike the NVarChar name columns in the two translation
  ''' classes below.
  ''' </summary>
  <Column(Storage:="_LanguageName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property LanguageName() As String
    Get
      Return Me._LanguageName
    End Get
    Set(value As String)
      If (String.Equals(Me._LanguageName, value) = False) Then
        Me.SendPropertyChanging()
        Me._LanguageName = value
        Me.SendPropertyChanged("LanguageName")
      End If
    End Set
  End Property

  Protected Overridable Sub SendPropertyChanging()
    If ((Me.PropertyChangingEvent Is Nothing) = False) Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    If ((Me.PropertyChangedEvent Is Nothing) = False) Then
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End If
  End Sub
End Class

''' <summary>
''' Holds one translated product name per language. Both ProductNo and LanguageNo are marked
''' IsPrimaryKey, so together they form a composite key: a product has at most one name per
''' language.
''' </summary>
<Table(Name:="dbo.ProductLanguages")>
Public Class ProductLanguage
  Implements INotifyPropertyChanging, INotifyPropertyChanged

  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  Private _ProductNo As String
  Private _LanguageNo As Byte
  Private _ProductName As String

  Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  ''' <summary>
  ''' ProductNo is Char(10) and part of the key, so loaded values carry trailing padding. Comparing
  ''' a shorter unpadded string through the setter counts as a change.
  ''' </summary>
  <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
  Public Property ProductNo() As String
    Get
      Return Me._ProductNo
    End Get
    Set(value As String)
      If (String.Equals(Me._ProductNo, value) = False) Then
        Me.SendPropertyChanging()
        Me._ProductNo = value
        Me.SendPropertyChanged("ProductNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' The second half of the composite key. Changing it on a loaded entity changes its identity, not
  ''' just a column value.
  ''' </summary>
  <Column(Storage:="_LanguageNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
  Public Property LanguageNo() As Byte
    Get
      Return Me._LanguageNo
    End Get
    Set(value As Byte)
      If ((Me._LanguageNo = value) = False) Then
        Me.SendPropertyChanging()
        Me._LanguageNo = value
        Me.SendPropertyChanged("LanguageNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' NVarChar stores Unicode, so translated names keep characters that a VarChar column would lose.
  ''' </summary>
  <Column(Storage:="_ProductName", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)>
  Public Property ProductName() As String
    Get
      Return Me._ProductName
    End Get
    Set(value As String)
      If (String.Equals(Me._ProductName, value) = False) Then
        Me.SendPropertyChanging()
        Me._ProductName = value
        Me.SendPropertyChanged("ProductName")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same notification pattern as the other classes, using this class's own shared empty args.
  ''' </summary>
  Protected Overridable Sub SendPropertyChanging()
    If ((Me.PropertyChangingEvent Is Nothing) = False) Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    If ((Me.PropertyChangedEvent Is Nothing) = False) Then
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End If
  End Sub
End Class

''' <summary>
''' Holds one translated category name per language, keyed by the pair CategoryNo and LanguageNo, in
''' the same way ProductLanguage is keyed by product.
''' </summary>
<Table(Name:="dbo.CategoryLanguages")>
Public Class CategoryLanguage
  Implements INotifyPropertyChanging, INotifyPropertyChanged

  Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

  Private _CategoryNo As Integer
  Private _LanguageNo As Byte
  Private _CategoryName As String

  Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  ''' <summary>
  ''' CategoryNo is an Int, unlike ProductNo's Char(10), so no padding issue arises when comparing
  ''' key values here.
  ''' </summary>
  <Column(Storage:="_CategoryNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
  Public Property CategoryNo() As Integer
    Get
      Return Me._CategoryNo
    End Get
    Set(value As Integer)
      If ((Me._CategoryNo = value) = False) Then
        Me.SendPropertyChanging()
        Me._CategoryNo = value
        Me.SendPropertyChanged("CategoryNo")
      End If
    End Set
  End Property

  <Column(Storage:="_LanguageNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
  Public Property LanguageNo() As Byte
    Get
      Return Me._LanguageNo
    End Get
    Set(value As Byte)
      If ((Me._LanguageNo = value) = False) Then
        Me.SendPropertyChanging()
        Me._LanguageNo = value
        Me.SendPropertyChanged("LanguageNo")
      End If
    End Set
  End Property

  ''' <summary>
  ''' CategoryName is NOT NULL with CanBeNull False, so a Nothing name cannot be stored for any
  ''' language.
  ''' </summary>
  <Column(Storage:="_CategoryName", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)>
  Public Property CategoryName() As String
    Get
      Return Me._CategoryName
    End Get
    Set(value As String)
      If (String.Equals(Me._CategoryName, value) = False) Then
        Me.SendPropertyChanging()
        Me._CategoryName = value
        Me.SendPropertyChanged("CategoryName")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Raises PropertyChanging only when a handler is attached, such as the data context's change
  ''' tracker.
  ''' </summary>
  Protected Overridable Sub SendPropertyChanging()
    If ((Me.PropertyChangingEvent Is Nothing) = False) Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  ''' <summary>
  ''' Passes the changed property's name, so bound controls and other listeners can refresh just
  ''' that value.
  ''' </summary>
  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    If ((Me.PropertyChangedEvent Is Nothing) = False) Then
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End If
  End Sub
End Class
