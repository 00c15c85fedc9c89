' Stand-in for DevExpress.XtraGrid.Columns and DevExpress.XtraGrid.Menu: a grid column (the field it
' shows, caption, visibility and position, width, fixing, sorting, display format, unbound value or
' expression, options) and the context menus of a grid view. Written from how the suite's files
' call them.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Columns
    Public Enum FixedStyle
        None
        Left
        Right
    End Enum

    Public Enum ShowButtonModeEnum
        [Default]
        ShowAlways
        ShowForFocusedRow
        ShowForFocusedCell
        ShowOnlyInEditor
    End Enum

    Public Enum ColumnSortMode
        [Default]
        Value
        DisplayText
        Custom
    End Enum

    Public Enum ColumnFilterMode
        Value
        DisplayText
    End Enum

    Public Enum ColumnGroupInterval
        [Default]
        Value
        [Date]
        DateMonth
        DateYear
        DateRange
        Alphabetical
        DisplayText
    End Enum

    Public Enum AutoFilterCondition
        [Default]
        [Like]
        Equals
        Contains
        BeginsWith
        EndsWith
    End Enum

    Public Enum FilterPopupMode
        [Default]
        List
        CheckedList
        [Date]
        DateSmart
        DateAlt
        Excel
    End Enum

    Public Enum CaptionLocation
        [Default]
        Left
        Top
    End Enum

    ''' <summary>A column of a view: which field it shows and how.</summary>
    <ToolboxItem(False)>
    Public Class GridColumn
        Inherits Component

        Private _view As ColumnView, _visibleKey As Double = -1, _width As Integer = 75
        Private _fieldName As String = "", _caption As String = "", _expression As String = ""
        Private _sortOrder As Data.ColumnSortOrder, _fixed As FixedStyle, _unboundType As Data.UnboundColumnType
        Private _scratch As DataTable, _groupIndex As Integer = -1

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property ToolTip As String = ""
        Public Property CustomizationCaption As String = ""
        Public Property ColumnEdit As XtraEditors.Repository.RepositoryItem
        Public Property ColumnEditName As String = ""
        Public Property ColumnHandle As Integer = -1
        Public Property FieldNameSortGroup As String = ""
        Public Property FilterInfo As Object
        Public Property FilterMode As ColumnFilterMode
        Public Property GroupInterval As ColumnGroupInterval
        Public Property ImageAlignment As StringAlignment
        Public Property ImageIndex As Integer = -1
        Public Property MinWidth As Integer = 20
        Public Property MaxWidth As Integer
        Public Property SortIndex As Integer = -1
        Public Property SortMode As ColumnSortMode
        Public Property ShowButtonMode As ShowButtonModeEnum
        Public Property ShowUnboundExpressionMenu As Boolean
        Public Property AllowSummaryMenu As Boolean = True
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property GroupFormat As New FormatInfo
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property OptionsEditForm As New OptionsColumnEditForm
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter
        ''' <summary>The totals of the column that the view's footer shows.</summary>
        Public ReadOnly Property Summary As GridColumnSummaryItemCollection

        Public Sub New()
            Summary = New GridColumnSummaryItemCollection(Me)
        End Sub

        ''' <summary>The view that holds the column, or Nothing before it is added.</summary>
        Public ReadOnly Property View As ColumnView
            Get
                Return _view
            End Get
        End Property

        Friend Sub SetView(view As ColumnView)
            _view = view
        End Sub

        Private Sub Changed()
            If _view IsNot Nothing Then _view.ColumnsChanged()
        End Sub

        Friend Sub SummaryChanged()
            Changed()
        End Sub

        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(value As String)
                _fieldName = If(value, "")
                _scratch = Nothing
                Changed()
            End Set
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Changed()
            End Set
        End Property

        ''' <summary>The header text: the caption, or the field name split at its capitals.</summary>
        Friend Function GetCaption() As String
            If _caption <> "" Then Return _caption
            Return Text.RegularExpressions.Regex.Replace(_fieldName, "(?<=[a-z0-9])(?=[A-Z])", " ")
        End Function

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Changed()
            End Set
        End Property

        Friend Sub KeepWidth(value As Integer)
            _width = value
        End Sub

        Public Property Fixed As FixedStyle
            Get
                Return _fixed
            End Get
            Set(value As FixedStyle)
                _fixed = value
                Changed()
            End Set
        End Property

        Public Property SortOrder As Data.ColumnSortOrder
            Get
                Return _sortOrder
            End Get
            Set(value As Data.ColumnSortOrder)
                _sortOrder = value
                If value <> Data.ColumnSortOrder.None AndAlso SortIndex < 0 Then
                    SortIndex = If(_view Is Nothing, 0, _view.Columns.Max(Function(c) c.SortIndex) + 1)
                ElseIf value = Data.ColumnSortOrder.None Then
                    SortIndex = -1
                End If
                If _view IsNot Nothing Then _view.SortChanged()
            End Set
        End Property

        ''' <summary>The place of the column among the columns that group the rows, or -1.</summary>
        Public Property GroupIndex As Integer
            Get
                Return _groupIndex
            End Get
            Set(value As Integer)
                _groupIndex = value
                If _view IsNot Nothing Then _view.SortChanged()
            End Set
        End Property

        Friend ReadOnly Property VisibleKey As Double
            Get
                Return _visibleKey
            End Get
        End Property

        ''' <summary>A column is shown when its visible index is 0 or more.</summary>
        Public Property Visible As Boolean
            Get
                Return _visibleKey >= 0
            End Get
            Set(value As Boolean)
                If value = Visible Then Return
                If Not value Then
                    VisibleIndex = -1
                Else
                    _visibleKey = If(_view Is Nothing, 0, _view.Columns.Max(Function(c) c.VisibleKey) + 1)
                    Changed()
                End If
            End Set
        End Property

        ''' <summary>The place among the visible columns. Set on a column of a view it moves the column
        ''' there; set before the column is added it orders the columns that are added.</summary>
        Public Property VisibleIndex As Integer
            Get
                If _visibleKey < 0 Then Return -1
                If _view Is Nothing Then Return CInt(_visibleKey)
                Return _view.VisibleColumns.IndexOf(Me)
            End Get
            Set(value As Integer)
                If value < 0 Then
                    _visibleKey = -1
                ElseIf _view Is Nothing Then
                    _visibleKey = value
                Else
                    Dim order = _view.VisibleColumns.Where(Function(c) c IsNot Me).ToList()
                    order.Insert(Math.Min(value, order.Count), Me)
                    For i = 0 To order.Count - 1
                        order(i)._visibleKey = i
                    Next
                End If
                Changed()
            End Set
        End Property

        Public Property UnboundType As Data.UnboundColumnType
            Get
                Return _unboundType
            End Get
            Set(value As Data.UnboundColumnType)
                _unboundType = value
                _scratch = Nothing
                Changed()
            End Set
        End Property

        ''' <summary>The expression of an unbound column, with fields as [Name].</summary>
        Public Property UnboundExpression As String
            Get
                Return _expression
            End Get
            Set(value As String)
                _expression = If(value, "")
                _scratch = Nothing
                Changed()
            End Set
        End Property

        ''' <summary>The type of the column's values: the unbound type, or the source field's type.</summary>
        Public ReadOnly Property ColumnType As Type
            Get
                Select Case _unboundType
                    Case Data.UnboundColumnType.Integer : Return GetType(Integer)
                    Case Data.UnboundColumnType.Decimal : Return GetType(Decimal)
                    Case Data.UnboundColumnType.DateTime : Return GetType(DateTime)
                    Case Data.UnboundColumnType.String : Return GetType(String)
                    Case Data.UnboundColumnType.Boolean : Return GetType(Boolean)
                    Case Data.UnboundColumnType.Object : Return GetType(Object)
                End Select
                Dim t = If(_view Is Nothing, Nothing, _view.FieldType(_fieldName))
                Return If(t Is Nothing, GetType(Object), If(Nullable.GetUnderlyingType(t), t))
            End Get
        End Property

        ''' <summary>Works out the unbound expression for one row; fieldValue reads the row's fields.
        ''' The expression is computed by a DataColumn expression over those fields.</summary>
        Friend Function Evaluate(fieldValue As Func(Of String, Object)) As Object
            Try
                If _scratch Is Nothing Then
                    Dim t As New DataTable
                    For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(_expression, "\[([^\]]+)\]")
                        Dim f = m.Groups(1).Value
                        If Not t.Columns.Contains(f) Then
                            Dim ft = If(_view Is Nothing, Nothing, _view.FieldType(f))
                            t.Columns.Add(f, If(ft Is Nothing, GetType(String), If(Nullable.GetUnderlyingType(ft), ft)))
                        End If
                    Next
                    t.Columns.Add("<value>", ColumnType, _expression)
                    _scratch = t
                End If
                _scratch.Rows.Clear()
                Dim row = _scratch.NewRow()
                For Each c As DataColumn In _scratch.Columns
                    If c.Expression = "" Then
                        Dim v = fieldValue(c.ColumnName)
                        row(c) = If(v, DBNull.Value)
                    End If
                Next
                _scratch.Rows.Add(row)
                Return row("<value>")
            Catch ex As Exception When TypeOf ex Is DataException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException
                _scratch = Nothing
                Return Nothing
            End Try
        End Function

        ''' <summary>The text of a value: the display format if set, else the column editor's, else
        ''' the value's own text.</summary>
        Friend Function FormatValue(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If DisplayFormat.FormatType <> FormatType.None AndAlso DisplayFormat.FormatString <> "" Then Return DisplayFormat.GetDisplayText(value)
            If ColumnEdit IsNot Nothing Then Return ColumnEdit.GetDisplayText(value)
            Return value.ToString()
        End Function

        ''' <summary>Sets the width that shows the whole header and cell texts.</summary>
        Public Sub BestFit()
            If _view Is Nothing OrElse _view.GridControl Is Nothing OrElse Not _view.IsMainView Then Return
            Dim c = _view.GridControl.Columns.Cast(Of DataGridViewColumn).FirstOrDefault(Function(x) x.Tag Is Me)
            If c Is Nothing Then Return
            _view.GridControl.AutoResizeColumn(c.Index, DataGridViewAutoSizeColumnMode.AllCells)
            _width = c.Width
        End Sub

        ''' <summary>Groups the view's rows by this column, after the columns that group already.</summary>
        Public Sub Group()
            GroupIndex = If(_view Is Nothing, 0, _view.Columns.Max(Function(c) c.GroupIndex) + 1)
        End Sub

        Public Overrides Function ToString() As String
            Return GetCaption()
        End Function
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class OptionsColumn
        ''' <summary>Whether the column's cells can be edited (with the view's Editable).</summary>
        Public Property AllowEdit As Boolean = True
        Public Property [ReadOnly] As Boolean
        ''' <summary>Whether a header click sorts by the column.</summary>
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowFocus As Boolean = True
        Public Property AllowGroup As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowIncrementalSearch As Boolean = True
        Public Property AllowMerge As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowMove As Boolean = True
        Public Property AllowShowHide As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property FixedWidth As Boolean
        Public Property ImmediateUpdateRowPosition As DefaultBoolean = DefaultBoolean.Default
        Public Property Printable As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowCaption As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property ShowInExpressionEditor As Boolean = True
        Public Property TabStop As Boolean = True
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class OptionsColumnEditForm
        Public Property Caption As String = ""
        Public Property CaptionLocation As CaptionLocation
        Public Property ColumnSpan As Integer
        Public Property RowSpan As Integer
        Public Property StartNewRow As Boolean
        Public Property UseEditorColRowSpan As Boolean = True
        Public Property Visible As DefaultBoolean = DefaultBoolean.Default
        Public Property VisibleIndex As Integer
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class OptionsColumnFilter
        Public Property AllowAutoFilter As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowFilterModeChanging As DefaultBoolean = DefaultBoolean.Default
        Public Property AutoFilterCondition As AutoFilterCondition
        Public Property FilterBySortField As DefaultBoolean = DefaultBoolean.Default
        Public Property FilterPopupMode As FilterPopupMode
        Public Property ImmediateUpdateAutoFilter As Boolean = True
        Public Property ImmediateUpdatePopupDateFilterOnCheck As DefaultBoolean = DefaultBoolean.Default
        Public Property ImmediateUpdatePopupDateFilterOnDateChange As DefaultBoolean = DefaultBoolean.Default
        Public Property ImmediateUpdatePopupExcelFilter As DefaultBoolean = DefaultBoolean.Default
        Public Property PopupExcelFilterDefaultTab As Integer
        Public Property PopupExcelFilterEnumFilters As Integer
        Public Property ShowBlanksFilterItems As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowEmptyDateFilter As Boolean = True
    End Class

    ''' <summary>The columns of a view; a column is found by its index or its field name.</summary>
    Public Class GridColumnCollection
        Inherits ObjectModel.Collection(Of GridColumn)
        Private ReadOnly _view As ColumnView

        Friend Sub New(view As ColumnView)
            _view = view
        End Sub

        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return ColumnByFieldName(fieldName)
            End Get
        End Property

        Public Function ColumnByFieldName(fieldName As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
        End Function

        Friend Function ColumnByName(name As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) c.Name = name)
        End Function

        Public Sub AddRange(columns As GridColumn())
            _view.BeginUpdate()
            Try
                For Each c In columns
                    Add(c)
                Next
            Finally
                _view.EndUpdate()
            End Try
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            If item.View IsNot Nothing AndAlso item.View IsNot _view Then item.View.Columns.Remove(item)
            MyBase.InsertItem(index, item)
            item.SetView(_view)
            _view.ColumnsChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            item.SetView(Nothing)
            If _view.FocusedColumn Is item Then _view.FocusedColumn = Nothing
            _view.ColumnsChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c In Me
                c.SetView(Nothing)
            Next
            MyBase.ClearItems()
            _view.FocusedColumn = Nothing
            _view.ColumnsChanged()
        End Sub
    End Class

    Public Class GridColumnReadOnlyCollection
        Inherits ObjectModel.ReadOnlyCollection(Of GridColumn)

        Public Sub New(columns As IList(Of GridColumn))
            MyBase.New(columns)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid
    ''' <summary>A total of a column: its kind, the field it is worked out from and its display
    ''' format ("SUM = {0:n2}").</summary>
    Public Class GridColumnSummaryItem
        Public Property SummaryType As Data.SummaryItemType
        Public Property FieldName As String = ""
        Public Property DisplayFormat As String = ""
        Friend Column As Columns.GridColumn

        ''' <summary>The total over the rows that the column's view shows.</summary>
        Friend Function Calculate() As Object
            Dim v = If(Column Is Nothing, Nothing, Column.View)
            If v Is Nothing Then Return Nothing
            Dim values = Enumerable.Range(0, v.RowCount).Select(Function(h) v.GetRowCellValue(h, FieldName)).Where(Function(x) x IsNot Nothing AndAlso Not IsDBNull(x)).ToList()
            Select Case SummaryType
                Case Data.SummaryItemType.Count : Return v.RowCount
                Case Data.SummaryItemType.Sum : Return values.Sum(Function(x) Convert.ToDecimal(x))
                Case Data.SummaryItemType.Average : Return If(values.Count = 0, Nothing, CObj(values.Average(Function(x) Convert.ToDecimal(x))))
                Case Data.SummaryItemType.Min : Return If(values.Count = 0, Nothing, values.Min())
                Case Data.SummaryItemType.Max : Return If(values.Count = 0, Nothing, values.Max())
            End Select
            Return Nothing
        End Function

        Friend Function GetDisplayText() As String
            Dim value = Calculate()
            If value Is Nothing Then Return ""
            If DisplayFormat.Contains("{0") Then Return String.Format(DisplayFormat, value)
            Return If(DisplayFormat = "", value.ToString(), value.ToString(DisplayFormat))
        End Function
    End Class

    Public Class GridColumnSummaryItemCollection
        Inherits ObjectModel.Collection(Of GridColumnSummaryItem)
        Private ReadOnly _column As Columns.GridColumn

        Friend Sub New(column As Columns.GridColumn)
            _column = column
        End Sub

        Public Overloads Function Add(summaryType As Data.SummaryItemType, fieldName As String, displayFormat As String) As GridColumnSummaryItem
            Dim item As New GridColumnSummaryItem With {.SummaryType = summaryType, .FieldName = fieldName, .DisplayFormat = displayFormat}
            Add(item)
            Return item
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumnSummaryItem)
            item.Column = _column
            MyBase.InsertItem(index, item)
            _column.SummaryChanged()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Menu
    ''' <summary>The context menu of a grid view, filled by its PopupMenuShowing handlers.</summary>
    Public Class GridViewMenu
        Inherits Utils.Menu.DXPopupMenu
        Public ReadOnly Property View As Views.Grid.GridView

        Public Sub New(view As Views.Grid.GridView)
            Me.View = view
        End Sub
    End Class

    ''' <summary>The menu of a column header; Column is the column that was clicked.</summary>
    Public Class GridViewColumnMenu
        Inherits GridViewMenu
        Public ReadOnly Property Column As Columns.GridColumn

        Public Sub New(view As Views.Grid.GridView, column As Columns.GridColumn)
            MyBase.New(view)
            Me.Column = column
        End Sub
    End Class
End Namespace
