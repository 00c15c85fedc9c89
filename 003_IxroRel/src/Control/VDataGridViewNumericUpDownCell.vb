' Decimal cell edited through a numeric up-down editing control, with its own range, step, decimal
' places and thousands separator. KeyEntersEditMode lets only numpad digits open the editor from
' the keyboard and keeps the key in KeyEvent. InitializeEditingControl copies the cell's settings
' to the editor, turns a pending numpad digit into the starting value and loads the value;
' DetachEditingControl stores the editor's Value back. Clone carries the five settings over to
' copies, such as cells made from a column's template.
Imports System.Windows.Forms
Namespace Control
Public Class VDataGridViewNumericUpDownCell
    Inherits DataGridViewTextBoxCell
    ''' <summary>
    ''' Defaults: whole numbers from 0 to 100 in steps of 1, without separators.
    ''' </summary>
    Private _DecimalPlaces As Integer = 0
    Private _Maximum As Decimal = 100
    Private _Minimum As Decimal = 0
    Private _Increment As Decimal = 1
    Private _ThousandsSeparator As Boolean = False

    Public Property DecimalPlaces As Integer
        Get
            Return _DecimalPlaces
        End Get
        Set(value As Integer)
            _DecimalPlaces = value
        End Set
    End Property

    Public Property Maximum As Decimal
        Get
            Return _Maximum
        End Get
        Set(value As Decimal)
            _Maximum = value
        End Set
    End Property

    Public Property Minimum As Decimal
        Get
            Return _Minimum
        End Get
        Set(value As Decimal)
            _Minimum = value
        End Set
    End Property

    Public Property Increment As Decimal
        Get
            Return _Increment
        End Get
        Set(value As Decimal)
            _Increment = value
        End Set
    End Property

    Public Property ThousandsSeparator As Boolean
        Get
            Return _ThousandsSeparator
        End Get
        Set(value As Boolean)
            _ThousandsSeparator = value
        End Set
    End Property

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        If Not VDataGridView.OnMono Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        Dim ctl As VDataGridViewNumericUpDownEditingControl = CType(DataGridView.EditingControl, VDataGridViewNumericUpDownEditingControl)
        ctl.Maximum = Me.Maximum
        ctl.Minimum = Me.Minimum
        ctl.DecimalPlaces = Me.DecimalPlaces
        ctl.ThousandsSeparator = Me.ThousandsSeparator
        ctl.Increment = Me.Increment
        ' A numpad digit that opened the editor becomes the cell value, so NumPad7 starts the edit
        ' at 7. Other keys leave the value alone, and the stored key is cleared either way so it
        ' is used only once.
        If Not KeyEvent Is Nothing Then

            Select Case KeyEvent.KeyData
                Case Keys.NumPad0 : Me.Value = 0
                Case Keys.NumPad1 : Me.Value = 1
                Case Keys.NumPad2 : Me.Value = 2
                Case Keys.NumPad3 : Me.Value = 3
                Case Keys.NumPad4 : Me.Value = 4
                Case Keys.NumPad5 : Me.Value = 5
                Case Keys.NumPad6 : Me.Value = 6
                Case Keys.NumPad7 : Me.Value = 7
                Case Keys.NumPad8 : Me.Value = 8
                Case Keys.NumPad9 : Me.Value = 9
            End Select
            KeyEvent = Nothing
        End If
        ctl.Focus()
        ' Nothing puts DefaultNewRowValue, 0, into the editor and copies the editor's value back.
        ' An empty string also starts the editor at 0 but stores "0". Anything else goes through
        ' CDec, so "12.5" starts at 12.5.
        If Me.Value Is Nothing Then
            ctl.Value = DefaultNewRowValue
            Me.Value = ctl.Value
        ElseIf Me.Value.ToString = "" Then
            ctl.Value = DefaultNewRowValue
            Me.Value = "0"

        Else
            ctl.Value = CDec(Me.Value)
        End If

    End Sub
    Public Overrides Sub DetachEditingControl()

        Dim ctl As VDataGridViewNumericUpDownEditingControl = CType(Me.DataGridView.EditingControl, VDataGridViewNumericUpDownEditingControl)
        Me.Value = ctl.Value
        MyBase.DetachEditingControl()
    End Sub
    ''' <summary>
    ''' The key is stored before the check, for InitializeEditingControl. Top-row digits and every
    ''' other non-numpad key are marked handled and do not open the editor; numpad digits go to the
    ''' base decision.
    ''' </summary>
    Public Overrides Function KeyEntersEditMode(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        KeyEvent = e
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            Return MyBase.KeyEntersEditMode(e)
        Else
            e.Handled = True
            Return False
        End If
    End Function
    Protected Overrides Function EnterUnsharesRow(rowIndex As Integer, throughMouseClick As Boolean) As Boolean
        Return MyBase.EnterUnsharesRow(rowIndex, throughMouseClick)
    End Function
  
    ''' <summary>
    ''' Last key seen by KeyEntersEditMode; InitializeEditingControl clears it after using it.
    ''' </summary>
    Private KeyEvent As KeyEventArgs = Nothing
    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(VDataGridViewNumericUpDownEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(Decimal)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return 0

        End Get
    End Property
    ''' <summary>
    ''' The base Clone does not copy these fields, so they are set here; without this, copies would
    ''' fall back to the defaults.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim DestinationCell As VDataGridViewNumericUpDownCell = CType(MyBase.Clone(), VDataGridViewNumericUpDownCell)
        DestinationCell.DecimalPlaces = Me.DecimalPlaces
        DestinationCell.Increment = Me.Increment
        DestinationCell.Maximum = Me.Maximum
        DestinationCell.Minimum = Me.Minimum
        DestinationCell.ThousandsSeparator = Me.ThousandsSeparator
        Return DestinationCell
    End Function
End Class
End Namespace
