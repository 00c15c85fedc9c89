' Maps each row of dbo.VoucherBranches, which pairs a voucher number with a branch number. Both
' columns form the primary key, so each pair can exist only once. Both setters raise
' PropertyChanging before and PropertyChanged after storing a value that differs from the current
' one.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Table(Name:="dbo.VoucherBranches")>  _
Partial Public Class VoucherBranch
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	#Region "Private Fields"
		Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
		Private _VoucherNo As Long
        Private _BranchNo As Integer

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
        OnCreated()
    End Sub

#Region " Properties "
	''' <summary>
	''' VoucherNo and BranchNo together are the key. One voucher number may appear with many
	''' branches, and one branch with many vouchers.
	''' </summary>
	<Column(Storage:="_VoucherNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)> _
	Public Property VoucherNo As Long
		Get
			Return Me._VoucherNo
		End Get
		Set
			' Reassigning the same number leaves both events unraised, so change tracking sees no
			' edit.
			If ((Me._VoucherNo = value)  _
						= false) Then
				Me.SendPropertyChanging()
				Me._VoucherNo = value
				Me.SendPropertyChanged("VoucherNo")
			End If
		End Set
	End Property
	
    <Column(Storage:="_BranchNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property BranchNo As Integer
        Get
            Return Me._BranchNo
        End Get
        Set(value As Integer)
            If ((Me._BranchNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property
#End Region

#Region "INotifyPropertyChanging Members"

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Sends the shared empty-name args, so listeners cannot tell whether VoucherNo or BranchNo is
    ''' changing.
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
