' Maps each row of dbo.PurchaseDetailCombinations to one object holding a purchase number, an
' ordered quantity, and returned and received quantities. The row is keyed by the pair
' PurchaseDetailNo and CombinationNo. Setters raise PropertyChanging, store the value, then raise
' PropertyChanged, but only when the value really differs. Loaded rows fill the Storage fields
' directly, so no events fire on load.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Table(Name:="dbo.PurchaseDetailCombinations")>  _
Partial Public Class PurchaseDetailCombination
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	#Region "Private Fields"
		''' <summary>
		''' Shared by all instances. The empty property name means PropertyChanging never says which
		''' property is changing.
		''' </summary>
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		Private _PurchaseDetailNo As String
		Private _CombinationNo As Long
		Private _PurchaseNo As String
		Private _Qty As Decimal
		Private _QtyReturn As Decimal
        Private _QtyReceived As Decimal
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
		''' Both PurchaseDetailNo and CombinationNo carry IsPrimaryKey, so a row is identified only
		''' by the two together. The same detail number may appear with several combination numbers.
		''' </summary>
		<Column(Storage:="_PurchaseDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
		Public Property PurchaseDetailNo As String
			Get
				Return Me._PurchaseDetailNo
			End Get
			Set
				' Two Nothing strings compare equal and raise no events. Nothing versus "" counts
				' as a change.
				If (String.Equals(Me._PurchaseDetailNo, value) = false) Then
					Me.SendPropertyChanging
					Me._PurchaseDetailNo = value
					Me.SendPropertyChanged("PurchaseDetailNo")
				End If
			End Set
		End Property
		
		<Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
		Public Property CombinationNo As Long
			Get
				Return Me._CombinationNo
			End Get
			Set
				If ((Me._CombinationNo = value) = false) Then
					Me.SendPropertyChanging
					Me._CombinationNo = value
					Me.SendPropertyChanged("CombinationNo")
				End If
			End Set
		End Property
		
		''' <summary>
		''' Fixed-length Char(10), so stored values come back padded with spaces to ten characters.
		''' </summary>
		<Column(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
		Public Property PurchaseNo As String
			Get
				Return Me._PurchaseNo
			End Get
			Set
				If (String.Equals(Me._PurchaseNo, value) = false) Then
					Me.SendPropertyChanging
					Me._PurchaseNo = value
					Me.SendPropertyChanged("PurchaseNo")
				End If
			End Set
		End Property
		
		''' <summary>
		''' Qty, QtyReturn and QtyReceived all use Decimal(18,5), so each keeps at most five
		''' fractional digits in the database.
		''' </summary>
		<Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
		Public Property Qty As Decimal
			Get
				Return Me._Qty
			End Get
			Set
				If ((Me._Qty = value) = false) Then
					Me.SendPropertyChanging
					Me._Qty = value
					Me.SendPropertyChanged("Qty")
				End If
			End Set
		End Property
		
		<Column(Storage:="_QtyReturn", DbType:="Decimal(18,5) NOT NULL")>  _
		Public Property QtyReturn As Decimal
			Get
				Return Me._QtyReturn
			End Get
			Set
				If ((Me._QtyReturn = value) = false) Then
					Me.SendPropertyChanging
					Me._QtyReturn = value
					Me.SendPropertyChanged("QtyReturn")
				End If
			End Set
		End Property

        ''' <summary>
        ''' Same change-guard pattern as the other quantities. Assigning an equal value leaves the
        ''' object unchanged for change tracking.
        ''' </summary>
        <Column(Storage:="_QtyReceived", DbType:="Decimal(18,5) NOT NULL")>
        Public Property QtyReceived As Decimal
            Get
                Return Me._QtyReceived
            End Get
            Set
                If ((Me._QtyReceived = value) = false) Then
                    Me.SendPropertyChanging
                    Me._QtyReceived = value
                    Me.SendPropertyChanged("QtyReceived")
                End If
            End Set
        End Property
		#End Region

    #Region "INotifyPropertyChanging Members"

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Runs before the field changes so listeners can still read the old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    #End Region

    #Region "INotifyPropertyChanged Members"

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

End Class
