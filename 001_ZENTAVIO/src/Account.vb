' Maps one row of the dbo.Accounts table to an object that LINQ to SQL can load, track and save.
' Each column lives in the private field named by its Column attribute's Storage, so rows read
' from the database fill the fields directly and raise no events. Each public setter compares the
' new value with the stored one and, only when they differ, calls SendPropertyChanging, writes the
' field, then calls SendPropertyChanged with the property name. That order lets a change tracker
' copy the old values before the first write, and lets bound views refresh after it.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Accounts")>  _
Public Class Account
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' A single instance with an empty property name is shared by every Account and every raise of
	''' PropertyChanging, so the event allocates nothing; listeners cannot learn from these args
	''' which property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _AccountNo As String
	
	Private _AccountID As String
	
	Private _AccountTypeNo As Byte
	
	Private _AccountName As String
	
	Private _ParentAccountNo As String
	
	Private _IsSuspended As Boolean
	
	Private _IsFiscal As Boolean
	
	Private _Description As String
	
	Private _OpeningBalance As Decimal
	
	Private _OpeningDate As System.Nullable(Of Date)
	
	Private _TotalChild As Integer
	
	Private _LevelNo As Integer
	
	Private _Balance As Decimal
	
	Private _CreatedBy As String
	
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Private _IsProduction As Boolean
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' AccountNo is the only primary key column; as Char(10) the server pads shorter values with
	''' spaces, so a key written as "A1" reads back padded to ten characters, and String.Equals
	''' treats the two forms as different.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property AccountNo() As String
		Get
			Return Me._AccountNo
		End Get
		Set
			' The shared, ordinal String.Equals accepts Nothing on either side; Nothing and an
			' empty string count as different, so moving from one to the other raises both events.
			If (String.Equals(Me._AccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._AccountNo = value
				Me.SendPropertyChanged("AccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property AccountID() As String
		Get
			Return Me._AccountID
		End Get
		Set
			If (String.Equals(Me._AccountID, value) = false) Then
				Me.SendPropertyChanging
				Me._AccountID = value
				Me.SendPropertyChanged("AccountID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountTypeNo", DbType:="TinyInt NOT NULL")>  _
	Public Property AccountTypeNo() As Byte
		Get
			Return Me._AccountTypeNo
		End Get
		Set
			If ((Me._AccountTypeNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._AccountTypeNo = value
				Me.SendPropertyChanged("AccountTypeNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property AccountName() As String
		Get
			Return Me._AccountName
		End Get
		Set
			If (String.Equals(Me._AccountName, value) = false) Then
				Me.SendPropertyChanging
				Me._AccountName = value
				Me.SendPropertyChanged("AccountName")
			End If
		End Set
	End Property
	
	''' <summary>
	''' ParentAccountNo has the same Char(10) shape as AccountNo but allows NULL and carries no
	''' association attribute, so this class neither loads a parent Account nor checks that one
	''' exists.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ParentAccountNo", DbType:="Char(10)")>  _
	Public Property ParentAccountNo() As String
		Get
			Return Me._ParentAccountNo
		End Get
		Set
			If (String.Equals(Me._ParentAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ParentAccountNo = value
				Me.SendPropertyChanged("ParentAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsSuspended", DbType:="Bit NOT NULL")>  _
	Public Property IsSuspended() As Boolean
		Get
			Return Me._IsSuspended
		End Get
		Set
			If ((Me._IsSuspended = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsSuspended = value
				Me.SendPropertyChanged("IsSuspended")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsFiscal", DbType:="Bit NOT NULL")>  _
	Public Property IsFiscal() As Boolean
		Get
			Return Me._IsFiscal
		End Get
		Set
			If ((Me._IsFiscal = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsFiscal = value
				Me.SendPropertyChanged("IsFiscal")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Description is NOT NULL with CanBeNull false, so the database column rejects a Nothing left
	''' here when the row is saved.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningBalance", DbType:="Money NOT NULL")>  _
	Public Property OpeningBalance() As Decimal
		Get
			Return Me._OpeningBalance
		End Get
		Set
			' Decimal equality ignores scale, so once OpeningBalance holds 1.0, setting 1.00
			' counts as no change: no event fires and the stored value keeps its single decimal
			' place.
			If ((Me._OpeningBalance = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._OpeningBalance = value
				Me.SendPropertyChanged("OpeningBalance")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningDate", DbType:="Date")>  _
	Public Property OpeningDate() As System.Nullable(Of Date)
		Get
			Return Me._OpeningDate
		End Get
		Set
			' Nullable.Equals treats two empty values as equal and an empty value as unequal to
			' any date, so Nothing to Nothing is skipped while Nothing to a date raises both
			' events.
			If (Me._OpeningDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._OpeningDate = value
				Me.SendPropertyChanged("OpeningDate")
			End If
		End Set
	End Property
	
	''' <summary>
	''' TotalChild, LevelNo and Balance are plain stored columns; nothing in this class counts
	''' children, computes depth or sums entries, so callers must keep them consistent with the rows
	''' they describe.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalChild", DbType:="Int NOT NULL")>  _
	Public Property TotalChild() As Integer
		Get
			Return Me._TotalChild
		End Get
		Set
			If ((Me._TotalChild = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalChild = value
				Me.SendPropertyChanged("TotalChild")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LevelNo", DbType:="Int NOT NULL")>  _
	Public Property LevelNo() As Integer
		Get
			Return Me._LevelNo
		End Get
		Set
			If ((Me._LevelNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._LevelNo = value
				Me.SendPropertyChanged("LevelNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Balance", DbType:="Money NOT NULL")>  _
	Public Property Balance() As Decimal
		Get
			Return Me._Balance
		End Get
		Set
			If ((Me._Balance = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Balance = value
				Me.SendPropertyChanged("Balance")
			End If
		End Set
	End Property
	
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
	Public Property CreatedOn() As Date
		Get
			Return Me._CreatedOn
		End Get
		Set
			' Date equality compares ticks and ignores Kind, so replacing a local time with a UTC
			' time of the same clock reading raises no event.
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsProduction", DbType:="Bit NOT NULL")>  _
	Public Property IsProduction() As Boolean
		Get
			Return Me._IsProduction
		End Get
		Set
			If ((Me._IsProduction = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsProduction = value
				Me.SendPropertyChanged("IsProduction")
			End If
		End Set
	End Property

    Private _CashBank As Byte

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CashBank", DbType:="TinyInt NOT NULL")> _
    Public Property CashBank() As Byte
        Get
            Return Me._CashBank
        End Get
        Set(ByVal value As Byte)
            ' The <> test behaves the same as the = false form in the other setters, so only a
            ' different byte raises events.
            If (Me._CashBank <> value) Then
                Me.SendPropertyChanging()
                Me._CashBank = value
                Me.SendPropertyChanged("CashBank")
            End If
        End Set
    End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Overridable, so a subclass can hook the moment before any field changes; it is called once
	''' per effective assignment, always with the shared empty-name args.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Called after the field is written, with the property name as a string literal; a renamed
	''' property whose literal is not updated leaves bound listeners refreshing a name that no
	''' longer exists.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
