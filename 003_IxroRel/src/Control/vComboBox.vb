' Extends the standard combo box with a cue banner in its edit part, font swapping driven by
' focus, optional validation shown through an ErrorProvider, caret-position events, and keyboard
' shortcuts that clear the text or click assigned accept and cancel buttons. The native
' COMBOBOXINFO is read from the window handle at construction and again on each handle creation,
' and its edit-child handle is the target of every cue and font message. DrawPrompt pushes the cue
' font and cue text together. Losing focus with empty text puts the cue font back, and gaining
' focus restores the control's Font. Validation runs in OnValidated, whose outcome is kept in
' _IsErrorShow and read by Validate and IsErrorProviderShown.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Namespace Control
<ToolboxBitmap("D:\IxroRel\IxroRel\app icon\v-combobox.png")>
Partial Public Class VComboBox
    Inherits ComboBox
#Region "Declaration"
    ''' <summary>
    ''' Base of the edit-control message range. EM_SETCUEBANNER is the next value, &amp;H1501, and
    ''' is sent to the edit child to set its cue banner text.
    ''' </summary>
    Private Const ECM_FIRST As UInt32 = &H1500
    Private Const EM_SETCUEBANNER As UInt32 = (ECM_FIRST + 1)

    ''' <summary>
    ''' Standard window message that assigns an HFONT to a window. SetEditFont sends it to the edit
    ''' child, not to the combo itself.
    ''' </summary>
    Private Const WM_SETFONT As UInt32 = &H30


    ''' <summary>
    ''' Backing field for CueText. DrawPrompt passes it unchanged in the cue banner message.
    ''' </summary>
    Private _CueText As String

    ''' <summary>
    ''' Cue font set explicitly. When it is Nothing, the CueFont getter falls back to the parent's
    ''' font, but DrawPrompt and OnLostFocus read this field directly.
    ''' </summary>
    Private _CueFont As Font

#End Region

#Region "Event"
    ''' <summary>
    ''' Handler signatures for the three events below. PositionChanged carries the caret index in a
    ''' PositionChangedEventArg.
    ''' </summary>
    Public Delegate Sub CueFontChangedEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub CueTextChangedEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub PositionChangedEventHandler(sender As Object, e As PositionChangedEventArg)

    Public Event CueFontChanged As CueFontChangedEventHandler
    Public Event PositionChanged As PositionChangedEventHandler
    Public Event CueTextChanged As CueTextChangedEventHandler

    ''' <summary>
    ''' Each raiser forwards to its event with Me as sender. The CueText and CueFont setters and the
    ''' key and text handlers call these raisers rather than RaiseEvent.
    ''' </summary>
    Protected Sub OnCueTextChanged(e As EventArgs)
        RaiseEvent CueTextChanged(Me, e)
    End Sub

    Protected Sub OnCueFontChanged(e As EventArgs)
        RaiseEvent CueFontChanged(Me, e)
    End Sub

    Protected Sub OnPositionChanged(e As PositionChangedEventArg)
        RaiseEvent PositionChanged(Me, e)
    End Sub

#End Region

#Region "Constructor/Destructor"

    Public Sub New()
        ' Reading the combo info goes through Handle, which creates the window now, so the edit
        ' handle exists before the CueFont setter below calls DrawPrompt.
        info = GetComboBoxInfo(Me)
        ' The default cue font is italic at 9 points. Assigning it through the property also sends
        ' it to the edit child and raises CueFontChanged.
        CueFont = New Font("Segoe UI", 9, FontStyle.Italic)
        ' The ErrorProvider belongs to this control and is disposed in Dispose(Boolean).
        ' AlwaysBlink keeps the error icon blinking while an error is set.
        _ErrorProvider = New ErrorProvider
        _ErrorProvider.BlinkStyle = ErrorBlinkStyle.AlwaysBlink
    End Sub

    ''' <summary>
    ''' Parameterless overload that only delegates to the base Dispose, which ends in Dispose(True)
    ''' below.
    ''' </summary>
    Public Overloads Sub Dispose()
        MyBase.Dispose()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then _ErrorProvider.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        ' A recreated window gets new child handles, so the combo info is read again. The cue is
        ' redrawn only when a cue font was set explicitly, because SetEditFont needs a font
        ' object.
        info = GetComboBoxInfo(Me)
        If _CueFont IsNot Nothing Then DrawPrompt()
    End Sub

    Protected Overrides Sub OnHandleDestroyed(e As EventArgs)
        MyBase.OnHandleDestroyed(e)
        ' The HFONT made by SetEditFont is owned here and must be deleted once the window is gone.
        ' Zeroing the field keeps the next SetEditFont from deleting it a second time.
        If _EditHfont <> IntPtr.Zero Then Win32.Api.DeleteObject(_EditHfont)
        _EditHfont = IntPtr.Zero
    End Sub
#End Region

#Region "Property"

#Region "Global Property"
    ''' <summary>
    ''' Cached native combo layout, including the edit child handle (hwndEdit) that every cue and
    ''' font message targets.
    ''' </summary>
    Private info As COMBOBOXINFO
    Protected ReadOnly Property ComboBoxData As COMBOBOXINFO
        Get
            Return info
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property IsEmpty As Boolean
        Get
            ' True when Text is Nothing, empty or only whitespace; for example, "   " counts as
            ' empty.
            If Text Is Nothing Then Return True
            If Text.Trim() = "" Then Return True
            Return False
        End Get
    End Property

    <Browsable(False)>
    Public Overloads Property SelectedValue As Object
        Get
            Return MyBase.SelectedValue
        End Get
        Set(value As Object)
            MyBase.SelectedValue = value
            ' With AllowNotChoose on, a programmatic selection runs OnGotFocus, which raises
            ' GotFocus and switches the edit child from the cue font back to the control's Font.
            If _AllowNotChoose = True Then
                OnGotFocus(New EventArgs())
            End If
        End Set
    End Property

    ''' <summary>
    ''' While this is False, OnValidated never sets the error flag, so Validate returns True
    ''' whatever the text.
    ''' </summary>
    Private _ShowErrorProvider As Boolean = True
    ''' <summary>
    ''' Determine that Error Provider can show or not
    ''' </summary>
    <Description("Show or hide the error provider associated with the control"), DefaultValue(True)>
    Public Property ShowErrorProvider As Boolean
        Get
            Return _ShowErrorProvider
        End Get
        Set(value As Boolean)
            _ShowErrorProvider = value
            ' Turning it on re-runs validation at once so any pending error appears. Turning it
            ' off removes a shown error and resets the flag that Validate reads.
            If value = True Then
                OnValidated(New EventArgs)
            Else
                _ErrorProvider.Clear()
                _IsErrorShow = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Error text associated with the control
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property ErrorText As String
        Get
            ' Reads the message OnValidated last set on this control; it is empty when no error is
            ' set.
            Return _ErrorProvider.GetError(Me)
        End Get
    End Property
#End Region

#Region "Cue or Placeholder: Text that show when text box is empty and lost focus. If Text is available (focused and clicked in), Cue Text will hide"
    <Category("Appearance")>
    <Description("The text to display when there is nothing in the Text property")>
    <Browsable(True)>
    <EditorBrowsable(EditorBrowsableState.Always)>
    Public Property CueText As String
        Get
            Return _CueText
        End Get
        Set(value As String)
            ' The new text goes to the edit child right away, then CueTextChanged is raised and
            ' the control is repainted.
            _CueText = value
            DrawPrompt()
            OnCueTextChanged(New EventArgs)
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Title used by both ShowMessageBox and ShowErrorMessageBox.
    ''' </summary>
    Private _MessageBoxTitle As String = "ERROR"
    ''' <summary>
    ''' Message box title to show
    ''' </summary>
    <Description("Messagebox title of the control"), DefaultValue("ERROR")>
    Public Property MessageBoxTitle As String
        Get
            Return _MessageBoxTitle
        End Get
        Set(value As String)
            _MessageBoxTitle = value
        End Set
    End Property

    ''' <summary>
    ''' Body text for ShowMessageBox only. ShowErrorMessageBox shows ErrorText instead.
    ''' </summary>
    Private _MessageDescription As String = ""
    ''' <summary>
    ''' Message box information to show
    ''' </summary>
    <Description("Messagebox information to show"), DefaultValue("")>
    Public Property MessageBoxText As String
        Get
            Return _MessageDescription
        End Get
        Set(value As String)
            _MessageDescription = value
        End Set
    End Property
    ''' <summary>
    ''' Read in OnKeyUp. When True, releasing Escape empties Text through Clear before any cancel
    ''' button is clicked.
    ''' </summary>
    Private _ClearWhenESC As Boolean = True
    ''' <summary>
    ''' Clear vTextbox when user press ESC
    ''' </summary>
    <DefaultValue(True)>
    <Description("Clear the text associated with the control when the user presses ESC key")>
    Public Property ClearWhenPressESC As Boolean
        Get
            Return _ClearWhenESC
        End Get
        Set(value As Boolean)
            _ClearWhenESC = value
        End Set
    End Property
    ''' <summary>
    ''' Gates the raising of PositionChanged in both OnKeyUp and OnTextChanged.
    ''' </summary>
    Private _CanRaiseEventWhenPosChanged As Boolean = False
    ''' <summary>
    ''' If true, the custom placeholder can be raise a signal when the position of the cursor is changed
    ''' </summary>
    <DefaultValue(False)>
    <Description("Indicate the control to raise PositionChanged Event")>
    Public Property CanRaiseEventWhenPositionChanged As Boolean
        Get
            Return _CanRaiseEventWhenPosChanged
        End Get
        Set(value As Boolean)
            _CanRaiseEventWhenPosChanged = value
        End Set
    End Property
    ''' <summary>
    ''' When True, OnValidated requires Text.Length to equal MaxLength exactly. With MaxLength 4,
    ''' both "123" and "12345" fail.
    ''' </summary>
    Private _ShowErrorWhenTextLengthIsNotmax As Boolean = False
    ''' <summary>
    ''' Discribe that the control will only be valid when it has a text which match the MaxLeght property
    ''' </summary>
    <DefaultValue(False)>
    <Description("Indicate the control to show the error provider when the text length is different from the MaxLength")>
    Public Property ShowErrorWhenTextLengthIsNotMaximum As Boolean
        Get
            Return _ShowErrorWhenTextLengthIsNotmax
        End Get
        Set(value As Boolean)
            _ShowErrorWhenTextLengthIsNotmax = value
        End Set
    End Property
    ''' <summary>
    ''' When False, OnValidated treats an exactly empty Text as an error. Whitespace-only text is
    ''' not caught here, unlike in IsEmpty.
    ''' </summary>
    Private _AllowTextEmpty As Boolean = True
    ''' <summary>
    ''' If true, the textbox can be empty
    ''' </summary>
    <Description("Allow the control's text empty"), DefaultValue(True)>
    Public Property AllowTextEmpty As Boolean
        Get
            Return _AllowTextEmpty
        End Get
        Set(value As Boolean)
            _AllowTextEmpty = value
        End Set
    End Property

    <Category("Appearance")>
    <Description("The Font to use when displaying the Cue Text.")>
    <Browsable(True)>
    <EditorBrowsable(EditorBrowsableState.Always)>
    Public Property CueFont As Font
        Get
            ' Returns the explicit cue font when one is set. With no explicit font and no parent
            ' it returns Nothing; otherwise it reports the parent's font.
            If _CueFont IsNot Nothing OrElse Parent Is Nothing Then Return _CueFont
            Return Parent.Font
        End Get
        Set(value As Font)
            ' The field is assigned before DrawPrompt because DrawPrompt reads _CueFont, not this
            ' getter.
            _CueFont = value
            DrawPrompt()
            OnCueFontChanged(New EventArgs)
            Invalidate()
        End Set
    End Property


#End Region

#Region "Validate and Error Provider"
    ''' <summary>
    ''' Last caret index seen by the position checks. Starting at -1 makes the first check report
    ''' any real index as a change.
    ''' </summary>
    Private _CurrentSelection As Integer = -1

    <Browsable(False)>
    Public ReadOnly Property IsErrorProviderShown As Boolean
        Get
            Return _IsErrorShow
        End Get
    End Property

    ''' <summary>
    ''' Shared with subclasses. _IsErrorShow records the outcome of whichever check in OnValidated
    ''' last set or cleared an error.
    ''' </summary>
    Protected _ErrorProvider As ErrorProvider
    Protected _IsErrorShow As Boolean = False

    ''' <summary>
    ''' When True, index 0 counts as "no choice": OnValidated flags SelectedIndex 0, and setting
    ''' SelectedValue refreshes the edit font.
    ''' </summary>
    Private _AllowNotChoose As Boolean = False
    ''' <summary>
    ''' If true, unused combobox items can not be select. Its name show its function
    ''' </summary>
    <DefaultValue(False)>
    <Description("If set to true, the control allow not choosing any item in item list")>
    Public Property AllowNotChoose As Boolean
        Get
            Return _AllowNotChoose
        End Get
        Set(value As Boolean)
            _AllowNotChoose = value
        End Set
    End Property

#End Region

#Region "Wpf"
    ''' <summary>
    ''' Binding a collection of object to this control
    ''' </summary>
    <Description("Binding a collection of objects on this control")>
    Public Overloads Property DataSource As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(value As Object)
            MyBase.DataSource = value
            ' After binding, SelectedIndex is forced to -1, so no item is selected until the user
            ' or code picks one.
            SelectedIndex = -1
        End Set
    End Property

    ''' <summary>
    ''' Clicked from OnKeyUp when Enter is released. Nothing disables that shortcut.
    ''' </summary>
    Private _AcceptButton As IButtonControl
    <Description("The accept button of the control. If this is set, the button is 'Clicked' when the user presses ENTER key")>
    Public Property AcceptButton As IButtonControl
        Get
            Return _AcceptButton
        End Get
        Set(value As IButtonControl)
            _AcceptButton = value
        End Set
    End Property

    ''' <summary>
    ''' Clicked from OnKeyUp when Escape is released, after the optional Clear.
    ''' </summary>
    Private _CancelButton As IButtonControl
    <Description("The cancel button of the control. If this is set, the button is 'Clicked' when the user presses ESC key")>
    Public Property CancelButton As IButtonControl
        Get
            Return _CancelButton
        End Get
        Set(value As IButtonControl)
            _CancelButton = value
        End Set
    End Property
#End Region
#End Region

#Region "For support system"
    ''' <summary>
    ''' Managed copy of the Win32 COMBOBOXINFO layout. Field order and types must stay as they are
    ''' because the native call fills the structure by position, and cbSize must hold its size
    ''' first.
    ''' </summary>
    Public Structure COMBOBOXINFO
        Public cbSize As Integer
        Public rcItem As RECT
        Public rcButton As RECT
        Public buttonState As ComboBoxButtonState
        Public hwndCombo As IntPtr
        Public hwndEdit As IntPtr
        Public hwndList As IntPtr
    End Structure

    ''' <summary>
    ''' Button state flags as Win32 reports them in COMBOBOXINFO.
    ''' </summary>
    Public Enum ComboBoxButtonState
        STATE_SYSTEM_NONE = &H0
        STATE_SYSTEM_INVISIBLE = &H8000
        STATE_SYSTEM_PRESSED = &H8
    End Enum


    ''' <summary>
    ''' Win32 rectangle stored as four edges, matching the native layout used inside COMBOBOXINFO.
    ''' </summary>
    Public Structure RECT

        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure
#End Region

#Region "Function"

#Region "Support Sub System"
    Private ReadOnly Property IsSupported As Boolean
        Get
            ' Decides from the OS version whether cue banners are attempted. A major version below
            ' 5 fails, major 5 passes only with minor 1, and anything above 5 passes. For example,
            ' 5.1 and 6.1 give True, while 5.0 and 5.2 give False.
            Select Case Environment.OSVersion.Version.Major
                Case 5
                    If Environment.OSVersion.Version.Minor <> 1 Then
                        Return False
                    End If
                Case Is < 5
                    Return False
            End Select
            Return True
        End Get
    End Property


    Private Sub DrawPrompt()
        ' Sends the cue font, then the cue text, to the edit child. On an unsupported system
        ' nothing is sent and the cue stays unset.
        If (IsSupported) Then
            SetEditFont(_CueFont, _CueText)
            Win32.Api.SendMessage(New HandleRef(Me, info.hwndEdit), EM_SETCUEBANNER, IntPtr.Zero, _CueText)
        End If
    End Sub

    ''' <summary>
    ''' HFONT last handed to the edit child. This control owns it and deletes it when it is replaced
    ''' or when the handle is destroyed.
    ''' </summary>
    Private _EditHfont As IntPtr = IntPtr.Zero

    ''' <summary>
    ''' Wraps the managed font in a new GDI font and hands it to the edit child. Only then is the
    ''' previous one deleted, so the edit child never holds a deleted font.
    ''' </summary>
    Private Sub SetEditFont(f As Font, lParam As String)
        Dim hFont As IntPtr = f.ToHfont()
        Win32.Api.SendMessage(New HandleRef(Me, info.hwndEdit), WM_SETFONT, hFont, lParam)
        If _EditHfont <> IntPtr.Zero Then Win32.Api.DeleteObject(_EditHfont)
        _EditHfont = hFont
    End Sub

#End Region

#Region "Overrides"
    ''' <summary>
    ''' OnLostFocus is a signal so when it happen, focused control call to this function. Usually, it is existence in WinForm Control
    ''' Invoke Cue or placeholder to control when it lost focus
    ''' </summary>
    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e)
        ' Empty text on leaving means the cue banner will show, so the edit child is switched to
        ' the cue font.
        If Me.Text.Length = 0 AndAlso Me.IsSupported Then
            SetEditFont(_CueFont, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' OnGotFocus is a signal so when it happen, focused control call to this function. Usually, it is exists in WinForm Control
    ''' Invoke Text to control on focus
    ''' </summary>
    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        ' Entering the control switches the edit child back to the regular Font for typing.
        If (Me.IsSupported) Then
            SetEditFont(Me.Font, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' OnValidated is a signal. It is invoke when current focused control lost focus and a signal sended
    ''' Check input and show error provider
    ''' </summary>
    Protected Overrides Sub OnValidated(e As EventArgs)
        ' Three checks run in order. The first one that sets an error returns at once, so later
        ' checks cannot replace or clear it. For example, with AllowTextEmpty False and empty
        ' text, the message is the fill-in one even if the length rule would also fail.
        MyBase.OnValidated(e)
        If _AllowTextEmpty = False Then
            ' This is an exact comparison with an empty string, so text of only spaces passes.
            ' Non-empty text clears every shown error, not only this one.
            If Me.Text = "" Then
                If _ShowErrorProvider Then
                    If DesignMode = False Then
                        _IsErrorShow = True
                        _ErrorProvider.SetError(Me, "Please Fill The Textbox")
                        Return
                    End If
                End If
            Else
                _IsErrorShow = False
                _ErrorProvider.Clear()
            End If
        End If
        If _ShowErrorWhenTextLengthIsNotmax Then
            ' Example: with MaxLength 8, a 6-character text shows "Must 8 Characters", and a later
            ' exact match clears the provider.
            If Me.Text.Length <> Me.MaxLength Then
                If (_ShowErrorProvider) Then
                    If DesignMode = False Then
                        _IsErrorShow = True
                        _ErrorProvider.SetError(Me, "Must " & Me.MaxLength & " Characters")
                        Return
                    End If
                End If
            Else
                _IsErrorShow = False
                _ErrorProvider.Clear()
            End If
        End If
        If _AllowNotChoose Then
            ' Index 0 is taken as the no-choice entry, and -1 (nothing selected) does not trigger
            ' this error. Clearing happens here only while ShowErrorProvider is True.
            If Me.SelectedIndex = 0 Then
                If _ShowErrorProvider Then
                    If (Me.DesignMode = False) Then
                        _IsErrorShow = True
                        _ErrorProvider.SetError(Me, "Please Choose An Item")
                        Return
                    End If
                End If
            ElseIf _ShowErrorProvider Then
                _IsErrorShow = False
                _ErrorProvider.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' OnKeyUp is a signal. It is invoked when there is an key up
    ''' Handle RaisePositionChangedEvent and clear control 
    ''' </summary>
    Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
        MyBase.OnKeyUp(e)

        'To make it raise event when select changed
        If _CanRaiseEventWhenPosChanged Then
            ' The cache is updated for any key that moved the caret, but the event is raised only
            ' for the four arrow keys.
            If (Not _CurrentSelection = SelectionStart) Then
                _CurrentSelection = SelectionStart
                If (e.KeyCode = Keys.Left) Then
                    Dim newArg As New PositionChangedEventArg(SelectionStart)
                    OnPositionChanged(newArg)
                ElseIf e.KeyCode = Keys.Right Then
                    Dim newArg As New PositionChangedEventArg(SelectionStart)
                    OnPositionChanged(newArg)
                ElseIf e.KeyCode = Keys.Down Then
                    Dim newArg As New PositionChangedEventArg(SelectionStart)
                    OnPositionChanged(newArg)
                ElseIf e.KeyCode = Keys.Up Then
                    Dim newArg As New PositionChangedEventArg(SelectionStart)
                    OnPositionChanged(newArg)
                End If
            End If
        End If

        'Clear
        If _ClearWhenESC = True And e.KeyCode = Keys.Escape Then
            ' Escape empties Text here and may also click CancelButton below, both on the same key
            ' release.
            Me.Clear()
        End If

        'Accept button clicked when pressed enter
        If e.KeyCode = Keys.Enter AndAlso _AcceptButton IsNot Nothing Then
            ' Enter clicks the accept button on key release, whatever item is selected.
            _AcceptButton.PerformClick()
        End If

        'Cancel button clicked when pressed ESC
        If e.KeyCode = Keys.Escape AndAlso _CancelButton IsNot Nothing Then
            _CancelButton.PerformClick()
        End If
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        'To make it raise event when select changed
        If _CanRaiseEventWhenPosChanged Then
            ' Any text change that moved the caret raises PositionChanged, whatever caused it, and
            ' updates the cache shared with OnKeyUp.
            If (Not _CurrentSelection = SelectionStart) Then
                _CurrentSelection = SelectionStart
                Dim newArg As New PositionChangedEventArg(SelectionStart)
                OnPositionChanged(newArg)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks Windows for the combo's child handles and rectangles. Reading control.Handle creates
    ''' the window if it does not exist yet.
    ''' </summary>
    Protected Shared Function GetComboBoxInfo(control As System.Windows.Forms.Control) As COMBOBOXINFO
        Dim info As New COMBOBOXINFO
        ' Win32 expects cbSize to hold the structure's marshalled size before the call.
        info.cbSize = Marshal.SizeOf(info)
        Win32.Api.GetComboBoxInfo(control.Handle, info)
        Return info
    End Function


#End Region

#Region "Interface"

    ''' <summary>
    ''' Event data for PositionChanged, holding the caret index at the moment of raising. The
    ''' constructor is Friend, so only this assembly creates instances.
    ''' </summary>
    <Description("Provide data for vTextbox cursor position")>
    Public Class PositionChangedEventArg
        Inherits EventArgs

        Private _Pos As Integer

        Friend Sub New(Position As Integer)
            _Pos = Position
        End Sub

        Public ReadOnly Property Position As Integer
            Get
                Return _Pos
            End Get
        End Property

    End Class

    Public Function ShowMessageBox() As MsgBoxResult
        ' Shows MessageBoxText titled with MessageBoxTitle in the fixed Information style, and
        ' returns the button the user pressed.
        Return MsgBox(_MessageDescription, _MesageBoxButton, _MessageBoxTitle)
    End Function
    Private _MesageBoxButton As MsgBoxStyle = MsgBoxStyle.Information
    ''' <summary>
    ''' Erase all text in control
    ''' </summary>
    Public Sub Clear()
        ' Setting Text to empty raises TextChanged, which may in turn raise PositionChanged.
        Me.Text = ""
    End Sub

    Public Sub Copy()
        ' An empty selection leaves the clipboard untouched.
        If SelectedText <> "" Then Clipboard.SetText(SelectedText)
    End Sub

    Public Sub Cut()
        If SelectedText <> "" Then Clipboard.SetText(SelectedText)
        ' Removes the selected span by rebuilding Text: "hello" with start 1 and length 3 becomes
        ' "ho". With no selection the length is 0 and Text is reassigned unchanged.
        Text = Text.Remove(SelectionStart, SelectionLength)
    End Sub

    ''' <summary>
    ''' When invoked, an MsgBox will show with the corresponding error text and title
    ''' </summary>
    Public Sub ShowErrorMessageBox()
        ' Shows the current error message, which is empty when no error is set, with the same
        ' style and title as ShowMessageBox.
        MsgBox(ErrorText, _MesageBoxButton, _MessageBoxTitle)
    End Sub

    Public Sub Paste()
        ' Replaces the whole Text with the clipboard text rather than inserting at the caret.
        Text = Clipboard.GetText
    End Sub

    Public Function Validate() As Boolean
        ' Runs the same checks as validation on focus loss and returns False only when the error
        ' flag ends up set.
        OnValidated(New EventArgs)
        If _IsErrorShow Then
            Return False
        End If
        Return True
    End Function

#End Region

#End Region

End Class
End Namespace
