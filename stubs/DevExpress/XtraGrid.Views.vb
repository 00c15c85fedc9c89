' Stand-in for DevExpress.XtraGrid.Views (.Base, .Grid, .BandedGrid): the views that
' hold a grid's rows. A view reads its grid control's DataSource as a list, keeps the row handles
' (the rows left by the find filter, in sort order), the focused row, the selection and the
' columns, answers the callers from the real rows and raises its events when they change.
' Layouts are saved and restored as XML. Written from how the suite's files call it.
Imports System.ComponentModel
Imports System.Xml.Linq
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid.Views.Base
    Public Delegate Sub FocusedRowChangedEventHandler(sender As Object, e As FocusedRowChangedEventArgs)
    Public Delegate Sub FocusedRowObjectChangedEventHandler(sender As Object, e As FocusedRowObjectChangedEventArgs)
    Public Delegate Sub CellValueChangedEventHandler(sender As Object, e As CellValueChangedEventArgs)
    Public Delegate Sub RowCellCustomDrawEventHandler(sender As Object, e As RowCellCustomDrawEventArgs)
    Public Delegate Sub FocusedColumnChangedEventHandler(sender As Object, e As FocusedColumnChangedEventArgs)

    ''' <summary>A view of a grid control: its name, its control and the plain control events.</summary>
    Public MustInherit Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private _grid As GridControl
        Public Property Name As String = ""

        Public Event DoubleClick As EventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event KeyUp As KeyEventHandler

        Public Property GridControl As GridControl
            Get
                Return _grid
            End Get
            Set(value As GridControl)
                If _grid Is value Then Return
                _grid = value
                If value IsNot Nothing AndAlso Not value.ViewCollection.Contains(Me) Then value.ViewCollection.Add(Me)
                BindToSource()
            End Set
        End Property

        ''' <summary>The rows that the view shows, or Nothing before it has a source.</summary>
        Friend MustOverride ReadOnly Property DataList As IList
        Friend MustOverride Sub BindToSource()
        Public MustOverride Sub RefreshData()

        Friend ReadOnly Property IsMainView As Boolean
            Get
                Return _grid IsNot Nothing AndAlso _grid.MainView Is Me
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            BindToSource()
        End Sub

        Friend Sub RaiseDoubleClick(e As EventArgs)
            RaiseEvent DoubleClick(Me, e)
        End Sub

        Friend Sub RaiseKeyDown(e As KeyEventArgs)
            RaiseEvent KeyDown(Me, e)
        End Sub

        Friend Sub RaiseKeyUp(e As KeyEventArgs)
            RaiseEvent KeyUp(Me, e)
        End Sub

        Public Sub SaveLayoutToXml(path As String)
            LayoutToXml().Save(path)
        End Sub

        Public Sub SaveLayoutToStream(stream As IO.Stream)
            LayoutToXml().Save(stream)
        End Sub

        Public Sub RestoreLayoutFromXml(path As String)
            RestoreLayoutFromXml(path, Nothing)
        End Sub

        Public Sub RestoreLayoutFromXml(path As String, options As Utils.OptionsLayoutBase)
            LayoutFromXml(XDocument.Load(path))
        End Sub

        Public Sub RestoreLayoutFromStream(stream As IO.Stream)
            RestoreLayoutFromStream(stream, Nothing)
        End Sub

        Public Sub RestoreLayoutFromStream(stream As IO.Stream, options As Utils.OptionsLayoutBase)
            LayoutFromXml(XDocument.Load(stream))
        End Sub

        Friend MustOverride Function LayoutToXml() As XDocument
        Friend MustOverride Sub LayoutFromXml(doc As XDocument)
    End Class

    ''' <summary>A view of rows and columns: row handles, cell values, focus, selection, sorting and
    ''' the find filter.</summary>
    Public MustInherit Class ColumnView
        Inherits BaseView

        Private _list As IList, _props As PropertyDescriptorCollection, _bindingList As IBindingList
        ''' <summary>Row handle -> index of the row in the source list.</summary>
        Private ReadOnly _rows As New List(Of Integer)
        Private ReadOnly _selected As New HashSet(Of Object)(New SameObject)
        Private ReadOnly _unbound As New Dictionary(Of Object, Dictionary(Of GridColumn, Object))
        Private _focused As Integer = GridControl.InvalidRowHandle, _focusedColumn As GridColumn, _focusedRow As Object
        Private _findText As String = "", _updates As Integer, _columnsChanged As Boolean = True

        Public ReadOnly Property Columns As GridColumnCollection
        Public Property ActiveFilterString As String = ""

        Public Event FocusedRowChanged As FocusedRowChangedEventHandler
        Public Event FocusedRowObjectChanged As FocusedRowObjectChangedEventHandler
        Public Event FocusedColumnChanged As FocusedColumnChangedEventHandler
        Public Event CellValueChanged As CellValueChangedEventHandler
        Public Event CellValueChanging As CellValueChangedEventHandler

        Public Sub New()
            Columns = New GridColumnCollection(Me)
        End Sub

        Friend Overrides ReadOnly Property DataList As IList
            Get
                Return _list
            End Get
        End Property

        ''' <summary>The grid control's DataSource (and DataMember) read as a list.</summary>
        Public ReadOnly Property DataSource As Object
            Get
                Return If(GridControl Is Nothing, Nothing, GridControl.DataSource)
            End Get
        End Property

        Friend Overrides Sub BindToSource()
            If _bindingList IsNot Nothing Then RemoveHandler _bindingList.ListChanged, AddressOf SourceListChanged
            _list = Nothing : _props = Nothing : _bindingList = Nothing
            _unbound.Clear() : _selected.Clear()
            Dim ds = DataSource
            If ds IsNot Nothing Then
                ' A data set without a member shows its first table.
                If TypeOf ds Is DataSet AndAlso GridControl.DataMember = "" AndAlso CType(ds, DataSet).Tables.Count > 0 Then ds = CType(ds, DataSet).Tables(0)
                Dim list = ListBindingHelper.GetList(ds, GridControl.DataMember)
                If TypeOf list Is IList Then
                    _list = DirectCast(list, IList)
                ElseIf TypeOf list Is IEnumerable AndAlso Not TypeOf list Is String Then
                    _list = New ArrayList(DirectCast(list, IEnumerable).Cast(Of Object).ToArray())
                Else
                    _list = New ArrayList From {list}
                End If
                _props = ListBindingHelper.GetListItemProperties(_list)
                _bindingList = TryCast(_list, IBindingList)
                If _bindingList IsNot Nothing Then AddHandler _bindingList.ListChanged, AddressOf SourceListChanged
                If Columns.Count = 0 AndAlso AutoPopulate Then PopulateColumns()
            End If
            _focused = GridControl.InvalidRowHandle
            _columnsChanged = True
            RefreshData()
        End Sub

        Private Sub SourceListChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemChanged AndAlso _updates = 0 Then
                If GridControl IsNot Nothing AndAlso IsMainView Then GridControl.CellChanged(_rows.IndexOf(e.NewIndex))
            ElseIf e.ListChangedType = ListChangedType.PropertyDescriptorAdded OrElse e.ListChangedType = ListChangedType.PropertyDescriptorDeleted Then
                _props = ListBindingHelper.GetListItemProperties(_list)
                RefreshData()
            Else
                RefreshData()
            End If
        End Sub

        Protected Friend MustOverride ReadOnly Property AutoPopulate As Boolean
        Protected Friend MustOverride Function CanEdit(col As GridColumn) As Boolean

        ''' <summary>Makes one column for each field of the source, in the source's order.</summary>
        Public Sub PopulateColumns()
            If _props Is Nothing AndAlso DataSource IsNot Nothing AndAlso _list Is Nothing Then BindToSource()
            If _props Is Nothing Then Return
            BeginUpdate()
            Try
                For Each p As PropertyDescriptor In _props
                    If Columns(p.Name) Is Nothing Then
                        Columns.Add(New GridColumn With {.FieldName = p.Name, .Name = "col" & p.Name, .Visible = p.IsBrowsable})
                    End If
                Next
            Finally
                EndUpdate()
            End Try
        End Sub

        Friend Function FieldType(fieldName As String) As Type
            Dim p = If(_props Is Nothing OrElse fieldName Is Nothing, Nothing, _props.Find(fieldName, True))
            Return If(p Is Nothing, Nothing, p.PropertyType)
        End Function

        Friend Sub BeginUpdate()
            _updates += 1
        End Sub

        Friend Sub EndUpdate()
            _updates = Math.Max(0, _updates - 1)
            If _updates = 0 Then RefreshData()
        End Sub

        ''' <summary>The columns changed: the control shows them again, now or at the end of the update.</summary>
        Friend Sub ColumnsChanged()
            _columnsChanged = True
            If _updates = 0 AndAlso GridControl IsNot Nothing AndAlso IsMainView Then
                _columnsChanged = False
                GridControl.SyncColumns()
            End If
        End Sub

        ''' <summary>A column's sorting or grouping changed: the rows are ordered again under new headers.</summary>
        Friend Sub SortChanged()
            _columnsChanged = True
            RefreshData()
        End Sub

        ''' <summary>Builds the row handles again: the rows that pass the find filter, sorted by the
        ''' sorted columns. The focused row and the selection follow their rows.</summary>
        Public Overrides Sub RefreshData()
            If _updates > 0 Then Return
            Dim focusedRow = _focusedRow
            _rows.Clear()
            If _list IsNot Nothing Then
                Dim words = FindWords()
                Dim shown = VisibleColumns.ToList()
                For i = 0 To _list.Count - 1
                    If words.Length = 0 OrElse RowMatches(i, words, shown) Then _rows.Add(i)
                Next
                ' Grouped columns sort first, so the rows of a group stand together.
                Dim grouped = Columns.Where(Function(c) c.GroupIndex >= 0).OrderBy(Function(c) c.GroupIndex)
                Dim sorted = grouped.Concat(Columns.Where(Function(c) c.SortOrder <> Data.ColumnSortOrder.None AndAlso c.GroupIndex < 0).OrderBy(Function(c) c.SortIndex)).ToList()
                If sorted.Count > 0 Then
                    Dim keys = _rows.ToDictionary(Function(i) i, Function(i) sorted.Select(Function(c) ValueAt(i, c)).ToArray())
                    Dim order = _rows.ToList()
                    order.Sort(Function(a, b)
                                   For k = 0 To sorted.Count - 1
                                       Dim r = CompareValues(keys(a)(k), keys(b)(k))
                                       If sorted(k).SortOrder = Data.ColumnSortOrder.Descending Then r = -r
                                       If r <> 0 Then Return r
                                   Next
                                   Return a.CompareTo(b)
                               End Function)
                    _rows.Clear() : _rows.AddRange(order)
                End If
            End If
            Dim present As New HashSet(Of Object)(_rows.Select(Function(i) _list(i)), New SameObject)
            _selected.RemoveWhere(Function(o) Not present.Contains(o))
            Dim h = If(focusedRow Is Nothing, -1, RowHandleOf(focusedRow))
            If h < 0 AndAlso _rows.Count > 0 Then h = 0
            If h < 0 Then h = GridControl.InvalidRowHandle
            If GridControl IsNot Nothing AndAlso IsMainView Then
                If _columnsChanged Then GridControl.SyncColumns() Else GridControl.SyncRows()
                _columnsChanged = False
            End If
            If h <> _focused OrElse GetRow(h) IsNot focusedRow Then FocusedRowHandle = h
        End Sub

        Private Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim an = a Is Nothing OrElse IsDBNull(a), bn = b Is Nothing OrElse IsDBNull(b)
            If an OrElse bn Then Return If(an, 0, 1) - If(bn, 0, 1)
            Try
                Return Comparer.Default.Compare(a, b)
            Catch ex As ArgumentException
                Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture)
            End Try
        End Function

        Private Function FindWords() As String()
            Dim t = If(_findText, "").Trim()
            If t.Length >= 2 AndAlso t.StartsWith("""") AndAlso t.EndsWith("""") Then
                t = t.Substring(1, t.Length - 2)
                Return If(t = "", New String() {}, {t})
            End If
            Return t.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        End Function

        Private Function RowMatches(index As Integer, words As String(), shown As List(Of GridColumn)) As Boolean
            Dim texts = shown.Select(Function(c) c.FormatValue(ValueAt(index, c))).ToList()
            Return words.All(Function(w) texts.Any(Function(s) s.IndexOf(w, StringComparison.CurrentCultureIgnoreCase) >= 0))
        End Function

        ''' <summary>The text of the find panel: rows whose shown text holds every word (or the
        ''' quoted phrase) stay in the view.</summary>
        Public Property FindFilterText As String
            Get
                Return _findText
            End Get
            Set(value As String)
                _findText = If(value, "")
                RefreshData()
            End Set
        End Property

        ''' <summary>The value of a column in the row at a source index: the field for a bound
        ''' column, the expression or the value kept for an unbound one.</summary>
        Private Function ValueAt(index As Integer, col As GridColumn) As Object
            If col Is Nothing OrElse _list Is Nothing OrElse index < 0 OrElse index >= _list.Count Then Return Nothing
            Dim item = _list(index)
            If col.UnboundType <> Data.UnboundColumnType.Bound Then
                Dim values As Dictionary(Of GridColumn, Object) = Nothing
                If _unbound.TryGetValue(item, values) AndAlso values.ContainsKey(col) Then Return values(col)
                If Not String.IsNullOrEmpty(col.UnboundExpression) Then Return col.Evaluate(Function(f) FieldValue(item, f))
                Return Nothing
            End If
            Return FieldValue(item, col.FieldName)
        End Function

        Private Function FieldValue(item As Object, fieldName As String) As Object
            If item Is Nothing OrElse String.IsNullOrEmpty(fieldName) OrElse _props Is Nothing Then Return Nothing
            Dim p = _props.Find(fieldName, True)
            If p Is Nothing Then Return Nothing
            Return p.GetValue(item)
        End Function

        Public ReadOnly Property RowCount As Integer
            Get
                Return _rows.Count
            End Get
        End Property

        Public ReadOnly Property DataRowCount As Integer
            Get
                Return _rows.Count
            End Get
        End Property

        Friend Function IsValidRowHandle(rowHandle As Integer) As Boolean
            Return rowHandle >= 0 AndAlso rowHandle < _rows.Count
        End Function

        ''' <summary>The view makes no group rows, so no handle is one.</summary>
        Public Function IsGroupRow(rowHandle As Integer) As Boolean
            Return False
        End Function

        Public Function GetRow(rowHandle As Integer) As Object
            Return If(IsValidRowHandle(rowHandle), _list(_rows(rowHandle)), Nothing)
        End Function

        Public Function GetDataRow(rowHandle As Integer) As DataRow
            Dim row = GetRow(rowHandle)
            If TypeOf row Is DataRowView Then Return DirectCast(row, DataRowView).Row
            Return TryCast(row, DataRow)
        End Function

        Private Function RowHandleOf(row As Object) As Integer
            For h = 0 To _rows.Count - 1
                If _list(_rows(h)) Is row Then Return h
            Next
            Return -1
        End Function

        Public Function GetFocusedRow() As Object
            Return GetRow(_focused)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            If column Is SelectorColumn Then Return IsRowSelected(rowHandle)
            Return If(IsValidRowHandle(rowHandle), ValueAt(_rows(rowHandle), column), Nothing)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Dim col = If(fieldName = SelectorColumn.FieldName, SelectorColumn, Columns(fieldName))
            If col IsNot Nothing Then Return GetRowCellValue(rowHandle, col)
            Return If(IsValidRowHandle(rowHandle), FieldValue(_list(_rows(rowHandle)), fieldName), Nothing)
        End Function

        Friend Function GetRowCellDisplayText(rowHandle As Integer, column As GridColumn) As String
            Return If(column Is Nothing, "", column.FormatValue(GetRowCellValue(rowHandle, column)))
        End Function

        Public Function GetFocusedRowCellValue(fieldName As String) As Object
            Return GetRowCellValue(_focused, fieldName)
        End Function

        Friend Sub RaiseCellValueChanging(e As CellValueChangedEventArgs)
            RaiseEvent CellValueChanging(Me, e)
        End Sub

        ''' <summary>Writes a cell: the source field of a bound column (a DataRow's field directly),
        ''' or the value kept for an unbound one; then CellValueChanged.</summary>
        Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
            If column Is Nothing OrElse Not IsValidRowHandle(rowHandle) Then Return
            Dim item = _list(_rows(rowHandle))
            If column.UnboundType <> Data.UnboundColumnType.Bound Then
                If Not _unbound.ContainsKey(item) Then _unbound(item) = New Dictionary(Of GridColumn, Object)
                _unbound(item)(column) = value
            Else
                If value Is Nothing Then value = DBNull.Value
                _updates += 1
                Try
                    If TypeOf item Is DataRowView Then
                        DirectCast(item, DataRowView).Row(column.FieldName) = value
                    Else
                        Dim p = If(_props Is Nothing, Nothing, _props.Find(column.FieldName, True))
                        If p Is Nothing Then Return
                        p.SetValue(item, If(IsDBNull(value) AndAlso p.PropertyType IsNot GetType(Object), Nothing, value))
                    End If
                Finally
                    _updates -= 1
                End Try
            End If
            If GridControl IsNot Nothing AndAlso IsMainView Then GridControl.CellChanged(rowHandle)
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(rowHandle, column, GetRowCellValue(rowHandle, column)))
        End Sub

        ''' <summary>The focused row; moving it raises FocusedRowChanged and FocusedRowObjectChanged.
        ''' Outside check-box selection the selection follows the focus.</summary>
        Public Property FocusedRowHandle As Integer
            Get
                Return _focused
            End Get
            Set(value As Integer)
                MoveFocus(value, True)
            End Set
        End Property

        ''' <summary>Moves the focus; outside check-box selection (and a Ctrl or Shift click) the
        ''' selection becomes the focused row. Set by code, the control moves to it.</summary>
        Private Sub MoveFocus(value As Integer, byCode As Boolean)
            If _rows.Count = 0 Then
                value = GridControl.InvalidRowHandle
            ElseIf value <> GridControl.InvalidRowHandle Then
                value = Math.Max(0, Math.Min(value, _rows.Count - 1))
            End If
            Dim prev = _focused, prevRow = _focusedRow
            _focused = value
            _focusedRow = GetRow(value)
            If Not KeepsSelectionOnFocus AndAlso Not KeepSelectionOnNextFocus Then
                _selected.Clear()
                If IsValidRowHandle(value) Then _selected.Add(GetRow(value))
            End If
            KeepSelectionOnNextFocus = False
            If GridControl IsNot Nothing AndAlso IsMainView Then
                If byCode Then GridControl.SyncRows() Else GridControl.Invalidate()
            End If
            If prev <> value Then RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, value))
            If prev <> value OrElse prevRow IsNot _focusedRow Then RaiseEvent FocusedRowObjectChanged(Me, New FocusedRowObjectChangedEventArgs(value, _focusedRow))
        End Sub

        Protected Friend MustOverride ReadOnly Property KeepsSelectionOnFocus As Boolean
        ''' <summary>Set for a Ctrl or Shift click, whose selection the focus move then keeps.</summary>
        Friend KeepSelectionOnNextFocus As Boolean

        ''' <summary>The column of check boxes that selects rows in check-box selection; it is not
        ''' one of Columns, and its cells hold whether the row is selected.</summary>
        Friend ReadOnly SelectorColumn As New GridColumn With {.FieldName = "DX$CheckboxSelectorColumn", .Name = "DX$CheckboxSelectorColumn"}

        ''' <summary>The focused column: the one the user last moved to, else the first visible one.</summary>
        Public Property FocusedColumn As GridColumn
            Get
                Return If(_focusedColumn, VisibleColumns.FirstOrDefault())
            End Get
            Set(value As GridColumn)
                If _focusedColumn Is value Then Return
                Dim prev = _focusedColumn
                _focusedColumn = value
                RaiseEvent FocusedColumnChanged(Me, New FocusedColumnChangedEventArgs(prev, value))
            End Set
        End Property

        Friend Sub FocusCell(rowHandle As Integer, col As GridColumn)
            If col IsNot Nothing Then FocusedColumn = col
            If rowHandle <> _focused Then MoveFocus(rowHandle, False)
        End Sub

        Public ReadOnly Property SelectedRowsCount As Integer
            Get
                Return GetSelectedRows().Length
            End Get
        End Property

        Public Function GetSelectedRows() As Integer()
            Return Enumerable.Range(0, _rows.Count).Where(Function(h) IsRowSelected(h)).ToArray()
        End Function

        Public Function IsRowSelected(rowHandle As Integer) As Boolean
            Return IsValidRowHandle(rowHandle) AndAlso _selected.Contains(GetRow(rowHandle))
        End Function

        Public Sub SelectRow(rowHandle As Integer)
            If Not IsValidRowHandle(rowHandle) OrElse IsRowSelected(rowHandle) Then Return
            If Not IsMultiSelect Then _selected.Clear()
            _selected.Add(GetRow(rowHandle))
            SelectionDone()
        End Sub

        Public Sub UnselectRow(rowHandle As Integer)
            If Not IsRowSelected(rowHandle) Then Return
            _selected.Remove(GetRow(rowHandle))
            SelectionDone()
        End Sub

        Public Sub SelectAll()
            If Not IsMultiSelect Then Return
            _selected.Clear()
            _selected.UnionWith(_rows.Select(Function(i) _list(i)))
            SelectionDone()
        End Sub

        Public Sub ClearSelection()
            If _selected.Count = 0 Then Return
            _selected.Clear()
            SelectionDone()
        End Sub

        Private Sub SelectionDone()
            If GridControl IsNot Nothing AndAlso IsMainView Then GridControl.SyncRows()
        End Sub

        Public MustOverride ReadOnly Property IsMultiSelect As Boolean

        ''' <summary>The visible columns in their shown order.</summary>
        Public ReadOnly Property VisibleColumns As GridColumnReadOnlyCollection
            Get
                Return New GridColumnReadOnlyCollection(Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleKey).ThenBy(Function(c) Columns.IndexOf(c)).ToList())
            End Get
        End Property

        Public Overridable Sub BestFitColumns()
            If GridControl IsNot Nothing AndAlso IsMainView Then GridControl.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub

        Public Sub RefreshRow(rowHandle As Integer)
            If GridControl IsNot Nothing AndAlso IsMainView AndAlso IsValidRowHandle(rowHandle) Then GridControl.InvalidateRow(rowHandle)
        End Sub

        Public Function UpdateCurrentRow() As Boolean
            If GridControl IsNot Nothing AndAlso IsMainView Then Return GridControl.EndEdit()
            Return True
        End Function

        ''' <summary>A left click on a header sorts by that column alone, ascending, then descending.</summary>
        Friend Sub SortByClick(col As GridColumn)
            Dim order = If(col.SortOrder = Data.ColumnSortOrder.Ascending, Data.ColumnSortOrder.Descending, Data.ColumnSortOrder.Ascending)
            BeginUpdate()
            For Each c In Columns
                If c IsNot col Then c.SortOrder = Data.ColumnSortOrder.None
            Next
            col.SortOrder = order
            EndUpdate()
        End Sub

        Friend Overrides Function LayoutToXml() As XDocument
            Dim root As New XElement("Layout", New XAttribute("FindFilterText", _findText))
            For Each c In Columns
                root.Add(New XElement("Column",
                    New XAttribute("Name", If(c.Name, "")), New XAttribute("FieldName", If(c.FieldName, "")),
                    New XAttribute("Caption", If(c.Caption, "")), New XAttribute("VisibleIndex", c.VisibleIndex),
                    New XAttribute("Width", c.Width), New XAttribute("Fixed", c.Fixed.ToString()),
                    New XAttribute("SortOrder", c.SortOrder.ToString()), New XAttribute("SortIndex", c.SortIndex), New XAttribute("GroupIndex", c.GroupIndex),
                    New XAttribute("UnboundType", c.UnboundType.ToString()), New XAttribute("UnboundExpression", If(c.UnboundExpression, "")),
                    New XAttribute("FormatType", c.DisplayFormat.FormatType.ToString()), New XAttribute("FormatString", If(c.DisplayFormat.FormatString, ""))))
            Next
            Return New XDocument(root)
        End Function

        ''' <summary>Puts the saved columns back by Name; saved columns that the view lacks are added,
        ''' and columns that the layout lacks are removed. A document that is not such a layout is
        ''' left unread, and a missing setting keeps the column's own.</summary>
        Friend Overrides Sub LayoutFromXml(doc As XDocument)
            If doc.Root Is Nothing OrElse doc.Root.Name <> "Layout" Then Return
            Dim saved = doc.Root.Elements("Column").ToList()
            Dim read = Function(x As XElement, name As String, [default] As String) If(CStr(x.Attribute(name)), [default])
            BeginUpdate()
            Try
                Dim names = saved.Select(Function(x) read(x, "Name", "")).ToList()
                If RemoveOldColumnsOnRestore Then
                    For Each c In Columns.Where(Function(x) Not names.Contains(x.Name)).ToList()
                        Columns.Remove(c)
                    Next
                End If
                For Each c In Columns
                    c.VisibleIndex = -1
                Next
                For Each x In saved.OrderBy(Function(e) CInt(read(e, "VisibleIndex", "-1")) < 0).ThenBy(Function(e) CInt(read(e, "VisibleIndex", "-1")))
                    Dim c = Columns.ColumnByName(read(x, "Name", ""))
                    If c Is Nothing Then
                        If Not AddNewColumnsOnRestore Then Continue For
                        c = New GridColumn With {.Name = read(x, "Name", "")}
                        Columns.Add(c)
                    End If
                    c.FieldName = read(x, "FieldName", c.FieldName)
                    c.Caption = read(x, "Caption", c.Caption)
                    c.Width = CInt(read(x, "Width", CStr(c.Width)))
                    c.Fixed = CType([Enum].Parse(GetType(FixedStyle), read(x, "Fixed", c.Fixed.ToString())), FixedStyle)
                    c.UnboundType = CType([Enum].Parse(GetType(Data.UnboundColumnType), read(x, "UnboundType", c.UnboundType.ToString())), Data.UnboundColumnType)
                    c.UnboundExpression = read(x, "UnboundExpression", c.UnboundExpression)
                    c.DisplayFormat.FormatType = CType([Enum].Parse(GetType(Utils.FormatType), read(x, "FormatType", c.DisplayFormat.FormatType.ToString())), Utils.FormatType)
                    c.DisplayFormat.FormatString = read(x, "FormatString", c.DisplayFormat.FormatString)
                    c.SortIndex = CInt(read(x, "SortIndex", CStr(c.SortIndex)))
                    c.GroupIndex = CInt(read(x, "GroupIndex", CStr(c.GroupIndex)))
                    c.SortOrder = CType([Enum].Parse(GetType(Data.ColumnSortOrder), read(x, "SortOrder", c.SortOrder.ToString())), Data.ColumnSortOrder)
                    If CInt(read(x, "VisibleIndex", "-1")) >= 0 Then c.Visible = True
                Next
                _findText = read(doc.Root, "FindFilterText", "")
            Finally
                EndUpdate()
            End Try
        End Sub

        Protected Friend MustOverride ReadOnly Property RemoveOldColumnsOnRestore As Boolean
        Protected Friend MustOverride ReadOnly Property AddNewColumnsOnRestore As Boolean
    End Class

    ''' <summary>Compares rows as the same object, whatever their Equals says.</summary>
    Friend Class SameObject
        Implements IEqualityComparer(Of Object)

        Public Overloads Function Equals(x As Object, y As Object) As Boolean Implements IEqualityComparer(Of Object).Equals
            Return x Is y
        End Function

        Public Overloads Function GetHashCode(obj As Object) As Integer Implements IEqualityComparer(Of Object).GetHashCode
            Return Runtime.CompilerServices.RuntimeHelpers.GetHashCode(obj)
        End Function
    End Class

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrevFocusedRowHandle As Integer
        Public ReadOnly Property FocusedRowHandle As Integer

        Public Sub New(prevFocusedRowHandle As Integer, focusedRowHandle As Integer)
            Me.PrevFocusedRowHandle = prevFocusedRowHandle : Me.FocusedRowHandle = focusedRowHandle
        End Sub
    End Class

    Public Class FocusedRowObjectChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Row As Object

        Public Sub New(rowHandle As Integer, row As Object)
            Me.RowHandle = rowHandle : Me.Row = row
        End Sub
    End Class

    Public Class FocusedColumnChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrevFocusedColumn As GridColumn
        Public ReadOnly Property FocusedColumn As GridColumn

        Public Sub New(prevFocusedColumn As GridColumn, focusedColumn As GridColumn)
            Me.PrevFocusedColumn = prevFocusedColumn : Me.FocusedColumn = focusedColumn
        End Sub
    End Class

    ''' <summary>A group row about to be drawn (the view makes no group rows, so none is raised).</summary>
    Public Class RowObjectCustomDrawEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>A cell of a group row about to be drawn (none is raised, as above).</summary>
    Public Class RowGroupRowCellEventArgs
        Inherits RowObjectCustomDrawEventArgs
    End Class

    Public Class CellValueChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Value As Object

        Public Sub New(rowHandle As Integer, column As GridColumn, value As Object)
            Me.RowHandle = rowHandle : Me.Column = column : Me.Value = value
        End Sub
    End Class

    ''' <summary>A cell about to be drawn: handlers may draw it (Handled) or change its text and colours.</summary>
    Public Class RowCellCustomDrawEventArgs
        Inherits EventArgs
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Appearance As Utils.AppearanceObject
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public Property DisplayText As String
        Public Property Handled As Boolean

        Public Sub New(graphics As Graphics, bounds As Rectangle, appearance As Utils.AppearanceObject, rowHandle As Integer, column As GridColumn, displayText As String)
            Me.Graphics = graphics : Me.Bounds = bounds : Me.Appearance = appearance
            Me.RowHandle = rowHandle : Me.Column = column : Me.DisplayText = displayText
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Delegate Sub RowCellClickEventHandler(sender As Object, e As RowCellClickEventArgs)
    Public Delegate Sub PopupMenuShowingEventHandler(sender As Object, e As PopupMenuShowingEventArgs)
    Public Delegate Sub RowCellStyleEventHandler(sender As Object, e As RowCellStyleEventArgs)

    Public Enum GridMultiSelectMode
        RowSelect
        CellSelect
        CheckBoxRowSelect
    End Enum

    Public Enum GroupFooterShowMode
        Hidden
        VisibleIfExpanded
        VisibleAlways
    End Enum

    Public Enum GridEditingMode
        [Default]
        Inplace
        EditForm
    End Enum

    Public Enum GridMenuType
        User
        Column
        Row
        Group
        Summary
    End Enum

    ''' <summary>The grid view: rows in a table, with its options, appearances and cell events.</summary>
    Public Class GridView
        Inherits Base.ColumnView

        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsMenu As New GridOptionsMenu
        Public ReadOnly Property OptionsLayout As New GridOptionsLayout
        Public ReadOnly Property OptionsDetail As New GridOptionsDetail
        Public ReadOnly Property Appearance As New GridViewAppearances
        Public ReadOnly Property AppearancePrint As New GridViewAppearances
        ''' <summary>The image list that the view's columns and groups take images from.</summary>
        Public Property Images As Object

        Public Event RowCellClick As RowCellClickEventHandler
        Public Event PopupMenuShowing As PopupMenuShowingEventHandler
        Public Event CustomDrawCell As Base.RowCellCustomDrawEventHandler
        Public Event RowCellStyle As RowCellStyleEventHandler

        Public Sub New()
            OptionsSelection.Owner = Me
            OptionsBehavior.Owner = Me
        End Sub

        Protected Friend Overrides ReadOnly Property AutoPopulate As Boolean
            Get
                Return OptionsBehavior.AutoPopulateColumns
            End Get
        End Property

        Protected Friend Overrides Function CanEdit(col As GridColumn) As Boolean
            Return OptionsBehavior.Editable AndAlso col.OptionsColumn.AllowEdit AndAlso Not col.OptionsColumn.ReadOnly
        End Function

        Public Overrides ReadOnly Property IsMultiSelect As Boolean
            Get
                Return OptionsSelection.MultiSelect
            End Get
        End Property

        Protected Friend Overrides ReadOnly Property KeepsSelectionOnFocus As Boolean
            Get
                Return OptionsSelection.MultiSelect AndAlso OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
            End Get
        End Property

        Protected Friend Overrides ReadOnly Property RemoveOldColumnsOnRestore As Boolean
            Get
                Return OptionsLayout.Columns.RemoveOldColumns
            End Get
        End Property

        Protected Friend Overrides ReadOnly Property AddNewColumnsOnRestore As Boolean
            Get
                Return OptionsLayout.Columns.AddNewColumns
            End Get
        End Property

        ''' <summary>The columns that group the rows. The view shows no group rows: the rows of a group
        ''' are sorted together.</summary>
        Public ReadOnly Property GroupCount As Integer
            Get
                Return GroupedColumns.Count
            End Get
        End Property

        Public ReadOnly Property GroupedColumns As GridColumnReadOnlyCollection
            Get
                Return New GridColumnReadOnlyCollection(Columns.Where(Function(c) c.GroupIndex >= 0).OrderBy(Function(c) c.GroupIndex).ToList())
            End Get
        End Property

        Public Sub ClearGrouping()
            BeginUpdate()
            For Each c In Columns
                c.GroupIndex = -1
            Next
            EndUpdate()
        End Sub

        Public Sub ExpandAllGroups()
        End Sub

        ''' <summary>The appearance of a row before RowCellStyle: Row, then OddRow/EvenRow where enabled.</summary>
        Friend Function GetRowAppearance(rowHandle As Integer) As Utils.AppearanceObject
            Dim a As New Utils.AppearanceObject
            Dim parts As New List(Of Utils.AppearanceObject) From {Appearance.Row}
            If OptionsView.EnableAppearanceEvenRow AndAlso rowHandle Mod 2 = 0 Then parts.Add(Appearance.EvenRow)
            If OptionsView.EnableAppearanceOddRow AndAlso rowHandle Mod 2 = 1 Then parts.Add(Appearance.OddRow)
            For Each p In parts
                If p.Options.UseBackColor Then a.BackColor = p.BackColor
                If p.Options.UseForeColor Then a.ForeColor = p.ForeColor
                If p.Options.UseFont Then a.Font = p.Font
            Next
            Return a
        End Function

        Friend Sub RaiseRowCellClick(e As RowCellClickEventArgs)
            RaiseEvent RowCellClick(Me, e)
        End Sub

        Friend Sub RaiseRowCellStyle(e As RowCellStyleEventArgs)
            RaiseEvent RowCellStyle(Me, e)
        End Sub

        Friend ReadOnly Property HasCustomDrawCell As Boolean
            Get
                Return CustomDrawCellEvent IsNot Nothing
            End Get
        End Property

        Friend Sub RaiseCustomDrawCell(e As Base.RowCellCustomDrawEventArgs)
            RaiseEvent CustomDrawCell(Me, e)
        End Sub

        ''' <summary>Raises PopupMenuShowing with the menu of the header or row that was clicked,
        ''' then shows what the handlers left in it.</summary>
        Friend Sub ShowMenu(type As GridMenuType, column As GridColumn, pt As Point)
            If type = GridMenuType.Column AndAlso Not OptionsMenu.EnableColumnMenu Then Return
            Dim menu As Menu.GridViewMenu = If(type = GridMenuType.Column, New Menu.GridViewColumnMenu(Me, column), New Menu.GridViewMenu(Me))
            Dim e As New PopupMenuShowingEventArgs(type, menu, pt)
            RaiseEvent PopupMenuShowing(Me, e)
            If e.Allow AndAlso e.Menu IsNot Nothing AndAlso GridControl IsNot Nothing Then e.Menu.ShowPopup(GridControl, pt)
        End Sub

        ''' <summary>Asks for the unbound expression of a column, showing the one it has.</summary>
        Public Sub ShowUnboundExpressionEditor(column As GridColumn)
            If column Is Nothing Then Return
            Dim fields = If(DataList Is Nothing, "", String.Join(", ", ListBindingHelper.GetListItemProperties(DataList).Cast(Of PropertyDescriptor).Select(Function(p) "[" & p.Name & "]")))
            Dim text = Interaction.InputBox(fields, column.GetCaption(), column.UnboundExpression)
            If text <> "" Then column.UnboundExpression = text
        End Sub

        ''' <summary>The shown columns' captions, then one line a row of their texts.</summary>
        Private Function ShownTable() As List(Of String())
            Dim cols = VisibleColumns.ToList()
            Dim table As New List(Of String()) From {cols.Select(Function(c) c.GetCaption()).ToArray()}
            For h = 0 To RowCount - 1
                Dim r = h
                table.Add(cols.Select(Function(c) GetRowCellDisplayText(r, c)).ToArray())
            Next
            Return table
        End Function

        ''' <summary>Previews the shown rows as text, a tab between cells.</summary>
        Public Sub ShowPrintPreview()
            XtraPrinting.TextPrinting.ShowPreview(String.Join(vbCrLf, ShownTable().Select(Function(r) String.Join(vbTab, r))), Name, False, True)
        End Sub

        Public Sub ExportToCsv(path As String)
            Dim t = ShownTable()
            IO.File.WriteAllText(path, XtraPrinting.DataRows.Csv(t(0), t.Skip(1)), Text.Encoding.UTF8)
        End Sub

        Public Sub ExportToText(path As String)
            IO.File.WriteAllLines(path, ShownTable().Select(Function(r) String.Join(vbTab, r)), Text.Encoding.UTF8)
        End Sub

        Public Sub ExportToXls(path As String)
            Dim t = ShownTable()
            XtraPrinting.TableExport.Xls(path, t(0), t.Skip(1))
        End Sub
        Public Sub ExportToXlsx(path As String)
            Dim t = ShownTable()
            XtraPrinting.TableExport.Xlsx(path, t(0), t.Skip(1))
        End Sub
        Public Sub ExportToPdf(path As String)
            Dim t = ShownTable()
            XtraPrinting.TableExport.Pdf(path, t(0), t.Skip(1))
        End Sub
        Public Sub ExportToHtml(path As String)
            Dim t = ShownTable()
            XtraPrinting.TableExport.Html(path, t(0), t.Skip(1))
        End Sub
        Public Sub ExportToMht(path As String)
            Dim t = ShownTable()
            XtraPrinting.TableExport.Mht(path, t(0), t.Skip(1))
        End Sub
        Public Sub ExportToRtf(path As String)
            Dim t = ShownTable()
            XtraPrinting.TableExport.Rtf(path, t(0), t.Skip(1))
        End Sub

    End Class

    Public Class RowCellClickEventArgs
        Inherits MouseEventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn

        Public Sub New(button As MouseButtons, clicks As Integer, x As Integer, y As Integer, delta As Integer, rowHandle As Integer, column As GridColumn)
            MyBase.New(button, clicks, x, y, delta)
            Me.RowHandle = rowHandle : Me.Column = column
        End Sub
    End Class

    Public Class RowCellStyleEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Appearance As Utils.AppearanceObject

        Public Sub New(rowHandle As Integer, column As GridColumn, appearance As Utils.AppearanceObject)
            Me.RowHandle = rowHandle : Me.Column = column : Me.Appearance = appearance
        End Sub
    End Class

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Public ReadOnly Property MenuType As GridMenuType
        Public Property Menu As Menu.GridViewMenu
        Public ReadOnly Property Point As Point
        Public Property Allow As Boolean = True

        Public Sub New(menuType As GridMenuType, menu As Menu.GridViewMenu, point As Point)
            Me.MenuType = menuType : Me.Menu = menu : Me.Point = point
        End Sub
    End Class

    ' The option groups of a grid view: kept as set; those marked below change what the view does.
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class GridOptionsView
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowFooter As Boolean
        Public Property ColumnAutoWidth As Boolean = True
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property EnableAppearanceOddRow As Boolean
        Public Property GroupFooterShowMode As GroupFooterShowMode = GroupFooterShowMode.VisibleIfExpanded
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class GridOptionsBehavior
        Private _editable As Boolean = True
        Friend Owner As GridView

        ''' <summary>Whether cells can be edited in the control; a change shows at once.</summary>
        Public Property Editable As Boolean
            Get
                Return _editable
            End Get
            Set(value As Boolean)
                _editable = value
                If Owner IsNot Nothing AndAlso Owner.GridControl IsNot Nothing AndAlso Owner.IsMainView Then Owner.GridControl.SyncReadOnly()
            End Set
        End Property

        ''' <summary>Whether a view without columns makes one for each field of a new source.</summary>
        Public Property AutoPopulateColumns As Boolean = True
        Public Property EditingMode As GridEditingMode
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class GridOptionsSelection
        Private _multiSelect As Boolean, _mode As GridMultiSelectMode
        Friend Owner As GridView
        Public Property ShowCheckBoxSelectorInGroupRow As Utils.DefaultBoolean = Utils.DefaultBoolean.Default

        ''' <summary>Whether more than one row can be selected.</summary>
        Public Property MultiSelect As Boolean
            Get
                Return _multiSelect
            End Get
            Set(value As Boolean)
                _multiSelect = value
                Changed()
            End Set
        End Property

        ''' <summary>With CheckBoxRowSelect a column of check boxes selects the rows, apart from the focus.</summary>
        Public Property MultiSelectMode As GridMultiSelectMode
            Get
                Return _mode
            End Get
            Set(value As GridMultiSelectMode)
                _mode = value
                Changed()
            End Set
        End Property

        Private Sub Changed()
            If Owner IsNot Nothing AndAlso Owner.GridControl IsNot Nothing AndAlso Owner.IsMainView Then
                Owner.GridControl.SyncColumns()
            End If
        End Sub
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class GridOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
        Public Property ShowConditionalFormattingItem As Boolean
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class GridOptionsLayout
        Inherits Utils.OptionsLayoutBase
        Public ReadOnly Property Columns As New OptionsColumnLayout
        Public Property StoreAllOptions As Boolean
        Public Property StoreFormatRules As Boolean
    End Class

    ''' <summary>On a layout restore: whether columns that the layout lacks go, and whether columns
    ''' that only the layout has are added.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class OptionsColumnLayout
        Public Property RemoveOldColumns As Boolean = True
        Public Property AddNewColumns As Boolean = True
        Public Property StoreAllOptions As Boolean
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class GridOptionsDetail
        Public Property AllowExpandEmptyDetails As Boolean
    End Class

    ''' <summary>The appearances of a grid view's parts.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class GridViewAppearances
        Public ReadOnly Property Row As New Utils.AppearanceObject
        Public ReadOnly Property OddRow As New Utils.AppearanceObject
        Public ReadOnly Property EvenRow As New Utils.AppearanceObject
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.BandedGrid
    ''' <summary>A grid view whose column headers sit under bands.</summary>
    Public Class BandedGridView
        Inherits Grid.GridView
        Public ReadOnly Property Bands As New GridBandCollection
    End Class

    Public Class AdvBandedGridView
        Inherits BandedGridView

        ''' <summary>Places a column in a row of its band, at a place in that row.</summary>
        Public Sub SetColumnPosition(column As BandedGridColumn, rowIndex As Integer, colIndex As Integer)
            column.RowIndex = rowIndex : column.ColIndex = colIndex
            ColumnsChanged()
        End Sub
    End Class

    Public Class BandedGridColumn
        Inherits GridColumn
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        ''' <summary>Whether the cell stretches down through the band's rows below it.</summary>
        Public Property AutoFillDown As Boolean
    End Class

    ''' <summary>A band: a caption over a group of columns.</summary>
    Public Class GridBand
        Inherits Component
        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property VisibleIndex As Integer
        Public ReadOnly Property Columns As New List(Of BandedGridColumn)
    End Class

    Public Class GridBandCollection
        Inherits ObjectModel.Collection(Of GridBand)

        Default Public Overloads ReadOnly Property Item(name As String) As GridBand
            Get
                Return Me.FirstOrDefault(Function(b) b.Name = name)
            End Get
        End Property

        Public Shadows Function Add(band As GridBand) As GridBand
            MyBase.Add(band)
            Return band
        End Function

        Public Function AddBand(caption As String) As GridBand
            Return Add(New GridBand With {.Caption = caption, .VisibleIndex = Count})
        End Function

        Public Sub AddRange(bands As GridBand())
            For Each b In bands
                Add(b)
            Next
        End Sub
    End Class
End Namespace
