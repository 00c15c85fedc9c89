' Represents one quotation result row, with amounts, tax settings, status and audit columns
' declared through LINQ to SQL ColumnAttribute mappings. Materialization writes the private
' Storage fields directly, after which callers use the properties to read or replace values. Each
' setter compares the incoming value with the stored one, using the string, decimal, date or
' nullable equality that fits its type, and assigns only on a difference. The amount fields are
' independent stored values: nothing in the class calculates one from another.
#Region " Imports "

Imports VB = GlobalVariables.StaticVariableHelper

#End Region

''' <summary>
''' Properties carry no range checks, so a setter accepts any value of its type, including negative
''' amounts.
''' </summary>
Public Class SPLoadSalesQuotationResult

#Region " Private Members "

  Private _SalesQuotationNo As String

  Private _SalesQuotationID As String

  Private _QuoteDate As Date

  Private _QuoteTo As String

  Private _CustomerNo As String

  ''' <summary>
  ''' Backed by a Money column, which holds four decimal places, so a rate read from the database
  ''' has at most four digits after the point.
  ''' </summary>
  Private _CurrencyConvertion As Decimal

  Private _SubTotal As Decimal

  ''' <summary>
  ''' Discount is held as text of up to 50 characters that must not be NULL at the database level;
  ''' this class does not parse it or relate it to DiscountValue.
  ''' </summary>
  Private _Discount As String

  ''' <summary>
  ''' Nullable: a NULL DiscountValue column leaves this without a value, which differs from a
  ''' discount of 0.
  ''' </summary>
  Private _DiscountValue As Decimal?

  Private _IsTaxable As Boolean

  ''' <summary>
  ''' TaxNo, PercentageTax and TaxValue all come from nullable columns, while IsTaxable is Bit NOT
  ''' NULL. A row can therefore report IsTaxable as True or False with any combination of these
  ''' three set or empty; nothing here ties them together.
  ''' </summary>
  Private _TaxNo As Integer?

  Private _PercentageTax As Decimal?

  Private _TaxValue As Decimal?

  Private _Freight As Decimal

  Private _GrandTotal As Decimal

  Private _Description As String

  Private _QuoteStatusNo As Byte

  Private _IsClosed As Boolean

  Private _TotalPrint As Integer

  Private _CreatedBy As String

  Private _CreatedOn As Date

  Private _UpdateBy As String

  Private _UpdateOn As Date

  Private _HasValidate As Boolean

  Private _ValidateBy As String

  Private _ValidateOn As Date?

  Private _AuthorizationBy As String

  Private _AuthorizationOn As Date?

#End Region

#Region " Properties "

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesQuotationNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property SalesQuotationNo() As String
    Get
      Return Me._SalesQuotationNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._SalesQuotationNo, value) Then
        Me._SalesQuotationNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesQuotationID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property SalesQuotationID() As String
    Get
      Return Me._SalesQuotationID
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._SalesQuotationID, value) Then
        Me._SalesQuotationID = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QuoteDate", DbType:="Date NOT NULL")>
  Public Property QuoteDate() As Date
    Get
      Return Me._QuoteDate
    End Get
    Set(ByVal value As Date)
      If Not Date.Equals(Me._QuoteDate, value) Then
        Me._QuoteDate = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QuoteTo", DbType:="VarChar(200)")>
  Public Property QuoteTo() As String
    Get
      Return Me._QuoteTo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._QuoteTo, value) Then
        Me._QuoteTo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property CustomerNo() As String
    Get
      Return Me._CustomerNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._CustomerNo, value) Then
        Me._CustomerNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>
  Public Property CurrencyConvertion() As Decimal
    Get
      Return Me._CurrencyConvertion
    End Get
    Set(ByVal value As Decimal)
      ' Decimal.Equals compares numeric value and ignores scale. Assigning 1.00 over a stored 1.0
      ' counts as equal, so the field keeps 1.0, which still prints with one decimal place.
      If Not Decimal.Equals(Me._CurrencyConvertion, value) Then
        Me._CurrencyConvertion = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' SubTotal, Freight and GrandTotal map Money NOT NULL columns, so they are plain Decimal values
  ''' that read 0 on a fresh instance.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubTotal", DbType:="Money NOT NULL")>
  Public Property SubTotal() As Decimal
    Get
      Return Me._SubTotal
    End Get
    Set(ByVal value As Decimal)
      If Not Decimal.Equals(Me._SubTotal, value) Then
        Me._SubTotal = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
  Public Property Discount() As String
    Get
      Return Me._Discount
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._Discount, value) Then
        Me._Discount = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountValue", DbType:="Money")>
  Public Property DiscountValue() As Decimal?
    Get
      Return Me._DiscountValue
    End Get
    Set(ByVal value As Decimal?)
      If Not Me._DiscountValue.Equals(value) Then
        Me._DiscountValue = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>
  Public Property IsTaxable() As Boolean
    Get
      Return Me._IsTaxable
    End Get
    Set(ByVal value As Boolean)
      If Not Boolean.Equals(Me._IsTaxable, value) Then
        Me._IsTaxable = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")>
  Public Property TaxNo() As Integer?
    Get
      Return Me._TaxNo
    End Get
    Set(ByVal value As Integer?)
      If Not Me._TaxNo.Equals(value) Then
        Me._TaxNo = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Decimal(18,5) allows up to 13 digits before the point and 5 after, so 12.34567 fits but a
  ''' sixth fractional digit does not.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>
  Public Property PercentageTax() As Decimal?
    Get
      Return Me._PercentageTax
    End Get
    Set(ByVal value As Decimal?)
      ' Setting Nothing over a stored 10.5 stores Nothing, because Nullable Equals reports False
      ' when only one side has a value; Nothing over Nothing is skipped.
      If Not Me._PercentageTax.Equals(value) Then
        Me._PercentageTax = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxValue", DbType:="Money")>
  Public Property TaxValue() As Decimal?
    Get
      Return Me._TaxValue
    End Get
    Set(ByVal value As Decimal?)
      If Not Me._TaxValue.Equals(value) Then
        Me._TaxValue = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Freight", DbType:="Money NOT NULL")>
  Public Property Freight() As Decimal
    Get
      Return Me._Freight
    End Get
    Set(ByVal value As Decimal)
      If Not Decimal.Equals(Me._Freight, value) Then
        Me._Freight = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' GrandTotal is read as stored and is not recomputed from SubTotal, DiscountValue, TaxValue or
  ''' Freight when those change.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GrandTotal", DbType:="Money NOT NULL")>
  Public Property GrandTotal() As Decimal
    Get
      Return Me._GrandTotal
    End Get
    Set(ByVal value As Decimal)
      If Not Decimal.Equals(Me._GrandTotal, value) Then
        Me._GrandTotal = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Text columns cannot be compared for equality in SQL Server, so UpdateCheck.Never leaves this
  ''' one out of the LINQ to SQL concurrency check. No CanBeNull is set, so the mapping allows NULL
  ''' here.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
  Public Property Description() As String
    Get
      Return Me._Description
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._Description, value) Then
        Me._Description = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' TinyInt NOT NULL, so the status is always a number from 0 to 255 and is never missing on a
  ''' loaded row.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QuoteStatusNo", DbType:="TinyInt NOT NULL")>
  Public Property QuoteStatusNo() As Byte
    Get
      Return Me._QuoteStatusNo
    End Get
    Set(ByVal value As Byte)
      If Not Byte.Equals(Me._QuoteStatusNo, value) Then
        Me._QuoteStatusNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")>
  Public Property IsClosed() As Boolean
    Get
      Return Me._IsClosed
    End Get
    Set(ByVal value As Boolean)
      If Not Boolean.Equals(Me._IsClosed, value) Then
        Me._IsClosed = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
  Public Property TotalPrint() As Integer
    Get
      Return Me._TotalPrint
    End Get
    Set(ByVal value As Integer)
      If Not Integer.Equals(Me._TotalPrint, value) Then
        Me._TotalPrint = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property CreatedBy() As String
    Get
      Return Me._CreatedBy
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._CreatedBy, value) Then
        Me._CreatedBy = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
  Public Property CreatedOn() As Date
    Get
      Return Me._CreatedOn
    End Get
    Set(ByVal value As Date)
      ' Date.Equals ignores Kind and compares ticks. A Local and an Unspecified value with the
      ' same ticks are equal, so the setter keeps the existing Kind.
      If Not Date.Equals(Me._CreatedOn, value) Then
        Me._CreatedOn = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property UpdateBy() As String
    Get
      Return Me._UpdateBy
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._UpdateBy, value) Then
        Me._UpdateBy = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
  Public Property UpdateOn() As Date
    Get
      Return Me._UpdateOn
    End Get
    Set(ByVal value As Date)
      If Not Date.Equals(Me._UpdateOn, value) Then
        Me._UpdateOn = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")>
  Public Property HasValidate() As Boolean
    Get
      Return Me._HasValidate
    End Get
    Set(ByVal value As Boolean)
      If Not Boolean.Equals(Me._HasValidate, value) Then
        Me._HasValidate = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateBy", DbType:="VarChar(100)")>
  Public Property ValidateBy() As String
    Get
      Return Me._ValidateBy
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._ValidateBy, value) Then
        Me._ValidateBy = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' ValidateOn and AuthorizationOn are the only nullable dates in this class. QuoteDate, CreatedOn
  ''' and UpdateOn are non-nullable, so an instance made in code reports Date.MinValue for them
  ''' until they are set.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")>
  Public Property ValidateOn() As Date?
    Get
      Return Me._ValidateOn
    End Get
    Set(ByVal value As Date?)
      If Not Me._ValidateOn.Equals(value) Then
        Me._ValidateOn = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationBy", DbType:="VarChar(100)")>
  Public Property AuthorizationBy() As String
    Get
      Return Me._AuthorizationBy
    End Get
    Set(ByVal value As String)
      ' AuthorizationBy maps a nullable VarChar(100), so it may be Nothing. The ordinal
      ' String.Equals treats Nothing and an empty string as different, so replacing one with the
      ' other is stored.
      If Not String.Equals(Me._AuthorizationBy, value) Then
        Me._AuthorizationBy = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Read Value only after checking HasValue; a NULL column leaves this empty and Value would then
  ''' throw InvalidOperationException.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationOn", DbType:="DateTime")>
  Public Property AuthorizationOn() As Date?
    Get
      Return Me._AuthorizationOn
    End Get
    Set(ByVal value As Date?)
      If Not Me._AuthorizationOn.Equals(value) Then
        Me._AuthorizationOn = value
      End If
    End Set
  End Property

#End Region

End Class
