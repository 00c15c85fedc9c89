' Stand-in for DevExpress.XtraGrid.GridControl (and GridLevelNode): a DataGridView in virtual mode
' that shows the rows of its DataSource (a DataTable, a list or a BindingSource) through its main
' view. The view (XtraGrid.Views.vb) holds the rows, columns, focus and selection; this control
' only draws them and hands the user's clicks, keys and edits to the view. Written from how the
' suite's files call it.
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid
    Public Class GridControl
        Inherits DataGridView

        Public Const InvalidRowHandle As Integer = Integer.MinValue
        Public Const NewItemRowHandle As Integer = Integer.MinValue + 1
        Public Const AutoFilterRowHandle As Integer = Integer.MinValue + 2

        Private _dataSource As Object, _dataMember As String = "", _mainView As BaseView
        ''' <summary>True while the control copies the view's state, so that copy is not sent back.</summary>
        Friend Syncing As Boolean
        Private ReadOnly _selectorColumn As New DataGridViewCheckBoxColumn With {.HeaderText = "", .Width = 24, .SortMode = DataGridViewColumnSortMode.NotSortable, .AutoSizeMode = DataGridViewAutoSizeColumnMode.None, .ReadOnly = True}

        Public ReadOnly Property ViewCollection As New ViewCollectionList(Me)
        Public ReadOnly Property LevelTree As New GridLevelNode

        Public Sub New()
            VirtualMode = True
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            RowHeadersVisible = False
            ' The view keeps the selection and the cells are coloured from it; the control's own
            ' selection is one cell, drawn like its row.
            SelectionMode = DataGridViewSelectionMode.CellSelect
            MultiSelect = False
            BackgroundColor = SystemColors.Window
        End Sub

        <DefaultValue(CStr(Nothing))>
        Public Shadows Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                For Each v In ViewCollection
                    v.BindToSource()
                Next
            End Set
        End Property

        <DefaultValue("")>
        Public Shadows Property DataMember As String
            Get
                Return _dataMember
            End Get
            Set(value As String)
                _dataMember = If(value, "")
                DataSource = _dataSource
            End Set
        End Property

        Public Property MainView As BaseView
            Get
                Return _mainView
            End Get
            Set(value As BaseView)
                _mainView = value
                If value IsNot Nothing Then
                    If Not ViewCollection.Contains(value) Then ViewCollection.Add(value)
                    value.GridControl = Me
                End If
                SyncColumns()
            End Set
        End Property

        ''' <summary>Puts the control into a split container at its place; the container is returned.</summary>
        Public Function CreateSplitContainer() As GridSplitContainer
            Dim container As New GridSplitContainer With {.Bounds = Bounds, .Dock = Dock, .Anchor = Anchor, .Grid = Me}
            Dim parent = Me.Parent
            If parent IsNot Nothing Then
                Dim index = parent.Controls.GetChildIndex(Me)
                parent.Controls.Add(container)
                parent.Controls.SetChildIndex(container, index)
            End If
            container.Panel1.Controls.Add(Me)
            Dock = DockStyle.Fill
            Return container
        End Function

        Public Sub RefreshDataSource()
            If _mainView IsNot Nothing Then _mainView.RefreshData()
        End Sub

        Private ReadOnly Property View As ColumnView
            Get
                Return TryCast(_mainView, ColumnView)
            End Get
        End Property

        Private Function ColumnAt(index As Integer) As GridColumn
            If index < 0 OrElse index >= MyBase.Columns.Count Then Return Nothing
            Return TryCast(MyBase.Columns(index).Tag, GridColumn)
        End Function

        ''' <summary>Rebuilds the shown columns from the main view's visible columns (fixed left first,
        ''' fixed right last), then the rows.</summary>
        Friend Sub SyncColumns()
            Dim v = View
            Syncing = True
            Try
                Rows.Clear()
                MyBase.Columns.Clear()
                If v IsNot Nothing Then
                    Dim gv = TryCast(v, GridView)
                    If gv IsNot Nothing Then AutoSizeColumnsMode = If(gv.OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
                    If v.KeepsSelectionOnFocus Then
                        _selectorColumn.Tag = v.SelectorColumn
                        MyBase.Columns.Add(_selectorColumn)
                    End If
                    Dim shown = v.VisibleColumns.OrderBy(Function(c) If(c.Fixed = FixedStyle.Left, 0, If(c.Fixed = FixedStyle.Right, 2, 1))).ToList()
                    For Each col In shown
                        Dim c As DataGridViewColumn
                        If col.ColumnType Is GetType(Boolean) Then
                            c = New DataGridViewCheckBoxColumn
                        ElseIf col.ColumnType Is GetType(Byte()) OrElse GetType(Image).IsAssignableFrom(col.ColumnType) Then
                            c = New DataGridViewImageColumn With {.ImageLayout = DataGridViewImageCellLayout.Zoom}
                        Else
                            c = New DataGridViewTextBoxColumn
                        End If
                        c.HeaderText = col.GetCaption()
                        c.Name = col.Name
                        If col.Width > 0 Then c.Width = col.Width
                        c.Tag = col
                        c.SortMode = DataGridViewColumnSortMode.Programmatic
                        If col.SortOrder = Data.ColumnSortOrder.Ascending Then c.HeaderCell.SortGlyphDirection = SortOrder.Ascending
                        If col.SortOrder = Data.ColumnSortOrder.Descending Then c.HeaderCell.SortGlyphDirection = SortOrder.Descending
                        MyBase.Columns.Add(c)
                    Next
                    For Each c As DataGridViewColumn In MyBase.Columns
                        Dim col = TryCast(c.Tag, GridColumn)
                        If c Is _selectorColumn OrElse (col IsNot Nothing AndAlso col.Fixed = FixedStyle.Left) Then c.Frozen = True
                    Next
                    SyncReadOnly()
                End If
            Finally
                Syncing = False
            End Try
            SyncRows()
        End Sub

        ''' <summary>Shows the view's row count, focused row and selection.</summary>
        Friend Sub SyncRows()
            Dim v = View
            Syncing = True
            Try
                _totals.Clear()
                Dim count = If(v Is Nothing OrElse MyBase.Columns.Count = 0, 0, v.RowCount)
                Dim shown = If(HasFooter, count + 1, count)
                If RowCount <> shown Then
                    If shown = 0 Then Rows.Clear() Else RowCount = shown
                End If
                If shown > count Then
                    Dim footer = Rows(count)
                    footer.ReadOnly = True
                    footer.DefaultCellStyle.BackColor = SystemColors.Control
                    If _footerFont Is Nothing OrElse _footerFont.FontFamily.Name <> Font.FontFamily.Name OrElse _footerFont.Size <> Font.Size Then _footerFont = New Font(Font, FontStyle.Bold)
                    footer.DefaultCellStyle.Font = _footerFont
                End If
                If v IsNot Nothing AndAlso count > 0 Then
                    Dim h = v.FocusedRowHandle
                    If h >= 0 AndAlso h < count Then
                        Dim colIndex = If(CurrentCell IsNot Nothing, CurrentCell.ColumnIndex, FirstShownColumn())
                        If colIndex >= 0 AndAlso (CurrentCell Is Nothing OrElse CurrentCell.RowIndex <> h) Then
                            Try
                                CurrentCell = Rows(h).Cells(colIndex)
                            Catch ex As InvalidOperationException
                            End Try
                        End If
                    End If
                End If
                Invalidate()
            Finally
                Syncing = False
            End Try
        End Sub

        Private Function FirstShownColumn() As Integer
            For Each c As DataGridViewColumn In MyBase.Columns
                If c.Visible Then Return c.Index
            Next
            Return -1
        End Function

        Protected Overrides Sub OnCellValueNeeded(e As DataGridViewCellValueEventArgs)
            MyBase.OnCellValueNeeded(e)
            Dim v = View
            If v Is Nothing Then Return
            If e.RowIndex >= v.RowCount Then
                Dim total = ColumnAt(e.ColumnIndex)
                If total Is Nothing OrElse total Is v.SelectorColumn Then Return
                If Not _totals.ContainsKey(total) Then _totals(total) = String.Join("  ", total.Summary.Select(Function(s) s.GetDisplayText()))
                e.Value = _totals(total)
                Return
            End If
            If MyBase.Columns(e.ColumnIndex) Is _selectorColumn Then
                e.Value = v.IsRowSelected(e.RowIndex)
                Return
            End If
            Dim col = ColumnAt(e.ColumnIndex)
            If col Is Nothing Then Return
            If TypeOf MyBase.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                Dim value = v.GetRowCellValue(e.RowIndex, col)
                e.Value = If(IsDBNull(value), Nothing, value)
            ElseIf TypeOf MyBase.Columns(e.ColumnIndex) Is DataGridViewImageColumn Then
                e.Value = ToImage(v.GetRowCellValue(e.RowIndex, col))
            Else
                e.Value = v.GetRowCellDisplayText(e.RowIndex, col)
            End If
        End Sub

        ''' <summary>An image cell shows an image, or the picture that the bytes hold, else nothing
        ''' (a blank image, which Mono's control draws as nothing).</summary>
        Private Shared Function ToImage(value As Object) As Image
            If TypeOf value Is Image Then Return CType(value, Image)
            Dim bytes = TryCast(value, Byte())
            If bytes Is Nothing OrElse bytes.Length = 0 Then Return NoImage
            Try
                Return Image.FromStream(New IO.MemoryStream(bytes))
            Catch ex As ArgumentException
                Return NoImage
            End Try
        End Function

        Private Shared ReadOnly NoImage As New Bitmap(1, 1)

        Protected Overrides Sub OnCellValuePushed(e As DataGridViewCellValueEventArgs)
            MyBase.OnCellValuePushed(e)
            Dim v = View
            Dim col = ColumnAt(e.ColumnIndex)
            If v Is Nothing OrElse col Is Nothing OrElse col Is v.SelectorColumn Then Return
            Dim value As Object = e.Value
            Dim t = col.ColumnType
            If value Is Nothing OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso t IsNot GetType(String)) Then
                value = DBNull.Value
            ElseIf t IsNot Nothing AndAlso t IsNot GetType(Object) AndAlso Not t.IsInstanceOfType(value) Then
                ' A text that does not read as the column's type is refused and the old value stays.
                Try
                    value = Convert.ChangeType(value, If(Nullable.GetUnderlyingType(t), t))
                Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                    Return
                End Try
            End If
            v.SetRowCellValue(e.RowIndex, col, value)
        End Sub

        ''' <summary>Typing in a cell's editor raises CellValueChanging with the text typed so far.</summary>
        Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            If _editor IsNot Nothing Then
                RemoveHandler _editor.TextChanged, AddressOf EditorTextChanged
                RemoveHandler _editor.KeyDown, AddressOf EditorKeyDown
            End If
            _editor = e.Control
            AddHandler _editor.TextChanged, AddressOf EditorTextChanged
            AddHandler _editor.KeyDown, AddressOf EditorKeyDown
        End Sub

        ''' <summary>Enter in a cell's editor puts the value into the row.</summary>
        Private Sub EditorKeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso IsCurrentCellInEditMode Then e.Handled = EndEdit()
        End Sub

        Private _editor As Control

        Private Sub EditorTextChanged(sender As Object, e As EventArgs)
            If sender Is EditingControl AndAlso CurrentCell IsNot Nothing Then RaiseChanging(CType(sender, Control).Text)
        End Sub

        Private Sub RaiseChanging(value As Object)
            Dim v = View
            Dim col = ColumnAt(CurrentCell.ColumnIndex)
            If v IsNot Nothing AndAlso col IsNot Nothing AndAlso col IsNot v.SelectorColumn AndAlso CurrentCell.RowIndex < v.RowCount Then
                v.RaiseCellValueChanging(New CellValueChangedEventArgs(CurrentCell.RowIndex, col, value))
            End If
        End Sub

        ''' <summary>A click on a check box cell raises CellValueChanging and puts the value into the
        ''' row at once (Mono's control tells of no change until the cell is left).</summary>
        Protected Overrides Sub OnCellContentClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellContentClick(e)
            If CurrentCell Is Nothing OrElse Not TypeOf CurrentCell Is DataGridViewCheckBoxCell OrElse Not IsCurrentCellInEditMode Then Return
            RaiseChanging(CurrentCell.EditedFormattedValue)
            If IsCurrentCellInEditMode Then EndEdit()
        End Sub

        ''' <summary>Makes the shown columns editable as the view and its columns allow.</summary>
        Friend Sub SyncReadOnly()
            Dim v = View
            If v Is Nothing Then Return
            For Each c As DataGridViewColumn In MyBase.Columns
                Dim col = TryCast(c.Tag, GridColumn)
                If col IsNot Nothing AndAlso col IsNot v.SelectorColumn Then c.ReadOnly = Not v.CanEdit(col)
            Next
        End Sub

        ''' <summary>A cell of a row changed: the row and the footer's totals are drawn again.</summary>
        Friend Sub CellChanged(rowHandle As Integer)
            _totals.Clear()
            If rowHandle >= 0 AndAlso rowHandle < RowCount Then InvalidateRow(rowHandle)
            If HasFooter Then InvalidateRow(RowCount - 1)
        End Sub

        ''' <summary>The footer is one more row after the view's rows, holding the columns' totals,
        ''' when the view shows its footer and a shown column has a total.</summary>
        Private ReadOnly Property HasFooter As Boolean
            Get
                Dim gv = TryCast(View, GridView)
                Return gv IsNot Nothing AndAlso gv.OptionsView.ShowFooter AndAlso MyBase.Columns.Cast(Of DataGridViewColumn).Any(Function(c) TypeOf c.Tag Is GridColumn AndAlso CType(c.Tag, GridColumn).Summary.Count > 0)
            End Get
        End Property

        Private ReadOnly _totals As New Dictionary(Of GridColumn, String)
        Private _footerFont As Font

        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            Dim v = View
            If Syncing OrElse v Is Nothing OrElse CurrentCell Is Nothing OrElse CurrentCell.RowIndex >= v.RowCount Then Return
            v.FocusCell(CurrentCell.RowIndex, ColumnAt(CurrentCell.ColumnIndex))
        End Sub

        ''' <summary>A mouse press on a row focuses it (a right press too). In multi-select, Ctrl adds
        ''' or removes the row and Shift selects the rows from the focused one to it; a press on the
        ''' check box column checks or unchecks the row.</summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim v = View
            Dim hit = HitTest(e.X, e.Y)
            Dim row = hit.RowIndex
            If v Is Nothing OrElse hit.Type <> DataGridViewHitTestType.Cell OrElse row < 0 OrElse row >= v.RowCount Then
                MyBase.OnMouseDown(e)
                Return
            End If
            Dim toggle = False, range = False, anchor = v.FocusedRowHandle
            If e.Button = MouseButtons.Left Then
                If MyBase.Columns(hit.ColumnIndex) Is _selectorColumn Then
                    toggle = True
                ElseIf v.IsMultiSelect AndAlso Not v.KeepsSelectionOnFocus Then
                    range = (ModifierKeys And Keys.Shift) <> 0 AndAlso anchor >= 0
                    toggle = Not range AndAlso (ModifierKeys And Keys.Control) <> 0
                    v.KeepSelectionOnNextFocus = toggle OrElse range
                End If
            End If
            MyBase.OnMouseDown(e)
            v.KeepSelectionOnNextFocus = False
            If range Then
                v.ClearSelection()
                For h = Math.Min(row, anchor) To Math.Max(row, anchor)
                    v.SelectRow(h)
                Next
            ElseIf toggle Then
                If v.IsRowSelected(row) Then v.UnselectRow(row) Else v.SelectRow(row)
            End If
            If e.Button = MouseButtons.Right Then
                If ColumnAt(hit.ColumnIndex) IsNot Nothing Then v.FocusedColumn = ColumnAt(hit.ColumnIndex)
                v.FocusedRowHandle = row
            End If
        End Sub

        Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseClick(e)
            CellMouse(e, 1)
        End Sub

        Protected Overrides Sub OnCellMouseDoubleClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseDoubleClick(e)
            CellMouse(e, 2)
        End Sub

        ''' <summary>A click on a cell goes to RowCellClick, at the mouse's place on the control; a
        ''' right click on a row then opens the view's row menu.</summary>
        Private Sub CellMouse(e As DataGridViewCellMouseEventArgs, clicks As Integer)
            Dim gv = TryCast(View, GridView)
            If gv Is Nothing OrElse e.ColumnIndex < 0 OrElse e.RowIndex < 0 OrElse e.RowIndex >= gv.RowCount Then Return
            Dim pt = PointToClient(MousePosition)
            gv.RaiseRowCellClick(New RowCellClickEventArgs(e.Button, clicks, pt.X, pt.Y, e.Delta, e.RowIndex, ColumnAt(e.ColumnIndex)))
            If e.Button = MouseButtons.Right AndAlso clicks = 1 Then gv.ShowMenu(GridMenuType.Row, ColumnAt(e.ColumnIndex), pt)
        End Sub

        ''' <summary>A right click on a header opens the column menu; a left click sorts by the column.</summary>
        Protected Overrides Sub OnColumnHeaderMouseClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnColumnHeaderMouseClick(e)
            Dim gv = TryCast(View, GridView)
            Dim col = ColumnAt(e.ColumnIndex)
            If gv Is Nothing OrElse col Is Nothing OrElse col Is gv.SelectorColumn Then Return
            If e.Button = MouseButtons.Right Then
                gv.ShowMenu(GridMenuType.Column, col, PointToClient(MousePosition))
            ElseIf e.Button = MouseButtons.Left AndAlso col.OptionsColumn.AllowSort <> Utils.DefaultBoolean.False Then
                gv.SortByClick(col)
            End If
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            If View IsNot Nothing Then View.RaiseDoubleClick(e)
        End Sub

        ''' <summary>The view's key handlers come first, on the focused row; a key they handle goes no
        ''' further. Space on the check box column checks or unchecks the row.</summary>
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            Dim v = View
            If v IsNot Nothing Then v.RaiseKeyDown(e)
            If e.Handled Then Return
            If v IsNot Nothing AndAlso e.KeyCode = Keys.Space AndAlso CurrentCell IsNot Nothing AndAlso MyBase.Columns(CurrentCell.ColumnIndex) Is _selectorColumn Then
                If v.IsRowSelected(CurrentCell.RowIndex) Then v.UnselectRow(CurrentCell.RowIndex) Else v.SelectRow(CurrentCell.RowIndex)
                e.Handled = True
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
            If View IsNot Nothing Then View.RaiseKeyUp(e)
            If Not e.Handled Then MyBase.OnKeyUp(e)
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(e As DataGridViewColumnEventArgs)
            MyBase.OnColumnWidthChanged(e)
            Dim col = TryCast(e.Column.Tag, GridColumn)
            If Not Syncing AndAlso col IsNot Nothing Then col.KeepWidth(e.Column.Width)
        End Sub

        ''' <summary>The view's appearances, then its RowCellStyle handlers, colour each cell.</summary>
        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            Dim gv = TryCast(View, GridView)
            If gv Is Nothing OrElse e.RowIndex < 0 OrElse e.RowIndex >= gv.RowCount Then Return
            Dim col = ColumnAt(e.ColumnIndex)
            Dim a = gv.GetRowAppearance(e.RowIndex)
            gv.RaiseRowCellStyle(New RowCellStyleEventArgs(e.RowIndex, col, a))
            ApplyStyle(a, e.CellStyle)
            If gv.IsRowSelected(e.RowIndex) Then
                e.CellStyle.BackColor = SystemColors.Highlight
                e.CellStyle.ForeColor = SystemColors.HighlightText
            End If
            e.CellStyle.SelectionBackColor = e.CellStyle.BackColor
            e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor
        End Sub

        ''' <summary>CustomDrawCell handlers may draw the cell themselves (Handled), or change its
        ''' text or colours before it is drawn.</summary>
        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            Dim gv = TryCast(View, GridView)
            If gv IsNot Nothing AndAlso e.RowIndex >= gv.RowCount AndAlso e.ColumnIndex >= 0 AndAlso MyBase.Columns(e.ColumnIndex) Is _selectorColumn Then
                e.PaintBackground(e.ClipBounds, False)
                e.Handled = True
                Return
            End If
            Dim col = ColumnAt(e.ColumnIndex)
            If e.Handled OrElse gv Is Nothing OrElse col Is Nothing OrElse e.RowIndex < 0 OrElse e.RowIndex >= gv.RowCount OrElse Not gv.HasCustomDrawCell Then Return
            Dim a As New Utils.AppearanceObject
            a.BackColor = e.CellStyle.BackColor : a.ForeColor = e.CellStyle.ForeColor : a.Font = e.CellStyle.Font
            a.Options.UseBackColor = False : a.Options.UseForeColor = False : a.Options.UseFont = False
            Dim text = If(TypeOf MyBase.Columns(e.ColumnIndex) Is DataGridViewTextBoxColumn, gv.GetRowCellDisplayText(e.RowIndex, col), Nothing)
            Dim args As New RowCellCustomDrawEventArgs(e.Graphics, e.CellBounds, a, e.RowIndex, col, text)
            gv.RaiseCustomDrawCell(args)
            If args.Handled Then
                e.Handled = True
            ElseIf text IsNot Nothing AndAlso (args.DisplayText <> text OrElse a.Options.UseBackColor OrElse a.Options.UseForeColor OrElse a.Options.UseFont) Then
                Dim selected = gv.IsRowSelected(e.RowIndex)
                Using back As New SolidBrush(If(selected, e.CellStyle.SelectionBackColor, If(a.Options.UseBackColor, a.BackColor, e.CellStyle.BackColor)))
                    e.Graphics.FillRectangle(back, e.CellBounds)
                End Using
                e.Paint(e.ClipBounds, DataGridViewPaintParts.Border)
                TextRenderer.DrawText(e.Graphics, args.DisplayText, If(a.Options.UseFont, a.Font, e.CellStyle.Font), e.CellBounds,
                                      If(selected, e.CellStyle.SelectionForeColor, If(a.Options.UseForeColor, a.ForeColor, e.CellStyle.ForeColor)),
                                      TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            ' A value that does not fit its column is refused and the old value stays.
            e.ThrowException = False
            MyBase.OnDataError(False, e)
        End Sub
    End Class

    Friend Module GridStyle
        ''' <summary>Puts the colours and font that an appearance uses on a cell style.</summary>
        Friend Sub ApplyStyle(a As Utils.AppearanceObject, style As DataGridViewCellStyle)
            If a.Options.UseBackColor AndAlso Not a.BackColor.IsEmpty Then style.BackColor = a.BackColor
            If a.Options.UseForeColor AndAlso Not a.ForeColor.IsEmpty Then style.ForeColor = a.ForeColor
            If a.Options.UseFont Then style.Font = a.Font
        End Sub
    End Module

    ''' <summary>The views of a grid control; a view added here is bound to the control.</summary>
    Public Class ViewCollectionList
        Inherits ObjectModel.Collection(Of BaseView)
        Private ReadOnly _owner As GridControl

        Friend Sub New(owner As GridControl)
            _owner = owner
        End Sub

        Public Sub AddRange(views As BaseView())
            For Each v In views
                Add(v)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseView)
            MyBase.InsertItem(index, item)
            item.GridControl = _owner
        End Sub
    End Class

    ''' <summary>A split container holding a grid control in its first panel.</summary>
    Public Class GridSplitContainer
        Inherits SplitContainer
        Public Property Grid As GridControl

        Public Sub New()
            Panel2Collapsed = True
        End Sub
    End Class

    ''' <summary>A level of a master-detail grid: the relation name and the view that shows it.</summary>
    Public Class GridLevelNode
        Public Property RelationName As String
        Public ReadOnly Property Nodes As New GridLevelNodeCollection
    End Class

    Public Class GridLevelNodeCollection
        Inherits ObjectModel.Collection(Of GridLevelNode)

        Public Sub AddRange(nodes As GridLevelNode())
            For Each n In nodes
                Add(n)
            Next
        End Sub
    End Class
End Namespace
