' Holds one sales return result row, covering account numbers, tax and discount settings, totals,
' status flags and audit columns, as declared by LINQ to SQL ColumnAttribute mappings. LINQ to SQL
' fills the private fields named as Storage directly, bypassing the setters, and callers then work
' through the public properties. Each setter compares the incoming value with the stored one using
' the equality for its type, assigns only on a difference and raises no notification. No method
' needs another to run first, and no value is derived from another inside the class.
#Region " Imports "

Imports VB = GlobalVariables.StaticVariableHelper

#End Region

''' <summary>
''' No constructor is declared, so before a row is loaded the Boolean flags read False, SubTotal and
''' TotalReturn read 0, and SalesReturnDate reads Date.MinValue.
''' </summary>
Public Class SPLoadSalesReturnResult

#Region " Private Members "

  Private _SalesReturnNo As String

  Private _SalesReturnID As String

  Private _SalesReturnDate As Date

  ''' <summary>
  ''' The four account numbers below come from Char(10) columns that allow NULL, so each may be
  ''' Nothing. When present, values shorter than ten characters come back padded with trailing
  ''' spaces.
  ''' </summary>
  Private _ARAccountNo As String

  Private _SalesTaxAccountNo As String

  Private _RealizeAccountNo As String

  Private _SalesTermDiscountNo As String

  ''' <summary>
  ''' CustomerNo, unlike the account numbers, is Char(10) NOT NULL, so every loaded row has one,
  ''' padded with spaces to ten characters when shorter.
  ''' </summary>
  Private _CustomerNo As String

  ''' <summary>
  ''' Unlike a Money column, Decimal(18,5) keeps five fractional digits, so a rate such as 1.23456
  ''' is read back with all five.
  ''' </summary>
  Private _CurrencyConvertion As Decimal

  ''' <summary>
  ''' IsTaxable is Bit NOT NULL while TaxNo, PercentageTax and TaxValue are nullable; nothing in
  ''' this class enforces any link between the flag and those values.
  ''' </summary>
  Private _IsTaxable As Boolean

  Private _TaxNo As Integer?

  Private _PercentageTax As Decimal?

  Private _TaxValue As Decimal?

  Private _SubTotal As Decimal

  Private _Discount As String

  Private _DiscountValue As Decimal?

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

  Private _ValidateOn As Date?

  Private _IsProcess As Boolean

  Private _TotalPrint As Integer

  Private _AuthorizationBy As String

  Private _AuthorizationOn As Date?

#End Region

#Region " Properties "

  ''' <summary>
  ''' SalesReturnNo maps Char(10) NOT NULL and SalesReturnID a VarChar(100) NOT NULL. Only the char
  ''' column pads shorter values, so the ID keeps its stored length.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesReturnNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property SalesReturnNo() As String
    Get
      Return Me._SalesReturnNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._SalesReturnNo, value) Then
        Me._SalesReturnNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesReturnID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property SalesReturnID() As String
    Get
      Return Me._SalesReturnID
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._SalesReturnID, value) Then
        Me._SalesReturnID = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesReturnDate", DbType:="Date NOT NULL")>
  Public Property SalesReturnDate() As Date
    Get
      Return Me._SalesReturnDate
    End Get
    Set(ByVal value As Date)
      If Not Date.Equals(Me._SalesReturnDate, value) Then
        Me._SalesReturnDate = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ARAccountNo", DbType:="Char(10)")>
  Public Property ARAccountNo() As String
    Get
      Return Me._ARAccountNo
    End Get
    Set(ByVal value As String)
      ' Ordinal comparison: an account number with trailing spaces from the Char(10) column is not
      ' equal to the same number trimmed, so assigning the trimmed form replaces the padded one.
      If Not String.Equals(Me._ARAccountNo, value) Then
        Me._ARAccountNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesTaxAccountNo", DbType:="Char(10)")>
  Public Property SalesTaxAccountNo() As String
    Get
      Return Me._SalesTaxAccountNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._SalesTaxAccountNo, value) Then
        Me._SalesTaxAccountNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RealizeAccountNo", DbType:="Char(10)")>
  Public Property RealizeAccountNo() As String
    Get
      Return Me._RealizeAccountNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._RealizeAccountNo, value) Then
        Me._RealizeAccountNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesTermDiscountNo", DbType:="Char(10)")>
  Public Property SalesTermDiscountNo() As String
    Get
      Return Me._SalesTermDiscountNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._SalesTermDiscountNo, value) Then
        Me._SalesTermDiscountNo = value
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

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Decimal(18,5) NOT NULL")>
  Public Property CurrencyConvertion() As Decimal
    Get
      Return Me._CurrencyConvertion
    End Get
    Set(ByVal value As Decimal)
      ' Decimal.Equals ignores scale, so setting 1.50000 over a stored 1.5 is treated as no change
      ' and the field keeps its original scale.
      If Not Decimal.Equals(Me._CurrencyConvertion, value) Then
        Me._CurrencyConvertion = value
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
      ' Nullable Equals: Nothing over Nothing is skipped, Nothing over 3 or 3 over Nothing is
      ' stored, and 3 over 3 is skipped.
      If Not Me._TaxNo.Equals(value) Then
        Me._TaxNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>
  Public Property PercentageTax() As Decimal?
    Get
      Return Me._PercentageTax
    End Get
    Set(ByVal value As Decimal?)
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

  ''' <summary>
  ''' Discount is text mapped to VarChar(50) NOT NULL; it is kept apart from the numeric
  ''' DiscountValue and nothing here converts between them.
  ''' </summary>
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

  ''' <summary>
  ''' TotalReturn comes from a Money NOT NULL column and is held as stored; changing SubTotal,
  ''' DiscountValue or TaxValue does not update it.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalReturn", DbType:="Money NOT NULL")>
  Public Property TotalReturn() As Decimal
    Get
      Return Me._TotalReturn
    End Get
    Set(ByVal value As Decimal)
      If Not Decimal.Equals(Me._TotalReturn, value) Then
        Me._TotalReturn = value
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

  ''' <summary>
  ''' IsClosed, IsPending and IsProcess are independent Bit NOT NULL flags. No setter changes one
  ''' when another is set, so any combination can be held.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsPending", DbType:="Bit NOT NULL")>
  Public Property IsPending() As Boolean
    Get
      Return Me._IsPending
    End Get
    Set(ByVal value As Boolean)
      If Not Boolean.Equals(Me._IsPending, value) Then
        Me._IsPending = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' VarChar(MAX) with no UpdateCheck setting, so unlike a Text column it keeps the LINQ to SQL
  ''' default and can take part in the concurrency check. CanBeNull is unset, so Nothing is allowed.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>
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
      ' Date.Equals compares ticks and ignores Kind, so replacing a Local value with an
      ' Unspecified one of the same ticks is skipped and Kind is unchanged.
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
      ' Boolean.Equals with two arguments resolves to the shared Object.Equals, comparing the
      ' boxed flags by value.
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
  ''' ValidateOn is nullable while HasValidate is not, so a loaded row can pair either flag value
  ''' with a set or empty time; the class does not keep them in step.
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

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsProcess", DbType:="Bit NOT NULL")>
  Public Property IsProcess() As Boolean
    Get
      Return Me._IsProcess
    End Get
    Set(ByVal value As Boolean)
      If Not Boolean.Equals(Me._IsProcess, value) Then
        Me._IsProcess = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Int NOT NULL, so TotalPrint always has a value, limited to the Integer range; a fresh instance
  ''' reports 0.
  ''' </summary>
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

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationBy", DbType:="VarChar(100)")>
  Public Property AuthorizationBy() As String
    Get
      Return Me._AuthorizationBy
    End Get
    Set(ByVal value As String)
      ' AuthorizationBy may be Nothing because its column allows NULL. String.Equals treats
      ' Nothing and an empty string as different, so swapping one for the other is stored.
      If Not String.Equals(Me._AuthorizationBy, value) Then
        Me._AuthorizationBy = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' AuthorizationOn is nullable like ValidateOn; check HasValue before Value, which throws
  ''' InvalidOperationException when the column was NULL.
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
