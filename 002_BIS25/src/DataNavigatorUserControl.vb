''' <summary>
''' Adds permission flags and its own events around a DevExpress data navigator. The data source,
''' theme color and View/Edit/Delete flags are stored when set but reach the navigator only in the
''' Load handler. Data source changes made after that need RefreshDatasource. The navigator's
''' position changes and its CancelEdit and EndEdit clicks come back out as this control's
''' DataPositionChange, DeleteData and EditData events.
''' </summary>
Public Class DataNavigatorUserControl

    Private _DataSource As Object = Nothing
    Private _ThemeColor As Color
    ''' <summary>
    ''' All three permission flags default to True, so a control with nothing set is visible,
    ''' enabled and shows both edit buttons.
    ''' </summary>
    Private _CanView As Boolean = True
    Private _CanEdit As Boolean = True
    Private _CanDelete As Boolean = True
    Public Property Datasource() As Object
        Get
            Return _DataSource
        End Get
        Set(ByVal value As Object)
            _DataSource = value
        End Set
    End Property
    Public Property ThemeColor() As Color
        Get
            Return _ThemeColor
        End Get
        Set(ByVal value As Color)
            _ThemeColor = value
        End Set
    End Property
    Public Property CanView() As Boolean
        Get
            Return _CanView
        End Get
        Set(ByVal value As Boolean)
            _CanView = value
        End Set
    End Property
    Public Property CanEdit() As Boolean
        Get
            Return _CanEdit
        End Get
        Set(ByVal value As Boolean)
            _CanEdit = value
        End Set
    End Property
    Public Property CanDelete() As Boolean
        Get
            Return _CanDelete
        End Get
        Set(ByVal value As Boolean)
            _CanDelete = value
        End Set
    End Property

    Private Sub DataNavigatorUserControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With CanView False the whole control is both hidden and disabled, so none of its buttons
        ' can raise events.
        Me.Visible = _CanView
        Me.Enabled = _CanView
        ' The CancelEdit button acts as the delete action here, so CanDelete controls its
        ' visibility and the click handler below raises DeleteData for it.
        DataNavigator1.Buttons.CancelEdit.Visible = _CanDelete
        DataNavigator1.Buttons.EndEdit.Visible = _CanEdit
        ' The stored source is handed to the navigator only here.
        DataNavigator1.DataSource = _DataSource
    End Sub

    Public Sub RefreshDatasource()
        ' Clearing the source first makes the navigator rebind even when the stored object is the
        ' same instance it already holds.
        DataNavigator1.DataSource = Nothing
        DataNavigator1.DataSource = _DataSource
    End Sub

    Public Event Goto_Click(ByVal Sender As Object, ByVal e As System.EventArgs)
    Private Sub Goto_ClickHandler(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyClass.Goto_Click
    End Sub

    Private Sub GotoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoButton.Click
        RaiseEvent Goto_Click(Me, e)
    End Sub

    Public Event DataPositionChange(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub DataPositionChange_Handler(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyClass.DataPositionChange
    End Sub

    Private Sub DataNavigator1_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataNavigator1.PositionChanged
        RaiseEvent DataPositionChange(Me, e)
    End Sub

    Public Event DeleteData(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub DeleteData_Handler(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyClass.DeleteData
    End Sub

    Public Event EditData(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub EditData_Handler(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyClass.EditData
    End Sub

    ''' <summary>
    ''' Only CancelEdit and EndEdit raise events from this handler; movement between records reaches
    ''' callers through DataPositionChange.
    ''' </summary>
    Private Sub DataNavigator1_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.NavigatorButtonClickEventArgs) Handles DataNavigator1.ButtonClick
        If e.Button.ButtonType = DevExpress.XtraEditors.NavigatorButtonType.CancelEdit Then
            ' Fresh, empty EventArgs are passed, so handlers learn nothing about the clicked
            ' button beyond which event fired.
            RaiseEvent DeleteData(Me, New EventArgs)
        ElseIf e.Button.ButtonType = DevExpress.XtraEditors.NavigatorButtonType.EndEdit Then
            RaiseEvent EditData(Me, New EventArgs)
        End If

    End Sub

End Class
