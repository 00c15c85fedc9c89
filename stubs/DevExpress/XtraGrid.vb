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
        Private ReadOnly _selectorColumn As New DataGridViewCheckBoxColumn With {.HeaderText = "", .Width = 24, .SortMode = DataGridViewColumnSortMode.NotSortable, .AutoSizeMode = DataGridViewAutoSizeColumnMode.None}

        Public ReadOnly Property ViewCollection As New ViewCollectionList(Me)
        Public ReadOnly Property LevelTree As New GridLevelNode
        Public Property UseEmbeddedNavigator As Boolean

        Public Sub New()
            VirtualMode = True
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            RowHeadersVisible = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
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

        Public ReadOnly Property FocusedView As BaseView
            Get
                Return _mainView
            End Get
        End Property

        Public ReadOnly Property DefaultView As BaseView
            Get
                Return _mainView
            End Get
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

        Public Sub ForceInitialize()
            If _mainView IsNot Nothing AndAlso _mainView.DataList Is Nothing Then _mainView.BindToSource()
        End Sub

        Public Sub BeginUpdate()
            SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            ResumeLayout()
            RefreshDataSource()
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
                ClearRows()
                MyBase.Columns.Clear()
                If v IsNot Nothing Then
                    Dim gv = TryCast(v, GridView)
                    If gv IsNot Nothing Then AutoSizeColumnsMode = If(gv.OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
                    MultiSelect = v.IsMultiSelect
                    If v.KeepsSelectionOnFocus Then
                        _selectorColumn.Tag = v.SelectorColumn
                        MyBase.Columns.Add(_selectorColumn)
                    End If
                    Dim shown = v.VisibleColumns.OrderBy(Function(c) If(c.Fixed = FixedStyle.Left, 0, If(c.Fixed = FixedStyle.Right, 2, 1))).ToList()
                    For Each col In shown
                        Dim c As DataGridViewColumn
                        If col.ColumnType Is GetType(Boolean) Then c = New DataGridViewCheckBoxColumn Else c = New DataGridViewTextBoxColumn
                        c.HeaderText = col.GetCaption()
                        c.Name = col.Name
                        If col.Width > 0 Then c.Width = col.Width
                        c.Tag = col
                        c.SortMode = DataGridViewColumnSortMode.Programmatic
                        If col.SortOrder = Data.ColumnSortOrder.Ascending Then c.HeaderCell.SortGlyphDirection = SortOrder.Ascending
                        If col.SortOrder = Data.ColumnSortOrder.Descending Then c.HeaderCell.SortGlyphDirection = SortOrder.Descending
                        c.ReadOnly = Not v.CanEdit(col)
                        ApplyStyle(col.AppearanceCell, c.DefaultCellStyle)
                        MyBase.Columns.Add(c)
                    Next
                    For Each c As DataGridViewColumn In MyBase.Columns
                        Dim col = TryCast(c.Tag, GridColumn)
                        If c Is _selectorColumn OrElse (col IsNot Nothing AndAlso col.Fixed = FixedStyle.Left) Then c.Frozen = True
                    Next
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
                Dim count = If(v Is Nothing OrElse MyBase.Columns.Count = 0, 0, v.RowCount)
                If count < RowCount Then ClearSelection()
                If RowCount <> count Then
                    If count = 0 Then ClearRows() Else RowCount = count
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
                    For Each r In SelectedRows.Cast(Of DataGridViewRow).ToList()
                        If Not v.IsRowSelected(r.Index) Then r.Selected = False
                    Next
                    For Each h In v.GetSelectedRows()
                        If Not Rows(h).Selected Then Rows(h).Selected = True
                    Next
                End If
                Invalidate()
            Finally
                Syncing = False
            End Try
        End Sub

        ''' <summary>Drops the shown rows, unselecting them first (Mono's control fails to drop
        ''' selected rows).</summary>
        Private Sub ClearRows()
            ClearSelection()
            CurrentCell = Nothing
            Rows.Clear()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                Syncing = True
                ClearRows()
            End If
            MyBase.Dispose(disposing)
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
            If v Is Nothing OrElse e.RowIndex >= v.RowCount Then Return
            If MyBase.Columns(e.ColumnIndex) Is _selectorColumn Then
                e.Value = v.IsRowSelected(e.RowIndex)
                Return
            End If
            Dim col = ColumnAt(e.ColumnIndex)
            If col Is Nothing Then Return
            If TypeOf MyBase.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                Dim value = v.GetRowCellValue(e.RowIndex, col)
                e.Value = If(IsDBNull(value), Nothing, value)
            Else
                e.Value = v.GetRowCellDisplayText(e.RowIndex, col)
            End If
        End Sub

        Protected Overrides Sub OnCellValuePushed(e As DataGridViewCellValueEventArgs)
            MyBase.OnCellValuePushed(e)
            Dim v = View
            If v Is Nothing Then Return
            If MyBase.Columns(e.ColumnIndex) Is _selectorColumn Then
                If CBool(e.Value) Then v.SelectRow(e.RowIndex) Else v.UnselectRow(e.RowIndex)
                Return
            End If
            Dim col = ColumnAt(e.ColumnIndex)
            If col Is Nothing Then Return
            Dim value As Object = e.Value
            Dim t = col.ColumnType
            If value Is Nothing OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso t IsNot GetType(String)) Then
                value = DBNull.Value
            ElseIf t IsNot Nothing AndAlso t IsNot GetType(Object) AndAlso Not t.IsInstanceOfType(value) Then
                value = Convert.ChangeType(value, If(Nullable.GetUnderlyingType(t), t))
            End If
            v.SetRowCellValue(e.RowIndex, col, value)
        End Sub

        Protected Overrides Sub OnCurrentCellDirtyStateChanged(e As EventArgs)
            MyBase.OnCurrentCellDirtyStateChanged(e)
            ' A check box cell commits at once, as a click on it does.
            If IsCurrentCellDirty AndAlso TypeOf CurrentCell Is DataGridViewCheckBoxCell Then CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            Dim v = View
            If Syncing OrElse v Is Nothing OrElse CurrentCell Is Nothing Then Return
            v.FocusCell(CurrentCell.RowIndex, ColumnAt(CurrentCell.ColumnIndex))
        End Sub

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            MyBase.OnSelectionChanged(e)
            Dim v = View
            If Syncing OrElse v Is Nothing Then Return
            ' In check-box selection only the check boxes select; the rows show that selection again.
            If v.KeepsSelectionOnFocus Then
                SyncRows()
                Return
            End If
            v.SetSelection(SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Index))
        End Sub

        ''' <summary>A right click focuses the row under the mouse, as a left click does.</summary>
        Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseDown(e)
            Dim v = View
            If v IsNot Nothing AndAlso e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 AndAlso e.RowIndex < v.RowCount Then
                v.FocusCell(e.RowIndex, ColumnAt(e.ColumnIndex))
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
            ElseIf e.Button = MouseButtons.Left AndAlso gv.OptionsCustomization.AllowSort AndAlso col.OptionsColumn.AllowSort <> Utils.DefaultBoolean.False Then
                gv.SortByClick(col)
            End If
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            If View IsNot Nothing Then View.RaiseDoubleClick(e)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If View IsNot Nothing Then View.RaiseClick(e)
        End Sub

        ' The view's key handlers come first, on the focused row; a key they handle goes no further.
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If View IsNot Nothing Then View.RaiseKeyDown(e)
            If Not e.Handled Then MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
            If View IsNot Nothing Then View.RaiseKeyUp(e)
            If Not e.Handled Then MyBase.OnKeyUp(e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If View IsNot Nothing Then View.RaiseKeyPress(e)
            If Not e.Handled Then MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If View IsNot Nothing Then View.RaiseMouseDown(e)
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
            gv.RaiseRowCellStyle(New RowCellStyleEventArgs(e.RowIndex, col, a, If(col Is Nothing, Nothing, gv.GetRowCellValue(e.RowIndex, col))))
            ApplyStyle(a, e.CellStyle)
        End Sub

        ''' <summary>CustomDrawCell handlers may draw the cell themselves (Handled), or change its
        ''' text or colours before it is drawn.</summary>
        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            Dim gv = TryCast(View, GridView)
            Dim col = ColumnAt(e.ColumnIndex)
            If e.Handled OrElse gv Is Nothing OrElse col Is Nothing OrElse e.RowIndex < 0 OrElse e.RowIndex >= gv.RowCount OrElse Not gv.HasCustomDrawCell Then Return
            Dim a As New Utils.AppearanceObject
            a.BackColor = e.CellStyle.BackColor : a.ForeColor = e.CellStyle.ForeColor : a.Font = e.CellStyle.Font
            a.Options.UseBackColor = False : a.Options.UseForeColor = False : a.Options.UseFont = False
            Dim text = If(TypeOf MyBase.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn, Nothing, gv.GetRowCellDisplayText(e.RowIndex, col))
            Dim args As New RowCellCustomDrawEventArgs(e.Graphics, e.CellBounds, a, e.RowIndex, col, gv.GetRowCellValue(e.RowIndex, col), text)
            gv.RaiseCustomDrawCell(args)
            If args.Handled Then
                e.Handled = True
            ElseIf text IsNot Nothing AndAlso (args.DisplayText <> text OrElse a.Options.UseBackColor OrElse a.Options.UseForeColor OrElse a.Options.UseFont) Then
                Dim selected = (e.State And DataGridViewElementStates.Selected) <> 0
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
        Public Property LevelTemplate As BaseView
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
