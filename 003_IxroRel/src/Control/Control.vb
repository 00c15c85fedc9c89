' Puts a VTextbox on a ToolStrip by hosting it in a ToolStripControlHost, and passes text, cue,
' autocomplete and accept/cancel button settings straight through to that inner box. The host
' keeps no copy of these values, so reads always show the inner control's current state. The
' constructor has to create the VTextbox before anything else can reach it. The file also holds a
' plain ToolStrip subclass, event data for check-state changes, and a small item/check-state/index
' holder.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design

Namespace Control
''' <summary>
''' Designer availability All lets this item be added from the designer to every kind of ToolStrip,
''' and DefaultEvent makes TextChanged the handler that a double-click creates.
''' </summary>
<ToolboxBitmap("D:\IxroRel\IxroRel\app icon\v-textbox.png"), _
        ToolboxItem(True), _
        DefaultEvent("TextChanged"), _
        ToolStripItemDesignerAvailability((ToolStripItemDesignerAvailability.All))> _
Public Class ToolStripTextBox
    Inherits System.Windows.Forms.ToolStripControlHost

    ''' <summary>
    ''' Holds the same instance as the base Control property, typed as VTextbox so members can be
    ''' used without a cast; it is set only once, in the constructor.
    ''' </summary>
    Private WithEvents _VTextBox As VTextbox

    Public Sub New()
        ' The base host takes the new VTextbox and exposes it through Control, which is why the
        ' DirectCast below cannot fail.
        MyBase.New(New VTextbox())

        ' Cast the control field to its known type so that it is easier to work with
        _VTextBox = DirectCast(Control, VTextbox)

        ' Some (Microsoft TextBox) default values that can only be set programmatically
        AutoSize = False
        _VTextBox.Dock = DockStyle.Fill
        MyBase.Text = "" ' <== required to "clear" the toolstripitem's designer text

        _VTextBox.Text = "" ' <== required to "clear" the designer text


    End Sub

    ' A "pass-through" to the TextBox's Text property
    <DefaultValue("")> _
    Public Property Text() As String
        Get
            ' Reads from the hosted box, so text the user types shows up here with no extra
            ' syncing.
            Return _VTextBox.Text
        End Get
        Set(ByVal value As String)
            _VTextBox.Text = value
            ' Repaints the item after a programmatic text change.
            Invalidate()
        End Set
    End Property

    Public Property CueText() As String
        Get
            Return _VTextBox.CueText
        End Get
        Set(ByVal value As String)
            _VTextBox.CueText = value
        End Set
    End Property

    Public Property CueFont() As Font
        Get
            Return _VTextBox.CueFont
        End Get
        Set(ByVal value As Font)
            _VTextBox.CueFont = value
        End Set
    End Property

    Public Property CueForeColor() As Color
        Get
            Return _VTextBox.CueForeColor
        End Get
        Set(ByVal value As Color)
            _VTextBox.CueForeColor = value

        End Set
    End Property

#Region " TextBox Base Control Properties Pass-throughs "

    ''' <summary>
    ''' Like each pass-through in this region, the value goes straight to the hosted box without
    ''' checks, so Nothing or unusual values behave exactly as they do on VTextbox.
    ''' </summary>
    Public Property AutoCompleteMode() As AutoCompleteMode
        Get
            Return _VTextBox.AutoCompleteMode
        End Get
        Set(ByVal value As AutoCompleteMode)
            _VTextBox.AutoCompleteMode = value
        End Set
    End Property

    Public Property AutoCompleteSource() As AutoCompleteSource
        Get
            Return _VTextBox.AutoCompleteSource
        End Get
        Set(ByVal value As AutoCompleteSource)
            _VTextBox.AutoCompleteSource = value
        End Set
    End Property

    Public Property AutoCompleteCustomSource() As AutoCompleteStringCollection
        Get
            Return _VTextBox.AutoCompleteCustomSource
        End Get
        Set(ByVal value As AutoCompleteStringCollection)
            _VTextBox.AutoCompleteCustomSource = value
        End Set
    End Property

    Public Property AcceptButton() As IButtonControl
        Get
            Return _VTextBox.AcceptButton
        End Get
        Set(ByVal value As IButtonControl)
            _VTextBox.AcceptButton = value
        End Set
    End Property

    Public Property CancelButton() As IButtonControl
        Get
            Return _VTextBox.CancelButton
        End Get
        Set(ByVal value As IButtonControl)
            _VTextBox.CancelButton = value
        End Set
    End Property

#End Region

#Region " VTextBox Custom Properties "

    ''' <summary>
    ''' Hidden from the property grid because it is runtime state; it reports the hosted box's
    ''' current error state.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property IsErrorProviderShown() As Boolean
        Get
            Return _VTextBox.IsErrorProviderShown
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Disposes the inner box first, then the host. Because this is declared Overloads and not
    ''' Overrides, it runs only when called through a ToolStripTextBox-typed reference.
    ''' </summary>
    Public Overloads Sub Dispose()
        _VTextBox.Dispose()
        MyBase.Dispose()
    End Sub

End Class

''' <summary>
''' Adds no behaviour; both constructors forward to ToolStrip. A single item passed here becomes a
''' one-element array for the base constructor.
''' </summary>
Public Class vToolStrip
    Inherits ToolStrip
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal Items As System.Windows.Forms.ToolStripItem)
        MyBase.New(Items)
    End Sub
End Class

''' <summary>
''' The Friend constructor lets only this assembly create these. Every property is read-only, so
''' handlers see the index, item and before/after states but cannot change them.
''' </summary>
Public Class CheckChangedEventArgs
    Inherits EventArgs

    Dim _Index As Integer
    Dim _Item As Object
    Dim _OldCheckState As CheckState
    Dim _NewCheckState As CheckState

    Friend Sub New(ByVal Index As Integer, _
                   ByVal Item As Object, _
                    ByVal OldCheckState As CheckState, _
                    ByVal NewCheckState As CheckState)

        _Index = Index
        _Item = Item
        _OldCheckState = OldCheckState
        _NewCheckState = NewCheckState
    End Sub

    Public ReadOnly Property Index() As Integer
        Get
            Return _Index
        End Get
    End Property

    Public ReadOnly Property Item() As Object
        Get
            Return _Item
        End Get
    End Property

    Public ReadOnly Property OldValue() As CheckState
        Get
            Return _OldCheckState
        End Get
    End Property

    Public ReadOnly Property NewValue() As CheckState
        Get
            Return _NewCheckState
        End Get
    End Property
End Class


''' <summary>
''' A mutable holder that pairs an object with its check state and position.
''' </summary>
Public Class CheckBoxItems

    Private _Object As Object
    Private _CheckState As CheckState
    Private _Index As Integer

    Sub New()

    End Sub

    Public Property Item As Object
        Get
            ' Assigning to the property name sets the getter's return value.
            Item = _Object
        End Get
        Set(value As Object)
            _Object = value
        End Set
    End Property


    Public Property CheckState As CheckState
        Get
            CheckState = _CheckState
        End Get
        Set(value As CheckState)
            _CheckState = value
        End Set
    End Property

    Public Property Index As Integer
        Get
            Index = _Index
        End Get
        Set(value As Integer)
            _Index = value
        End Set
    End Property

    ''' <summary>
    ''' Lists that show these holders display the wrapped object's text; with Item left as Nothing,
    ''' this throws NullReferenceException.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Item.ToString
    End Function


End Class

End Namespace
