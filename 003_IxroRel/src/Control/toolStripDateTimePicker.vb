' Puts a DateTimePicker on a ToolStrip by hosting a FlowLayoutPanel that contains the picker, so
' the host's Control is the panel rather than the picker. The properties forward to the picker.
' The picker's ValueChanged is re-raised as this item's ValueChanged through a Handles clause on
' the WithEvents field. The host's subscribe hooks are not used for this, since they would only be
' given the panel.
Imports System.ComponentModel
Imports System.Windows.Forms.Design


Namespace Control
''' <summary>
''' ToolStripItem hosting a DateTimePicker
''' </summary>

<ToolboxItem(True) _
, ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.All) _
, ToolboxBitmap("D:\IxroRel\IxroRel\app icon\date time picker.png")>
Public Class ToolStripDateTimePicker

    Inherits ToolStripControlHost

    Private WithEvents _DateTimePicker As DateTimePicker
    Private WithEvents _FlowPanel As FlowLayoutPanel

    ''' <summary>
    ''' Occurs when the ValueChanged event is raised by the DateTimePicker
    ''' </summary>
    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' This raises the ValueChanged event
    ''' </summary>
    Protected Sub OnValueChanged(ByVal e As EventArgs)
        RaiseEvent ValueChanged(Me, e)
    End Sub


    Public Sub New()
        MyBase.New(New FlowLayoutPanel())

        ' Assigning the WithEvents field attaches the ValueChanged handler at the end of the class
        ' to this picker.
        _DateTimePicker = New DateTimePicker
        ' Control is the panel passed to the base constructor; the picker only becomes part of the
        ' item once it is added to the panel's controls.
        _FlowPanel = Me.Control
        _FlowPanel.Controls.Add(_DateTimePicker)
        _DateTimePicker.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Gets of sets the date/time value assigned to the control
    ''' </summary>
    Public Property Value() As Date
        Get
            Return _DateTimePicker.Value
        End Get
        Set(ByVal value As Date)
            _DateTimePicker.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Reflects the picker's own check box, which is only shown when ShowCheckBox is True.
    ''' </summary>
    Public Property Checked() As Boolean
        Get
            Return _DateTimePicker.Checked
        End Get
        Set(ByVal value As Boolean)
            _DateTimePicker.Checked = value
        End Set
    End Property

    Public Property ShowUpDown() As Boolean
        Get
            Return _DateTimePicker.ShowUpDown
        End Get
        Set(ByVal value As Boolean)
            _DateTimePicker.ShowUpDown = value
        End Set
    End Property

    Public Property ShowCheckBox() As Boolean
        Get
            Return _DateTimePicker.ShowCheckBox
        End Get
        Set(ByVal value As Boolean)
            _DateTimePicker.ShowCheckBox = value
        End Set
    End Property

    Public Property MaxDate() As Date
        Get
            Return _DateTimePicker.MaxDate
        End Get
        Set(ByVal value As Date)
            ' The picker rejects a MaxDate earlier than MinDate with an
            ' ArgumentOutOfRangeException, so set the two limits in an order that keeps the range
            ' valid.
            _DateTimePicker.MaxDate = value
        End Set
    End Property

    Public Property MinimumDate() As Date
        Get
            Return _DateTimePicker.MinDate
        End Get
        Set(ByVal value As Date)
            _DateTimePicker.MinDate = value
        End Set
    End Property
    Public Property CustomFormat() As String
        Get
            Return _DateTimePicker.CustomFormat
        End Get
        Set(ByVal value As String)
            ' Used only when Format is Custom.
            _DateTimePicker.CustomFormat = value
        End Set
    End Property

    Public Property Format() As DateTimePickerFormat
        Get
            Return _DateTimePicker.Format
        End Get
        Set(ByVal value As DateTimePickerFormat)
            _DateTimePicker.Format = value
        End Set
    End Property

    ''' <summary>
    ''' Disposes the panel, then the picker, then the host.
    ''' </summary>
    Public Overloads Sub Dispose()
        _FlowPanel.Dispose()
        _DateTimePicker.Dispose()
        MyBase.Dispose()
    End Sub

    Private Sub _DateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _DateTimePicker.ValueChanged
        OnValueChanged(e)
    End Sub

End Class
End Namespace
