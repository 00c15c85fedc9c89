' Hosts a MultiColumnComboBox inside a ToolStrip as a tool strip item, and makes it available to
' the designer for every kind of strip. The constructor creates the inner control and keeps a
' typed reference to it in _VComboBox. Nearly every public property and method reads or writes the
' same member on that reference, so the inner control holds all the state and this item keeps no
' copies. Events flow the other way: each inner event is caught by a Handles method, passed to a
' protected On method, and raised again from this item with Me as the sender.
Imports System.ComponentModel
Imports System.Windows.Forms.Design

Namespace Control
<System.Windows.Forms.Design.ToolStripItemDesignerAvailability(System.Windows.Forms.Design.ToolStripItemDesignerAvailability.All),
           ToolboxItem(True), DefaultEvent("TextChanged"), System.Drawing.ToolboxBitmap("D:\IxroRel\IxroRel\app icon\multicolumn-combo-box.png")>
Public Class ToolStripMultiColumnComboBox
    Inherits ToolStripControlHost


    ''' <summary>
    ''' The hosted control has to be created inline and passed to MyBase.New, because
    ''' ToolStripControlHost receives its control through its constructor and afterwards exposes it
    ''' only as Me.Control, typed as Control.
    ''' </summary>
    Public Sub New()
        MyBase.New(New MultiColumnComboBox())
        ' Assigning the WithEvents field is what attaches every Handles method below, so any event
        ' the inner control raised before this line, including during MyBase.New, is not forwarded
        ' to subscribers of this item.
        Me._VComboBox = DirectCast(Me.Control, MultiColumnComboBox)
        ' With AutoSize off, the item keeps the size set on it or given by layout instead of
        ' following the inner control's preferred size, and Dock Fill then stretches the inner
        ' control over the whole host area.
        Me.AutoSize = False
        Me._VComboBox.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Typed reference to the same object as Me.Control, kept so the wrappers below reach
    ''' MultiColumnComboBox members without casting each time; it is assigned only in the
    ''' constructor and never replaced.
    ''' </summary>
    Private WithEvents _VComboBox As MultiColumnComboBox


#Region "Properties"

#Region "Cue"
    ''' <summary>
    ''' Cue values are stored only on the inner control, so reading a property back returns whatever
    ''' the inner control currently holds, including changes made to it directly rather than through
    ''' this item.
    ''' </summary>
    Public Property CueText() As String
        Get
            Return Me._VComboBox.CueText
        End Get
        Set(ByVal value As String)
            Me._VComboBox.CueText = value

        End Set
    End Property

    Public Property CueFont() As Font
        Get
            Return Me._VComboBox.CueFont
        End Get
        Set(ByVal value As Font)
            Me._VComboBox.CueFont = value

        End Set
    End Property

#End Region

#Region "Datasources"
    ''' <summary>
    ''' Binding members pass straight through without checks; the order in which DataSource,
    ''' DisplayMember and ValueMember must be set, and what a bad member name does, is decided by
    ''' the inner control, whose changed events reach this item's subscribers through the handlers
    ''' in the Events region.
    ''' </summary>
    Public Property DataSource() As Object
        Get
            Return Me._VComboBox.DataSource
        End Get
        Set(ByVal value As Object)
            Me._VComboBox.DataSource = value
        End Set
    End Property
    Public Property DisplayMember() As [String]
        Get
            Return Me._VComboBox.DisplayMember
        End Get
        Set(ByVal value As [String])
            Me._VComboBox.DisplayMember = value
        End Set
    End Property

    Public Property ValueMember() As String
        Get
            Return Me._VComboBox.ValueMember
        End Get
        Set(ByVal value As String)
            Me._VComboBox.ValueMember = value
        End Set
    End Property

#End Region

#Region "AutoComplete"
    ''' <summary>
    ''' AutoComplete settings go to the inner control unchanged, so any rule about which mode may be
    ''' combined with which source is applied there, not here.
    ''' </summary>
    Public Property AutoCompleteMode() As System.Windows.Forms.AutoCompleteMode
        Get
            Return Me._VComboBox.AutoCompleteMode
        End Get
        Set(ByVal value As System.Windows.Forms.AutoCompleteMode)
            Me._VComboBox.AutoCompleteMode = value
        End Set
    End Property

    Public Property AutoCompleteSource() As System.Windows.Forms.AutoCompleteSource
        Get
            Return Me._VComboBox.AutoCompleteSource
        End Get
        Set(ByVal value As System.Windows.Forms.AutoCompleteSource)
            Me._VComboBox.AutoCompleteSource = value
        End Set
    End Property

    Public Property AutoCompleteCustomSource() As System.Windows.Forms.AutoCompleteStringCollection
        Get
            Return Me._VComboBox.AutoCompleteCustomSource
        End Get
        Set(ByVal value As System.Windows.Forms.AutoCompleteStringCollection)
            Me._VComboBox.AutoCompleteCustomSource = value
        End Set
    End Property

#End Region

#Region "Key Controls"
    ''' <summary>
    ''' The accept and cancel buttons are only handed to the inner control; this item does no key
    ''' handling of its own.
    ''' </summary>
    Public Property AcceptButton() As System.Windows.Forms.IButtonControl
        Get
            Return Me._VComboBox.AcceptButton
        End Get
        Set(ByVal value As System.Windows.Forms.IButtonControl)
            Me._VComboBox.AcceptButton = value
        End Set
    End Property

    Public Property CancelButton() As System.Windows.Forms.IButtonControl
        Get
            Return Me._VComboBox.CancelButton
        End Get
        Set(ByVal value As System.Windows.Forms.IButtonControl)
            Me._VComboBox.CancelButton = value
        End Set
    End Property

    ' Summary:
    '     Gets a value indicating whether or not the ErrorProvider is displayed.
    '
    ' Returns:
    '     true if the ErrorProvider is currently being displayed; otherwise, false.
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property IsErrorProviderShown() As Boolean
        Get
            Return Me._VComboBox.IsErrorProviderShown
        End Get
    End Property

#End Region

#Region "Drop Down / Combo"

    Public Property DropDownStyle() As System.Windows.Forms.ComboBoxStyle
        Get
            Return Me._VComboBox.DropDownStyle
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBoxStyle)
            Me._VComboBox.DropDownStyle = value
        End Set
    End Property


    Public Property DroppedDown() As Boolean
        Get
            Return Me._VComboBox.DroppedDown
        End Get
        Set(ByVal value As Boolean)
            Me._VComboBox.DroppedDown = value
        End Set
    End Property


    Public Property DropDownHeight() As Integer
        Get
            Return Me._VComboBox.DropDownHeight
        End Get
        Set(ByVal value As Integer)
            Me._VComboBox.DropDownHeight = value
        End Set
    End Property


    ''' <summary>
    ''' The names differ: DroppedDownWidth on this item reads and writes the inner control's
    ''' DropDownWidth, so code and designer files must use DroppedDownWidth when addressing the tool
    ''' strip item.
    ''' </summary>
    Public Property DroppedDownWidth() As Integer
        Get
            Return Me._VComboBox.DropDownWidth
        End Get
        Set(ByVal value As Integer)
            Me._VComboBox.DropDownWidth = value
        End Set
    End Property

    ''' <summary>
    ''' No wrapper is added: whatever collection object the inner control returns is handed out as
    ''' is, and only the reference itself is read-only here.
    ''' </summary>
    Public ReadOnly Property Items() As System.Windows.Forms.ComboBox.ObjectCollection
        Get
            Return Me._VComboBox.Items
        End Get
    End Property

    Public Property MaxDropDownItems() As Integer
        Get
            Return Me._VComboBox.MaxDropDownItems
        End Get
        Set(ByVal value As Integer)
            Me._VComboBox.MaxDropDownItems = value
        End Set
    End Property

#End Region

#Region "Data Formating"

    ''' <summary>
    ''' Formatting settings are held by the inner control and applied there; this item only relays
    ''' them and relays the matching changed events below.
    ''' </summary>
    Public Property FormatString() As String
        Get
            Return Me._VComboBox.FormatString
        End Get
        Set(ByVal value As String)
            Me._VComboBox.FormatString = value
        End Set
    End Property

    Public Property FormatInfo() As IFormatProvider
        Get
            Return Me._VComboBox.FormatInfo
        End Get
        Set(ByVal value As IFormatProvider)
            Me._VComboBox.FormatInfo = value
        End Set
    End Property

    Public Property FormattingEnabled() As Boolean
        Get
            Return Me._VComboBox.FormattingEnabled
        End Get
        Set(ByVal value As Boolean)
            Me._VComboBox.FormattingEnabled = value
        End Set
    End Property

#End Region

#Region "Selections"

    ''' <summary>
    ''' Selection members do no range, type or null checks here; an out-of-range index or an unknown
    ''' value is handled, or rejected, by the inner control.
    ''' </summary>
    Public Property SelectedValue() As Object
        Get
            Return Me._VComboBox.SelectedValue
        End Get
        Set(ByVal value As Object)
            Me._VComboBox.SelectedValue = value

        End Set
    End Property

    Public Property SelectedIndex() As Integer
        Get
            Return Me._VComboBox.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            Me._VComboBox.SelectedIndex = value

        End Set
    End Property

    Public Property SelectedItem() As Object
        Get
            Return Me._VComboBox.SelectedItem
        End Get
        Set(ByVal value As Object)
            Me._VComboBox.SelectedItem = value

        End Set
    End Property

    Public Property SelectedText() As String
        Get
            Return Me._VComboBox.SelectedText
        End Get
        Set(ByVal value As String)
            Me._VComboBox.SelectedText = value
        End Set
    End Property

    Public Property SelectionStart() As Integer
        Get
            Return Me._VComboBox.SelectionStart
        End Get
        Set(ByVal value As Integer)
            Me._VComboBox.SelectionStart = value
        End Set
    End Property

    Public Property SelectionLength() As Integer
        Get
            Return Me._VComboBox.SelectionLength
        End Get
        Set(ByVal value As Integer)
            Me._VComboBox.SelectionLength = value
        End Set
    End Property

    

#End Region

    Public Sub Clear()
        ' Clear assigns String.Empty to the inner Text directly, while ResetText below calls the
        ' inner control's own ResetText, so any extra reset behaviour the inner control has
        ' applies only to ResetText.
        Me._VComboBox.Text = String.Empty
    End Sub

    Public Sub ResetText()
        Me._VComboBox.ResetText()
    End Sub
    ''' <summary>
    ''' Text and clipboard commands are forwarded unchanged and act on the inner control's text.
    ''' </summary>
    Public Sub SelectAll()
        Me._VComboBox.SelectAll()
    End Sub
    Public Sub [Copy]()
        Me._VComboBox.Copy()
    End Sub
    Public Sub Cut()
        Me._VComboBox.Cut()
    End Sub

    Public Sub Paste()
        Me._VComboBox.Paste()
    End Sub

    ''' <summary>
    ''' Disposes the inner control first and then the host item. Because Overloads hides rather than
    ''' overrides the inherited Dispose, a call made through a ToolStripControlHost or Component
    ''' reference runs the base Dispose instead of this one.
    ''' </summary>
    Public Overloads Sub Dispose()
        Me._VComboBox.Dispose()
        MyBase.Dispose()
    End Sub
#End Region

#Region "Events"

#Region "Sender"
    ''' <summary>
    ''' Each forwarded event has its own delegate type with the usual sender and argument signature,
    ''' so subscribers attach exactly as they would to the inner control's event.
    ''' </summary>
    Public Delegate Sub DataSourceChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DataSourceChanged As DataSourceChangedEventHandler

    ''' <summary>Handles the MyComboBox.DataSourceChanged event to cause the wrapper's
    ''' DataSourceChanged event to be raised.</summary>
    Private Sub _VComboBox_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _VComboBox.DataSourceChanged
        ' The inner control's sender is dropped here and the On method raises the event with this
        ' item as the sender, so a handler shared between several tool strip items can compare
        ' sender against the item it expects.
        Me.OnDataSourceChanged(e)
    End Sub

    Public Delegate Sub DisplayMemberChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DisplayMemberChanged As DisplayMemberChangedEventHandler

    ''' <summary>Handles the MyComboBox.DisplayMemberChanged event to cause the wrapper's
    ''' DisplayMemberChanged event to be raised.</summary>
    Private Sub _VComboBox_DisplayMemberChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _VComboBox.DisplayMemberChanged
        Me.OnDisplayMemberChanged(e)
    End Sub

    Public Delegate Sub DropDownEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DropDown As DropDownEventHandler

    ''' <summary>Handles the MyComboBox.DropDown event to cause the wrapper's
    ''' DropDown event to be raised.</summary>
    Private Sub _VComboBox_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles _VComboBox.DropDown
        Me.OnDropDown(e)
    End Sub

    Public Delegate Sub DropDownClosedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DropDownClosed As DropDownClosedEventHandler

    ''' <summary>Handles the MyComboBox.DropDownClosed event to cause the wrapper's
    ''' DropDownClosed event to be raised.</summary>
    Private Sub _VComboBox_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _VComboBox.DropDownClosed
        Me.OnDropDownClosed(e)
    End Sub

    Public Delegate Sub DropDownStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DropDownStyleChanged As DropDownStyleChangedEventHandler

    ''' <summary>Handles the MyComboBox.DropDownStyleChanged event to cause the wrapper's
    ''' DropDownStyleChanged event to be raised.</summary>
    Private Sub _VComboBox_DropDownStyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _VComboBox.DropDownStyleChanged
        Me.OnDropDownStyleChanged(e)
    End Sub

    ''' <summary>
    ''' Format carries ListControlConvertEventArgs rather than EventArgs, so subscribers can read
    ''' the item being converted and supply its display value.
    ''' </summary>
    Public Delegate Sub FormatEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs)
    Public Event Format As FormatEventHandler

    ''' <summary>Handles the MyComboBox.Format event to cause the wrapper's
    ''' Format event to be raised.</summary>
    Private Sub _VComboBox_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles _VComboBox.Format
        ' The same argument object is passed on, so any value a handler stores in e is what the
        ' inner control sees once this call returns.
        Me.OnFormat(e)
    End Sub

    Public Delegate Sub FormatInfoChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event FormatInfoChanged As FormatInfoChangedEventHandler

    ''' <summary>Handles the MyComboBox.FormatInfoChanged event to cause the wrapper's
    ''' FormatInfoChanged event to be raised.</summary>
    Private Sub _VComboBox_FormatInfoChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _VComboBox.FormatInfoChanged
        Me.OnFormatInfoChanged(e)
    End Sub

    Public Delegate Sub FormatStringChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event FormatStringChanged As FormatStringChangedEventHandler

    ''' <summary>Handles the MyComboBox.FormatStringChanged event to cause the wrapper's
    ''' FormatStringChanged event to be raised.</summary>
    Private Sub _VComboBox_FormatStringChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _VComboBox.FormatStringChanged
        Me.OnFormatStringChanged(e)
    End Sub

    Public Delegate Sub FormattingEnabledChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event FormattingEnabledChanged As FormattingEnabledChangedEventHandler

    ''' <summary>Handles the MyComboBox.FormattingEnabledChanged event to cause the wrapper's
    ''' FormattingEnabledChanged event to be raised.</summary>
    Private Sub _VComboBox_FormattingEnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _VComboBox.FormattingEnabledChanged
        Me.OnFormattingEnabledChanged(e)
    End Sub

    Public Delegate Sub SelectedIndexChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SelectedIndexChanged As SelectedIndexChangedEventHandler

    ''' <summary>Handles the MyComboBox.SelectedIndexChanged event to cause the wrapper's
    ''' SelectedIndexChanged event to be raised.</summary>
    Private Sub _VComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _VComboBox.SelectedIndexChanged
        Me.OnSelectedIndexChanged(e)
    End Sub

    Public Delegate Sub SelectedValueChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SelectedValueChanged As SelectedValueChangedEventHandler

    ''' <summary>Handles the MyComboBox.SelectedValueChanged event to cause the wrapper's
    ''' SelectedValueChanged event to be raised.</summary>
    Private Sub _VComboBox_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _VComboBox.SelectedValueChanged
        Me.OnSelectedValueChanged(e)
    End Sub

    Public Delegate Sub SelectionChangeCommittedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SelectionChangeCommitted As SelectionChangeCommittedEventHandler

    ''' <summary>Handles the MyComboBox.SelectionChangeCommitted event to cause the wrapper's
    ''' SelectionChangeCommitted event to be raised.</summary>
    Private Sub _VComboBox_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _VComboBox.SelectionChangeCommitted
        Me.OnSelectionChangeCommitted(e)
    End Sub

    Public Delegate Sub ValueMemberChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ValueMemberChanged As ValueMemberChangedEventHandler

    ''' <summary>Handles the MyComboBox.ValueMemberChanged event to cause the wrapper's
    ''' ValueMemberChanged event to be raised.</summary>
    Private Sub _VComboBox_ValueMemberChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _VComboBox.ValueMemberChanged
        Me.OnValueMemberChanged(e)
    End Sub
#End Region

#Region "Triggers"
    ''' <summary>
    ''' The On methods are Protected but not Overridable, so a derived class can raise these events
    ''' itself but cannot intercept the forwarding; each raises with Me as sender, and RaiseEvent
    ''' does nothing when nobody has subscribed.
    ''' </summary>
    Protected Sub OnDataSourceChanged(ByVal e As System.EventArgs)
        RaiseEvent DataSourceChanged(Me, e)
    End Sub

    Protected Sub OnDisplayMemberChanged(ByVal e As System.EventArgs)
        RaiseEvent DisplayMemberChanged(Me, e)
    End Sub

    Protected Sub OnDropDown(ByVal e As System.EventArgs)
        RaiseEvent DropDown(Me, e)
    End Sub

    Protected Sub OnDropDownClosed(ByVal e As System.EventArgs)
        RaiseEvent DropDownClosed(Me, e)
    End Sub

    Protected Sub OnDropDownStyleChanged(ByVal e As System.EventArgs)
        RaiseEvent DropDownStyleChanged(Me, e)
    End Sub

    Protected Sub OnFormat(ByVal e As System.Windows.Forms.ListControlConvertEventArgs)
        RaiseEvent Format(Me, e)
    End Sub

    Protected Sub OnFormatInfoChanged(ByVal e As System.EventArgs)
        RaiseEvent FormatInfoChanged(Me, e)
    End Sub

    Protected Sub OnFormatStringChanged(ByVal e As System.EventArgs)
        RaiseEvent FormatStringChanged(Me, e)
    End Sub

    Protected Sub OnFormattingEnabledChanged(ByVal e As System.EventArgs)
        RaiseEvent FormattingEnabledChanged(Me, e)
    End Sub

    Protected Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        RaiseEvent SelectedIndexChanged(Me, e)
    End Sub

    Protected Sub OnSelectedValueChanged(ByVal e As System.EventArgs)
        RaiseEvent SelectedValueChanged(Me, e)
    End Sub

    Protected Sub OnSelectionChangeCommitted(ByVal e As System.EventArgs)
        RaiseEvent SelectionChangeCommitted(Me, e)
    End Sub

    Protected Sub OnValueMemberChanged(ByVal e As System.EventArgs)
        RaiseEvent ValueMemberChanged(Me, e)
    End Sub
#End Region
#End Region

End Class
End Namespace
