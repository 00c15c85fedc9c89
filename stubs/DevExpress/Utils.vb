' Stand-in for DevExpress.Utils (and .Menu): default booleans, display formats, appearances and the
' menu items that grids and editors show in their context menus (a DXPopupMenu pops up as a
' ContextMenuStrip). Written from how the suite's files call them.
Imports System.ComponentModel

Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum FormatType
        None
        Numeric
        DateTime
    End Enum

    ''' <summary>How a value is shown: a format type and a .NET format string ("n2" or "{0:n2}").</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class FormatInfo
        Public Property FormatType As FormatType = FormatType.None
        Public Property FormatString As String = ""
        Public Property Format As IFormatProvider

        Public Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If FormatType = FormatType.None OrElse String.IsNullOrEmpty(FormatString) Then Return value.ToString()
            Dim fmt = If(FormatString.Contains("{0"), FormatString, "{0:" & FormatString & "}")
            Return String.Format(If(Format, Globalization.CultureInfo.CurrentCulture), fmt, value)
        End Function
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseFont As Boolean
    End Class

    ''' <summary>Colours and font of one part of a control; setting one turns on its Use flag.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class AppearanceObject
        Private _backColor As Color = Color.Empty, _foreColor As Color = Color.Empty, _font As Font
        Public ReadOnly Property Options As New AppearanceOptions

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value : Options.UseBackColor = True
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value : Options.UseForeColor = True
            End Set
        End Property

        Public Property Font As Font
            Get
                Return If(_font, Control.DefaultFont)
            End Get
            Set(value As Font)
                _font = value : Options.UseFont = True
            End Set
        End Property

        ''' <summary>Puts the colours and font that are in use on a WinForms control.</summary>
        Public Sub ApplyTo(target As Control)
            If Options.UseBackColor AndAlso Not _backColor.IsEmpty Then target.BackColor = _backColor
            If Options.UseForeColor AndAlso Not _foreColor.IsEmpty Then target.ForeColor = _foreColor
            If Options.UseFont AndAlso _font IsNot Nothing Then target.Font = _font
        End Sub
    End Class

    Public Class OptionsLayoutBase
        Public Shared ReadOnly Property FullLayout As New OptionsLayoutBase
    End Class
End Namespace

Namespace DevExpress.Utils.Menu
    ''' <summary>One command of a context menu: its caption and the handler that its click runs.</summary>
    Public Class DXMenuItem
        Public Property Caption As String
        Public Property Tag As Object
        Public Event Click As EventHandler

        Protected Sub New()
        End Sub

        Public Sub New(caption As String, click As EventHandler)
            Me.Caption = caption
            If click IsNot Nothing Then AddHandler Me.Click, click
        End Sub

        ''' <summary>Runs the item's command as a user's click does.</summary>
        Public Overridable Sub OnClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend Overridable Function ToToolStripItem() As ToolStripItem
            Dim t As New ToolStripMenuItem(Caption) With {.Tag = Me}
            AddHandler t.Click, Sub() OnClick()
            Return t
        End Function
    End Class

    Public Class DXMenuItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of DXMenuItem)
    End Class

    ''' <summary>A menu item that opens a list of further items.</summary>
    Public Class DXSubMenuItem
        Inherits DXMenuItem
        Public ReadOnly Property Items As New DXMenuItemCollection

        Friend Overrides Function ToToolStripItem() As ToolStripItem
            Dim t = CType(MyBase.ToToolStripItem(), ToolStripMenuItem)
            For Each item In Items
                t.DropDownItems.Add(item.ToToolStripItem())
            Next
            Return t
        End Function
    End Class

    ''' <summary>A context menu of DXMenuItems; it shows as a ContextMenuStrip.</summary>
    Public Class DXPopupMenu
        Inherits DXSubMenuItem

        ''' <summary>Builds the strip of the items; ShowPopup puts it on the screen.</summary>
        Public Function CreateContextMenuStrip() As ContextMenuStrip
            Dim strip As New ContextMenuStrip
            For Each item In Items
                strip.Items.Add(item.ToToolStripItem())
            Next
            Return strip
        End Function

        Public Sub ShowPopup(control As Control, pos As Point)
            If Items.Count > 0 Then CreateContextMenuStrip().Show(control, pos)
        End Sub
    End Class
End Namespace
