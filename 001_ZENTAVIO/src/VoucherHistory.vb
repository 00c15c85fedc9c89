' Maps each row of dbo.VoucherHistories, a record tied to a voucher number with a reference date,
' a source code, reference numbers and free-text remarks. No is an identity column that the
' database assigns. The other properties are plain values guarded by the same change check, which
' raises PropertyChanging, stores the value, then raises PropertyChanged. Rows loaded through
' Storage fields raise no events.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Table(Name:="dbo.VoucherHistories")>  _
Partial Public Class VoucherHistory
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	#Region "Private Fields"
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Private _No As Long
		Private _VoucherNo As Long
		Private _RefDate As Date
		Private _SourceNo As Byte
		Private _RefNo As String
		Private _RefDetailNo As String
		Private _Remarks As String
#End Region
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
    #End Region
	
	Public Sub New()
		OnCreated
	End Sub
	
	#Region " Properties "
    ''' <summary>
    ''' IsDbGenerated leaves No out of the INSERT, and AutoSync.OnInsert reads the new identity back
    ''' into _No after the insert. A value set before saving is therefore replaced by the database's
    ''' value.
    ''' </summary>
    <Column(Storage:="_No", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property No As Long
        Get
            Return Me._No
        End Get
        Set(value As Long)
            ' When the identity is read back after an insert, it is written straight into the
            ' Storage field, so this setter's events fire only for assignments made in code.
            If ((Me._No = value) = False) Then
                Me.SendPropertyChanging()
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    <Column(Storage:="_VoucherNo", DbType:="BigInt NOT NULL")>
		Public Property VoucherNo As Long
			Get
				Return Me._VoucherNo
			End Get
			Set
				If ((Me._VoucherNo = value) = false) Then
					Me.SendPropertyChanging
					Me._VoucherNo = value
					Me.SendPropertyChanged("VoucherNo")
				End If
			End Set
		End Property
		
    ''' <summary>
    ''' The SQL date type has no time part. A RefDate holding 14:30 on some day is stored as that
    ''' day at midnight.
    ''' </summary>
    <Column(Storage:="_RefDate", DbType:="Date NOT NULL")>
		Public Property RefDate As Date
			Get
				Return Me._RefDate
			End Get
			Set
				If ((Me._RefDate = value) = false) Then
					Me.SendPropertyChanging
					Me._RefDate = value
					Me.SendPropertyChanged("RefDate")
				End If
			End Set
		End Property
		
    ''' <summary>
    ''' Byte matches TinyInt, so SourceNo only holds 0 to 255. Converting a larger Integer to Byte
    ''' throws an OverflowException before it reaches this setter.
    ''' </summary>
    <Column(Storage:="_SourceNo", DbType:="TinyInt NOT NULL")>
		Public Property SourceNo As Byte
			Get
				Return Me._SourceNo
			End Get
			Set
				If ((Me._SourceNo = value) = false) Then
					Me.SendPropertyChanging
					Me._SourceNo = value
					Me.SendPropertyChanged("SourceNo")
				End If
			End Set
		End Property
		
    ''' <summary>
    ''' RefNo is Char(10) and RefDetailNo is Char(15). Shorter values come back padded with spaces
    ''' to those lengths.
    ''' </summary>
    <Column(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>
    Public Property RefNo As String
        Get
            Return Me._RefNo
        End Get
        Set
				If (String.Equals(Me._RefNo, value) = false) Then
					Me.SendPropertyChanging
					Me._RefNo = value
					Me.SendPropertyChanged("RefNo")
				End If
			End Set
		End Property
		
    <Column(Storage:="_RefDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false)>
    Public Property RefDetailNo As String
        Get
            Return Me._RefDetailNo
        End Get
        Set
				If (String.Equals(Me._RefDetailNo, value) = false) Then
					Me.SendPropertyChanging
					Me._RefDetailNo = value
					Me.SendPropertyChanged("RefDetailNo")
				End If
			End Set
		End Property
		
    ''' <summary>
    ''' The column is NOT NULL, so Remarks must be set before insert. An empty string is accepted,
    ''' but Nothing is sent as NULL and rejected by the database.
    ''' </summary>
    <Column(Storage:="_Remarks", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>
    Public Property Remarks As String
        Get
            Return Me._Remarks
        End Get
        Set
				If (String.Equals(Me._Remarks, value) = false) Then
					Me.SendPropertyChanging
					Me._Remarks = value
					Me.SendPropertyChanged("Remarks")
				End If
			End Set
		End Property
		#End Region
	
	#Region "INotifyPropertyChanging Members"
	
		Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
		
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
#End Region
	
	#Region "INotifyPropertyChanged Members"
	
		Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
		
    ''' <summary>
    ''' Each call creates new args with the given name, so listeners receive the exact property that
    ''' changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

End Class
