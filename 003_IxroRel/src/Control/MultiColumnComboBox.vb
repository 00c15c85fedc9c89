' An owner-drawn combo box that paints each list item as several side-by-side columns taken from
' its DataSource, which may be an IList of objects or a DataTable; without a DataSource it draws
' plain Items text. BindingColumn and ColumnWidth are pipe-separated strings that must have the
' same number of entries. OnDrawItem splits both on every paint and walks them in step, moving a
' horizontal offset along by each column's width. Setting ColumnWidth also sizes the drop-down to
' the sum of the widths. The color, width and gridline properties only store values in private
' fields that OnDrawItem reads while painting, and SelectedRowValue reads one bound column of the
' selected object.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Reflection
Imports System.Data
Imports System.IO
Namespace Control
<ToolboxBitmap("D:\IxroRel\IxroRel\app icon\multicolumn-combobox.png")> _
Public Class MultiColumnComboBox
    Inherits VComboBox 
 
    ''' <summary>
    ''' Default Value are
    ''' ImageWidth = 16 
    ''' </summary>
    Sub New()
        ' OwnerDrawVariable makes the framework call OnDrawItem for each item, so the column
        ' painting below replaces the default single-text drawing.
        DrawMode = DrawMode.OwnerDrawVariable
        ' With IntegralHeight off, the drop-down height is not snapped to a whole number of items.
        IntegralHeight = False
    End Sub

    <Description("Sets the background color of the items")> _
    Public Property ItemBackgroundColor() As Color
        Get
            Return _ItemBackgroundColor
        End Get
        Set(ByVal value As Color)
            ' Read only when PaintItemBackColor is true, and then only for even-indexed rows in
            ' OnDrawItem.
            _ItemBackgroundColor = value
        End Set
    End Property

    <DefaultValue(False)> _
    <Description("if set to true, the control should paint for the alternate rows back color")> _
    Public Property PaintAlternateBackColor() As Boolean
        Get
            Return _PaintAlternateItemBackColor
        End Get
        Set(ByVal value As Boolean)
            ' When true, OnDrawItem fills odd-indexed rows (1, 3, 5 and so on) with
            ' AlternateItemBackGround before drawing their text.
            _PaintAlternateItemBackColor = value
        End Set
    End Property

    <DefaultValue(False)> _
    <Description("If sets to true, the control should paint for the item background color")> _
    Public Property PaintItemBackColor() As Boolean
        Get
            Return _PaintItemBackColor
        End Get
        Set(ByVal value As Boolean)
            ' When true, OnDrawItem fills even-indexed rows (0, 2, 4 and so on) with
            ' ItemBackgroundColor.
            _PaintItemBackColor = value
        End Set
    End Property

    <DefaultValue(False)> _
    <Description("Sets the alternate rows background color")> _
    Public Property AlternateItemBackGround() As Color
        Get
            Return _AlternateItemBackGroundColor
        End Get
        Set(ByVal value As Color)
            _AlternateItemBackGroundColor = value
        End Set
    End Property

    <DefaultValue(16)> _
    <Description("Image width when binding to the control")> _
    Public Property ImageWidth() As Integer
        Get
            Return _ImageWidth
        End Get
        Set(ByVal value As Integer)
            ' OnDrawItem draws every image at this width and at the control's ItemHeight, so the
            ' default of 16 gives 16-pixel-wide pictures whatever their source size.
            _ImageWidth = value
        End Set
    End Property

    <Description("The horizontal lines width")> _
    <DefaultValue(1)> _
    Public Property HorizontalWidth() As Integer
        Get
            Return _HorizontalWidth
        End Get
        Set(ByVal value As Integer)
            ' Pen width for the line drawn along the bottom pixel row of each item.
            _HorizontalWidth = value
        End Set
    End Property

    <Description("Set the visibility of the horizontal gridline")> _
    <DefaultValue(True)> _
    Public Property ShowHorizontalGridline() As Boolean
        Get
            Return _ShowHorizontalGridLine
        End Get
        Set(ByVal value As Boolean)
            _ShowHorizontalGridLine = value
        End Set
    End Property

    <DefaultValue(GetType(Color), "LightGray")> _
    <Description("The horizontal lines color")> _
    Public Property HorizontalGridlineColor() As Color
        Get
            Return _HorizontalGridLineColor
        End Get
        Set(ByVal value As Color)
            _HorizontalGridLineColor = value
        End Set
    End Property

    <Description("The vertical line border width")> _
    <DefaultValue(1)> _
    Public Property VerticalWidth() As Integer
        Get
            Return _VerticalWidth
        End Get
        Set(ByVal value As Integer)
            ' Pen width for the separator lines drawn between columns.
            _VerticalWidth = value
        End Set
    End Property

    <Description("Set the visibility of vertical lines")> _
    <DefaultValue(1)> _
    Public Property ShowVerticalGridline() As Boolean
        Get
            Return _ShowVerticalGridLine
        End Get
        Set(ByVal value As Boolean)
            _ShowVerticalGridLine = value
        End Set
    End Property

    <Description("The vertical line color to paint")> _
    <DefaultValue(GetType(Color), "LightGray")> _
    Public Property VerticalGridlineColor() As Color
        Get
            Return _VericalGridLineColor
        End Get
        Set(ByVal value As Color)
            _VericalGridLineColor = value
        End Set
    End Property


    <DefaultValue("")> _
    <Description("The binding column to be displayed on this control")> _
    Public Property BindingColumn() As String
        Get
            Return _BindingColumn
        End Get
        Set(ByVal value As String)
            ' Pipe-separated property or column names, such as "Id|Name". An empty entry means the
            ' first property found by reflection on a list item, or the first column of a
            ' DataTable.
            _BindingColumn = value
        End Set
    End Property

    <DefaultValue("")> _
    <Browsable(True)> _
    <Description("The column width of the control")> _
    Public Property ColumnWidth() As String
        Get
            Return _ColumnWidth
        End Get
        Set(ByVal value As String)
            ' Assigning Nothing is ignored, so the previous value and DropDownWidth stay as they
            ' were.
            If Not value Is Nothing Then
                _ColumnWidth = value
                Dim arr_width = _ColumnWidth.Split("|"c)
                Dim _totalWidth As Integer = 0
                For i = 0 To arr_width.Length - 1
                    ' A non-numeric entry clears the stored string, but the loop keeps summing the
                    ' numeric entries. For example, "100|abc|50" stores "" and still gives a total
                    ' of 150.
                    If Not IsNumeric(arr_width(i)) Then
                        _ColumnWidth = ""
                    Else
                        _totalWidth += CInt(arr_width(i))
                    End If
                Next
                arr_width = Nothing
                ' The drop-down is never narrower than the control. With Width 200, widths "80|60"
                ' total 140 and give DropDownWidth 200, while "150|120" gives 270. An empty string
                ' splits into one non-numeric entry, totals 0 and also falls back to Width.
                If _totalWidth < Width Then
                    Me.DropDownWidth = Me.Width
                Else
                    Me.DropDownWidth = _totalWidth
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Backing fields; OnDrawItem reads these directly rather than through the properties.
    ''' </summary>
    Private _BindingColumn As String = ""
    Private _ColumnWidth As String = ""
    Private _ShowHorizontalGridLine As Boolean = True
    Private _ShowVerticalGridLine As Boolean = True
    Private _HorizontalGridLineColor As Color = Color.LightGray
    Private _VericalGridLineColor As Color = Color.LightGray
    Private _HorizontalWidth As Integer = 1
    Private _VerticalWidth As Integer = 1
    Private _ItemBackgroundColor As Color = Color.White
    Private _AlternateItemBackGroundColor As Color = Color.LemonChiffon
    Private _PaintItemBackColor As Boolean = False
    Private _PaintAlternateItemBackColor As Boolean = False
    Private _ImageWidth As Integer = 16
 
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Passes straight through to the base class with no added behavior.
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' return value from selected row
    ''' </summary>
    ''' <param name="ColumnIndex">Index position of the column</param>
    <Browsable(False)> _
    Public ReadOnly Property SelectedRowValue(Optional ByVal ColumnIndex As Integer = 0) As Object
        Get
            ' With no DataSource the getter throws instead of returning Nothing.
            If Not Me.DataSource Is Nothing Then
                If TypeOf (DataSource) Is IList Then
                    Dim DS As IList
                    DS = DataSource
                    ' ColumnIndex picks an entry from BindingColumn. With "Id|Name", index 1 reads
                    ' the Name property of the selected object. An index past the last entry fails
                    ' on the array access.
                    Dim _arrBindingColumn = _BindingColumn.Split("|"c)
                    Dim property_txt = _arrBindingColumn(ColumnIndex)
                    _arrBindingColumn = Nothing
                    ' The column name is resolved before this check, so a bad ColumnIndex fails
                    ' even when nothing is selected.
                    If SelectedItem Is Nothing Then
                        Return Nothing
                    End If
                    ' An empty entry falls back to the first property reflection returns for the
                    ' item's type, the same fallback OnDrawItem uses.
                    If property_txt.Trim = "" Then
                        For Each prop As PropertyInfo In SelectedItem.GetType.GetProperties()
                            property_txt = prop.Name
                            Exit For
                        Next
                    End If
                    ' The name must match a public property of the selected item's type, because
                    ' GetProperty is used without a null check.
                    Return SelectedItem.GetType.GetProperty(property_txt).GetValue(SelectedItem, Nothing)
                ElseIf TypeOf (DataSource) Is DataTable Then
                Else
                    Return Nothing
                End If
            Else
                Throw New Exception("Index is out of range")
            End If

            ' DataTable sources reach this line and yield Nothing, since no value is read for them
            ' above.
            Return Nothing
        End Get
    End Property


    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' Index -1 means there is no item to paint, so nothing at all is drawn.
        If e.Index = -1 Then
        Else
            ' The standard background, including the selection highlight, goes down first; the
            ' optional fills below can paint over it.
            e.DrawBackground()

            Dim posX As Integer = e.Bounds.X
            Dim posY As Integer = e.Bounds.Y
            If Not Me.DataSource Is Nothing Then
                Dim arrBindingColumn As String() = Me.BindingColumn.Split("|"c)
                'the column width are split by |(pipe) character
                Dim arrColumnWidth = Me.ColumnWidth.Split("|"c) 'column width 
                ' Both lists must have equal entry counts; "A|B" with "100" throws. An empty
                ' ColumnWidth splits into one empty entry, so a single binding column works
                ' without widths.
                If arrBindingColumn.Length <> arrColumnWidth.Length Then
                    Throw New Exception("Binding column and the column width is different")
                End If
                ' Odd and even rows each take their own optional fill, which gives striped rows
                ' when both flags are set.
                If e.Index Mod 2 = 1 Then
                    If _PaintAlternateItemBackColor Then
                        Using altBrush As New SolidBrush(_AlternateItemBackGroundColor)
                            e.Graphics.FillRectangle(altBrush, e.Bounds)
                        End Using
                    End If
                Else
                    If _PaintItemBackColor Then
                        Using itemBrush As New SolidBrush(_ItemBackgroundColor)
                            e.Graphics.FillRectangle(itemBrush, e.Bounds)
                        End Using
                    End If
                End If
                 
                If TypeOf (DataSource) Is IList Then
                    Dim sourceList As IList
                    sourceList = DataSource
                    Dim listItem = sourceList(e.Index)
                    ' IList rows start 20 pixels in from the item's left edge, while DataTable
                    ' rows start at 0.
                    Dim space As Integer = 20
                    For i = 0 To arrBindingColumn.Length - 1
                        ' Writing the resolved name back into the array means later columns and
                        ' the property lookup use it directly.
                        If arrBindingColumn(i).Trim = "" Then
                            For Each prop As PropertyInfo In listItem.GetType.GetProperties()
                                arrBindingColumn(i) = prop.Name
                                Exit For
                            Next
                        End If
                        ' A number or string item has no properties to read, so the whole item
                        ' text is drawn once per binding column. The offset steps by the control
                        ' Width each time, and this path draws no gridlines.
                        If IsNumeric(listItem) Or TypeOf listItem Is String Then
                            Using textBrush As New SolidBrush(e.ForeColor)
                                e.Graphics.DrawString(listItem.ToString, e.Font, textBrush, posX + space, posY)
                            End Using
                            space += Me.Width
                        Else
                            Dim val = listItem.GetType.GetProperty(arrBindingColumn(i)).GetValue(listItem, Nothing)

                            ' Image, LINQ Binary and byte array values are painted as pictures.
                            ' Every other value is drawn as text, with Nothing and DBNull shown as
                            ' empty text.
                            If Not (TypeOf val Is Image Or TypeOf val Is System.Data.Linq.Binary Or TypeOf val Is Byte()) Then
                                If val Is Nothing Then
                                    Using textBrush As New SolidBrush(e.ForeColor)
                                        e.Graphics.DrawString("", e.Font, textBrush, posX + space, posY)
                                    End Using
                                ElseIf val Is DBNull.Value Then
                                    Using textBrush As New SolidBrush(e.ForeColor)
                                        e.Graphics.DrawString("", e.Font, textBrush, posX + space, posY)
                                    End Using
                                Else
                                    Using textBrush As New SolidBrush(e.ForeColor)
                                        e.Graphics.DrawString(val.ToString, e.Font, textBrush, posX + space, posY)
                                    End Using
                                End If
                            ElseIf TypeOf val Is Image Then
                                e.Graphics.DrawImage(DirectCast(val, Image), posX + space, posY, _ImageWidth, Me.ItemHeight)
                            ElseIf TypeOf val Is System.Data.Linq.Binary Then
                                ' The binary content is decoded as an image file through a
                                ' MemoryStream, drawn at ImageWidth by ItemHeight, and then both
                                ' objects are disposed. This decoding repeats on every repaint.
                                Dim ms As New MemoryStream(DirectCast(val, System.Data.Linq.Binary).ToArray())
                                Dim outImage As Image = Image.FromStream(ms)
                                e.Graphics.DrawImage(outImage, posX + space, posY, _ImageWidth, Me.ItemHeight)
                                outImage.Dispose()
                                ms.Dispose()
                            ElseIf TypeOf val Is Byte() Then
                                ' Same decoding as the Binary branch, reading directly from the
                                ' byte array.
                                Dim ms As New MemoryStream(DirectCast(val, Byte()))
                                Dim outImage As Image = Image.FromStream(ms)
                                e.Graphics.DrawImage(outImage, posX + space, posY, _ImageWidth, Me.ItemHeight)
                                outImage.Dispose()
                                ms.Dispose()
                            End If
                            ' An empty width entry advances by the control Width. With widths
                            ' "60||40" and Width 200, the columns start at 20, 80 and 280.
                            If arrColumnWidth(i).Trim = "" Then
                                space += Me.Width
                            Else
                                space += CInt(arrColumnWidth(i))
                            End If

                            If _ShowHorizontalGridLine Then
                                Using gridPen As New Pen(_HorizontalGridLineColor, _HorizontalWidth)
                                    ' The bottom line spans DropDownWidth and sits on the item's
                                    ' last pixel row. It is drawn again for each column at the
                                    ' same place.
                                    e.Graphics.DrawLine(gridPen, e.Bounds.X, e.Bounds.Y + e.Bounds.Height - 1, e.Bounds.X + DropDownWidth, e.Bounds.Y + e.Bounds.Height - 1)
                                End Using
                            End If

                            ' Separators go only between columns, so the last column gets none.
                            ' Each one sits 2 pixels left of the next column's start and is 15
                            ' pixels tall whatever the item height.
                            If i <> arrBindingColumn.Length - 1 Then
                                If _ShowVerticalGridLine Then
                                    Using gridPen As New Pen(_VericalGridLineColor, _VerticalWidth)
                                        e.Graphics.DrawLine(gridPen, e.Bounds.X + space - 2, e.Bounds.Y, e.Bounds.X + space - 2, e.Bounds.Y + 15)
                                    End Using
                                End If
                            End If
                        End If
                    Next

                ElseIf TypeOf DataSource Is DataTable Then 
                    Dim sourceTable As DataTable
                    sourceTable = DataSource
                    ' Takes the table row at the same position as the item being painted.
                    Dim dataRow As DataRow = sourceTable.Rows(e.Index)
                    Dim space As Integer = 0
                    For i = 0 To arrBindingColumn.Length - 1
                        'count all sum of width

                        If arrBindingColumn(i).Trim = "" Then
                            ' An empty entry falls back to the table's first column, and the
                            ' resolved name is written back into the array for the lookup that
                            ' follows.
                            arrBindingColumn(i) = sourceTable.Columns(0).ColumnName
                        End If
                        Dim val = dataRow(arrBindingColumn(i))

                        ' Only Image values are drawn as pictures here; byte arrays take the text
                        ' branch and print their ToString result. Nothing and DBNull print as
                        ' empty text.
                        If Not TypeOf val Is Image Then
                            Using textBrush As New SolidBrush(e.ForeColor)
                                If val Is Nothing Then
                                    e.Graphics.DrawString("", e.Font, textBrush, posX + space, posY)
                                ElseIf val Is DBNull.Value Then
                                    e.Graphics.DrawString("", e.Font, textBrush, posX + space, posY)
                                Else
                                    e.Graphics.DrawString(val.ToString, e.Font, textBrush, posX + space, posY)
                                End If
                            End Using
                        Else
                            e.Graphics.DrawImage(DirectCast(val, Image), posX + space, posY, _ImageWidth, Me.ItemHeight)
                        End If
                        ' Offsets advance exactly as in the IList branch, but start at 0 instead
                        ' of 20.
                        If arrColumnWidth(i).Trim = "" Then
                            space += Me.Width
                        Else
                            space += CInt(arrColumnWidth(i))
                        End If

                        If _ShowHorizontalGridLine Then
                            Using gridPen As New Pen(_HorizontalGridLineColor, _HorizontalWidth)
                                ' One bottom gridline per column, redrawn at the same position
                                ' each time.
                                e.Graphics.DrawLine(gridPen, e.Bounds.X, e.Bounds.Y + e.Bounds.Height - 1, e.Bounds.X + DropDownWidth, e.Bounds.Y + e.Bounds.Height - 1)
                            End Using
                        End If

                        If i <> arrBindingColumn.Length - 1 Then
                            If _ShowVerticalGridLine Then
                                Using gridPen As New Pen(_VericalGridLineColor, _VerticalWidth)
                                    ' Separators follow the same placement rule as in the IList
                                    ' branch: between columns only, 2 pixels left of the next
                                    ' column and 15 pixels tall.
                                    e.Graphics.DrawLine(gridPen, e.Bounds.X + space - 2, e.Bounds.Y, e.Bounds.X + space - 2, e.Bounds.Y + 15)
                                End Using
                            End If
                        End If
                    Next
                End If
                arrBindingColumn = Nothing
                arrColumnWidth = Nothing
            ElseIf Items.Count > 0 Then
                Dim space As Integer = 0
                Using textBrush As New SolidBrush(e.ForeColor)
                    e.Graphics.DrawString(Items(e.Index).ToString, e.Font, textBrush, posX, posY + space)
                End Using
                space += Me.Width
            End If


            ' The focus rectangle goes on last so it sits above the painted columns, and the event
            ' is then handed to the base class.
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End If
    End Sub
End Class
End Namespace
