''' <summary>
''' Maps one row of the dbo.PurchaseReturns table to an object that LINQ to SQL can load, track and
''' save. Each public property wraps the private field named in its Storage setting. LINQ to SQL
''' writes those fields directly when it reads rows, so loading raises no events, while code that
''' assigns a property goes through the setter. Every setter compares the incoming value with the
''' stored one and only on a difference calls SendPropertyChanging, assigns the field, then calls
''' SendPropertyChanged with the property's name. The only state shared between instances is one
''' reusable PropertyChangingEventArgs.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.PurchaseReturns")>  _
Public Class PurchaseReturn
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Backing field for the primary key column; the Storage setting on PurchaseReturnNo points
    ''' LINQ to SQL at this field.
    ''' </summary>
    Private _PurchaseReturnNo As String

    Private _PurchaseReturnID As String

    Private _PurchaseReturnDate As Date

    Private _APAccountNo As String

    Private _PurchaseTaxAccountNo As String

    Private _RealizeAccountNo As String

    Private _SupplierNo As String

    Private _SubTotal As Decimal

    Private _IsTaxable As Boolean

    ''' <summary>
    ''' Nullable because the TaxNo column allows NULL; Nothing here is written as NULL and a NULL
    ''' read back becomes Nothing.
    ''' </summary>
    Private _TaxNo As System.Nullable(Of Integer)

    Private _CurrencyConvertion As Decimal

    Private _PercentageTax As System.Nullable(Of Decimal)

    Private _TaxValue As System.Nullable(Of Decimal)

    Private _TotalReturn As Decimal

    Private _IsClosed As Boolean

    Private _IsPending As Boolean

    Private _Description As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _HasValidate As Boolean

    Private _ValidateBy As String

    ''' <summary>
    ''' Nullable, unlike CreatedOn and UpdateOn, so a row can carry no validation time.
    ''' </summary>
    Private _ValidateOn As System.Nullable(Of Date)

    Private _IsProcess As Boolean

    Private _TotalPrint As Integer

    Private _AuthorizationBy As String

    Private _AuthorizationOn As System.Nullable(Of Date)

    Private _BranchNo As System.Nullable(Of Integer)

    ''' <summary>
    ''' The DataContext change tracker and any bindings subscribe here; it is raised before a field
    ''' is overwritten.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    ''' <summary>
    ''' Raised after a field changes and carries the property's name, so listeners can refresh just
    ''' that value.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Built once with an empty name and reused for every PropertyChanging event, so handlers
    ''' cannot learn which property is about to change from these args.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Adds no field setup, so a new instance starts with Nothing strings, False flags, zero
    ''' amounts, Date.MinValue dates and Nothing nullables until each is assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' The primary key LINQ to SQL uses to identify the row for updates and deletes; Char(10) holds
    ''' at most ten characters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseReturnNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property PurchaseReturnNo() As String
        Get
            Return Me._PurchaseReturnNo
        End Get
        Set
            ' String.Equals compares ordinally and treats Nothing and an empty string as
            ' different, so "abc" to "ABC", or Nothing to "", both count as changes and raise both
            ' events.
            If (String.Equals(Me._PurchaseReturnNo, value) = false) Then
                Me.SendPropertyChanging
                Me._PurchaseReturnNo = value
                Me.SendPropertyChanged("PurchaseReturnNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseReturnID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property PurchaseReturnID() As String
        Get
            Return Me._PurchaseReturnID
        End Get
        Set
            If (String.Equals(Me._PurchaseReturnID, value) = false) Then
                Me.SendPropertyChanging
                Me._PurchaseReturnID = value
                Me.SendPropertyChanged("PurchaseReturnID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mapped to the SQL Date type, which keeps only the day part, so a time portion set here does
    ''' not come back after a save and reload.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseReturnDate", DbType:="Date NOT NULL")>  _
    Public Property PurchaseReturnDate() As Date
        Get
            Return Me._PurchaseReturnDate
        End Get
        Set
            ' Date equality compares the full value including time, so the same day with a
            ' different time counts as a change.
            If ((Me._PurchaseReturnDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PurchaseReturnDate = value
                Me.SendPropertyChanged("PurchaseReturnDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Char(10) column pads shorter values with trailing spaces, so a value read back can differ
    ''' from what was assigned, and assigning the unpadded text again counts as a change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_APAccountNo", DbType:="Char(10)")>  _
    Public Property APAccountNo() As String
        Get
            Return Me._APAccountNo
        End Get
        Set
            If (String.Equals(Me._APAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._APAccountNo = value
                Me.SendPropertyChanged("APAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseTaxAccountNo", DbType:="Char(10)")>  _
    Public Property PurchaseTaxAccountNo() As String
        Get
            Return Me._PurchaseTaxAccountNo
        End Get
        Set
            If (String.Equals(Me._PurchaseTaxAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._PurchaseTaxAccountNo = value
                Me.SendPropertyChanged("PurchaseTaxAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RealizeAccountNo", DbType:="Char(10)")>  _
    Public Property RealizeAccountNo() As String
        Get
            Return Me._RealizeAccountNo
        End Get
        Set
            If (String.Equals(Me._RealizeAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._RealizeAccountNo = value
                Me.SendPropertyChanged("RealizeAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property SupplierNo() As String
        Get
            Return Me._SupplierNo
        End Get
        Set
            If (String.Equals(Me._SupplierNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SupplierNo = value
                Me.SendPropertyChanged("SupplierNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Money SQL type keeps four decimal places, so an amount such as 10.12345 is not stored
    ''' with all five digits.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubTotal", DbType:="Money NOT NULL")>  _
    Public Property SubTotal() As Decimal
        Get
            Return Me._SubTotal
        End Get
        Set
            ' Decimal equality ignores trailing zeros, so with 1.0 stored, assigning 1.00 is no
            ' change and raises no events.
            If ((Me._SubTotal = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SubTotal = value
                Me.SendPropertyChanged("SubTotal")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>  _
    Public Property IsTaxable() As Boolean
        Get
            Return Me._IsTaxable
        End Get
        Set
            If ((Me._IsTaxable = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsTaxable = value
                Me.SendPropertyChanged("IsTaxable")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable column; the setter below compares through Nullable.Equals so Nothing is handled
    ''' without an exception.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")>  _
    Public Property TaxNo() As System.Nullable(Of Integer)
        Get
            Return Me._TaxNo
        End Get
        Set
            ' Nullable.Equals treats two Nothing values as equal and Nothing against a number as
            ' unequal; with Nothing stored, setting Nothing does nothing, while setting 5 raises
            ' both events.
            If (Me._TaxNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._TaxNo = value
                Me.SendPropertyChanged("TaxNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable Money column, so it defaults to 0 and is saved as 0 when never assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>  _
    Public Property CurrencyConvertion() As Decimal
        Get
            Return Me._CurrencyConvertion
        End Get
        Set
            If ((Me._CurrencyConvertion = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CurrencyConvertion = value
                Me.SendPropertyChanged("CurrencyConvertion")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column keeps at most five digits after the point, so a value such as 0.123456 does not
    ''' come back with all six digits.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>  _
    Public Property PercentageTax() As System.Nullable(Of Decimal)
        Get
            Return Me._PercentageTax
        End Get
        Set
            If (Me._PercentageTax.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._PercentageTax = value
                Me.SendPropertyChanged("PercentageTax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Money, so Nothing is stored as NULL rather than 0; the setter's Nullable.Equals
    ''' keeps Nothing and 0 distinct.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxValue", DbType:="Money")>  _
    Public Property TaxValue() As System.Nullable(Of Decimal)
        Get
            Return Me._TaxValue
        End Get
        Set
            If (Me._TaxValue.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._TaxValue = value
                Me.SendPropertyChanged("TaxValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable Money; nothing in this class computes it from SubTotal or TaxValue, so callers
    ''' must set it themselves.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalReturn", DbType:="Money NOT NULL")>  _
    Public Property TotalReturn() As Decimal
        Get
            Return Me._TotalReturn
        End Get
        Set
            If ((Me._TotalReturn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalReturn = value
                Me.SendPropertyChanged("TotalReturn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to a non-nullable Boolean that starts False on a new instance.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")>  _
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set
            If ((Me._IsClosed = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsClosed = value
                Me.SendPropertyChanged("IsClosed")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsPending", DbType:="Bit NOT NULL")>  _
    Public Property IsPending() As Boolean
        Get
            Return Me._IsPending
        End Get
        Set
            If ((Me._IsPending = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsPending = value
                Me.SendPropertyChanged("IsPending")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) has no length limit in the mapping, unlike the VarChar(100) user-name columns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>  _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set
            If (String.Equals(Me._Description, value) = false) Then
                Me.SendPropertyChanging
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The mapping marks this NOT NULL, so a new row whose CreatedBy is still Nothing cannot be
    ''' inserted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL DateTime cannot hold Date.MinValue, the default from the constructor, so CreatedOn must
    ''' be set before a new row is saved.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            If ((Me._CreatedOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If (String.Equals(Me._UpdateBy, value) = false) Then
                Me.SendPropertyChanging
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same DateTime range rule as CreatedOn: this must be set before an insert or update is
    ''' submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>  _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((Me._UpdateOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Separate from ValidateBy and ValidateOn; this class does not keep the three in step, so
    ''' callers set them together.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")>  _
    Public Property HasValidate() As Boolean
        Get
            Return Me._HasValidate
        End Get
        Set
            If ((Me._HasValidate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._HasValidate = value
                Me.SendPropertyChanged("HasValidate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateBy", DbType:="VarChar(100)")>  _
    Public Property ValidateBy() As String
        Get
            Return Me._ValidateBy
        End Get
        Set
            If (String.Equals(Me._ValidateBy, value) = false) Then
                Me.SendPropertyChanging
                Me._ValidateBy = value
                Me.SendPropertyChanged("ValidateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable DateTime, so Nothing avoids the range problem the non-nullable DateTime columns
    ''' have and is stored as NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")>  _
    Public Property ValidateOn() As System.Nullable(Of Date)
        Get
            Return Me._ValidateOn
        End Get
        Set
            If (Me._ValidateOn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ValidateOn = value
                Me.SendPropertyChanged("ValidateOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsProcess", DbType:="Bit NOT NULL")>  _
    Public Property IsProcess() As Boolean
        Get
            Return Me._IsProcess
        End Get
        Set
            If ((Me._IsProcess = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsProcess = value
                Me.SendPropertyChanged("IsProcess")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL counter that starts at 0; the setter only reports a change, and increments are
    ''' left to callers.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>  _
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set
            If ((Me._TotalPrint = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationBy", DbType:="VarChar(100)")>  _
    Public Property AuthorizationBy() As String
        Get
            Return Me._AuthorizationBy
        End Get
        Set
            If (String.Equals(Me._AuthorizationBy, value) = false) Then
                Me.SendPropertyChanging
                Me._AuthorizationBy = value
                Me.SendPropertyChanged("AuthorizationBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable like ValidateOn; Nothing is written as NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationOn", DbType:="DateTime")>  _
    Public Property AuthorizationOn() As System.Nullable(Of Date)
        Get
            Return Me._AuthorizationOn
        End Get
        Set
            If (Me._AuthorizationOn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._AuthorizationOn = value
                Me.SendPropertyChanged("AuthorizationOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Int column, so a return can exist with no branch; Nothing and 0 are treated as
    ''' different values.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")>  _
    Public Property BranchNo() As System.Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set
            If (Me._BranchNo.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called by every setter before the field is overwritten, so the change tracker can copy the
    ''' old values the first time an entity changes; calling it after assignment would make it
    ''' record the new value as the original.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field Visual Basic creates for the event;
        ' Nothing means no handler is attached.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            ' Passes the shared empty args, so no new allocation happens per change.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Overridable, so a derived class can add behaviour to every property change notification;
    ''' each setter calls it after assignment with the literal property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            ' A new args object is created each time because, unlike the changing event, this one
            ' carries the specific property name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
