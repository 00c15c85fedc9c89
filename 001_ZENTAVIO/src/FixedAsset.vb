''' <summary>
''' Maps one row of the dbo.FixedAssets table to an object that LINQ to SQL can load, track and
''' save. Its fields are filled directly by LINQ to SQL on load, through each column's Storage name.
''' Each property setter compares the new value with the stored one and returns quietly when they
''' are equal. Otherwise it raises PropertyChanging, writes the field, then raises PropertyChanged
''' with the property name. A tracker can thus capture the object before the change, and bound views
''' update after it.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.FixedAssets")> _
Public Class FixedAsset
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every FixedAsset and every property, this args object carries an empty name.
    ''' PropertyChanging therefore signals only that this object is about to change, not which
    ''' member.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _FixedAssetNo As String

    Private _FixedAssetID As String

    Private _FixedAssetName As String

    Private _RefNo As String

    Private _FixedAssetTypeNo As Integer

    Private _AcquisitionDate As Date

    Private _UsageDate As Date

    Private _Description As String

    Private _Total As Decimal

    Private _Residualvalue As Decimal

    Private _GrandTotal As Decimal

    Private _DepreciationMethodNo As Byte

    Private _EstimatedLife As Integer

    Private _DepreciationAccountNo As String

    Private _AccumulateDepreciationAccountNo As String

    Private _IsMonthCalculate As Boolean

    Private _DisposeDate As System.Nullable(Of Date)

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _AssetAccountNo As String

    Private _CashBankAccountNo As String

    Private _BranchNo As System.Nullable(Of Integer)

    ''' <summary>
    ''' Fields start at type defaults: strings Nothing, amounts and counts 0, IsMonthCalculate
    ''' False, dates at the default Date. CreatedOn and UpdateOn map to DateTime, whose range starts
    ''' above the default Date, so both must be set before inserting. So must each NOT NULL string
    ''' column.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Identifies the row for updates and deletes. It is not database-generated, so the caller
    ''' assigns the Char(10) key before inserting.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FixedAssetNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property FixedAssetNo() As String
        Get
            Return Me._FixedAssetNo
        End Get
        Set(value As String)
            ' Shared String.Equals compares ordinally and case-sensitively, and accepts Nothing on
            ' either side. "A1" over "a1" raises both events, and "" over Nothing does too.
            ' Char(10) values read back padded with spaces, so "A1" and the padded form count as
            ' different.
            If (String.Equals(Me._FixedAssetNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._FixedAssetNo = value
                Me.SendPropertyChanged("FixedAssetNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FixedAssetID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property FixedAssetID() As String
        Get
            Return Me._FixedAssetID
        End Get
        Set(value As String)
            If (String.Equals(Me._FixedAssetID, value) = False) Then
                Me.SendPropertyChanging()
                Me._FixedAssetID = value
                Me.SendPropertyChanged("FixedAssetID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FixedAssetName", DbType:="VarChar(200)")> _
    Public Property FixedAssetName() As String
        Get
            Return Me._FixedAssetName
        End Get
        Set(value As String)
            If (String.Equals(Me._FixedAssetName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FixedAssetName = value
                Me.SendPropertyChanged("FixedAssetName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike FixedAssetID, this VarChar(100) column allows null, so Nothing is a valid value to
    ''' save.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="VarChar(100)")> _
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
    ''' An Integer cannot be null, which matches the NOT NULL Int column. Setting the same number
    ''' again raises no events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FixedAssetTypeNo", DbType:="Int NOT NULL")> _
    Public Property FixedAssetTypeNo() As Integer
        Get
            Return Me._FixedAssetTypeNo
        End Get
        Set(value As Integer)
            If ((Me._FixedAssetTypeNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._FixedAssetTypeNo = value
                Me.SendPropertyChanged("FixedAssetTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both acquisition and usage dates are NOT NULL SQL Date columns held in a non-nullable Date.
    ''' Any time part is dropped when stored.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AcquisitionDate", DbType:="Date NOT NULL")> _
    Public Property AcquisitionDate() As Date
        Get
            Return Me._AcquisitionDate
        End Get
        Set(value As Date)
            If ((Me._AcquisitionDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._AcquisitionDate = value
                Me.SendPropertyChanged("AcquisitionDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UsageDate", DbType:="Date NOT NULL")> _
    Public Property UsageDate() As Date
        Get
            Return Me._UsageDate
        End Get
        Set(value As Date)
            If ((Me._UsageDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._UsageDate = value
                Me.SendPropertyChanged("UsageDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Description is NOT NULL here, so Nothing must be replaced with text before saving. With no
    ''' UpdateCheck setting and no version member, it takes part in LINQ to SQL's
    ''' optimistic-concurrency comparison like the other columns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)> _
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
    ''' Money stores four decimal places, so 1000.12345 is saved as 1000.1235. Decimal equality
    ''' ignores scale, so setting 5.00 over 5.0 raises nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Total", DbType:="Money NOT NULL")> _
    Public Property Total() As Decimal
        Get
            Return Me._Total
        End Get
        Set(value As Decimal)
            If ((Me._Total = value) = False) Then
                Me.SendPropertyChanging()
                Me._Total = value
                Me.SendPropertyChanged("Total")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Residualvalue", DbType:="Money NOT NULL")> _
    Public Property Residualvalue() As Decimal
        Get
            Return Me._Residualvalue
        End Get
        Set(value As Decimal)
            If ((Me._Residualvalue = value) = False) Then
                Me.SendPropertyChanging()
                Me._Residualvalue = value
                Me.SendPropertyChanged("Residualvalue")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GrandTotal", DbType:="Money NOT NULL")> _
    Public Property GrandTotal() As Decimal
        Get
            Return Me._GrandTotal
        End Get
        Set(value As Decimal)
            If ((Me._GrandTotal = value) = False) Then
                Me.SendPropertyChanging()
                Me._GrandTotal = value
                Me.SendPropertyChanged("GrandTotal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte spans 0 to 255, exactly the TinyInt range, so every assignable value fits the column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DepreciationMethodNo", DbType:="TinyInt NOT NULL")> _
    Public Property DepreciationMethodNo() As Byte
        Get
            Return Me._DepreciationMethodNo
        End Get
        Set(value As Byte)
            If ((Me._DepreciationMethodNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._DepreciationMethodNo = value
                Me.SendPropertyChanged("DepreciationMethodNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EstimatedLife", DbType:="Int NOT NULL")> _
    Public Property EstimatedLife() As Integer
        Get
            Return Me._EstimatedLife
        End Get
        Set(value As Integer)
            If ((Me._EstimatedLife = value) = False) Then
                Me.SendPropertyChanging()
                Me._EstimatedLife = value
                Me.SendPropertyChanged("EstimatedLife")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DepreciationAccountNo", DbType:="Char(10)")> _
    Public Property DepreciationAccountNo() As String
        Get
            Return Me._DepreciationAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._DepreciationAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._DepreciationAccountNo = value
                Me.SendPropertyChanged("DepreciationAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccumulateDepreciationAccountNo", DbType:="Char(10)")> _
    Public Property AccumulateDepreciationAccountNo() As String
        Get
            Return Me._AccumulateDepreciationAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._AccumulateDepreciationAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._AccumulateDepreciationAccountNo = value
                Me.SendPropertyChanged("AccumulateDepreciationAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean maps to a NOT NULL Bit. False is the starting value until it is assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsMonthCalculate", DbType:="Bit NOT NULL")> _
    Public Property IsMonthCalculate() As Boolean
        Get
            Return Me._IsMonthCalculate
        End Get
        Set(value As Boolean)
            If ((Me._IsMonthCalculate = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsMonthCalculate = value
                Me.SendPropertyChanged("IsMonthCalculate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DisposeDate", DbType:="Date")> _
    Public Property DisposeDate() As System.Nullable(Of Date)
        Get
            Return Me._DisposeDate
        End Get
        Set(value As System.Nullable(Of Date))
            ' Nullable Equals treats two empty values as equal. Clearing an already-empty
            ' DisposeDate raises nothing, while setting a date over Nothing, or Nothing over a
            ' date, raises both events.
            If (Me._DisposeDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._DisposeDate = value
                Me.SendPropertyChanged("DisposeDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreatedBy and UpdateBy are NOT NULL VarChar(100) columns held in strings that start as
    ''' Nothing. Submitting without assigning them makes the insert fail at the database.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL DateTime stores time in steps of about three milliseconds. A value read back can
    ''' therefore differ slightly from the one assigned, and a later comparison in the setter would
    ''' see a change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(value As Date)
            If ((Me._CreatedOn = value) = False) Then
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
        Set(value As String)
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
        Set(value As Date)
            If ((Me._UpdateOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AssetAccountNo", DbType:="Char(10)")> _
    Public Property AssetAccountNo() As String
        Get
            Return Me._AssetAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._AssetAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._AssetAccountNo = value
                Me.SendPropertyChanged("AssetAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CashBankAccountNo", DbType:="Char(10)")> _
    Public Property CashBankAccountNo() As String
        Get
            Return Me._CashBankAccountNo
        End Get
        Set(value As String)
            If (String.Equals(Me._CashBankAccountNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CashBankAccountNo = value
                Me.SendPropertyChanged("CashBankAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Int, so an asset can be saved with no branch. The setter compares the same way as
    ''' DisposeDate.
    ''' </summary>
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
    ''' The change tracker and any data bindings subscribe here. The property setters raise both
    ''' events through the Send methods below.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the backing delegate for the event. It stays Nothing until a
        ' handler is attached, and then nothing is raised.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Overridable so a derived class can add behaviour. An override that omits the raise hides
    ''' changes from the tracker, and they would not be saved.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            ' A new args object is made per call so it can carry the changed property's name. The
            ' name is passed as a literal by each setter.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
