' Holds one result row of requisition columns for LINQ to SQL, which fills the private fields
' named as Storage in each ColumnAttribute without calling the setters. The properties expose
' those fields. Each setter writes only when the new value differs from the stored one, so
' repeated assignments of an equal value leave the object unchanged. No member depends on another
' being called first.
#Region " Imports "

Imports VB = GlobalVariables.StaticVariableHelper

#End Region

''' <summary>
''' No setter checks that values fit their declared column types; a string longer than the
''' VarChar(100) or Char(10) width is kept as is in memory.
''' </summary>
Public Class SPLoadPurchaseRequisitionResult

#Region " Private Members "

  Private _PurchaseRequisitionNo As String

  Private _PurchaseRequisitionID As String

  Private _RequisitionDate As Date

  Private _IsClosed As Boolean

  ''' <summary>
  ''' Int NOT NULL, so no loaded row leaves this unset; an instance built in code reports 0 until
  ''' assigned.
  ''' </summary>
  Private _TotalPrint As Integer

  Private _Description As String

  Private _CreatedBy As String

  Private _CreatedOn As Date

  Private _UpdateBy As String

  Private _UpdateOn As Date

  Private _HasValidate As Boolean

  Private _ValidateBy As String

  Private _ValidateOn As Date?

  Private _RequisitionStatusNo As Byte

#End Region

#Region " Properties "

  ''' <summary>
  ''' Char(10) NOT NULL: LINQ to SQL expects a value on every row, and shorter values come back
  ''' right-padded with spaces to ten characters.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseRequisitionNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
  Public Property PurchaseRequisitionNo() As String
    Get
      Return Me._PurchaseRequisitionNo
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._PurchaseRequisitionNo, value) Then
        Me._PurchaseRequisitionNo = value
      End If
    End Set
  End Property

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseRequisitionID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
  Public Property PurchaseRequisitionID() As String
    Get
      Return Me._PurchaseRequisitionID
    End Get
    Set(ByVal value As String)
      If Not String.Equals(Me._PurchaseRequisitionID, value) Then
        Me._PurchaseRequisitionID = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Date-only column; values read from it have a time of day of midnight.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RequisitionDate", DbType:="Date NOT NULL")>
  Public Property RequisitionDate() As Date
    Get
      Return Me._RequisitionDate
    End Get
    Set(ByVal value As Date)
      If Not Date.Equals(Me._RequisitionDate, value) Then
        Me._RequisitionDate = value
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

  ''' <summary>
  ''' SQL Server cannot compare Text values for equality, so UpdateCheck.Never keeps this column out
  ''' of the optimistic concurrency check LINQ to SQL would build for an update. CanBeNull:=False
  ''' still declares that every row has a description.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text NOT NULL", CanBeNull:=False, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
  Public Property Description() As String
    Get
      Return Me._Description
    End Get
    Set(ByVal value As String)
      ' Equal text, compared ordinally, is not reassigned. A change only in letter case, such as
      ' abc to ABC, does count as different and is stored.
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

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")>
  Public Property ValidateOn() As Date?
    Get
      Return Me._ValidateOn
    End Get
    Set(ByVal value As Date?)
      ' Stores Nothing over a set value, since Nullable Equals returns False when only one side
      ' has a value.
      If Not Me._ValidateOn.Equals(value) Then
        Me._ValidateOn = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' TinyInt NOT NULL maps to a plain Byte, so this always holds a number from 0 to 255 and
  ''' defaults to 0 before a row is loaded.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RequisitionStatusNo", DbType:="TinyInt NOT NULL")>
  Public Property RequisitionStatusNo() As Byte
    Get
      Return Me._RequisitionStatusNo
    End Get
    Set(ByVal value As Byte)
      ' Byte.Equals with two arguments is the shared Object.Equals, comparing the boxed bytes by
      ' value.
      If Not Byte.Equals(Me._RequisitionStatusNo, value) Then
        Me._RequisitionStatusNo = value
      End If
    End Set
  End Property

#End Region

End Class
