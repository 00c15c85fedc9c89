' A ListBox subclass draws each row itself, putting an image or icon to the left of the text, and
' adds keyboard shortcuts. Without a DataSource, rows are ImageListBoxItem objects: a non-negative
' ImageIndex picks an image from the shared ImageList, otherwise the item's Icon is drawn
' directly. With an IList DataSource, the properties named by ImageMember and DisplayMember are
' read by reflection from each bound object. On key-up the control removes selected rows from
' Items, the bound list or a DataTable, selects all rows on Ctrl+A, and clicks the assigned
' accept, delete and cancel buttons.
Imports System.Windows.Forms
Imports System.Drawing
Namespace Control
<Drawing.ToolboxBitmap("D:\IxroRel\IxroRel\app icon\image-list-box.png")> _
Public Class ImageListBox
    Inherits ListBox

#Region "Class member declarations"
    Private _ImageList As ImageList = Nothing
    Private _ImageMember As String = ""
    ''' <summary>
    ''' Width in pixels that ImageList and ImageMember images are scaled to; their height always
    ''' comes from ItemHeight, so a 16x16 image in a 13-pixel row is drawn 16x13.
    ''' </summary>
    Private _ImageWidth As Integer = 16
    ''' <summary>
    ''' Text is shifted this many pixels from the row's left edge only when an image or icon
    ''' precedes it; the shift does not depend on ImageWidth.
    ''' </summary>
    Private _Space As Integer = 20
    Private _PressDelete As Boolean = True
    Private _AcceptButton As System.Windows.Forms.IButtonControl
    Private _CancelButton As System.Windows.Forms.IButtonControl
    Private _DeleteButton As System.Windows.Forms.IButtonControl
    Private _AllowCtrlA As Boolean = True
#End Region
    Public Sub New()
        MyBase.New()
        ' OwnerDrawFixed makes the base control call OnDrawItem for every row with one shared
        ' ItemHeight; without it the custom drawing below never runs.
        Me.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    End Sub
    Public Property AcceptButton() As System.Windows.Forms.IButtonControl
        Get
            Return (_AcceptButton)
        End Get
        Set(ByVal Value As System.Windows.Forms.IButtonControl)
            _AcceptButton = Value
        End Set
    End Property
    Public Property CancelButton() As System.Windows.Forms.IButtonControl
        Get
            Return (_CancelButton)
        End Get
        Set(ByVal Value As System.Windows.Forms.IButtonControl)
            _CancelButton = Value
        End Set
    End Property
    Public Property DeleteButton() As System.Windows.Forms.IButtonControl
        Get
            Return (_DeleteButton)
        End Get
        Set(ByVal Value As System.Windows.Forms.IButtonControl)
            _DeleteButton = Value
        End Set
    End Property
    Public Property ImageWidth() As Integer
        Get
            Return _ImageWidth
        End Get
        Set(ByVal Value As Integer)
            _ImageWidth = Value
        End Set
    End Property
    Public Property ImageMember() As String
        Get
            Return _ImageMember
        End Get
        Set(ByVal Value As String)
            _ImageMember = Value
        End Set
    End Property
    Public Property AllowCtrlA() As Boolean
        Get
            Return _AllowCtrlA
        End Get
        Set(ByVal Value As Boolean)
            _AllowCtrlA = Value
        End Set
    End Property
    Public Property SpaceBetweenImageAndText() As Integer
        Get
            Return _Space
        End Get
        Set(ByVal Value As Integer)
            _Space = Value
        End Set
    End Property

    Public Overloads Property ImageList() As ImageList
        Get
            Return _ImageList
        End Get
        Set(ByVal Value As ImageList)
            _ImageList = Value
        End Set
    End Property
    Public Property PressDeleteToDeleteItem() As Boolean
        Get
            Return _PressDelete
        End Get
        Set(ByVal Value As Boolean)
            _PressDelete = Value
        End Set
    End Property
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' Background and focus rectangle are painted before the index checks, so an index of -1
        ' still gets a cleared row.
        e.DrawBackground()
        e.DrawFocusRectangle()
        If e.Index = -1 Then Exit Sub
        If Me.Items.Count = 0 Then Exit Sub

        Dim textBrush As New SolidBrush(e.ForeColor)
        If Me.DataSource Is Nothing Then

            If TypeOf Items(e.Index) Is ImageListBoxItem Then
                Dim ic As ImageListBoxItem = CType(Items(e.Index), ImageListBoxItem)

                ' An ImageIndex of -1 means use the Icon or plain text; any other value indexes
                ' ImageList, and if no ImageList is set an exception is raised after the brush is
                ' released.
                If ic.ImageIndex <> -1 Then
                    If Not (ImageList Is Nothing) Then
                        e.Graphics.DrawImage(ImageList.Images(ic.ImageIndex), e.Bounds.X, e.Bounds.Y, _ImageWidth, ItemHeight)
                        e.Graphics.DrawString(ic.Text, e.Font, textBrush, e.Bounds.X + _Space, e.Bounds.Y)
                    Else
                        textBrush.Dispose()
                        Throw New Exception("Index is out of range")
                    End If
                Else
                    If Not ic.Icon Is Nothing Then
                        ' DrawIcon uses the icon's own size and ignores ImageWidth and ItemHeight.
                        e.Graphics.DrawIcon(ic.Icon, e.Bounds.X, e.Bounds.Y)
                        e.Graphics.DrawString(ic.Text, e.Font, textBrush, e.Bounds.X + _Space, e.Bounds.Y)
                    Else
                        e.Graphics.DrawString(ic.Text, e.Font, textBrush, e.Bounds.X, e.Bounds.Y)
                    End If
                End If
            Else
                ' Objects that are not ImageListBoxItem are drawn through ToString at the left
                ' edge, with no image.
                e.Graphics.DrawString(Items(e.Index).ToString(), e.Font, textBrush, e.Bounds.X, e.Bounds.Y)
            End If

        ElseIf TypeOf Me.DataSource Is System.Collections.IList Then
            ' Rows are looked up in the bound list by e.Index, so list order must match Items; a
            ' DataSource that is neither Nothing nor an IList gets only background and focus
            ' painting.
            Dim ilist As System.Collections.IList = CType(Me.DataSource, System.Collections.IList)
            If _ImageMember.Trim() <> "" Then
                ' ImageMember names a public property of each bound object; a value that is not an
                ' Image is skipped and no image is drawn.
                Dim objImage As Object = ilist.Item(e.Index).GetType().GetProperty(_ImageMember).GetValue(ilist.Item(e.Index), Nothing)
                If TypeOf objImage Is Image Then
                    Dim theImage As Image = CType(objImage, Image)
                    e.Graphics.DrawImage(theImage, e.Bounds.X, e.Bounds.Y, _ImageWidth, ItemHeight)
                End If
                If Me.DisplayMember <> "" Then
                    Dim str As String = ilist.Item(e.Index).GetType().GetProperty(Me.DisplayMember).GetValue(ilist.Item(e.Index), Nothing).ToString()
                    e.Graphics.DrawString(str, e.Font, textBrush, e.Bounds.X + _Space, e.Bounds.Y)
                Else
                    e.Graphics.DrawString(Items(e.Index).ToString(), e.Font, textBrush, e.Bounds.X, e.Bounds.Y)
                End If
            Else
                If Me.DisplayMember <> "" Then
                    Dim str As String = ilist.Item(e.Index).GetType().GetProperty(Me.DisplayMember).GetValue(ilist.Item(e.Index), Nothing).ToString()
                    e.Graphics.DrawString(str, e.Font, textBrush, e.Bounds.X, e.Bounds.Y)
                Else
                    e.Graphics.DrawString(Items(e.Index).ToString(), e.Font, textBrush, e.Bounds.X, e.Bounds.Y)
                End If

            End If

        End If
        textBrush.Dispose()
        ' The base call raises the DrawItem event after the custom painting, so handlers draw on
        ' top of it.
        MyBase.OnDrawItem(e)
    End Sub
    Public Sub RemoveSelected()
        If Me.DataSource Is Nothing Then
            ' Each removal shrinks SelectedItems, so the loop keeps removing the first entry until
            ' none are left.
            While SelectedItems.Count > 0
                Items.Remove(SelectedItems(0))
            End While
        Else
            If TypeOf Me.DataSource Is System.Collections.IList Then
                Dim ilist As System.Collections.IList = CType(Me.DataSource, System.Collections.IList)
                ' The selection is copied first because removing from the bound source changes
                ' SelectedItems during the loop; with nothing selected the array has upper bound
                ' -1 and the loop does nothing.
                Dim selected(SelectedItems.Count - 1) As Object
                SelectedItems.CopyTo(selected, 0)
                For Each obj As Object In selected
                    ilist.Remove(obj)
                Next

            ElseIf TypeOf Me.DataSource Is DataTable Then
                Dim dtTable As DataTable = CType(Me.DataSource, DataTable)
                Dim selectedRows(SelectedItems.Count - 1) As Object
                SelectedItems.CopyTo(selectedRows, 0)
                For Each obj As Object In selectedRows
                    ' Rows of a bound DataTable reach the list as DataRowView, so the underlying
                    ' DataRow is removed from the table.
                    dtTable.Rows.Remove(DirectCast(obj, DataRowView).Row)
                Next
            End If

            ' Rebuilding the items makes the control show removals from a source that may not
            ' raise change notifications.
            Me.RefreshItems()
        End If
    End Sub

    ''' <summary>
    ''' Overloads exposes the protected base RefreshItems as public, so RemoveSelected and outside
    ''' code can use it.
    ''' </summary>
    Public Overloads Sub RefreshItems()
        MyBase.RefreshItems()
    End Sub
    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyUp(e)
        ' When both this option and DeleteButton are set, one Delete key-up removes the selection
        ' first and then clicks DeleteButton.
        If _PressDelete Then
            If e.KeyCode = Keys.Delete Then RemoveSelected()
        End If
        If _AllowCtrlA Then
            ' Every index is selected one at a time; in a single-selection list each call replaces
            ' the previous selection, so only the last row stays selected.
            If e.Control And e.KeyCode = Keys.A Then
                For i As Integer = 0 To Me.Items.Count - 1
                    Me.SetSelected(i, True)
                Next
            End If
        End If
        If e.KeyCode = Keys.Enter AndAlso (Not _AcceptButton Is Nothing) Then _AcceptButton.PerformClick()
        If e.KeyCode = Keys.Delete AndAlso (Not _DeleteButton Is Nothing) Then _DeleteButton.PerformClick()
        If e.KeyCode = Keys.Escape AndAlso (Not _CancelButton Is Nothing) Then _CancelButton.PerformClick()

    End Sub
End Class
''' <summary>
''' An item holds text with either an ImageIndex or an Icon. The Icon constructor sets ImageIndex
''' to -1.
''' </summary>
Public Class ImageListBoxItem
    Private _Text As String
    ''' <summary>
    ''' A value of -1 tells OnDrawItem to use the Icon or text only instead of an ImageList entry.
    ''' </summary>
    Private _Index As Integer
    Private _Icon As Icon = Nothing
    Public Sub New(ByVal Text As String, ByVal ImageIndex As Integer)
        _Text = Text
        _Index = ImageIndex
    End Sub
    Public Sub New(ByVal Icon As Icon, ByVal Text As String)
        _Text = Text
        _Icon = Icon
        _Index = -1
    End Sub
    Public Property Icon() As Icon
        Get
            Return _Icon
        End Get
        Set(ByVal Value As Icon)
            _Icon = Value
        End Set
    End Property
    Public Property Text() As String
        Get
            Return _Text
        End Get
        Set(ByVal Value As String)
            _Text = Value
        End Set
    End Property
    Public Property ImageIndex() As Integer
        Get
            Return _Index
        End Get
        Set(ByVal Value As Integer)
            _Index = Value
        End Set
    End Property
    Public Overrides Function ToString() As String
        ' Returning the text lets the list's default text handling show this item.
        Return _Text
    End Function
End Class
End Namespace
