' Carries one result row whose column names, SQL types and nullability are declared by the LINQ to
' SQL ColumnAttribute on each property. Every attribute names a private field as its Storage, so
' when LINQ to SQL materializes a row it writes those fields directly and bypasses the setters.
' Callers then read and change values through the public properties. Each setter stores the
' incoming value only when it differs from the current one and raises no notification, so no call
' order is required.
#Region " Imports "

Imports VB = GlobalVariables.StaticVariableHelper

#End Region

''' <summary>
''' No constructor is declared, so a new instance starts with Nothing strings, zero numbers, False
''' flags, nullable fields without a value and non-nullable dates at Date.MinValue until a row or a
''' caller fills them.
''' </summary>
Public Class SPLoadDeliveryOrderResult

#Region " Private Members "

  ''' <summary>
  ''' Backs a Char(10) column, and SQL Server pads char values to the full width. A key stored as A1
  ''' is therefore read back as A1 followed by eight spaces and does not equal the unpadded text.
  ''' </summary>
  Private _DeliveryOrderNo As String

  Private _DeliveryOrderID As String

  Private _CustomerNo As String

  ''' <summary>
  ''' Mapped from a Date column, so values read from the database carry a midnight time of day.
  ''' </summary>
  Private _DeliveryDate As Date

  ''' <summary>
  ''' TinyInt allowing NULL: either no value or a number from 0 to 255.
  ''' </summary>
  Private _ShippingTypeNo As Byte?

  Private _ShipmentNo As Integer?

  Private _ShipDate As Date

  Private _IsClosed As Boolean

  Private _Description As String

  Private _TotalPrint As Integer

  Private _CreatedBy As String

  Private _CreatedOn As Date

  Private _UpdateBy As String

  Private _UpdateOn As Date

  Private _HasValidate As Boolean

  Private _ValidateBy As String

  Private _ValidateOn As Date?

#End Region

#Region " Properties "

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property DeliveryOrderNo() As String
    Get
      Return Me._DeliveryOrderNo
    End Get
    Set(ByVal value As String)
      ' The shared String.Equals is ordinal and case-sensitive and counts two Nothing values as
      ' equal, so assigning the same text, or Nothing over Nothing, skips the store.
      If Not String.Equals(Me._DeliveryOrderNo, value) Then
        Me._DeliveryOrderNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryOrderID", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
  Public Property DeliveryOrderID() As String
    Get
      Return Me._DeliveryOrderID
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._DeliveryOrderID, value) Then
        Me._DeliveryOrderID = value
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

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryDate", DbType:="Date NOT NULL")>
  Public Property DeliveryDate() As Date
    Get
      Return Me._DeliveryDate
    End Get
    Set(ByVal value As Date)
      ' Date.Equals compares ticks and ignores Kind, so a value with the same instant but another
      ' Kind is treated as equal and the old Kind stays in the field.
      If Not Date.Equals(Me._DeliveryDate, value) Then
        Me._DeliveryDate = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingTypeNo", DbType:="TinyInt")>
  Public Property ShippingTypeNo() As Byte?
    Get
      Return Me._ShippingTypeNo
    End Get
    Set(ByVal value As Byte?)
      ' Nullable Equals is True when neither side has a value and False when only one does, so
      ' setting Nothing over 5 still stores Nothing.
      If Not Me._ShippingTypeNo.Equals(value) Then
        Me._ShippingTypeNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentNo", DbType:="Int")>
  Public Property ShipmentNo() As Integer?
    Get
      Return Me._ShipmentNo
    End Get
    Set(ByVal value As Integer?)
      If Not Me._ShipmentNo.Equals(value) Then
        Me._ShipmentNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipDate", DbType:="Date NOT NULL")>
  Public Property ShipDate() As Date
    Get
      Return Me._ShipDate
    End Get
    Set(ByVal value As Date)
      If Not Date.Equals(Me._ShipDate, value) Then
        Me._ShipDate = value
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
  ''' No CanBeNull is given and the column allows NULL, so Description can come back as Nothing.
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

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
  Public Property TotalPrint() As Integer
    Get
      Return Me._TotalPrint
    End Get
    Set(ByVal value As Integer)
      ' Integer.Equals with two arguments resolves to the shared Object.Equals, which boxes both
      ' and compares them by value; 3 against 3 is equal and the field is left alone.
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
  ''' A NULL column leaves this without a value instead of setting Date.MinValue. Callers check
  ''' HasValue before reading Value, which throws InvalidOperationException when empty.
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

#End Region

End Class
