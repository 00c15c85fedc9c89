' Base for combo boxes whose drop-down is a ToolStripDropDown hosting a control supplied by the
' subclass through OnCreateHost, in place of the native list. The host is built once, the first
' time a handle is created. Each drop-down request sizes the hosted control to the combo's width
' and this class's DropDownHeight, then shows it directly under the combo. Closing the popup is
' reported through this class's own DropDownClosed event.
Namespace Control
Public MustInherit Class VComboBoxEx
    Inherits ComboBox

    Public Sub New()
        ' Shrinks the native list to 1 pixel; the popup height lives in the shadowed
        ' DropDownHeight below.
        MyBase.DropDownHeight = 1
    End Sub

    Protected MustOverride Function OnCreateHost() As System.Windows.Forms.Control

    ''' <summary>
    ''' The popup is owned and disposed by this control. tsch wraps the hosted control and stays
    ''' Nothing until BuildInternalHost runs.
    ''' </summary>
    Private tsdd As New ToolStripDropDown
    Private tsch As ToolStripControlHost = Nothing

    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)
        If tsch Is Nothing Then BuildInternalHost()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            tsdd.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Protected Overrides Sub OnDropDown(ByVal e As System.EventArgs)
        MyBase.OnDropDown(e)
        RaiseEvent DropDown(Me, e)
        ' Skipped while the popup is already open. The popup opens at (0, Height), directly below
        ' the combo.
        If tsdd.Visible = False Then
            tsch.Control.Size = GetDropSize()
            tsch.Control.Dock = DockStyle.Fill
            tsdd.Show(Me, 0, Me.Height)
            tsdd.Size = tsch.Size
            tsch.Control.Location = New Point(0, 0)
            tsch.Focus()
        End If
    End Sub

    Protected Function GetDropSize() As Size
        Return New Size(Me.Width, Me.DropDownHeight)
    End Function

    Private m_dropDownHeight As Integer = 106
    <System.ComponentModel.DefaultValue(106)> _
    Public Overridable Shadows Property DropDownHeight() As Integer
        Get
            Return m_dropDownHeight
        End Get
        Set(value As Integer)
            m_dropDownHeight = value
        End Set
    End Property

    Private Sub BuildInternalHost()
        tsdd.BackColor = Me.BackColor
        tsdd.AutoSize = False
        ' OnCreateHost runs only here, once per control. The popup's color is taken from BackColor
        ' at this moment, so later changes do not reach it.
        tsch = New ToolStripControlHost(OnCreateHost())
        tsch.AutoSize = False
        tsch.BackColor = tsdd.BackColor
        tsch.Control.Location = New Point(0, 0)
        tsdd.Items.Add(tsch)
        AddHandler tsdd.Closed, AddressOf OnToolStripDropDownClosed

    End Sub


    Public Event DropDown As EventHandler
    Public Event DropDownClosed As EventHandler

    Private Sub OnToolStripDropDownClosed(ByVal sender As Object, ByVal e As ToolStripDropDownClosedEventArgs)
        ' Raised only while this combo still has a handle and at least one handler is attached.
        If Me.IsHandleCreated AndAlso DropDownClosedEvent IsNot Nothing Then
            RaiseEvent DropDownClosed(Me, e)
        End If
    End Sub
End Class
End Namespace
