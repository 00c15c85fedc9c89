' Maps one row of dbo.SalesQuotationDetails, a quotation line with product, quantities, price,
' discount, total and optional dimensions, to an object for LINQ to SQL. Column values live in the
' private fields named by each Column attribute's Storage, so loaded rows fill the fields
' directly, while assignments from code pass through setters that raise PropertyChanging before
' and PropertyChanged after storing a new value. SalesOrderNo has no Column attribute and raises
' no events, so it is neither saved nor tracked. No member computes Total or DiscountValue from
' other fields; each is stored as assigned.
Imports System.Data.SqlClient
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

''' <summary>
''' Lines link to their quotation only through the SalesQuotationNo string, as no association
''' members are declared.
''' </summary>
<Table(Name:="dbo.SalesQuotationDetails")> _
Public Class SalesQuotationDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Column"


    Private _SalesQuotationDetailNo As String
    ''' <summary>
    ''' Primary key: LINQ to SQL matches objects to rows by it and does not allow it to change on an
    ''' attached object; values shorter than 15 characters come back padded with spaces.
    ''' </summary>
    <Column(Storage:="_SalesQuotationDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property SalesQuotationDetailNo() As String
        Get
            Return Me._SalesQuotationDetailNo
        End Get
        Set(ByVal value As String)
            ' The shared, ordinal String.Equals handles Nothing on either side without an
            ' exception; Nothing and "" count as different and raise events.
            If (Not String.Equals(Me._SalesQuotationDetailNo, value)) Then
                ' Raising PropertyChanging before the assignment lets a change tracker copy the
                ' old value first.
                Me.SendPropertyChanging()
                Me._SalesQuotationDetailNo = value
                Me.SendPropertyChanged("SalesQuotationDetailNo")
            End If
        End Set
    End Property


    Private _SalesQuotationNo As String
    ''' <summary>
    ''' Required quotation number; Char(10) reads back padded to 10 characters.
    ''' </summary>
    <Column(Storage:="_SalesQuotationNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property SalesQuotationNo() As String
        Get
            Return Me._SalesQuotationNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._SalesQuotationNo, value)) Then
                Me.SendPropertyChanging()
                Me._SalesQuotationNo = value
                Me.SendPropertyChanged("SalesQuotationNo")
            End If
        End Set
    End Property


    Private _ProductNo As String
    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._ProductNo, value)) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    Private _ProductName As String
    <Column(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)> _
    Public Property ProductName() As String
        Get
            Return Me._ProductName
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._ProductName, value)) Then
                Me.SendPropertyChanging()
                Me._ProductName = value
                Me.SendPropertyChanged("ProductName")
            End If
        End Set
    End Property

    Private _Qty As Decimal
    ''' <summary>
    ''' Five decimal places are kept; ConvertionValue, TotalQty and QtyProceeded use the same
    ''' Decimal(18,5) type.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale, so replacing 2.5 with 2.50 is no change and raises
            ' nothing.
            If ((Me._Qty = value) = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    Private _ConvertionValue As Decimal
    <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property ConvertionValue() As Decimal
        Get
            Return Me._ConvertionValue
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ConvertionValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._ConvertionValue = value
                Me.SendPropertyChanged("ConvertionValue")
            End If
        End Set
    End Property


    Private _TotalQty As Decimal
    <Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property TotalQty() As Decimal
        Get
            Return Me._TotalQty
        End Get
        Set(ByVal value As Decimal)
            If ((Me._TotalQty = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalQty = value
                Me.SendPropertyChanged("TotalQty")
            End If
        End Set
    End Property

    Private _QtyProceeded As Decimal
    ''' <summary>
    ''' Nothing in this class keeps QtyProceeded at or below TotalQty; that limit rests with the
    ''' callers.
    ''' </summary>
    <Column(Storage:="_QtyProceeded", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyProceeded() As Decimal
        Get
            Return Me._QtyProceeded
        End Get
        Set(ByVal value As Decimal)
            If ((Me._QtyProceeded = value) = False) Then
                Me.SendPropertyChanging()
                Me._QtyProceeded = value
                Me.SendPropertyChanged("QtyProceeded")
            End If
        End Set
    End Property

    Private _UnitName As String
    <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)> _
    Public Property UnitName() As String
        Get
            Return Me._UnitName
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._UnitName, value)) Then
                Me.SendPropertyChanging()
                Me._UnitName = value
                Me.SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    Private _Price As Decimal
    ''' <summary>
    ''' Money holds four decimal places; Price, DiscountValue and Total all use it, so digits past
    ''' the fourth are lost on save.
    ''' </summary>
    <Column(Storage:="_Price", DbType:="Money NOT NULL")> _
    Public Property Price() As Decimal
        Get
            Return Me._Price
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Price = value) = False) Then
                Me.SendPropertyChanging()
                Me._Price = value
                Me.SendPropertyChanged("Price")
            End If
        End Set
    End Property

    Private _IsTaxable As Boolean
    ''' <summary>
    ''' Bit NOT NULL maps to Boolean; a new object starts False, which is written unless set.
    ''' </summary>
    <Column(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>
    Public Property IsTaxable() As Boolean
        Get
            Return Me._IsTaxable
        End Get
        Set(ByVal value As Boolean)
            ' Events fire only when the flag actually flips.
            If ((Me._IsTaxable = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsTaxable = value
                Me.SendPropertyChanged("IsTaxable")
            End If
        End Set
    End Property

    Private _Discount As String
    ''' <summary>
    ''' Discount is text, not a number, and may not be NULL; DiscountValue below holds a Money
    ''' amount, and nothing here converts one into the other.
    ''' </summary>
    <Column(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property Discount() As String
        Get
            Return Me._Discount
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._Discount, value)) Then
                Me.SendPropertyChanging()
                Me._Discount = value
                Me.SendPropertyChanged("Discount")
            End If
        End Set
    End Property

    Private _DiscountValue As Decimal
    <Column(Storage:="_DiscountValue", DbType:="Money NOT NULL")> _
    Public Property DiscountValue() As Decimal
        Get
            Return Me._DiscountValue
        End Get
        Set(ByVal value As Decimal)
            If ((Me._DiscountValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._DiscountValue = value
                Me.SendPropertyChanged("DiscountValue")
            End If
        End Set
    End Property

    Private _Total As Decimal
    ''' <summary>
    ''' Stored as given; not derived here from Qty, Price or DiscountValue.
    ''' </summary>
    <Column(Storage:="_Total", DbType:="Money NOT NULL")> _
    Public Property Total() As Decimal
        Get
            Return Me._Total
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Total = value) = False) Then
                Me.SendPropertyChanging()
                Me._Total = value
                Me.SendPropertyChanged("Total")
            End If
        End Set
    End Property


    Private _Description As String
    ''' <summary>
    ''' Left out of the concurrency check because SQL Server cannot compare Text with =, so a
    ''' concurrent edit to the description alone is not detected.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._Description, value)) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    Private _IsClosed As Boolean
    ''' <summary>
    ''' Stored only; no setter here refuses changes to other fields when IsClosed is True.
    ''' </summary>
    <Column(Storage:="_IsClosed", DbType:="Bit NOT NULL")>
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsClosed = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsClosed = value
                Me.SendPropertyChanged("IsClosed")
            End If
        End Set
    End Property

    Private _Weight As Nullable(Of Decimal)
    ''' <summary>
    ''' Weight and the three dimensions below are optional; Nothing is saved as NULL.
    ''' </summary>
    <Column(Storage:="_Weight", DbType:="Decimal(18,5)")> _
    Public Property Weight() As Nullable(Of Decimal)
        Get
            Return Me._Weight
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            ' Nothing against Nothing is equal and Nothing against 0 is not, so clearing a value,
            ' or setting 0 on an empty one, raises events.
            If _Weight.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._Weight = value
                Me.SendPropertyChanged("Weight")
            End If
        End Set
    End Property

    Private _Length As Nullable(Of Decimal)
    <Column(Storage:="_Length", DbType:="Decimal(18,5)")> _
    Public Property Length() As Nullable(Of Decimal)
        Get
            Return Me._Length
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If _Length.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._Length = value
                Me.SendPropertyChanged("Length")
            End If
        End Set
    End Property

    Private _Width As Nullable(Of Decimal)
    <Column(Storage:="_Width", DbType:="Decimal(18,5)")> _
    Public Property Width() As Nullable(Of Decimal)
        Get
            Return Me._Width
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If _Width.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._Width = value
                Me.SendPropertyChanged("Width")
            End If
        End Set
    End Property

    Private _Height As Nullable(Of Decimal)
    <Column(Storage:="_Height", DbType:="Decimal(18,5)")> _
    Public Property Height() As Nullable(Of Decimal)
        Get
            Return Me._Height
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If _Height.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._Height = value
                Me.SendPropertyChanged("Height")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Not a column: the order holding this line, which SalesOrderForm fills from the order lines' SalesQuotationDetailNo and
    ''' uses to skip quotation lines already taken by the order it edits.
    ''' </summary>
    Public Property SalesOrderNo As String

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Strings start as Nothing and numbers at 0; columns declared NOT NULL need values before the
    ''' row is inserted.
    ''' </summary>
    Public Sub New()

    End Sub
#End Region

#Region "Interface"
    ''' <summary>
    ''' LINQ to SQL subscribes through this interface event to learn that an object is about to be
    ''' modified.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler _
             Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Shared by every instance and reused for each PropertyChanging, so no allocation occurs; its
    ''' empty name means handlers cannot see which property changes.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the delegate field VB generates for the event; Nothing means no
        ' handler is attached.
        If (Not (PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' The event args are built only when someone listens, and each setter's name literal must
        ' equal its property name for bindings to react.
        If (Not (PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

End Class
