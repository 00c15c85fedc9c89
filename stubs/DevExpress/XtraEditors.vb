' Stand-in for DevExpress.XtraEditors (and .Controls, .Repository): the skinned form, the separator
' line, the record navigator and the repository items (editor settings) that bars and grid columns hold,
' each on the nearest WinForms class. Written from how the suite's files call them.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors
    ''' <summary>The suite's base form: a plain Form (skins change nothing here).</summary>
    Public Class XtraForm
        Inherits Form
        Private _isInitializing As Boolean = True

        ''' <summary>True from construction until the form loads: what runs before (the designer's setup,
        ''' events raised by it, calls made on a form not yet shown) leaves the main status bar alone.</summary>
        <Browsable(False)>
        Public ReadOnly Property IsInitializing As Boolean
            Get
                Return _isInitializing
            End Get
        End Property

        Protected Overrides Sub OnLoad(e As EventArgs)
            _isInitializing = False
            MyBase.OnLoad(e)
        End Sub
    End Class

    ''' <summary>A horizontal line across the control's middle.</summary>
    Public Class SeparatorControl
        Inherits Control
        Implements ISupportInitialize
        Private _lineColor As Color = Color.Silver

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property LineColor As Color
            Get
                Return _lineColor
            End Get
            Set(value As Color)
                _lineColor = value : Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using p As New Pen(_lineColor)
                e.Graphics.DrawLine(p, 0, Height \ 2, Width, Height \ 2)
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Enum NavigatorButtonType
        First
        PrevPage
        Prev
        [Next]
        NextPage
        Last
        Append
        Remove
        EndEdit
        CancelEdit
    End Enum

    Public Enum NavigatorButtonsTextLocation
        None
        Begin
        Center
        [End]
    End Enum

    ''' <summary>One button of a DataNavigator; it is a real Button on the navigator's strip.</summary>
    Public Class NavigatorButton
        Friend ReadOnly Control As Button
        Public ReadOnly Property ButtonType As NavigatorButtonType

        Friend Sub New(type As NavigatorButtonType, text As String)
            ButtonType = type
            Control = New Button With {.Text = text, .Width = 24, .Dock = DockStyle.Left, .Tag = Me, .FlatStyle = FlatStyle.Flat}
        End Sub

        Public Property Visible As Boolean
            Get
                Return Control.Visible
            End Get
            Set(value As Boolean)
                Control.Visible = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return Control.Enabled
            End Get
            Set(value As Boolean)
                Control.Enabled = value
            End Set
        End Property
    End Class

    Public Class NavigatorButtons
        Friend ReadOnly All As New List(Of NavigatorButton)
        Public ReadOnly Property First As NavigatorButton = Add(NavigatorButtonType.First, "|<")
        Public ReadOnly Property PrevPage As NavigatorButton = Add(NavigatorButtonType.PrevPage, "<<")
        Public ReadOnly Property Prev As NavigatorButton = Add(NavigatorButtonType.Prev, "<")
        Public ReadOnly Property [Next] As NavigatorButton = Add(NavigatorButtonType.Next, ">")
        Public ReadOnly Property NextPage As NavigatorButton = Add(NavigatorButtonType.NextPage, ">>")
        Public ReadOnly Property Last As NavigatorButton = Add(NavigatorButtonType.Last, ">|")
        Public ReadOnly Property Append As NavigatorButton = Add(NavigatorButtonType.Append, "+")
        Public ReadOnly Property Remove As NavigatorButton = Add(NavigatorButtonType.Remove, "-")
        Public ReadOnly Property EndEdit As NavigatorButton = Add(NavigatorButtonType.EndEdit, "v")
        Public ReadOnly Property CancelEdit As NavigatorButton = Add(NavigatorButtonType.CancelEdit, "x")
        Public Property EnabledAutoRepeat As Boolean = True
        Public Property PageRecordCount As Integer = 10

        Private Function Add(type As NavigatorButtonType, text As String) As NavigatorButton
            Dim b As New NavigatorButton(type, text)
            All.Add(b)
            Return b
        End Function
    End Class

    Public Class NavigatorButtonClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As NavigatorButton
        Public Property Handled As Boolean

        Public Sub New(button As NavigatorButton)
            Me.Button = button
        End Sub
    End Class

    Public Delegate Sub NavigatorButtonClickEventHandler(sender As Object, e As NavigatorButtonClickEventArgs)

    ''' <summary>Moves through the records of its DataSource with a row of buttons and shows
    ''' "record {0} of {1}" through TextStringFormat.</summary>
    Public Class DataNavigator
        Inherits Panel
        Implements ISupportInitialize
        Private ReadOnly _source As New BindingSource
        Private ReadOnly _label As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}
        Public ReadOnly Property Buttons As New NavigatorButtons
        Public Property TextLocation As NavigatorButtonsTextLocation = NavigatorButtonsTextLocation.Center
        Private _textStringFormat As String = "Record {0} of {1}"
        Public Event PositionChanged As EventHandler
        Public Event ButtonClick As NavigatorButtonClickEventHandler

        Public Sub New()
            ' Docking runs from the last control added, so the buttons go in from the right and
            ' the text fills what is left after them.
            Controls.Add(_label)
            For i = Buttons.All.Count - 1 To 0 Step -1
                Dim b = Buttons.All(i)
                Controls.Add(b.Control)
                AddHandler b.Control.Click, Sub() DoClick(b)
            Next
            AddHandler _source.PositionChanged, Sub(s, e) OnPositionChanged()
            AddHandler _source.ListChanged, Sub(s, e) UpdateText()
            UpdateText()
        End Sub

        Public Property DataSource As Object
            Get
                Return _source.DataSource
            End Get
            Set(value As Object)
                _source.DataSource = value
                OnPositionChanged()
            End Set
        End Property

        Public Property Position As Integer
            Get
                Return _source.Position
            End Get
            Set(value As Integer)
                _source.Position = value
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return If(_source.DataSource Is Nothing, 0, _source.Count)
            End Get
        End Property

        Public Property TextStringFormat As String
            Get
                Return _textStringFormat
            End Get
            Set(value As String)
                _textStringFormat = value : UpdateText()
            End Set
        End Property

        ''' <summary>What a click of the button does: raises ButtonClick, then moves unless handled.</summary>
        Private Sub DoClick(button As NavigatorButton)
            Dim e As New NavigatorButtonClickEventArgs(button)
            RaiseEvent ButtonClick(Me, e)
            If e.Handled OrElse _source.DataSource Is Nothing Then Return
            Select Case button.ButtonType
                Case NavigatorButtonType.First : _source.MoveFirst()
                Case NavigatorButtonType.Prev : _source.MovePrevious()
                Case NavigatorButtonType.Next : _source.MoveNext()
                Case NavigatorButtonType.Last : _source.MoveLast()
                Case NavigatorButtonType.PrevPage : _source.Position = Math.Max(0, Position - Buttons.PageRecordCount)
                Case NavigatorButtonType.NextPage : _source.Position = Math.Min(Count - 1, Position + Buttons.PageRecordCount)
                Case NavigatorButtonType.Append : _source.AddNew()
                Case NavigatorButtonType.Remove : If Count > 0 Then _source.RemoveCurrent()
                Case NavigatorButtonType.EndEdit : _source.EndEdit()
                Case NavigatorButtonType.CancelEdit : _source.CancelEdit()
            End Select
        End Sub

        Private Sub OnPositionChanged()
            UpdateText()
            RaiseEvent PositionChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub UpdateText()
            _label.Visible = TextLocation <> NavigatorButtonsTextLocation.None
            _label.Text = String.Format(_textStringFormat, If(Count = 0, 0, Position + 1), Count)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Glyph
        Ellipsis
        Combo
    End Enum

    ''' <summary>A button inside an editor (the combo arrow, an ellipsis...).</summary>
    Public Class EditorButton
        Public Property Kind As ButtonPredefines

        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
    End Class

    Public Class EditorButtonCollection
        Inherits System.Collections.ObjectModel.Collection(Of EditorButton)

        Public Sub AddRange(buttons As EditorButton())
            For Each b In buttons
                Add(b)
            Next
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    ''' <summary>The settings of an editor kept apart from any control, as bar items and grid columns
    ''' hold them; CreateEditor makes the WinForms control that edits with these settings.</summary>
    <ToolboxItem(False)>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize
        Public Property Name As String = ""
        Public Property AutoHeight As Boolean = True
        Public ReadOnly Property DisplayFormat As New FormatInfo

        ''' <summary>The text the editor shows for a value, after DisplayFormat.</summary>
        Public Overridable Function GetDisplayText(value As Object) As String
            Return DisplayFormat.GetDisplayText(value)
        End Function

        Public Overridable Function CreateEditor() As Control
            Return New TextBox
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RepositoryItem)

        Public Sub AddRange(items As RepositoryItem())
            For Each r In items
                Add(r)
            Next
        End Sub
    End Class

    ''' <summary>The edit mask of a text editor; with UseMaskAsDisplayFormat it also shows the value.</summary>
    Public Class MaskProperties
        Public Property EditMask As String = ""
        Public Property UseMaskAsDisplayFormat As Boolean
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        Public ReadOnly Property Mask As New MaskProperties

        Public Property EditMask As String
            Get
                Return Mask.EditMask
            End Get
            Set(value As String)
                Mask.EditMask = value
            End Set
        End Property

        Public Overrides Function GetDisplayText(value As Object) As String
            If Mask.UseMaskAsDisplayFormat AndAlso Mask.EditMask <> "" AndAlso TypeOf value Is IFormattable Then
                Return CType(value, IFormattable).ToString(Mask.EditMask, Globalization.CultureInfo.CurrentCulture)
            End If
            Return MyBase.GetDisplayText(value)
        End Function
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit
        Public ReadOnly Property Buttons As New EditorButtonCollection
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemButtonEdit
        Public ReadOnly Property Items As New List(Of Object)

        Public Overrides Function CreateEditor() As Control
            Dim c As New ComboBox
            c.Items.AddRange(Items.ToArray())
            Return c
        End Function
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemButtonEdit

        Public Sub New()
            DisplayFormat.FormatType = FormatType.DateTime
            DisplayFormat.FormatString = "d"
        End Sub

        Public Overrides Function CreateEditor() As Control
            Return New DateTimePicker With {.Format = DateTimePickerFormat.Custom,
                .CustomFormat = If(EditMask <> "", EditMask, Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)}
        End Function
    End Class

    Public Class RepositoryItemTimeEdit
        Inherits RepositoryItemButtonEdit

        Public Sub New()
            DisplayFormat.FormatType = FormatType.DateTime
            DisplayFormat.FormatString = "T"
        End Sub

        Public Overrides Function CreateEditor() As Control
            Return New DateTimePicker With {.Format = DateTimePickerFormat.Time, .ShowUpDown = True}
        End Function
    End Class

    ''' <summary>A combo box of the installed font families.</summary>
    Public Class RepositoryItemFontEdit
        Inherits RepositoryItemComboBox

        Public Overrides Function CreateEditor() As Control
            Dim c As New ComboBox
            For Each f In FontFamily.Families
                c.Items.Add(f.Name)
            Next
            Return c
        End Function
    End Class
End Namespace
