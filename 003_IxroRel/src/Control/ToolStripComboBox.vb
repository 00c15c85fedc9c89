' Wraps a VComboBox so it can sit on a tool strip as an item. The constructor creates the combo,
' hands it to ToolStripControlHost and keeps a typed reference to it. Each public property and
' method reads or writes that inner combo, so the wrapper holds no state of its own. Events go the
' other way: the inner combo raises an event, a Handles method here catches it, and the matching
' On method raises the same-named event with this item as sender. Subscribers therefore attach to
' the tool strip item and never need the hosted control.
Imports System.ComponentModel
Imports System.Windows.Forms.Design

Namespace Control
''' <summary>
''' ToolboxItem(True) puts the class in the designer toolbox. ToolStripItemDesignerAvailability.All
''' lets the designer add it to every kind of tool strip, menu strip, status strip and context menu.
''' DefaultEvent names TextChanged, which is inherited from ToolStripItem and is not one of the
''' events declared below, so double-clicking the item in the designer wires that event.
''' </summary>
<ToolboxBitmap("D:\IxroRel\IxroRel\app icon\v-combobox.png"), ToolboxItem(True), DefaultEvent("TextChanged"),
 ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.All)>
Public Class ToolStripComboBox : Inherits ToolStripControlHost

    ''' <summary>
    ''' WithEvents is what makes the Handles clauses in the events region work. Handlers attach when
    ''' this field is assigned in the constructor, and no inner event is forwarded before that.
    ''' </summary>
    Private WithEvents _VComboBox As VComboBox

    Public Sub New()
        ' ToolStripControlHost must receive the hosted control as its constructor argument, so the
        ' combo is created inline here, before any line of this constructor runs.
        MyBase.New(New VComboBox)
        ' Control returns the instance passed to MyBase.New above, so the conversion to VComboBox
        ' always succeeds. Assigning the WithEvents field here also attaches every forwarding
        ' handler.
        _VComboBox = Control

        ' With AutoSize off, the item keeps whatever Size the designer or caller gives it instead
        ' of sizing to the combo's preferred size.
        Me.AutoSize = False

        ' Fill stretches the combo to the host's bounds, so resizing the item resizes the combo
        ' with it.
        _VComboBox.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Every property from here on forwards straight to the inner combo. A getter always reads the
    ''' live value, and a setter changes the hosted control at once.
    ''' </summary>
    Public Property CueText As String
        Get
            Return _VComboBox.CueText
        End Get
        Set(value As String)
            _VComboBox.CueText = value
        End Set
    End Property

    Public Property CueFont As Font
        Get
            Return _VComboBox.CueFont
        End Get
        Set(value As Font)
            _VComboBox.CueFont = value
        End Set
    End Property

    Public Property DataSource() As Object
        Get
            Return _VComboBox.DataSource
        End Get
        Set(ByVal value As Object)
            _VComboBox.DataSource = value
        End Set
    End Property

    Public Property DisplayMember() As String
        Get
            Return _VComboBox.DisplayMember
        End Get
        Set(ByVal value As String)
            _VComboBox.DisplayMember = value
        End Set
    End Property

    Public Property ValueMember() As String
        Get
            Return _VComboBox.ValueMember
        End Get
        Set(ByVal value As String)
            _VComboBox.ValueMember = value
        End Set
    End Property

    Public Property AutoCompleteMode() As AutoCompleteMode
        Get
            Return _VComboBox.AutoCompleteMode
        End Get
        Set(ByVal value As AutoCompleteMode)
            _VComboBox.AutoCompleteMode = value
        End Set
    End Property

    Public Property AutoCompleteSource() As AutoCompleteSource
        Get
            Return _VComboBox.AutoCompleteSource
        End Get
        Set(ByVal value As AutoCompleteSource)
            _VComboBox.AutoCompleteSource = value
        End Set
    End Property

    Public Property AutoCompleteCustomSource() As AutoCompleteStringCollection
        Get
            Return _VComboBox.AutoCompleteCustomSource
        End Get
        Set(ByVal value As AutoCompleteStringCollection)
            _VComboBox.AutoCompleteCustomSource = value
        End Set
    End Property

    Public Property AcceptButton As IButtonControl
        Get
            Return _VComboBox.AcceptButton
        End Get
        Set(value As IButtonControl)
            _VComboBox.AcceptButton = value
        End Set
    End Property

    Public Property CancelButton As IButtonControl
        Get
            Return _VComboBox.CancelButton
        End Get
        Set(value As IButtonControl)
            _VComboBox.CancelButton = value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) hides this read-only value from the designer property grid, while code can
    ''' still read it.
    ''' </summary>
    <Browsable(False)>
    ReadOnly Property IsErrorProviderShown As Boolean
        Get
            Return _VComboBox.IsErrorProviderShown
        End Get
    End Property

    Public Property DropDownStyle() As ComboBoxStyle
        Get
            Return _VComboBox.DropDownStyle
        End Get
        Set(ByVal value As ComboBoxStyle)
            _VComboBox.DropDownStyle = value
        End Set
    End Property

    Public Property DroppedDown() As Boolean
        Get
            Return _VComboBox.DroppedDown
        End Get
        Set(ByVal value As Boolean)
            _VComboBox.DroppedDown = value
        End Set
    End Property
    Public Property DropDownHeight() As Integer
        Get
            Return _VComboBox.DropDownHeight
        End Get
        Set(ByVal value As Integer)
            _VComboBox.DropDownHeight = value
        End Set
    End Property

    ''' <summary>
    ''' The public name differs from the DropDownWidth member it forwards to, so search for both
    ''' names when tracing uses.
    ''' </summary>
    Public Property DroppedDownWidth() As Integer
        Get
            Return _VComboBox.DropDownWidth
        End Get
        Set(ByVal value As Integer)
            _VComboBox.DropDownWidth = value
        End Set
    End Property

    ''' <summary>
    ''' The collection object the inner combo returns is handed back as is, so adding or removing
    ''' items through it changes the hosted combo directly.
    ''' </summary>
    Public ReadOnly Property Items() As ComboBox.ObjectCollection
        Get
            Return _VComboBox.Items
        End Get
    End Property

    Public Property MaxDropDownItems() As Integer
        Get
            Return _VComboBox.MaxDropDownItems
        End Get
        Set(ByVal value As Integer)
            _VComboBox.MaxDropDownItems = value
        End Set
    End Property


    Public Property FormatString() As String
        Get
            Return _VComboBox.FormatString
        End Get
        Set(ByVal value As String)
            _VComboBox.FormatString = value
        End Set
    End Property

    Public Property FormatInfo() As IFormatProvider
        Get
            Return _VComboBox.FormatInfo
        End Get
        Set(ByVal value As IFormatProvider)
            _VComboBox.FormatInfo = value
        End Set
    End Property

    Public Property FormattingEnabled() As Boolean
        Get
            Return _VComboBox.FormattingEnabled
        End Get
        Set(ByVal value As Boolean)
            _VComboBox.FormattingEnabled = value
        End Set
    End Property
   

    ''' <summary>
    ''' SelectedValue, SelectedIndex and SelectedItem all forward separately. Setting one of them
    ''' leaves the change to the inner combo, and any change events it raises come back through the
    ''' handlers below.
    ''' </summary>
    Public Property SelectedValue() As Object
        Get
            Return _VComboBox.SelectedValue
        End Get
        Set(ByVal value As Object)
            _VComboBox.SelectedValue = value
        End Set
    End Property

    Public Property SelectedIndex() As Integer
        Get
            Return _VComboBox.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            _VComboBox.SelectedIndex = value
        End Set
    End Property

    Public Property SelectedItem() As Object
        Get
            Return _VComboBox.SelectedItem
        End Get
        Set(ByVal value As Object)
            _VComboBox.SelectedItem = value
        End Set
    End Property

    Public Property SelectedText() As String
        Get
            Return _VComboBox.SelectedText
        End Get
        Set(ByVal value As String)
            _VComboBox.SelectedText = value
        End Set
    End Property

    Public Property SelectionStart() As Integer
        Get
            Return _VComboBox.SelectionStart
        End Get
        Set(ByVal value As Integer)
            _VComboBox.SelectionStart = value
        End Set
    End Property

    Public Property SelectionLength() As Integer
        Get
            Return _VComboBox.SelectionLength
        End Get
        Set(ByVal value As Integer)
            _VComboBox.SelectionLength = value
        End Set
    End Property

    ''' <summary>
    ''' The editing commands that follow each forward one call to the inner combo with no checks of
    ''' their own, so their effect on empty text or an empty selection is the inner control's.
    ''' </summary>
    Public Sub Clear()
        _VComboBox.Clear()
    End Sub
    Public Sub ResetText()
        _VComboBox.ResetText()
    End Sub
    Public Sub SelectAll()
        _VComboBox.SelectAll()
    End Sub
    Public Sub Copy()
        _VComboBox.Copy()
    End Sub

    Public Sub Cut()
        _VComboBox.Cut()
    End Sub
    Public Sub Paste()
        _VComboBox.Paste()
    End Sub
    ''' <summary>
    ''' Shadows hides the base Dispose rather than overriding it, so this body runs only when
    ''' Dispose is called through a reference typed as this class. A call through Component or
    ''' IDisposable goes straight to the base method. When it does run, it disposes the inner combo
    ''' first and then the host.
    ''' </summary>
    Public Shadows Sub Dispose()
        _VComboBox.Dispose()
        MyBase.Dispose()
    End Sub

#Region " EVENTS "

    ''' <summary>
    ''' ToolStripControlHost does not expose these list-control events of the hosted control. Each
    ''' one is declared here with the same name and signature as its inner counterpart, so callers
    ''' can subscribe on the tool strip item.
    ''' </summary>
    Public Event DataSourceChanged(sender As Object, e As EventArgs)
    Public Event DisplayMemberChanged(sender As Object, e As EventArgs)
    Public Event DropDown(sender As Object, e As EventArgs)
    Public Event DropDownClosed(sender As Object, e As EventArgs)
    Public Event DropDownStyleChanged(sender As Object, e As EventArgs)
    Public Event Format(sender As Object, e As ListControlConvertEventArgs)
    Public Event FormatInfoChanged(sender As Object, e As EventArgs)
    Public Event FormatStringChanged(sender As Object, e As EventArgs)
    Public Event FormattingEnabledChanged(sender As Object, e As EventArgs)
    Public Event SelectedIndexChanged(sender As Object, e As EventArgs)
    Public Event SelectedValueChanged(sender As Object, e As EventArgs)
    Public Event SelectionChangeCommitted(sender As Object, e As EventArgs)
    Public Event ValueMemberChanged(sender As Object, e As EventArgs)

    ''' <summary>
    ''' The On methods are Protected but not Overridable, so a derived class can raise these events
    ''' but cannot intercept them. Each passes Me as sender, so handlers receive this item rather
    ''' than the inner combo.
    ''' </summary>
    Protected Sub OnDataSourceChanged(ByVal e As EventArgs)
        RaiseEvent DataSourceChanged(Me, e)
    End Sub
    Protected Sub OnDisplayMemberChanged(ByVal e As EventArgs)
        RaiseEvent DisplayMemberChanged(Me, e)
    End Sub
    Protected Sub OnDropDown(ByVal e As EventArgs)
        RaiseEvent DropDown(Me, e)
    End Sub
    Protected Sub OnDropDownClosed(ByVal e As EventArgs)
        RaiseEvent DropDownClosed(Me, e)
    End Sub
    Protected Sub OnDropDownStyleChanged(ByVal e As EventArgs)
        RaiseEvent DropDownStyleChanged(Me, e)
    End Sub
    Protected Sub OnFormat(ByVal e As ListControlConvertEventArgs)
        RaiseEvent Format(Me, e)
    End Sub
    Protected Sub OnFormatInfoChanged(ByVal e As EventArgs)
        RaiseEvent FormatInfoChanged(Me, e)
    End Sub
    Protected Sub OnFormatStringChanged(ByVal e As EventArgs)
        RaiseEvent FormatStringChanged(Me, e)
    End Sub
    Protected Sub OnFormattingEnabledChanged(ByVal e As EventArgs)
        RaiseEvent FormattingEnabledChanged(Me, e)
    End Sub
    Protected Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        RaiseEvent SelectedIndexChanged(Me, e)
    End Sub
    Protected Sub OnSelectedValueChanged(ByVal e As EventArgs)
        RaiseEvent SelectedValueChanged(Me, e)
    End Sub
    Protected Sub OnSelectionChangeCommitted(ByVal e As EventArgs)
        RaiseEvent SelectionChangeCommitted(Me, e)
    End Sub
    Protected Sub OnValueMemberChanged(ByVal e As EventArgs)
        RaiseEvent ValueMemberChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Every Handles method in this region drops the inner sender and passes e on unchanged, so the
    ''' event data outer subscribers see is the same object the inner combo raised.
    ''' </summary>
    Private Sub _VComboBox_DataSourceChanged(sender As Object, e As EventArgs) Handles _VComboBox.DataSourceChanged
        OnDataSourceChanged(e)
    End Sub

    Private Sub _VComboBox_DisplayMemberChanged(sender As Object, e As EventArgs) Handles _VComboBox.DisplayMemberChanged
        OnDisplayMemberChanged(e)
    End Sub

    Private Sub _VComboBox_DropDown(sender As Object, e As EventArgs) Handles _VComboBox.DropDown
        OnDropDown(e)
    End Sub

    Private Sub _VComboBox_DropDownClosed(sender As Object, e As EventArgs) Handles _VComboBox.DropDownClosed
        OnDropDownClosed(e)
    End Sub

    Private Sub _VComboBox_DropDownStyleChanged(sender As Object, e As EventArgs) Handles _VComboBox.DropDownStyleChanged
        OnDropDownStyleChanged(e)
    End Sub

    ''' <summary>
    ''' Because the same ListControlConvertEventArgs instance is passed on, a Value set by an outer
    ''' Format handler lands on the object the inner combo raised. Outer handlers run before the
    ''' inner RaiseEvent returns.
    ''' </summary>
    Private Sub _VComboBox_Format(sender As Object, e As ListControlConvertEventArgs) Handles _VComboBox.Format
        OnFormat(e)
    End Sub

    Private Sub _VComboBox_FormatInfoChanged(sender As Object, e As EventArgs) Handles _VComboBox.FormatInfoChanged
        OnFormatInfoChanged(e)
    End Sub

    Private Sub _VComboBox_FormatStringChanged(sender As Object, e As EventArgs) Handles _VComboBox.FormatStringChanged
        OnFormatStringChanged(e)
    End Sub

    Private Sub _VComboBox_FormattingEnabledChanged(sender As Object, e As EventArgs) Handles _VComboBox.FormattingEnabledChanged
        OnFormattingEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' Selection changes made through the forwarding setters above also come back through this
    ''' handler. Code that sets SelectedIndex therefore receives its own SelectedIndexChanged event.
    ''' </summary>
    Private Sub _VComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _VComboBox.SelectedIndexChanged
        OnSelectedIndexChanged(e)
    End Sub

    Private Sub _VComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles _VComboBox.SelectedValueChanged
        OnSelectedValueChanged(e)
    End Sub

    Private Sub _VComboBox_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles _VComboBox.SelectionChangeCommitted
        OnSelectionChangeCommitted(e)
    End Sub

    Private Sub _VComboBox_ValueMemberChanged(sender As Object, e As EventArgs) Handles _VComboBox.ValueMemberChanged
        OnValueMemberChanged(e)
    End Sub


#End Region

End Class
End Namespace
