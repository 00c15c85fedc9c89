' Draws combo box items with an image at the left and text to its right. ImageComboBoxItem pairs
' text with either an ImageList index or an Icon. Without a DataSource, OnDrawItem draws such
' items, or calls ToString on any other item. With an IList DataSource, it uses reflection to read
' the image and text from each element, through the property names in ImageMember and
' DisplayMember. ImageWidth sets the drawn image width, and the height always follows ItemHeight.
Imports System.ComponentModel
Imports System.Drawing.Imaging

Namespace Control
Public Class ImageComboBoxItem
    Private _Text As String
    Private _Index As Integer
    Private _Icon As Icon = Nothing
    Public Sub New(Text As String, ImageIndex As Integer)
        _Text = Text
        _Index = ImageIndex
    End Sub
    Public Sub New(Icon As Icon, Text As String)
        _Text = Text
        ' An index of -1 tells OnDrawItem to use the icon instead of an ImageList image.
        _Index = -1
        _Icon = Icon
    End Sub
    Public Property Icon As Icon
        Get
            Return _Icon
        End Get
        Set(value As Icon)
            _Icon = value
        End Set
    End Property
    Public Property Text As String
        Get
            Return _Text
        End Get
        Set(value As String)
            _Text = value
        End Set
    End Property
    Public Property ImageIndex As Integer
        Get
            Return _Index
        End Get
        Set(value As Integer)
            _Index = value
        End Set
    End Property
    ''' <summary>
    ''' Returning the text lets any plain ToString display of the item show the same words as the
    ''' drawn entry.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _Text
    End Function
End Class
Public Class ImageComboBox
    Inherits VComboBox

    ''' <summary>
    ''' The image width in pixels; the drawn height is ItemHeight, so images are stretched to fit
    ''' that box.
    ''' </summary>
    Public Property ImageWidth As Integer = 16
    ''' <summary>
    ''' The name of a property on each data-source element that should yield an Image; blank or
    ''' whitespace means no image column.
    ''' </summary>
    Public Property ImageMember As String = ""
    ''' <summary>
    ''' Hidden from the designer and editor, since the constructor fixes the mode at OwnerDrawFixed.
    ''' </summary>
    <BrowsableAttribute(False), EditorBrowsableAttribute(EditorBrowsableState.Never)>
    Public Overloads Property DrawMode() As DrawMode
        Get
            Return MyBase.DrawMode
        End Get
        Set(value As DrawMode)
            MyBase.DrawMode = value
        End Set
    End Property
    ''' <summary>
    ''' The text is offset from the item's left edge, not from the image's right edge: with
    ''' ImageWidth 16 and a space of 20, the text starts at x+20, leaving a 4-pixel gap.
    ''' </summary>
    Private _Space As Integer = 20
    Public Property SpaceBetweenImageAndText As Integer
        Get
            Return _Space
        End Get
        Set(value As Integer)
            _Space = value
        End Set
    End Property
    Public Property ImageList As ImageList = Nothing
    Public Sub New()
        MyBase.new()
        MyBase.Drawmode = Windows.Forms.DrawMode.OwnerDrawFixed
    End Sub
    Protected Overrides Sub OnDrawItem(e As System.Windows.Forms.DrawItemEventArgs)
        e.DrawBackground()
        e.DrawFocusRectangle()
        If e.Index = -1 Then Return
        Using TextBrush As New SolidBrush(e.ForeColor)
        If DataSource Is Nothing Then
            If TypeOf Items(e.Index) Is ImageComboBoxItem Then
                Dim Item As ImageComboBoxItem = CType(Items(e.Index), ImageComboBoxItem)
                ' When an item has both an ImageIndex and an Icon, the index wins.
                If Item.ImageIndex <> -1 Then
                    If ImageList IsNot Nothing Then
                        e.Graphics.DrawImage(ImageList.Images(Item.ImageIndex), e.Bounds.X, e.Bounds.Y, _ImageWidth, ItemHeight)
                        e.Graphics.DrawString(Item.Text, e.Font, TextBrush, e.Bounds.X + _Space, e.Bounds.Y)
                    Else
                        ' Reached when an item names an ImageList index but no ImageList is
                        ' assigned.
                        Throw New Exception("Index is out of range")
                    End If
                ElseIf Not Item.Icon Is Nothing Then
                    ' DrawIcon uses the icon's own size, not ImageWidth or ItemHeight.
                    e.Graphics.DrawIcon(Item.Icon, e.Bounds.X, e.Bounds.Y)
                    e.Graphics.DrawString(Item.Text, e.Font, TextBrush, e.Bounds.X + _Space, e.Bounds.Y)
                Else
                    e.Graphics.DrawString(Item.Text, e.Font, TextBrush, e.Bounds.X, e.Bounds.Y)
                End If
            Else
                ' Items of any other type are drawn as ToString text at the left edge, with no
                ' image offset.
                e.Graphics.DrawString(Items(e.Index).ToString(), e.Font, TextBrush, e.Bounds.X, e.Bounds.Y)
            End If
        Else
            ' A DataSource that is not an IList gets only the background and focus rectangle.
            If TypeOf DataSource Is IList Then
                Dim Values As IList = CType(DataSource, IList)
                Dim Val
                ' The expression parses as (Trim = "") = False, so it holds when ImageMember has
                ' non-blank text.
                If _ImageMember.Trim = "" = False Then
                    ' The property is looked up by name on each element's runtime type, so
                    ' elements of mixed types are each resolved separately.
                    Val = Values.Item(e.Index).GetType().GetProperty(_ImageMember).GetValue(Values.Item(e.Index), Nothing)
                    ' A value that is not an Image is skipped, but the text below is still offset
                    ' by the spacing.
                    If TypeOf Val Is Image Then
                        Dim ImgVal As Image = CType(Val, Image)
                        e.Graphics.DrawImage(ImgVal, e.Bounds.X, e.Bounds.Y, _ImageWidth, ItemHeight)
                    End If
                    ' With DisplayMember empty, the text falls back to Items ToString and starts
                    ' at the left edge, even if an image was drawn.
                    If Me.DisplayMember = "" = False Then
                        Dim Val2 = Values.Item(e.Index).GetType().GetProperty(Me.DisplayMember).GetValue(Values.Item(e.Index), Nothing).ToString()
                        e.Graphics.DrawString(Val2, e.Font, TextBrush, e.Bounds.X + _Space, e.Bounds.Y)
                    Else
                        e.Graphics.DrawString(Items(e.Index).ToString, e.Font, TextBrush, e.Bounds.X, e.Bounds.Y)
                    End If
                Else
                    ' Without an image member, the text starts at the left edge in both branches.
                    If Me.DisplayMember = "" = False Then
                        Dim Val2 = Values.Item(e.Index).GetType().GetProperty(Me.DisplayMember).GetValue(Values.Item(e.Index), Nothing).ToString()
                        e.Graphics.DrawString(Val2, e.Font, TextBrush, e.Bounds.X, e.Bounds.Y)
                    Else
                        e.Graphics.DrawString(Items(e.Index).ToString, e.Font, TextBrush, e.Bounds.X, e.Bounds.Y)
                    End If
                End If
            End If
        End If
        End Using
        ' The base handler runs after the custom drawing, so any DrawItem subscribers see the item
        ' already painted.
        MyBase.OnDrawItem(e)
    End Sub
    ''' <summary>
    ''' This override and the ones below only forward to the base class and add no logic.
    ''' </summary>
    Protected Overrides Sub OnSelectedItemChanged(e As System.EventArgs)
        MyBase.OnSelectedItemChanged(e)
    End Sub
    Protected Overrides Sub OnSelectedIndexChanged(e As System.EventArgs)
        MyBase.OnSelectedIndexChanged(e)
    End Sub

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub
    Protected Overrides Sub OnMeasureItem(e As MeasureItemEventArgs)
        MyBase.OnMeasureItem(e)
    End Sub
End Class
End Namespace
