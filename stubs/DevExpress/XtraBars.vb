' Stand-in for DevExpress.XtraBars (and .Ribbon, .Docking2010): the bar manager, its bars and items.
' A bar shows as a ToolStrip in the manager's top dock control, each item link as a button that runs
' the item's click; an edit item keeps its value. The tabbed document manager keeps its MDI parent and
' view. Written from how the suite's files call them.
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars
    Public Enum BarDockStyle
        None
        Left
        Top
        Right
        Bottom
        Standalone
    End Enum

    Public Enum CheckBoxVisibility
        None
        BeforeText
        AfterText
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As BarItem

        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    ''' <summary>A command of the bars: its caption, id and the click that runs it.</summary>
    <ToolboxItem(False)>
    Public Class BarItem
        Inherits Component
        Public Property Caption As String = ""
        Public Property Id As Integer
        Public Property Name As String = ""
        Public Event ItemClick As ItemClickEventHandler

        Public Overridable Sub PerformClick()
            OnClick()
        End Sub

        Protected Overridable Sub OnClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub

        Friend Overridable Function CreateToolStripItem() As ToolStripItem
            Dim t As New ToolStripButton(If(Caption = "", Name, Caption)) With {.Tag = Me}
            AddHandler t.Click, Sub() PerformClick()
            Return t
        End Function
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    ''' <summary>An item that toggles; each click flips Checked, and its button shows the state.</summary>
    Public Class BarCheckItem
        Inherits BarItem
        Public Property CheckBoxVisibility As CheckBoxVisibility
        Public Property Checked As Boolean

        Protected Overrides Sub OnClick()
            Checked = Not Checked
            MyBase.OnClick()
        End Sub

        Friend Overrides Function CreateToolStripItem() As ToolStripItem
            Dim t = CType(MyBase.CreateToolStripItem(), ToolStripButton)
            t.CheckOnClick = True
            t.Checked = Checked
            Return t
        End Function
    End Class

    ''' <summary>An item that holds an editor (Edit) and its value.</summary>
    Public Class BarEditItem
        Inherits BarItem
        Public Property Edit As RepositoryItem
        Public Property EditWidth As Integer
        Public Property EditValue As Object

        Friend Overrides Function CreateToolStripItem() As ToolStripItem
            Dim c As New ToolStripTextBox With {.Text = If(EditValue, "").ToString(), .Tag = Me}
            If EditWidth > 0 Then c.Width = EditWidth
            AddHandler c.TextChanged, Sub() EditValue = c.Text
            Return c
        End Function
    End Class

    ''' <summary>An item that opens a drop-down of further item links.</summary>
    Public Class BarSubItem
        Inherits BarItem
        Public ReadOnly Property LinksPersistInfo As New LinksInfo

        Friend Overrides Function CreateToolStripItem() As ToolStripItem
            Dim t As New ToolStripDropDownButton(If(Caption = "", Name, Caption)) With {.Tag = Me}
            For Each link In LinksPersistInfo
                t.DropDownItems.Add(link.Item.CreateToolStripItem())
            Next
            Return t
        End Function
    End Class

    ''' <summary>One link from a bar (or sub item) to an item.</summary>
    Public Class LinkPersistInfo
        Public ReadOnly Property Item As BarItem

        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
    End Class

    Public Class LinksInfo
        Inherits System.Collections.ObjectModel.Collection(Of LinkPersistInfo)

        Public Sub AddRange(links As LinkPersistInfo())
            For Each l In links
                Add(l)
            Next
        End Sub
    End Class

    Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DrawDragBorder As Boolean = True
        Public Property UseWholeRow As Boolean
    End Class

    ''' <summary>A tool bar: the links it shows and where it docks.</summary>
    <ToolboxItem(False)>
    Public Class Bar
        Inherits Component
        Public Property DockStyle As BarDockStyle = BarDockStyle.Top
        Public Property DockRow As Integer
        Public Property DockCol As Integer
        Public ReadOnly Property OptionsBar As New BarOptions
        Public ReadOnly Property LinksPersistInfo As New LinksInfo
        Private _visible As Boolean = True
        Private _strip As ToolStrip

        ''' <summary>Shows or hides the bar's ToolStrip.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If _strip IsNot Nothing Then _strip.Visible = value
            End Set
        End Property

        ''' <summary>The ToolStrip that shows this bar's links.</summary>
        Public Function CreateToolStrip() As ToolStrip
            _strip = New ToolStrip With {.Tag = Me, .Dock = Windows.Forms.DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden, .Visible = _visible}
            For Each link In LinksPersistInfo
                _strip.Items.Add(link.Item.CreateToolStripItem())
            Next
            Return _strip
        End Function
    End Class

    Public Class Bars
        Inherits System.Collections.ObjectModel.Collection(Of Bar)

        Public Sub AddRange(bars As Bar())
            For Each b In bars
                Add(b)
            Next
        End Sub
    End Class

    Public Class BarItems
        Inherits System.Collections.ObjectModel.Collection(Of BarItem)

        Public Sub AddRange(items As BarItem())
            For Each i In items
                Add(i)
            Next
        End Sub
    End Class

    ''' <summary>The strip along one side of the form where bars dock.</summary>
    Public Class BarDockControl
        Inherits Panel

        Public Sub New()
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
        End Sub
    End Class

    Public Class BarDockControls
        Inherits System.Collections.ObjectModel.Collection(Of BarDockControl)
    End Class

    ''' <summary>Holds the bars, items and repository items of a form; on EndInit each bar
    ''' docked at the top appears as a ToolStrip in the first dock control that is docked at the top.</summary>
    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize
        Public ReadOnly Property Bars As New Bars
        Public ReadOnly Property Items As New BarItems
        Public ReadOnly Property DockControls As New BarDockControls
        Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
        Public Property Form As Control
        Public Property MaxItemId As Integer
        Public Property AllowCustomization As Boolean = True
        Public Property AllowMoveBarOnToolbar As Boolean = True
        Public Property AllowQuickCustomization As Boolean = True
        Public Property AllowShowToolbarsPopup As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Dim top = DockControls.FirstOrDefault(Function(d) d.Dock = Windows.Forms.DockStyle.Top)
            If top Is Nothing Then Return
            ' Controls docked later sit above earlier ones, so the bars go in from the last row up.
            For Each bar In Bars.Where(Function(b) b.DockStyle = BarDockStyle.Top).OrderByDescending(Function(b) b.DockRow)
                top.Controls.Add(bar.CreateToolStrip())
            Next
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Ribbon
    Public Class GalleryItemGroup
    End Class

    Public Class GalleryItemGroupCollection
        Inherits System.Collections.ObjectModel.Collection(Of GalleryItemGroup)

        Public Sub AddRange(groups As GalleryItemGroup())
            For Each g In groups
                Add(g)
            Next
        End Sub
    End Class

    Public Class Gallery
        Public Property ColumnCount As Integer
        Public Property ImageSize As Size
        Public ReadOnly Property Groups As New GalleryItemGroupCollection
    End Class
End Namespace

Namespace DevExpress.XtraBars.Docking2010
    ''' <summary>Shows the MDI children of MdiParent as documents of its View; here they stay
    ''' ordinary MDI child windows.</summary>
    Public Class DocumentManager
        Inherits Component
        Private _mdiParent As Form
        Public Property View As Views.BaseView

        Public Property MdiParent As Form
            Get
                Return _mdiParent
            End Get
            Set(value As Form)
                _mdiParent = value
                If value IsNot Nothing Then value.IsMdiContainer = True
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views
    Public MustInherit Class BaseView
        Inherits Component
    End Class
End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views.Tabbed
    Public Class TabbedView
        Inherits BaseView
    End Class
End Namespace
