' Wraps a WinForms CheckBox so it can sit on a ToolStrip as an item. The base constructor receives
' a new CheckBox, and the properties here pass straight through to it. Its CheckedChanged event is
' re-raised as CheckChanged with the item as sender. That forwarding is wired up and torn down
' through the host's control-event hooks.
Imports System.ComponentModel
Imports System.Windows.Forms.Design


Namespace Control
''' <summary>
''' ToolStripItem hosting a CheckBox
''' </summary>
<ToolboxItem(True) _
, DefaultEvent("CheckChanged") _
, ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.All) _
, ToolboxBitmap("D:\IxroRel\IxroRel\app icon\checkbox.png")>
Public Class ToolStripCheckBox

    Inherits ToolStripControlHost

    ''' <summary>
    ''' Typed reference to the same CheckBox that the base host keeps in Control; every property
    ''' below reads and writes through it.
    ''' </summary>
    Private WithEvents _CheckBox As CheckBox

    ''' <summary>
    ''' Occurs when the CheckedChanged event is raised by the CheckBox
    ''' </summary>
    Public Event CheckChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' This raises the CheckedChanged event
    ''' </summary>
    Protected Sub OnCheckChanged(ByVal e As EventArgs)
        RaiseEvent CheckChanged(Me, e)
    End Sub


    Public Sub New()
        MyBase.New(New CheckBox)
        Me._CheckBox = Me.Control
        ' Turns off auto sizing so the item keeps the size given by the designer or by code rather
        ' than one computed for it.
        Me.AutoSize = False

    End Sub

    Public Property BackColor As Color
        Get
            Return Me._CheckBox.BackColor
        End Get
        Set(value As Color)
            Me._CheckBox.BackColor = value
        End Set
    End Property
    Public Shadows Property FlatStyle As FlatStyle
        Get
            Return Me._CheckBox.FlatStyle
        End Get
        Set(value As FlatStyle)
            Me._CheckBox.FlatStyle = value
            Invalidate()
        End Set
    End Property
    Public Shadows Property ThreeState As Boolean
        Get
            Return Me._CheckBox.ThreeState
        End Get
        Set(value As Boolean)
            Me._CheckBox.ThreeState = value
            Invalidate()
        End Set
    End Property
    Public Shadows Property AutoCheck As Boolean
        Get
            Return Me._CheckBox.AutoCheck
        End Get
        Set(value As Boolean)
            Me._CheckBox.AutoCheck = value
            Invalidate()
        End Set
    End Property

    Public Shadows Property Checked As Boolean
        Get
            Return Me._CheckBox.Checked
        End Get
        Set(value As Boolean)
            Me._CheckBox.Checked = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Setting Checked or Indeterminate here makes Checked return True, and Unchecked makes it
    ''' False, because the CheckBox keeps both properties in step.
    ''' </summary>
    Public Shadows Property CheckedState As CheckState
        Get
            Return Me._CheckBox.CheckState
        End Get

        Set(value As CheckState)
            Me._CheckBox.CheckState = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnSubscribeControlEvents(ByVal c As System.Windows.Forms.Control)
        MyBase.OnSubscribeControlEvents(c)

        Dim CheckBox As CheckBox = CType(c, CheckBox)

        ' The host calls this when it takes on the control, and calls the matching unsubscribe
        ' below when it lets go. Adding and removing the handler in these two places ties the
        ' forwarding to the hosted control's lifetime.
        AddHandler CheckBox.CheckedChanged, AddressOf HandleDateChanged
    End Sub
    Protected Overrides Sub OnUnsubscribeControlEvents(ByVal c As System.Windows.Forms.Control)
        MyBase.OnUnsubscribeControlEvents(c)

        Dim CheckBox As CheckBox = CType(c, CheckBox)

        RemoveHandler CheckBox.CheckedChanged, AddressOf HandleDateChanged
    End Sub

    ''' <summary>
    ''' Disposes the CheckBox first, then the host itself.
    ''' </summary>
    Public Overloads Sub Dispose()

        _CheckBox.Dispose()
        MyBase.Dispose()
    End Sub


    ''' <summary>
    ''' Re-raises the CheckBox's CheckedChanged as this item's CheckChanged.
    ''' </summary>
    Private Sub HandleDateChanged(sender As Object, e As EventArgs)
        OnCheckChanged(e)

    End Sub


End Class
End Namespace
