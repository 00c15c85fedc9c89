' Stand-in for MT.WindowsUI.NavigationPane (an Outlook-style button bar), which no registry serves:
' the members that BIS25's MessageTabPage sets, on WinForms controls. Written from those callers.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace MT.WindowsUI.NavigationPane

    ''' <summary>
    ''' A panel holding its buttons (added to Controls by the designer). Selecting a button, by
    ''' SelectedButton or by clicking it, marks that button selected and the others not.
    ''' </summary>
    Public Class NavigateBar
        Inherits Panel

        Private _SelectedButton As NavigateBarButton

        Public Property AlwaysUseSystemColors As Boolean
        Public Property CollapsibleWidth As Integer
        Public Property DisplayedButtonCount As Integer
        Public Property NavigateBarDisplayedButtonCount As Integer
        Public Property IsCollapseScreenShowOnButtonSelect As Boolean
        Public Property isHideOverFlowPanel As Boolean
        Public Property IsShowCollapsibleScreen As Boolean
        Public Property NavigateBarColorTable As NavigateBarColorTable

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property NavigateBarButtons As New List(Of NavigateBarButton)

        Public Property SelectedButton As NavigateBarButton
            Get
                Return _SelectedButton
            End Get
            Set(value As NavigateBarButton)
                _SelectedButton = value
                For Each b In NavigateBarButtons
                    b.IsSelected = b Is value
                Next
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One button of the bar: it shows its Caption and selects itself in its bar when clicked.
    ''' </summary>
    Public Class NavigateBarButton
        Inherits Label

        Private ReadOnly _ToolTip As New ToolTip

        Public Sub New()
            TextAlign = ContentAlignment.MiddleLeft
        End Sub

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        Public Property CaptionDescription As String
        Public Property IsShowCollapseScreenCaption As Boolean
        Public Property Key As String

        Private _IsSelected As Boolean
        Public Property IsSelected As Boolean
            Get
                Return _IsSelected
            End Get
            Set(value As Boolean)
                _IsSelected = value
                Font = New Font(Font, If(value, FontStyle.Bold, FontStyle.Regular))
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return _ToolTip.GetToolTip(Me)
            End Get
            Set(value As String)
                _ToolTip.SetToolTip(Me, value)
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Dim bar = TryCast(Parent, NavigateBar)
            If bar IsNot Nothing Then bar.SelectedButton = Me
        End Sub
    End Class

    ''' <summary>The bar's colours, kept as set (the designer reads them from resources).</summary>
    <Serializable>
    Public Class NavigateBarColorTable
    End Class

End Namespace
