' Stand-in for DevExpress.XtraTab and DevExpress.XtraTabbedMdi: the tab control and its pages on
' WinForms' TabControl and TabPage, with a page that can be hidden and shown again in its place, and
' the page that hosts an MDI child form. Written from how the suite's files call them.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraTab
    Public Enum TabHeaderLocation
        Top
        Bottom
        Left
        Right
    End Enum

    Public Enum TabOrientation
        [Default]
        Horizontal
        Vertical
    End Enum

    Public Class TabPageChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrevPage As XtraTabPage
        Public ReadOnly Property Page As XtraTabPage

        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            Me.PrevPage = prevPage
            Me.Page = page
        End Sub
    End Class

    Public Delegate Sub TabPageChangedEventHandler(sender As Object, e As TabPageChangedEventArgs)

    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize
        Private _prevPage As XtraTabPage
        Private _pendingPage As XtraTabPage
        Public Shadows ReadOnly Property Appearance As New AppearanceObject
        Public Property HeaderOrientation As TabOrientation
        Public Event SelectedPageChanged As TabPageChangedEventHandler

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(value As XtraTabPage)
                ' Designer files select the page before they add the pages; it is selected once added.
                If value Is Nothing OrElse TabPages.Contains(value) Then
                    If value IsNot Nothing Then SelectedTab = value
                Else
                    _pendingPage = value
                End If
            End Set
        End Property

        Public Property HeaderLocation As TabHeaderLocation
            Get
                Return CType(Alignment, TabHeaderLocation)
            End Get
            Set(value As TabHeaderLocation)
                Alignment = CType(value, TabAlignment)
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Dim page = SelectedTabPage
            If page Is _prevPage Then Return
            Dim prev = _prevPage
            _prevPage = page
            RaiseEvent SelectedPageChanged(Me, New TabPageChangedEventArgs(prev, page))
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control Is _pendingPage Then
                _pendingPage = Nothing
                SelectedTab = CType(e.Control, TabPage)
            End If
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            ' The first page is selected without a change of index being raised.
            If _prevPage Is Nothing Then _prevPage = SelectedTabPage
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A tab page; PageVisible = False takes it out of its tab control and True puts it back
    ''' where it stood.</summary>
    Public Class XtraTabPage
        Inherits TabPage
        Private _pageVisible As Boolean = True
        Private _owner As TabControl
        Private _index As Integer

        Public Property PageEnabled As Boolean
            Get
                Return Enabled
            End Get
            Set(value As Boolean)
                Enabled = value
            End Set
        End Property

        <DefaultValue(True)>
        Public Property PageVisible As Boolean
            Get
                Return _pageVisible
            End Get
            Set(value As Boolean)
                If value = _pageVisible Then Return
                _pageVisible = value
                Dim tabs = TryCast(Parent, TabControl)
                If Not value AndAlso tabs IsNot Nothing Then
                    _owner = tabs
                    _index = tabs.TabPages.IndexOf(Me)
                    tabs.TabPages.Remove(Me)
                ElseIf value AndAlso _owner IsNot Nothing AndAlso Parent Is Nothing Then
                    _owner.TabPages.Insert(Math.Min(_index, _owner.TabPages.Count), Me)
                    _owner = Nothing
                End If
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraTabbedMdi
    ''' <summary>A tab page that shows an MDI child form.</summary>
    Public Class XtraTabPage
        Inherits XtraTab.XtraTabPage
        Public Property MdiChild As Form
    End Class

    Public Class XtraMdiTabPage
        Inherits XtraTabPage
    End Class
End Namespace
