' Stand-in for DevExpress.XtraSplashScreen and DevExpress.XtraWaitForm: the wait form (caption,
' description, a moving progress bar) that SplashScreenManager shows over its parent form while work
' runs, and closes again. Written from the suite's callers.
Imports DevExpress.Utils

Namespace DevExpress.XtraWaitForm
    ''' <summary>Caption and description over a marquee progress bar.</summary>
    Public Class ProgressPanel
        Inherits Panel
        Implements ComponentModel.ISupportInitialize
        Private ReadOnly _caption As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 20}
        Private ReadOnly _description As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 16}
        Private ReadOnly _bar As New ProgressBar With {.Dock = DockStyle.Left, .Width = 40, .Style = ProgressBarStyle.Marquee}
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceCaption As New AppearanceObject
        Public ReadOnly Property AppearanceDescription As New AppearanceObject
        Public Property AutoHeight As Boolean
        Public Property ImageHorzOffset As Integer

        Public Sub New()
            Dim texts As New Panel With {.Dock = DockStyle.Fill}
            texts.Controls.Add(_description)
            texts.Controls.Add(_caption)
            Controls.Add(texts)
            Controls.Add(_bar)
            Caption = "Please Wait"
            Description = "Loading ..."
        End Sub

        Public Property Caption As String
            Get
                Return _caption.Text
            End Get
            Set(value As String)
                _caption.Text = value
            End Set
        End Property

        Public Property Description As String
            Get
                Return _description.Text
            End Get
            Set(value As String)
                _description.Text = value
            End Set
        End Property

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            Appearance.ApplyTo(Me)
            AppearanceCaption.ApplyTo(_caption)
            AppearanceDescription.ApplyTo(_description)
        End Sub

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The base of a wait form: a borderless form that takes caption, description and
    ''' commands from the SplashScreenManager that shows it.</summary>
    Public Class WaitForm
        Inherits Form

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            TopMost = True
        End Sub

        Public Overridable Sub SetCaption(caption As String)
        End Sub

        Public Overridable Sub SetDescription(description As String)
        End Sub

        Public Overridable Sub ProcessCommand(cmd As System.Enum, arg As Object)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraSplashScreen
    ''' <summary>Shows a wait form of the given type over its parent form and closes it again.</summary>
    Public Class SplashScreenManager
        Inherits ComponentModel.Component
        Private ReadOnly _parent As Form
        Private ReadOnly _formType As Type
        Private _form As Form

        Public Sub New(parentForm As Form, waitFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            _parent = parentForm
            _formType = waitFormType
        End Sub

        Public ReadOnly Property IsSplashFormVisible As Boolean
            Get
                Return _form IsNot Nothing AndAlso Not _form.IsDisposed AndAlso _form.Visible
            End Get
        End Property

        Public Sub ShowWaitForm()
            If IsSplashFormVisible Then Return
            _form = CType(Activator.CreateInstance(_formType), Form)
            If _parent IsNot Nothing AndAlso _parent.Visible Then
                _form.StartPosition = FormStartPosition.Manual
                _form.Location = New Point(_parent.Left + (_parent.Width - _form.Width) \ 2, _parent.Top + (_parent.Height - _form.Height) \ 2)
            End If
            ' Showing moves the focus, and a handler that runs on it may close the form again at once.
            Dim shown = _form
            shown.Show()
            shown.Refresh()
        End Sub

        Public Sub CloseWaitForm()
            If _form Is Nothing Then Return
            _form.Close()
            _form.Dispose()
            _form = Nothing
        End Sub
    End Class
End Namespace
