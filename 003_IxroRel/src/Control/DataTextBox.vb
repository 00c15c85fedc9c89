' Text box that suggests the DisplayMember values of a bound list while typing, and maps the typed
' text back to the matching row through Value. Setting DataSource, DisplayMember or ValueMember,
' or receiving a new BindingContext, calls BindDataSource. BindDataSource resolves the list's
' CurrencyManager and then rebuilds the suggestion collection. ValueMember is stored, but here it
' only triggers a rebind.
Imports System.Windows.Forms
Imports System.ComponentModel

Namespace Control
Public Class DataTextBox
    Inherits VTextbox
#Region "Logical Declarations"
	Private _AutoCompleteStringCollection As AutoCompleteStringCollection
	Private _DataSource As Object
	Private _DisplayMember As String
	Private _ValueMember As String
  ''' <summary>
  ''' Signal if index is changing
  ''' </summary>
  ''' <remarks></remarks>
  Private _isChangingIndex As Boolean = False
  Private _CurrencyManager As CurrencyManager
#End Region

#Region "Constructor"
  Public Sub New()
		MyBase.new
    AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
    AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		_AutoCompleteStringCollection = New AutoCompleteStringCollection
	End Sub
#End Region

#Region "Property Declarations"
	Public Property ValueMember As String
		Get
			Return _ValueMember
		End Get
		Set(ByVal value As String)
			_ValueMember = value
			If _DataSource IsNot Nothing Then
				BindDataSource()
			End If
		End Set
	End Property
	Public Property DisplayMember As String
		Get
			Return _DisplayMember

		End Get
		Set(ByVal value As String)
			_DisplayMember = value
			If (_DataSource IsNot Nothing) Then
				BindDataSource()
			End If
		End Set
	End Property
	Public Property DataSource As Object
		Get
			Return _DataSource
		End Get
		Set(ByVal value As Object)
			' Assigning Nothing is ignored, so the previous source and its suggestions stay in
			' place.
			If value Is Nothing Then
				Exit Property
			End If
			_DataSource = value
      BindDataSource()
		End Set
  End Property
    Public Overloads ReadOnly Property Value As Object
        Get
            ' Returns the first row whose DisplayMember value (property name matched ignoring
            ' case) equals the typed text. Otherwise it returns
            ' Nothing.
            If Me.BindingContext Is Nothing OrElse _
                _CurrencyManager Is Nothing OrElse _
                DataSource Is Nothing Then Return Nothing
            ' Property names match ignoring case, but the text comparison is exact.
            ' Convert.ToString turns a Nothing value into an empty string, so an empty box can
            ' match a row whose display value is Nothing.
            For Each Row As Object In _CurrencyManager.List
                For Each Col As PropertyDescriptor In _CurrencyManager.GetItemProperties
                    If Col.Name.ToUpper = _DisplayMember.ToUpper AndAlso _
                        Convert.ToString(Col.GetValue(Row)) = Me.Text Then
                        Return Row
                    End If
                Next
            Next
            Return Nothing
        End Get
    End Property
#End Region

#Region "Routine"
  Private Sub BindDataSource()
    ' Without a BindingContext no manager can be resolved; binding waits until
    ' OnBindingContextChanged runs with a source set.
    If Me.BindingContext Is Nothing Then
      Exit Sub
    End If
    Dim _Currency As CurrencyManager = Nothing
    If DataSource IsNot Nothing Then
      _Currency = CType(Me.BindingContext.Item(DataSource), CurrencyManager)
      ' Handlers move only when the manager differs from the current one, so rebinding the same
      ' source never subscribes twice.
      If _CurrencyManager IsNot _Currency Then
        If _CurrencyManager IsNot Nothing Then
          RemoveHandler _CurrencyManager.MetaDataChanged, AddressOf MetaDataChanged
          RemoveHandler _CurrencyManager.PositionChanged, AddressOf PositionChanges
          RemoveHandler _CurrencyManager.ListChanged, AddressOf ListChanged
        End If
        _CurrencyManager = _Currency
        If _CurrencyManager IsNot Nothing Then
          AddHandler _CurrencyManager.MetaDataChanged, AddressOf MetaDataChanged
          AddHandler _CurrencyManager.PositionChanged, AddressOf PositionChanges
          AddHandler _CurrencyManager.ListChanged, AddressOf ListChanged
        End If
      End If
    End If
    InitializeDataSource()
  End Sub
 

    Private Sub InitializeDataSource()
        ' When called off the UI thread, the work is re-run on the control's thread before the
        ' control's AutoCompleteCustomSource is touched.
        If Me.InvokeRequired Then
            Invoke(New MethodInvoker(AddressOf InitializeDataSource))
        Else
            _AutoCompleteStringCollection.Clear()
            For Each Row As Object In _CurrencyManager.List
                For Each Col As PropertyDescriptor In _CurrencyManager.GetItemProperties
                    ' Adds at most one entry per row, from the first property whose name matches
                    ' DisplayMember ignoring case. While DisplayMember is Nothing, the collection
                    ' stays empty.
                    If _DisplayMember IsNot Nothing AndAlso Col.Name.ToUpper = _DisplayMember.ToUpper Then
                        _AutoCompleteStringCollection.Add(Col.GetValue(Row).ToString)
                        Exit For
                    End If
                Next
            Next
            ' Reassigns the rebuilt collection so the text box picks up the new suggestions.
            AutoCompleteCustomSource = _AutoCompleteStringCollection
        End If
    End Sub

    Protected Overrides Sub OnBindingContextChanged(ByVal e As EventArgs)
        MyBase.OnBindingContextChanged(e)
        If _DataSource IsNot Nothing Then
            BindDataSource()
        End If
    End Sub

    ''' <summary>
    ''' These handlers are empty, so list, position or schema changes do not refresh the
    ''' suggestions; only BindDataSource rebuilds them.
    ''' </summary>
    Private Sub MetaDataChanged(ByVal sender As Object, ByVal e As EventArgs)
  End Sub
  Private Sub PositionChanges(ByVal sender As Object, ByVal e As EventArgs)
  End Sub
  Private Sub ListChanged(ByVal sender As Object, ByVal e As EventArgs)
End Sub
#End Region

End Class
End Namespace
