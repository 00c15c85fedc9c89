' Extends the WinForms TextBox with several features: cue text drawn while the box is empty and
' unfocused, Ctrl+A and Escape shortcuts, a highlight for fields that must be filled, and
' validation through an ErrorProvider. Focus messages in WndProc flip one flag, and both paint
' paths read that flag before drawing the cue with TextRenderer. The key-up and text-change
' handlers share one cached caret position, so PositionChanged is raised only when the caret
' differs from that cache. OnValidated sets or clears the owned ErrorProvider, and Validate runs
' it again to return the result as a Boolean.
Imports System.ComponentModel

Namespace Control

<System.ComponentModel.Description("Textbox that support for cue text")>
<System.Drawing.ToolboxBitmap("D:\IxroRel\IxroRel\app icon\v-textbox.png")>
Public Class VTextbox
    Inherits TextBox

    ''' <summary>
    ''' Windows message identifiers that WndProc compares against to track focus changes and native
    ''' repaints.
    ''' </summary>
    Private Const WM_SETFOCUS As Integer = &H7
    Private Const WM_KILLFOCUS As Integer = &H8
    Private Const WM_ERASEBKGND As Integer = 14
    Private Const WM_PAINT As Integer = &HF

    ''' <summary>
    ''' True while the control lacks focus; WndProc toggles it and both OnPaint and the WM_PAINT
    ''' path draw the cue only when it is set.
    ''' </summary>
    Private _drawPrompt As Boolean = True
    Private _AllowControlA As Boolean = True
    Private _CueText As String = String.Empty
    Private _CueColor As Color = SystemColors.GrayText
    Private _CueFont As Font = Nothing

    Private _AllowTextEmpty As Boolean = True
    Protected _ErrorProvider As ErrorProvider
    Protected _IsErrorShow As Boolean = False

    Private _AcceptButton As System.Windows.Forms.IButtonControl
    Private _CancelButton As System.Windows.Forms.IButtonControl
    Private _CanRaiseEventWhenPosChanged As Boolean = False

    Private _ShowErrorWhenTextLengthIsNotmax As Boolean = False
    ''' <summary>
    ''' Last caret position seen by OnKeyUp or OnTextChanged; it starts at -1 so the first
    ''' comparison always differs from any real SelectionStart.
    ''' </summary>
    Private _CurrentSelection As Integer = -1
    Private _ClearWhenESC As Boolean = True

    Private _MessageBoxTitle As String = "Message Box"
    Private _MessageDescription As String = ""
    Private _MesageBoxButton As MsgBoxStyle = MsgBoxStyle.Critical
    Private _ShowErrorProvider As Boolean = True

    Private _DefaultText As String = ""
    Private _SelectAllOnFocus As Boolean = True

    Private _MustFill As Boolean = False
    Private _FillBgColor As Color = Color.FromArgb(255, 255, 192)
    ''' <summary>
    ''' Initialized from BackColor when the field initializers run, then captured again each time
    ''' MustFill turns on, so turning MustFill off can restore it.
    ''' </summary>
    Private _DefaultBgColor As Color = Me.BackColor

    <Description("Provide data for vTextbox cursor position")>
    Public Class PositionChangedEventArg
        Inherits EventArgs
        Private _Pos As Integer

        ''' <summary>
        ''' Friend, so only code in this assembly can create the argument.
        ''' </summary>
        Friend Sub New(ByVal Position As Integer)
            _Pos = Position
        End Sub

        Public ReadOnly Property Position() As Integer
            Get
                Return _Pos
            End Get
        End Property
    End Class

    Public Shadows Event CueColorChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Shadows Event CueFontChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Shadows Event PositionChanged(ByVal sender As Object, ByVal e As PositionChangedEventArg)
    Public Shadows Event CueTextChanged(ByVal sender As Object, ByVal e As EventArgs)

    Protected Sub OnCueTextChanged(ByVal e As EventArgs)
        RaiseEvent CueTextChanged(Me, e)
    End Sub
    Protected Sub OnCueColorChanged(ByVal e As EventArgs)
        RaiseEvent CueColorChanged(Me, e)
    End Sub
    Protected Sub OnCueFontChanged(ByVal e As EventArgs)
        RaiseEvent CueFontChanged(Me, e)
    End Sub

    Protected Sub OnPositionChanged(ByVal e As PositionChangedEventArg)
        RaiseEvent PositionChanged(Me, e)
    End Sub

    Sub New()
        ' Assigned through the property, so CueFontChanged is raised and the control is
        ' invalidated during construction.
        CueFont = New Font("Segoe UI", 9.0F, FontStyle.Italic)
        _ErrorProvider = New ErrorProvider()
        _ErrorProvider.BlinkStyle = ErrorBlinkStyle.AlwaysBlink

    End Sub


    Public Overloads Sub Dispose()
        MyBase.Dispose()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The ErrorProvider is created and owned by this control, so it is released together with
        ' the control.
        If disposing Then _ErrorProvider.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <Description("Show or hide the error provider associated with the control"), DefaultValue(True)>
    Public Property ShowErrorProvider() As Boolean
        Get
            Return _ShowErrorProvider
        End Get
        Set(ByVal value As Boolean)
            _ShowErrorProvider = value
            ' Turning the provider off also removes any icon already shown and resets the error
            ' flag, so IsErrorProviderShown and Validate report no error.
            If Not value Then
                _ErrorProvider.Clear()
                _IsErrorShow = False
            End If
        End Set
    End Property

    <Description("Set default value when lost focus "), DefaultValue(True)>
    Public Property DefaultValue() As String
        Get
            Return _DefaultText
        End Get
        Set(ByVal value As String)
            _DefaultText = value
        End Set
    End Property

    <Browsable(False)>
    Public ReadOnly Property IsEmpty() As Boolean
        Get
            ' Whitespace-only text counts as empty here, unlike OnValidated, which compares Text
            ' with "" exactly; "  " is empty here yet still passes the AllowTextEmpty check.
            If Text Is Nothing Then Return True
            If Text.Trim = "" Then Return True
            Return False
        End Get
    End Property
    Public Property MustFill() As Boolean
        Get
            Return _MustFill
        End Get
        Set(ByVal value As Boolean)
            ' False to True saves the current BackColor and then applies the fill color. True to
            ' True applies the fill color again without overwriting the saved one. True to False
            ' restores the saved color, and False to False does nothing.
            If value Then
                If Not _MustFill Then _DefaultBgColor = Me.BackColor
                Me.BackColor = _FillBgColor
            ElseIf _MustFill Then
                Me.BackColor = _DefaultBgColor
            End If
            _MustFill = value
        End Set
    End Property
    Public Property FillBackColor() As Color
        Get
            Return _FillBgColor
        End Get
        Set(ByVal value As Color)
            ' The new color is only applied the next time MustFill is set to True.
            _FillBgColor = value
        End Set
    End Property

    <Browsable(False)>
    Public ReadOnly Property ErrorText() As String
        Get
            ' Returns whatever message OnValidated last set, or the provider's value after Clear.
            Return _ErrorProvider.GetError(Me)
        End Get
    End Property

    <Description("Messagebox title of the control"), DefaultValue("Message Box")>
    Public Property MessageBoxTitle() As String
        Get
            Return _MessageBoxTitle
        End Get
        Set(ByVal value As String)
            _MessageBoxTitle = value
        End Set
    End Property

    <Description("Messagebox information to show"), DefaultValue("")>
    Public Property MessageBoxText() As String
        Get
            Return _MessageDescription
        End Get
        Set(ByVal value As String)
            _MessageDescription = value
        End Set
    End Property
    ''' <summary>
    ''' Add Enter and Escape button for vTextbox
    ''' </summary>
    <Description("The accept button of the control. If this is set, the button is 'Clicked' when the user presses ENTER key")>
    Public Property AcceptButton() As System.Windows.Forms.IButtonControl
        Get
            Return _AcceptButton
        End Get
        Set(ByVal value As System.Windows.Forms.IButtonControl)
            _AcceptButton = value
        End Set
    End Property

    <Description("Clear the text associated with the control when the user presses ESC key"), DefaultValue(True)>
    Public Property ClearWhenPressESC() As Boolean
        Get
            Return _ClearWhenESC
        End Get
        Set(ByVal value As Boolean)
            _ClearWhenESC = value
        End Set
    End Property

    <Description("if this set to TRUE, it will select all text associated with the control when the user presses Ctrl+A"), DefaultValue(True)>
    Public Property AllowCtrlA() As Boolean
        Get
            Return _AllowControlA
        End Get
        Set(ByVal value As Boolean)
            _AllowControlA = value
        End Set
    End Property

    <Description("if this set to TRUE, it will select all text associated with the control when it get focus"), DefaultValue(True)>
    Public Property SelectAllOnFocus() As Boolean
        Get
            Return _SelectAllOnFocus
        End Get
        Set(ByVal value As Boolean)
            _SelectAllOnFocus = value
        End Set
    End Property

    <Description("The cancel button of the control. If this is set, the button is 'Clicked' when the user presses ESC key")>
    Public Property CancelButton() As System.Windows.Forms.IButtonControl
        Get
            Return _CancelButton
        End Get
        Set(ByVal value As System.Windows.Forms.IButtonControl)
            _CancelButton = value
        End Set
    End Property
    <Browsable(False)>
    Public ReadOnly Property IsErrorProviderShown() As Boolean
        Get
            Return _IsErrorShow
        End Get
    End Property

    <Description("Allow this control to span more than one line"), DefaultValue(False)>
    Overrides Property Multiline() As Boolean
        Get
            Return MyBase.Multiline
        End Get
        Set(ByVal value As Boolean)
            MyBase.Multiline = value
            If value Then
                ' A multiline box gets a vertical scrollbar, and a single-line box drops it.
                ScrollBars = ScrollBars.Vertical
            Else
                ScrollBars = ScrollBars.None
            End If
        End Set
    End Property

    <Description("Allow the control's text empty"), DefaultValue(True)>
    Public Property AllowTextEmpty() As Boolean
        Get
            Return _AllowTextEmpty
        End Get
        Set(ByVal value As Boolean)
            _AllowTextEmpty = value
        End Set
    End Property

    <Description("Indicate the control to raise PositionChanged Event"), DefaultValue(False)>
    Public Property CanRaiseEventWhenPositionChanged() As Boolean
        Get
            Return _CanRaiseEventWhenPosChanged
        End Get
        Set(ByVal value As Boolean)
            _CanRaiseEventWhenPosChanged = value
        End Set
    End Property

    <Description("Indicate the control to show the error provider when the text length is different from the MaxLength"), DefaultValue(False)>
    Public Property ShowErrorWhenTextLengthIsNotMaximum() As Boolean
        Get
            Return _ShowErrorWhenTextLengthIsNotmax
        End Get
        Set(ByVal value As Boolean)
            _ShowErrorWhenTextLengthIsNotmax = value
        End Set
    End Property

    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always), Category("Appearance"), Description("The text to display when there is nothing in the Text property")>
    Public Property CueText() As String
        Get
            Return _CueText
        End Get
        Set(ByVal value As String)
            ' Surrounding spaces are trimmed before the value is stored, so the value must not be
            ' Nothing.
            _CueText = value.Trim()
            OnCueTextChanged(New EventArgs())
            Invalidate()
        End Set
    End Property

    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always), Category("Appearance"), Description("The ForeColor to use when displaying the Cue Text.")>
    Public Property CueForeColor() As Color
        Get
            Return _CueColor
        End Get
        Set(ByVal value As Color)
            _CueColor = value
            OnCueColorChanged(New EventArgs())
            Invalidate()
        End Set
    End Property

    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always), Category("Appearance"), Description("The Font to use when displaying the Cue Text.")>
    Public Property CueFont() As Font
        Get
            Return _CueFont
        End Get
        Set(ByVal value As Font)

            _CueFont = value
            OnCueFontChanged(New EventArgs())
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnTextAlignChanged(ByVal e As EventArgs)
        MyBase.OnTextAlignChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' Reached only when the UserPaint style routes painting here; WndProc covers the native
        ' painting case.
        If _drawPrompt AndAlso (Text.Length = 0) Then
            DrawTextPrompt(e.Graphics)
        End If
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        MyBase.OnLostFocus(e)
        If Text = "" Then
            ' Runs on every focus loss, so an emptied box is refilled with DefaultValue; an empty
            ' DefaultValue leaves it empty.
            Text = _DefaultText
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            Case WM_SETFOCUS
                ' Focus hides the cue and losing focus shows it again; the flags are set before
                ' the base handler runs, so the repaint it triggers already sees the new state.
                _drawPrompt = False
            Case WM_KILLFOCUS
                _drawPrompt = True
        End Select
        MyBase.WndProc(m)
        ' When the native control paints itself, OnPaint is skipped, so the cue is drawn over the
        ' finished native paint using a Graphics created for the control.
        If (m.Msg = WM_PAINT) AndAlso _drawPrompt AndAlso (Text.Length = 0) AndAlso (Not Me.GetStyle(ControlStyles.UserPaint)) Then
            DrawTextPrompt()
        End If
    End Sub

    Protected Overridable Sub DrawTextPrompt()
        Using g As Graphics = Me.CreateGraphics()
            DrawTextPrompt(g)
        End Using
    End Sub

    Protected Overridable Sub DrawTextPrompt(ByVal g As Graphics)
        ' EndEllipsis cuts off long cue text with an ellipsis instead of wrapping, and NoPadding
        ' stops TextRenderer from adding its own margin.
        Dim flags As TextFormatFlags = TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPadding
        Dim rc As Rectangle = Me.ClientRectangle
        Select Case Me.TextAlign
            Case HorizontalAlignment.Center
                flags = flags Or TextFormatFlags.HorizontalCenter
                rc.Offset(0, 1)
            Case HorizontalAlignment.Left
                flags = flags Or TextFormatFlags.Left
                ' All alignments move down 1 pixel, and left alignment also moves right 1 pixel so
                ' the cue sits closer to where typed text begins.
                rc.Offset(1, 1)
            Case HorizontalAlignment.Right
                flags = flags Or TextFormatFlags.Right
                rc.Offset(0, 1)
        End Select
        ' The control's BackColor is passed as background, so a MustFill color also shows behind
        ' the cue.
        TextRenderer.DrawText(g, _CueText, _CueFont, rc, _CueColor, BackColor, flags)
    End Sub

    Public Sub Save(ByVal Path As String)
        ' The True argument appends the text to the file instead of overwriting it.
        My.Computer.FileSystem.WriteAllText(Path, Me.Text, True)
    End Sub

    Protected Overrides Sub OnValidated(e As System.EventArgs)
        MyBase.OnValidated(e)
        ' Read-only boxes skip all checks and keep any existing error state.
        If Me.ReadOnly Then Exit Sub
        If Me._AllowTextEmpty = False Then
            ' An error is shown only when the provider is enabled and the form is not in the
            ' designer; otherwise execution falls through to the clearing block below.
            If Me.Text = "" Then
                If Me._ShowErrorProvider Then
                    If Not Me.DesignMode Then
                        Me._IsErrorShow = True
                        Me._ErrorProvider.SetError(Me, "Please Fill The Textbox")
                        Exit Sub
                    End If
                End If
            Else
                Me._IsErrorShow = False
                Me._ErrorProvider.Clear()
            End If
        ElseIf Me._ShowErrorWhenTextLengthIsNotmax Then
            ' Runs only when empty text is allowed; for example, MaxLength 5 and Text "abc" gives
            ' 3 <> 5 and the message "Must 5 Characters".
            If Me.Text.Length <> Me.MaxLength Then
                If Me._ShowErrorProvider Then
                    If Not Me.DesignMode Then
                        Me._IsErrorShow = True
                        Me._ErrorProvider.SetError(Me, "Must " & Me.MaxLength & " Characters")
                        Exit Sub
                    End If
                End If
            Else
                Me._IsErrorShow = False
                Me._ErrorProvider.Clear()
            End If
        End If
        ' Any path that did not exit after setting an error ends here: with empty text allowed, or
        ' with the length check off, the error is cleared.
        If Me._AllowTextEmpty Then
            Me._IsErrorShow = False
            Me._ErrorProvider.Clear()
        ElseIf Not Me._ShowErrorWhenTextLengthIsNotmax Then
            Me._IsErrorShow = False
            Me._ErrorProvider.Clear()
        End If
    End Sub

    Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        ' vbCr is the character produced by the Enter key.
        If e.KeyChar = vbCr AndAlso Me._AcceptButton IsNot Nothing Then
            Me._AcceptButton.PerformClick()
        End If
    End Sub

    Protected Overrides Sub OnKeyUp(e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyUp(e)
        If _AllowControlA Then
            ' Under Visual Basic precedence this is e.Control And (e.KeyCode = Keys.A).
            If e.Control And e.KeyCode = Keys.A Then SelectAll()
        End If
        If _CanRaiseEventWhenPosChanged Then
            If _CurrentSelection <> SelectionStart Then
                ' The cache is updated for any key that moved the caret, but the event is raised
                ' only for the four arrow keys, so a move by Home or End updates the cache
                ' silently.
                _CurrentSelection = SelectionStart
                'raise postion changed event when selection is changed and pressing arrow keys
                If e.KeyCode = Keys.Left Then
                    Dim arg As PositionChangedEventArg = New PositionChangedEventArg(SelectionStart)
                    OnPositionChanged(arg)
                ElseIf e.KeyCode = Keys.Right Then
                    Dim arg As PositionChangedEventArg = New PositionChangedEventArg(SelectionStart)
                    OnPositionChanged(arg)
                ElseIf e.KeyCode = Keys.Down Then
                    Dim arg As PositionChangedEventArg = New PositionChangedEventArg(SelectionStart)
                    OnPositionChanged(arg)
                ElseIf e.KeyCode = Keys.Up Then
                    Dim arg As PositionChangedEventArg = New PositionChangedEventArg(SelectionStart)
                    OnPositionChanged(arg)
                End If
            End If
        End If

        ' The text is cleared before the cancel button is clicked, so the cancel handler sees an
        ' empty box; Clear also goes through OnTextChanged.
        If _ClearWhenESC And e.KeyCode = Keys.Escape Then
            Clear()
        End If

        If e.KeyCode = Keys.Escape AndAlso Me._CancelButton IsNot Nothing Then
            Me._CancelButton.PerformClick()
        End If
    End Sub

    Protected Overrides Sub OnTextChanged(e As System.EventArgs)
        MyBase.OnTextChanged(e)
        If Me._CanRaiseEventWhenPosChanged Then
            ' This shares the cache with OnKeyUp, so a caret move already reported here is not
            ' reported again on key-up for the same position.
            If Me._CurrentSelection <> Me.SelectionStart Then
                Me._CurrentSelection = Me.SelectionStart
                'raise event selection changed when position is changed and text is changed.
                Dim arg As PositionChangedEventArg = New PositionChangedEventArg(SelectionStart)
                OnPositionChanged(arg)
            End If
        End If
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        If Me._SelectAllOnFocus Then
            Me.SelectAll()
        End If
    End Sub

    Public Function ShowMessageBox() As MsgBoxResult
        ' The style field is always Critical here, because no property changes it.
        Return MsgBox(_MessageDescription, _MesageBoxButton, _MessageBoxTitle)
    End Function

    Public Sub ShowErrorMessageBox()
        ' Shows the provider's current message, which may be empty if no error is set.
        MsgBox(ErrorText, _MesageBoxButton, _MessageBoxTitle)
    End Sub

    Public Shadows Function Validate() As Boolean
        ' Calling OnValidated also raises the Validated event to subscribers, then the resulting
        ' error flag decides the return value.
        OnValidated(New EventArgs())
        If _IsErrorShow Then Return False
        Return True
    End Function
End Class

End Namespace
