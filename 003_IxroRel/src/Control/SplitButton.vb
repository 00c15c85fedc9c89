Imports System.ComponentModel
Imports System.Drawing.Design

Namespace Control
''' <summary>
''' A button with a drop-down list of tool strip items. A click on the arrow at the right opens the
''' list; choosing an item makes it the selected one and gives the button its text. A click on the
''' rest of the button clicks the selected item when PerformItemClickWhenButtonClick is set. The
''' image keys name ImageList images for each state of the button.
''' </summary>
Public Class SplitButton
    Inherits Button

    Private Const ArrowWidth As Integer = 18

    Private WithEvents _menu As New ContextMenuStrip()
    Private _selectedItem As ToolStripItem
    Private _hover As Boolean
    Private _pressed As Boolean

    Public Event DropDownOpened(ByVal sender As Object, ByVal e As EventArgs)
    Public Event DropDownClosing(ByVal sender As Object, ByVal e As ToolStripDropDownClosingEventArgs)

    <Editor(GetType(SplitButtonItemCollectionEditor), GetType(UITypeEditor)), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Items As ToolStripItemCollection
        Get
            Return _menu.Items
        End Get
    End Property

    Public Property PerformItemClickWhenButtonClick As Boolean

    ''' <summary>The chosen item; setting it also sets the button's text.</summary>
    <Browsable(False)>
    Public Property SelectedItems As ToolStripItem
        Get
            Return _selectedItem
        End Get
        Set(ByVal value As ToolStripItem)
            _selectedItem = value
            If value IsNot Nothing Then Text = value.Text
        End Set
    End Property

    ''' <summary>The index of the chosen item in Items, or -1 when none is chosen.</summary>
    Public Property SelectedIndex As Integer
        Get
            If _selectedItem Is Nothing Then Return -1
            Return Items.IndexOf(_selectedItem)
        End Get
        Set(ByVal value As Integer)
            SelectedItems = If(value >= 0 AndAlso value < Items.Count, Items(value), Nothing)
        End Set
    End Property

    Public Property NormalImage As String
    Public Property HoverImage As String
    Public Property FocusedImage As String
    Public Property DisabledImage As String
    Public Property ClickedImage As String

    Private Sub ShowStateImage()
        Dim key As String
        If Not Enabled Then
            key = DisabledImage
        ElseIf _pressed Then
            key = ClickedImage
        ElseIf _hover Then
            key = HoverImage
        ElseIf Focused Then
            key = FocusedImage
        Else
            key = NormalImage
        End If
        If ImageList IsNot Nothing AndAlso Not String.IsNullOrEmpty(key) Then ImageKey = key
    End Sub

    ''' <summary>Whether a point lies on the arrow part at the right.</summary>
    Private Function OnArrow(ByVal p As Point) As Boolean
        Return p.X >= Width - ArrowWidth
    End Function

    Protected Overrides Sub OnMouseDown(ByVal mevent As MouseEventArgs)
        If mevent.Button = MouseButtons.Left AndAlso OnArrow(mevent.Location) AndAlso Items.Count > 0 Then
            _menu.Show(Me, 0, Height)
            Return
        End If
        _pressed = True
        ShowStateImage()
        MyBase.OnMouseDown(mevent)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal mevent As MouseEventArgs)
        _pressed = False
        ShowStateImage()
        MyBase.OnMouseUp(mevent)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        _hover = True
        ShowStateImage()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        _hover = False
        ShowStateImage()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        ShowStateImage()
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        MyBase.OnLostFocus(e)
        ShowStateImage()
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        MyBase.OnEnabledChanged(e)
        ShowStateImage()
    End Sub

    ''' <summary>
    ''' Click is raised first, then the selected item is clicked when PerformItemClickWhenButtonClick
    ''' is set.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        If PerformItemClickWhenButtonClick AndAlso _selectedItem IsNot Nothing Then _selectedItem.PerformClick()
    End Sub

    Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
        MyBase.OnPaint(pevent)
        Dim x = Width - ArrowWidth
        Dim y = Height \ 2
        Using pen As New Pen(If(Enabled, SystemColors.ControlDark, SystemColors.GrayText))
            pevent.Graphics.DrawLine(pen, x, 4, x, Height - 5)
        End Using
        Dim arrow = {New Point(x + 5, y - 2), New Point(x + 13, y - 2), New Point(x + 9, y + 2)}
        pevent.Graphics.FillPolygon(If(Enabled, SystemBrushes.ControlText, SystemBrushes.GrayText), arrow)
    End Sub

    Private Sub Menu_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles _menu.ItemClicked
        SelectedItems = e.ClickedItem
    End Sub

    Private Sub Menu_Opened(ByVal sender As Object, ByVal e As EventArgs) Handles _menu.Opened
        RaiseEvent DropDownOpened(Me, e)
    End Sub

    Private Sub Menu_Closing(ByVal sender As Object, ByVal e As ToolStripDropDownClosingEventArgs) Handles _menu.Closing
        RaiseEvent DropDownClosing(Me, e)
    End Sub
End Class
End Namespace
