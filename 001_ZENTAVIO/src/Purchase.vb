' Maps one row of the dbo.Purchases table to a LINQ to SQL entity whose properties wrap private
' fields named in each Column attribute's Storage. When LINQ to SQL loads a row it writes those
' fields directly, so no events fire then. When caller code assigns a property, the setter
' compares the old and new values and, only on a difference, calls SendPropertyChanging, stores
' the value, then calls SendPropertyChanged with the property's name. The DataContext change
' tracker listens for the changing event to copy original values, and data bindings listen for the
' changed event. No property computes or checks another, so totals, dates, flags and account
' numbers stay consistent only as far as the calling code keeps them so.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

''' <summary>
''' The Table attribute binds the class to dbo.Purchases, and each property with a Column attribute
''' becomes one column of that table. The DbType strings describe the SQL types, and those types set
''' the length, scale and range limits noted on the columns below.
''' </summary>
<Table(Name:="dbo.Purchases")> _
    Public Class Purchase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared, immutable args object with an empty property name serves every changing
    ''' notification, so a setter allocates nothing before the change. Listeners get no property
    ''' name and must treat the notice as covering the whole object, which is how the LINQ to SQL
    ''' change tracker reads it.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' The backing fields hold the state that LINQ to SQL reads and writes directly through the
    ''' Storage names below. Renaming a field without updating the matching Storage string breaks
    ''' the mapping at runtime, not at compile time.
    ''' </summary>
    Private _PurchaseNo As String

    Private _PurchaseID As String

    ''' <summary>
    ''' Value-type fields start at their defaults: Date fields at Date.MinValue, numbers at zero and
    ''' Booleans at False. An unset PurchaseDate therefore still holds a value and is never Nothing.
    ''' </summary>
    Private _PurchaseDate As Date

    Private _APAccountNo As String

    Private _PurchaseTaxAccountNo As String

    Private _PurchaseDiscountAccountNo As String

    Private _OtherAccountNo As String

    Private _RealizeAccountNo As String

    Private _BankAccountNo As String

    Private _CardNo As String

    ''' <summary>
    ''' Byte matches SQL TinyInt, so only 0 through 255 fit. A wider integer outside that range
    ''' fails in the conversion to Byte before the setter runs.
    ''' </summary>
    Private _TermNo As Byte

    ''' <summary>
    ''' The Nullable fields map columns that allow NULL. A field with no value is written as NULL,
    ''' which is a different state from zero.
    ''' </summary>
    Private _ShipmentNo As Nullable(Of Integer)

    Private _ShipDate As Date

    Private _ShippingTypeNo As Nullable(Of Byte)

    Private _SupplierNo As String

    Private _OtherSupplierNo As String

    Private _CurrencyConvertion As Decimal

    Private _InvoiceNo As String

    Private _SubTotal As Decimal

    ''' <summary>
    ''' _Discount is a non-null text column, while _DiscountValue is an optional amount. No code in
    ''' the class derives one from the other, so a caller that changes one must set the other
    ''' itself.
    ''' </summary>
    Private _Discount As String

    Private _DiscountValue As Nullable(Of Decimal)

    Private _IsTaxable As Boolean

    Private _TaxNo As Nullable(Of Integer)

    Private _PercentageTax As Nullable(Of Decimal)

    Private _TaxValue As Nullable(Of Decimal)

    Private _TotalNonExpense As Decimal

    Private _TotalExpense As Decimal

    Private _GrandTotal As Decimal

    Private _DP As Decimal

    Private _TotalPaid As Decimal

    Private _TotalReturn As Decimal

    Private _PaidAmount As Decimal

    Private _MustPay As Decimal

    Private _InvoiceStatusNo As Byte

    Private _DueDate As Date

    Private _TotalInstallment As Integer

    Private _IsUpdateQtyReceived As Boolean

    Private _IsFullReceived As Boolean

    Private _Description As String

    Private _ReconciledDate As Nullable(Of Date)

    Private _RecurringValue As Nullable(Of Integer)

    Private _RecurringDate As Nullable(Of Date)

    Private _IsClosed As Boolean

    Private _TotalPrint As Integer

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _FreightAccountNo As String

    Private _TotalShippingCost As Decimal

    Private _HasValidate As Boolean

    Private _ValidateBy As String

    Private _ValidateOn As Nullable(Of Date)

    Private _AuthorizationBy As String

    Private _AuthorizationOn As Nullable(Of Date)

    Private _BranchNo As Nullable(Of Integer)

    Private _KodeFakturPajak As String

    Private _FakturPajakNo As String

    Private _FakturPajakDate As Nullable(Of Date)

    ''' <summary>
    ''' Leaves every field at its default. A new Purchase therefore has Nothing in its six non-null
    ''' string columns (PurchaseNo, PurchaseID, SupplierNo, Discount, CreatedBy, UpdateBy), and
    ''' their NOT NULL columns reject that on insert. It also has Date.MinValue in CreatedOn and
    ''' UpdateOn, which a SQL datetime column cannot hold, whereas the SQL date columns can.
    ''' </summary>
    Public Sub New()

        MyBase.New()

    End Sub

    ''' <summary>
    ''' PurchaseNo is the only primary key, so LINQ to SQL keys its identity cache of tracked
    ''' Purchase objects on it and rejects a change to the key of an entity it already tracks.
    ''' Because the column is Char(10), SQL Server pads a shorter value with spaces, so "P001" reads
    ''' back as "P001" followed by six spaces.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property PurchaseNo() As String

        Get

            ' Getters return the field unchanged. A Char(10) value loaded from the database comes
            ' back padded, and a string that was never set returns Nothing.
            Return Me._PurchaseNo

        End Get

        Set(ByVal value As String)

            ' Shared String.Equals compares ordinally and accepts Nothing on either side. Nothing
            ' against Nothing counts as equal and raises nothing, while Nothing against an empty
            ' string, or "abc" against "ABC", counts as a change and raises both events.
            If (String.Equals(Me._PurchaseNo, value) = false) Then

                ' The changing notice must come before the field is written, because the change
                ' tracker copies the entity's current values on that notice. If the assignment
                ' came first, the copy would already hold the new value, and SubmitChanges would
                ' find no difference to send.
                Me.SendPropertyChanging()

                Me._PurchaseNo = value

                ' The name passed here is a literal that must match the property name exactly.
                ' Bindings compare it as a string, so renaming the property without changing this
                ' text leaves bound controls showing stale values.
                Me.SendPropertyChanged("PurchaseNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' PurchaseID is a separate, non-key, required column of up to 100 characters. Being variable
    ''' length, it gets no trailing padding on save, unlike PurchaseNo.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property PurchaseID() As String

        Get

            Return Me._PurchaseID

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._PurchaseID, value) = false) Then

                Me.SendPropertyChanging()

                Me._PurchaseID = value

                Me.SendPropertyChanged("PurchaseID")

            End If

        End Set

    End Property

    ''' <summary>
    ''' The SQL date type keeps only the calendar day, so any time part assigned here is dropped on
    ''' save. A row reloaded later holds midnight of that day.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseDate", DbType:="Date NOT NULL")> _
    Public Property PurchaseDate() As Date

        Get

            Return Me._PurchaseDate

        End Get

        Set(ByVal value As Date)

            ' Date inequality compares ticks alone and ignores Kind, so equal tick values tagged
            ' Local and Utc count as equal. By contrast, 10:30 and midnight of the same day differ
            ' and raise a change, even though the date column stores both the same.
            If (Me._PurchaseDate <> value) Then

                Me.SendPropertyChanging()

                Me._PurchaseDate = value

                Me.SendPropertyChanged("PurchaseDate")

            End If

        End Set

    End Property

    ''' <summary>
    ''' The account number columns are nullable Char(10). As with PurchaseNo, SQL Server pads stored
    ''' values to ten characters, so a value compared after a reload may carry trailing spaces and
    ''' fail String.Equals against the unpadded text.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_APAccountNo", DbType:="Char(10)")> _
    Public Property APAccountNo() As String

        Get

            Return Me._APAccountNo

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._APAccountNo, value) = false) Then

                Me.SendPropertyChanging()

                Me._APAccountNo = value

                Me.SendPropertyChanged("APAccountNo")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseTaxAccountNo", DbType:="Char(10)")> _
    Public Property PurchaseTaxAccountNo() As String

        Get

            Return Me._PurchaseTaxAccountNo

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._PurchaseTaxAccountNo, value) = false) Then

                Me.SendPropertyChanging()

                Me._PurchaseTaxAccountNo = value

                Me.SendPropertyChanged("PurchaseTaxAccountNo")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseDiscountAccountNo", DbType:="Char(10)")> _
    Public Property PurchaseDiscountAccountNo() As String

        Get

            Return Me._PurchaseDiscountAccountNo

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._PurchaseDiscountAccountNo, value) = false) Then

                Me.SendPropertyChanging()

                Me._PurchaseDiscountAccountNo = value

                Me.SendPropertyChanged("PurchaseDiscountAccountNo")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherAccountNo", DbType:="Char(10)")> _
    Public Property OtherAccountNo() As String

        Get

            Return Me._OtherAccountNo

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._OtherAccountNo, value) = false) Then

                Me.SendPropertyChanging()

                Me._OtherAccountNo = value

                Me.SendPropertyChanged("OtherAccountNo")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RealizeAccountNo", DbType:="Char(10)")> _
    Public Property RealizeAccountNo() As String

        Get

            Return Me._RealizeAccountNo

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._RealizeAccountNo, value) = false) Then

                Me.SendPropertyChanging()

                Me._RealizeAccountNo = value

                Me.SendPropertyChanged("RealizeAccountNo")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BankAccountNo", DbType:="Char(10)")> _
    Public Property BankAccountNo() As String

        Get

            Return Me._BankAccountNo

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._BankAccountNo, value) = false) Then

                Me.SendPropertyChanging()

                Me._BankAccountNo = value

                Me.SendPropertyChanged("BankAccountNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' CardNo is nullable and variable length, up to 200 characters. This setter checks no length,
    ''' so the limit is enforced only by the database.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CardNo", DbType:="VarChar(200)")> _
    Public Property CardNo() As String

        Get

            Return Me._CardNo

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._CardNo, value) = false) Then

                Me.SendPropertyChanging()

                Me._CardNo = value

                Me.SendPropertyChanged("CardNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' TermNo is a required TinyInt, so if no caller sets it, the Byte default of 0 is written.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TermNo", DbType:="TinyInt NOT NULL")> _
    Public Property TermNo() As Byte

        Get

            Return Me._TermNo

        End Get

        Set(ByVal value As Byte)

            If (Me._TermNo <> value) Then

                Me.SendPropertyChanging()

                Me._TermNo = value

                Me.SendPropertyChanged("TermNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' ShipmentNo allows NULL. A Nullable with no value is saved as NULL, while 0 is saved as a
    ''' real number, so the two are distinct states here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentNo", DbType:="Int")> _
    Public Property ShipmentNo() As Nullable(Of Integer)

        Get

            Return Me._ShipmentNo

        End Get

        Set(ByVal value As Nullable(Of Integer))

            ' Nullable.Equals returns True when both sides lack a value and compares the contents
            ' when both have one. So Nothing to Nothing raises nothing, Nothing to 5 raises both
            ' events, and 5 to 5 raises nothing.
            If (Me._ShipmentNo.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._ShipmentNo = value

                Me.SendPropertyChanged("ShipmentNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' ShipDate is a required date, unlike the optional ShipmentNo. A purchase with no shipment
    ''' therefore still carries a ship date, which is Date.MinValue if unset, and the SQL date type
    ''' can store that value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipDate", DbType:="Date NOT NULL")> _
    Public Property ShipDate() As Date

        Get

            Return Me._ShipDate

        End Get

        Set(ByVal value As Date)

            If (Me._ShipDate <> value) Then

                Me.SendPropertyChanging()

                Me._ShipDate = value

                Me.SendPropertyChanged("ShipDate")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingTypeNo", DbType:="TinyInt")> _
    Public Property ShippingTypeNo() As Nullable(Of Byte)

        Get

            Return Me._ShippingTypeNo

        End Get

        Set(ByVal value As Nullable(Of Byte))

            If (Me._ShippingTypeNo.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._ShippingTypeNo = value

                Me.SendPropertyChanged("ShippingTypeNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' SupplierNo is required and OtherSupplierNo is optional; both are Char(10). No code in the
    ''' class relates one to the other.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
    Public Property SupplierNo() As String

        Get

            Return Me._SupplierNo

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._SupplierNo, value) = false) Then

                Me.SendPropertyChanging()

                Me._SupplierNo = value

                Me.SendPropertyChanged("SupplierNo")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherSupplierNo", DbType:="Char(10)")> _
    Public Property OtherSupplierNo() As String

        Get

            Return Me._OtherSupplierNo

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._OtherSupplierNo, value) = false) Then

                Me.SendPropertyChanging()

                Me._OtherSupplierNo = value

                Me.SendPropertyChanged("OtherSupplierNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' CurrencyConvertion is a Money column, which has four decimal places, so a rate of 1.234567
    ''' loses precision beyond the fourth place when stored. The in-memory value keeps its full
    ''' scale until the row is reloaded.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")> _
    Public Property CurrencyConvertion() As Decimal

        Get

            Return Me._CurrencyConvertion

        End Get

        Set(ByVal value As Decimal)

            ' Decimal inequality is numeric, so changing 1.0 to 1.00 raises no event even though
            ' the scale differs. The field keeps the scale it already held.
            If (Me._CurrencyConvertion <> value) Then

                Me.SendPropertyChanging()

                Me._CurrencyConvertion = value

                Me.SendPropertyChanged("CurrencyConvertion")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InvoiceNo", DbType:="VarChar(100)")> _
    Public Property InvoiceNo() As String

        Get

            Return Me._InvoiceNo

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._InvoiceNo, value) = false) Then

                Me.SendPropertyChanging()

                Me._InvoiceNo = value

                Me.SendPropertyChanged("InvoiceNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' The money totals are stored exactly as given, since no setter derives one from another.
    ''' SubTotal, TaxValue, GrandTotal and the payment fields stay consistent only if the caller
    ''' recomputes them together before saving.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubTotal", DbType:="Money NOT NULL")> _
    Public Property SubTotal() As Decimal

        Get

            Return Me._SubTotal

        End Get

        Set(ByVal value As Decimal)

            If (Me._SubTotal <> value) Then

                Me.SendPropertyChanging()

                Me._SubTotal = value

                Me.SendPropertyChanged("SubTotal")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property Discount() As String

        Get

            Return Me._Discount

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._Discount, value) = false) Then

                Me.SendPropertyChanging()

                Me._Discount = value

                Me.SendPropertyChanged("Discount")

            End If

        End Set

    End Property

    ''' <summary>
    ''' DiscountValue is the nullable Money counterpart to the required Discount text, and Money's
    ''' four-decimal limit applies here too.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountValue", DbType:="Money")> _
    Public Property DiscountValue() As Nullable(Of Decimal)

        Get

            Return Me._DiscountValue

        End Get

        Set(ByVal value As Nullable(Of Decimal))

            If (Me._DiscountValue.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._DiscountValue = value

                Me.SendPropertyChanged("DiscountValue")

            End If

        End Set

    End Property

    ''' <summary>
    ''' IsTaxable is a required bit, while TaxNo, PercentageTax and TaxValue allow NULL. Nothing
    ''' here clears or requires those three when the flag changes.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsTaxable", DbType:="Bit NOT NULL")> _
    Public Property IsTaxable() As Boolean

        Get

            Return Me._IsTaxable

        End Get

        Set(ByVal value As Boolean)

            If (Me._IsTaxable <> value) Then

                Me.SendPropertyChanging()

                Me._IsTaxable = value

                Me.SendPropertyChanged("IsTaxable")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")> _
    Public Property TaxNo() As Nullable(Of Integer)

        Get

            Return Me._TaxNo

        End Get

        Set(ByVal value As Nullable(Of Integer))

            If (Me._TaxNo.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._TaxNo = value

                Me.SendPropertyChanged("TaxNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' PercentageTax is Decimal(18,5), allowing up to 13 digits before the point and 5 after. So
    ''' 11.5 is stored as 11.50000, and 0.123456 loses its sixth decimal place.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")> _
    Public Property PercentageTax() As Nullable(Of Decimal)

        Get

            Return Me._PercentageTax

        End Get

        Set(ByVal value As Nullable(Of Decimal))

            If (Me._PercentageTax.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._PercentageTax = value

                Me.SendPropertyChanged("PercentageTax")

            End If

        End Set

    End Property

    ''' <summary>
    ''' TaxValue is nullable, so a purchase can hold no tax amount at all, which is distinct from a
    ''' zero amount.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxValue", DbType:="Money")> _
    Public Property TaxValue() As Nullable(Of Decimal)

        Get

            Return Me._TaxValue

        End Get

        Set(ByVal value As Nullable(Of Decimal))

            If (Me._TaxValue.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._TaxValue = value

                Me.SendPropertyChanged("TaxValue")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalNonExpense", DbType:="Money NOT NULL")> _
    Public Property TotalNonExpense() As Decimal

        Get

            Return Me._TotalNonExpense

        End Get

        Set(ByVal value As Decimal)

            If (Me._TotalNonExpense <> value) Then

                Me.SendPropertyChanging()

                Me._TotalNonExpense = value

                Me.SendPropertyChanged("TotalNonExpense")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalExpense", DbType:="Money NOT NULL")> _
    Public Property TotalExpense() As Decimal

        Get

            Return Me._TotalExpense

        End Get

        Set(ByVal value As Decimal)

            If (Me._TotalExpense <> value) Then

                Me.SendPropertyChanging()

                Me._TotalExpense = value

                Me.SendPropertyChanged("TotalExpense")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GrandTotal", DbType:="Money NOT NULL")> _
    Public Property GrandTotal() As Decimal

        Get

            Return Me._GrandTotal

        End Get

        Set(ByVal value As Decimal)

            If (Me._GrandTotal <> value) Then

                Me.SendPropertyChanging()

                Me._GrandTotal = value

                Me.SendPropertyChanged("GrandTotal")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DP", DbType:="Money NOT NULL")> _
    Public Property DP() As Decimal

        Get

            Return Me._DP

        End Get

        Set(ByVal value As Decimal)

            If (Me._DP <> value) Then

                Me.SendPropertyChanging()

                Me._DP = value

                Me.SendPropertyChanged("DP")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPaid", DbType:="Money NOT NULL")> _
    Public Property TotalPaid() As Decimal

        Get

            Return Me._TotalPaid

        End Get

        Set(ByVal value As Decimal)

            If (Me._TotalPaid <> value) Then

                Me.SendPropertyChanging()

                Me._TotalPaid = value

                Me.SendPropertyChanged("TotalPaid")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalReturn", DbType:="Money NOT NULL")> _
    Public Property TotalReturn() As Decimal

        Get

            Return Me._TotalReturn

        End Get

        Set(ByVal value As Decimal)

            If (Me._TotalReturn <> value) Then

                Me.SendPropertyChanging()

                Me._TotalReturn = value

                Me.SendPropertyChanged("TotalReturn")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaidAmount", DbType:="Money NOT NULL")> _
    Public Property PaidAmount() As Decimal

        Get

            Return Me._PaidAmount

        End Get

        Set(ByVal value As Decimal)

            If (Me._PaidAmount <> value) Then

                Me.SendPropertyChanging()

                Me._PaidAmount = value

                Me.SendPropertyChanged("PaidAmount")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MustPay", DbType:="Money NOT NULL")> _
    Public Property MustPay() As Decimal

        Get

            Return Me._MustPay

        End Get

        Set(ByVal value As Decimal)

            If (Me._MustPay <> value) Then

                Me.SendPropertyChanging()

                Me._MustPay = value

                Me.SendPropertyChanged("MustPay")

            End If

        End Set

    End Property

    ''' <summary>
    ''' InvoiceStatusNo is a required TinyInt that holds 0 to 255 and starts at 0. The class
    ''' attaches no meaning to its values and checks none.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InvoiceStatusNo", DbType:="TinyInt NOT NULL")> _
    Public Property InvoiceStatusNo() As Byte

        Get

            Return Me._InvoiceStatusNo

        End Get

        Set(ByVal value As Byte)

            If (Me._InvoiceStatusNo <> value) Then

                Me.SendPropertyChanging()

                Me._InvoiceStatusNo = value

                Me.SendPropertyChanged("InvoiceStatusNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' DueDate is a required date with no link to PurchaseDate or TermNo in this class. Whatever
    ''' the caller assigns is saved as is, with the time part dropped.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DueDate", DbType:="Date NOT NULL")> _
    Public Property DueDate() As Date

        Get

            Return Me._DueDate

        End Get

        Set(ByVal value As Date)

            If (Me._DueDate <> value) Then

                Me.SendPropertyChanging()

                Me._DueDate = value

                Me.SendPropertyChanged("DueDate")

            End If

        End Set

    End Property

    ''' <summary>
    ''' TotalInstallment is a required Int that starts at 0 and is written as 0 unless set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalInstallment", DbType:="Int NOT NULL")> _
    Public Property TotalInstallment() As Integer

        Get

            Return Me._TotalInstallment

        End Get

        Set(ByVal value As Integer)

            If (Me._TotalInstallment <> value) Then

                Me.SendPropertyChanging()

                Me._TotalInstallment = value

                Me.SendPropertyChanged("TotalInstallment")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsUpdateQtyReceived", DbType:="Bit NOT NULL")> _
    Public Property IsUpdateQtyReceived() As Boolean

        Get

            Return Me._IsUpdateQtyReceived

        End Get

        Set(ByVal value As Boolean)

            If (Me._IsUpdateQtyReceived <> value) Then

                Me.SendPropertyChanging()

                Me._IsUpdateQtyReceived = value

                Me.SendPropertyChanged("IsUpdateQtyReceived")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsFullReceived", DbType:="Bit NOT NULL")> _
    Public Property IsFullReceived() As Boolean

        Get

            Return Me._IsFullReceived

        End Get

        Set(ByVal value As Boolean)

            If (Me._IsFullReceived <> value) Then

                Me.SendPropertyChanging()

                Me._IsFullReceived = value

                Me.SendPropertyChanged("IsFullReceived")

            End If

        End Set

    End Property

    ''' <summary>
    ''' Description is the only column marked UpdateCheck.Never. With no version column mapped, LINQ
    ''' to SQL puts every other column's original value in the WHERE clause of an update or delete
    ''' but leaves this Text column out. A concurrent edit of Description alone therefore raises no
    ''' ChangeConflictException, and the SQL text type could not be compared there in any case.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Description() As String

        Get

            Return Me._Description

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._Description, value) = false) Then

                Me.SendPropertyChanging()

                Me._Description = value

                Me.SendPropertyChanged("Description")

            End If

        End Set

    End Property

    ''' <summary>
    ''' Nullable dates such as ReconciledDate and RecurringDate distinguish "not set" from
    ''' Date.MinValue, which the required date columns cannot do.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReconciledDate", DbType:="Date")> _
    Public Property ReconciledDate() As Nullable(Of Date)

        Get

            Return Me._ReconciledDate

        End Get

        Set(ByVal value As Nullable(Of Date))

            ' Nullable.Equals on dates compares the inner ticks when both sides have values, so a
            ' different Kind on the same tick value raises no change.
            If (Me._ReconciledDate.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._ReconciledDate = value

                Me.SendPropertyChanged("ReconciledDate")

            End If

        End Set

    End Property

    ''' <summary>
    ''' RecurringValue is an optional Int and RecurringDate an optional date. Neither setter checks
    ''' or fills the other.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringValue", DbType:="Int")> _
    Public Property RecurringValue() As Nullable(Of Integer)

        Get

            Return Me._RecurringValue

        End Get

        Set(ByVal value As Nullable(Of Integer))

            If (Me._RecurringValue.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._RecurringValue = value

                Me.SendPropertyChanged("RecurringValue")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringDate", DbType:="Date")> _
    Public Property RecurringDate() As Nullable(Of Date)

        Get

            Return Me._RecurringDate

        End Get

        Set(ByVal value As Nullable(Of Date))

            If (Me._RecurringDate.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._RecurringDate = value

                Me.SendPropertyChanged("RecurringDate")

            End If

        End Set

    End Property

    ''' <summary>
    ''' IsClosed is a plain flag. Setting it blocks no other setter, so every property of a closed
    ''' purchase can still be assigned through this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")> _
    Public Property IsClosed() As Boolean

        Get

            Return Me._IsClosed

        End Get

        Set(ByVal value As Boolean)

            If (Me._IsClosed <> value) Then

                Me.SendPropertyChanging()

                Me._IsClosed = value

                Me.SendPropertyChanged("IsClosed")

            End If

        End Set

    End Property

    ''' <summary>
    ''' TotalPrint is an Int counter that the class never increments itself. A caller that reads it,
    ''' adds one and assigns the result submits the original value in the update check, so a second
    ''' context saving the same row in the meantime produces a conflict.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")> _
    Public Property TotalPrint() As Integer

        Get

            Return Me._TotalPrint

        End Get

        Set(ByVal value As Integer)

            If (Me._TotalPrint <> value) Then

                Me.SendPropertyChanging()

                Me._TotalPrint = value

                Me.SendPropertyChanged("TotalPrint")

            End If

        End Set

    End Property

    ''' <summary>
    ''' CreatedBy and UpdateBy are required text of up to 100 characters. Both start as Nothing and
    ''' must be set before any insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property CreatedBy() As String

        Get

            Return Me._CreatedBy

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._CreatedBy, value) = false) Then

                Me.SendPropertyChanging()

                Me._CreatedBy = value

                Me.SendPropertyChanged("CreatedBy")

            End If

        End Set

    End Property

    ''' <summary>
    ''' Unlike the date columns, CreatedOn and UpdateOn are SQL datetime. That type keeps the time,
    ''' but it cannot hold the year-one Date.MinValue default and it rounds times to steps of about
    ''' three milliseconds. A reloaded value can therefore differ slightly from the one assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date

        Get

            Return Me._CreatedOn

        End Get

        Set(ByVal value As Date)

            If (Me._CreatedOn <> value) Then

                Me.SendPropertyChanging()

                Me._CreatedOn = value

                Me.SendPropertyChanged("CreatedOn")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property UpdateBy() As String

        Get

            Return Me._UpdateBy

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._UpdateBy, value) = false) Then

                Me.SendPropertyChanging()

                Me._UpdateBy = value

                Me.SendPropertyChanged("UpdateBy")

            End If

        End Set

    End Property

    ''' <summary>
    ''' No setter here stamps UpdateBy or UpdateOn when another property changes, so the caller must
    ''' set them before each save.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date

        Get

            Return Me._UpdateOn

        End Get

        Set(ByVal value As Date)

            If (Me._UpdateOn <> value) Then

                Me.SendPropertyChanging()

                Me._UpdateOn = value

                Me.SendPropertyChanged("UpdateOn")

            End If

        End Set

    End Property

    ''' <summary>
    ''' FreightAccountNo is another nullable Char(10) account column and is space-padded on save
    ''' like the others.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FreightAccountNo", DbType:="Char(10)")> _
    Public Property FreightAccountNo() As String

        Get

            Return Me._FreightAccountNo

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._FreightAccountNo, value) = false) Then

                Me.SendPropertyChanging()

                Me._FreightAccountNo = value

                Me.SendPropertyChanged("FreightAccountNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' TotalShippingCost is a required Money amount that starts at zero. Nothing here adds it into
    ''' GrandTotal or any other total.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalShippingCost", DbType:="Money NOT NULL")> _
    Public Property TotalShippingCost() As Decimal

        Get

            Return Me._TotalShippingCost

        End Get

        Set(ByVal value As Decimal)

            If (Me._TotalShippingCost <> value) Then

                Me.SendPropertyChanging()

                Me._TotalShippingCost = value

                Me.SendPropertyChanged("TotalShippingCost")

            End If

        End Set

    End Property

    ''' <summary>
    ''' HasValidate is a required bit, while ValidateBy and ValidateOn are nullable. The class sets
    ''' none of the three from the others, and the same holds for AuthorizationBy and
    ''' AuthorizationOn.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")> _
    Public Property HasValidate() As Boolean

        Get

            Return Me._HasValidate

        End Get

        Set(ByVal value As Boolean)

            If (Me._HasValidate <> value) Then

                Me.SendPropertyChanging()

                Me._HasValidate = value

                Me.SendPropertyChanged("HasValidate")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateBy", DbType:="VarChar(100)")> _
    Public Property ValidateBy() As String

        Get

            Return Me._ValidateBy

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._ValidateBy, value) = false) Then

                Me.SendPropertyChanging()

                Me._ValidateBy = value

                Me.SendPropertyChanged("ValidateBy")

            End If

        End Set

    End Property

    ''' <summary>
    ''' ValidateOn is a nullable datetime, so it keeps the time and is subject to the same rounding
    ''' as CreatedOn, while allowing NULL when unset.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")> _
    Public Property ValidateOn() As Nullable(Of Date)

        Get

            Return Me._ValidateOn

        End Get

        Set(ByVal value As Nullable(Of Date))

            If (Me._ValidateOn.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._ValidateOn = value

                Me.SendPropertyChanged("ValidateOn")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationBy", DbType:="VarChar(100)")> _
    Public Property AuthorizationBy() As String

        Get

            Return Me._AuthorizationBy

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._AuthorizationBy, value) = false) Then

                Me.SendPropertyChanging()

                Me._AuthorizationBy = value

                Me.SendPropertyChanged("AuthorizationBy")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationOn", DbType:="DateTime")> _
    Public Property AuthorizationOn() As Nullable(Of Date)

        Get

            Return Me._AuthorizationOn

        End Get

        Set(ByVal value As Nullable(Of Date))

            If (Me._AuthorizationOn.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._AuthorizationOn = value

                Me.SendPropertyChanged("AuthorizationOn")

            End If

        End Set

    End Property

    ''' <summary>
    ''' BranchNo is an optional Int. No value saves NULL, which differs from a branch number of 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")> _
    Public Property BranchNo() As Nullable(Of Integer)

        Get

            Return Me._BranchNo

        End Get

        Set(ByVal value As Nullable(Of Integer))

            If (Me._BranchNo.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._BranchNo = value

                Me.SendPropertyChanged("BranchNo")

            End If

        End Set

    End Property

    ''' <summary>
    ''' KodeFakturPajak, FakturPajakNo and FakturPajakDate are all optional, so a row without them
    ''' saves NULL in each. The setters check neither length nor format.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_KodeFakturPajak", DbType:="VarChar(50)")> _
    Public Property KodeFakturPajak() As String

        Get

            Return Me._KodeFakturPajak

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._KodeFakturPajak, value) = false) Then

                Me.SendPropertyChanging()

                Me._KodeFakturPajak = value

                Me.SendPropertyChanged("KodeFakturPajak")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FakturPajakNo", DbType:="VarChar(100)")> _
    Public Property FakturPajakNo() As String

        Get

            Return Me._FakturPajakNo

        End Get

        Set(ByVal value As String)

            If (String.Equals(Me._FakturPajakNo, value) = false) Then

                Me.SendPropertyChanging()

                Me._FakturPajakNo = value

                Me.SendPropertyChanged("FakturPajakNo")

            End If

        End Set

    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FakturPajakDate", DbType:="Date")> _
    Public Property FakturPajakDate() As Nullable(Of Date)

        Get

            Return Me._FakturPajakDate

        End Get

        Set(ByVal value As Nullable(Of Date))

            ' As with the other nullable dates, a time part set here passes the equality check as
            ' a change but is dropped by the date column on save.
            If (Me._FakturPajakDate.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._FakturPajakDate = value

                Me.SendPropertyChanged("FakturPajakDate")

            End If

        End Set

    End Property

    ''' <summary>
    ''' The events are declared with Implements so that the DataContext and binding code can find
    ''' them through the interfaces. VB also creates a hidden PropertyChangingEvent field holding
    ''' the subscribers, which SendPropertyChanging tests.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' The PropertyChanged event likewise gets a hidden PropertyChangedEvent field, which
    ''' SendPropertyChanged tests before raising.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every setter calls this before writing its field. Because it is Overridable, an override
    ''' that skips the base call stops the change tracker from copying original values, and later
    ''' changes to that entity would then go unsent.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        ' Testing the hidden delegate field skips the raise when no one has subscribed, for
        ' example a Purchase built with New and not yet attached to a DataContext.
        If (Not (Me.PropertyChangingEvent Is Nothing)) Then

            ' Passes the shared empty-name args, so a handler cannot tell which property is about
            ' to change.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    ''' <summary>
    ''' Every setter calls this with its own property name, after the new value is in place. An
    ''' override therefore sees each change by name and can read the updated property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])

        ' When no one is listening, the method returns without allocating an args object.
        If (Not (Me.PropertyChangedEvent Is Nothing)) Then

            ' Unlike the shared changing args, a new args object is built per call to carry the
            ' name, because bindings need to know which property to refresh.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

End Class
