' Holds one row of a query result with adjustment columns, and LINQ to SQL fills the private
' fields named in each ColumnAttribute Storage when it materialises rows. The class has no
' TableAttribute, no key and no change events, so it is a plain result shape. Edits made through
' its setters are reported to nothing and are not written back. Each setter still compares before
' assigning, but because the branch holds only the assignment, the outcome matches a plain
' assignment.
Imports System.Data.Linq.Mapping

Public Class SPLoadAdjustmentResult
	
	Private _AdjustmentNo As String
	
	Private _AdjustmentID As String
	
	Private _AdjustmentDate As Date
	
	Private _IsPositive As Boolean
	
	Private _AdjustmentAccountNo As String
	
	Private _Description As String
	
	Private _Total As Decimal
	
	Private _IsClosed As Boolean
	
	Private _TotalPrint As Integer
	
	Private _CreatedBy As String
	
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Private _HasValidate As Boolean
	
	Private _ValidateBy As String
	
	Private _ValidateOn As System.Nullable(Of Date)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' No IsPrimaryKey is declared, so two result rows with the same AdjustmentNo come back as two
	''' separate objects. As Char(10), a shorter value returns padded with spaces.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdjustmentNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
	Public Property AdjustmentNo() As String
		Get
			Return Me._AdjustmentNo
		End Get
		Set
			' Nothing and "" compare as different here, but since no event follows, skipping an
			' equal value changes nothing observable.
			If (String.Equals(Me._AdjustmentNo, value) = false) Then
				Me._AdjustmentNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdjustmentID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
	Public Property AdjustmentID() As String
		Get
			Return Me._AdjustmentID
		End Get
		Set
			If (String.Equals(Me._AdjustmentID, value) = false) Then
				Me._AdjustmentID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdjustmentDate", DbType:="Date NOT NULL")> _
	Public Property AdjustmentDate() As Date
		Get
			Return Me._AdjustmentDate
		End Get
		Set
			If ((Me._AdjustmentDate = value)  _
						= false) Then
				Me._AdjustmentDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsPositive", DbType:="Bit NOT NULL")> _
	Public Property IsPositive() As Boolean
		Get
			Return Me._IsPositive
		End Get
		Set
			If ((Me._IsPositive = value)  _
						= false) Then
				Me._IsPositive = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' This column is nullable, unlike AdjustmentNo, so a row without an account yields Nothing.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdjustmentAccountNo", DbType:="Char(10)")> _
	Public Property AdjustmentAccountNo() As String
		Get
			Return Me._AdjustmentAccountNo
		End Get
		Set
			If (String.Equals(Me._AdjustmentAccountNo, value) = false) Then
				Me._AdjustmentAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set
			If (String.Equals(Me._Description, value) = false) Then
				Me._Description = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' SQL money keeps four decimal places, so a Total read from the column carries at most four,
	''' such as 12.3457.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Total", DbType:="Money NOT NULL")> _
	Public Property Total() As Decimal
		Get
			Return Me._Total
		End Get
		Set
			If ((Me._Total = value)  _
						= false) Then
				Me._Total = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")> _
	Public Property IsClosed() As Boolean
		Get
			Return Me._IsClosed
		End Get
		Set
			If ((Me._IsClosed = value)  _
						= false) Then
				Me._IsClosed = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")> _
	Public Property TotalPrint() As Integer
		Get
			Return Me._TotalPrint
		End Get
		Set
			If ((Me._TotalPrint = value)  _
						= false) Then
				Me._TotalPrint = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
	Public Property CreatedBy() As String
		Get
			Return Me._CreatedBy
		End Get
		Set
			If (String.Equals(Me._CreatedBy, value) = false) Then
				Me._CreatedBy = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
	Public Property CreatedOn() As Date
		Get
			Return Me._CreatedOn
		End Get
		Set
			If ((Me._CreatedOn = value)  _
						= false) Then
				Me._CreatedOn = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
	Public Property UpdateBy() As String
		Get
			Return Me._UpdateBy
		End Get
		Set
			If (String.Equals(Me._UpdateBy, value) = false) Then
				Me._UpdateBy = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
	Public Property UpdateOn() As Date
		Get
			Return Me._UpdateOn
		End Get
		Set
			If ((Me._UpdateOn = value)  _
						= false) Then
				Me._UpdateOn = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' HasValidate is NOT NULL, while ValidateBy and ValidateOn may be NULL. Nothing in this class
	''' keeps the three consistent with one another.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")> _
	Public Property HasValidate() As Boolean
		Get
			Return Me._HasValidate
		End Get
		Set
			If ((Me._HasValidate = value)  _
						= false) Then
				Me._HasValidate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateBy", DbType:="VarChar(100)")> _
	Public Property ValidateBy() As String
		Get
			Return Me._ValidateBy
		End Get
		Set
			If (String.Equals(Me._ValidateBy, value) = false) Then
				Me._ValidateBy = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Nullable(Of Date) matches the nullable DateTime column. A NULL in the row gives HasValue
	''' False instead of Date.MinValue.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")> _
	Public Property ValidateOn() As Global.System.Nullable(Of Date)
		Get
			Return Me._ValidateOn
		End Get
		Set
			' Nullable Equals treats two empty values as equal and an empty value as unequal to
			' any date, so only a real difference reaches the assignment.
			If (Me._ValidateOn.Equals(value) = false) Then
				Me._ValidateOn = value
			End If
		End Set
	End Property
End Class
