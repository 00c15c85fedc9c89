' Stand-in for DevExpress.XtraPivotGrid (PivotGridControl, its fields, options, hit information and
' pop-up menu). The control keeps its data source and fields as set, saves and restores them as
' this stand-in's own layout XML, and shows the plainest honest form of what it holds: the data
' source's rows under the visible fields, unsummarised. Exports write those rows in each format.
' A right click on a column or cell raises PopupMenuShowing for that field.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraPivotGrid

    Public Enum PivotArea
        RowArea
        ColumnArea
        FilterArea
        DataArea
    End Enum

    Public Class PivotGridFieldOptions
        Public Property ShowUnboundExpressionMenu As Boolean
    End Class

    Public Class PivotGridFieldBase
        Public Shared ReadOnly Property DefaultDecimalFormat As New FormatInfo
        Public Shared ReadOnly Property DefaultTotalFormat As New FormatInfo
    End Class

    Public Class PivotGridField
        Inherits PivotGridFieldBase
        Public Sub New()
        End Sub
        Public Sub New(fieldName As String, area As PivotArea)
            Me.FieldName = fieldName : Me.Area = area
        End Sub
        Friend Owner As PivotGridFieldCollection
        Public Property Name As String = ""
        Public Property FieldName As String = ""
        Private _caption As String
        ''' <summary>The caption set, else the field name.</summary>
        Public Property Caption As String
            Get
                Return If(String.IsNullOrEmpty(_caption), FieldName, _caption)
            End Get
            Set(value As String)
                _caption = value
            End Set
        End Property
        Public Property Area As PivotArea = PivotArea.FilterArea
        Public Property AreaIndex As Integer = -1
        Public Property Visible As Boolean = True
        Public Property Width As Integer = 100
        Public Property UnboundType As DevExpress.Data.UnboundColumnType = DevExpress.Data.UnboundColumnType.Bound
        Public Property UnboundExpression As String = ""
        Public ReadOnly Property Options As New PivotGridFieldOptions
        Public ReadOnly Property CellFormat As New FormatInfo
        Public ReadOnly Property ValueFormat As New FormatInfo
        Public ReadOnly Property TotalValueFormat As New FormatInfo
        Public ReadOnly Property TotalCellFormat As New FormatInfo
        Public ReadOnly Property GrandTotalCellFormat As New FormatInfo

        ''' <summary>The type of the field's column in the grid's data source, or Object when it has none.</summary>
        Public ReadOnly Property DataType As Type
            Get
                If Owner Is Nothing OrElse Owner.Grid Is Nothing Then Return GetType(Object)
                Dim f = DataRows.Fields(Owner.Grid.DataSource, Owner.Grid.DataMember).FirstOrDefault(Function(p) p.Key = FieldName)
                Return If(f.Value, GetType(Object))
            End Get
        End Property
    End Class

    Public Class PivotGridFieldCollection
        Inherits Collection(Of PivotGridField)
        Friend ReadOnly Grid As IPivotFieldsOwner
        Friend Sub New(grid As IPivotFieldsOwner)
            Me.Grid = grid
        End Sub
        Default Public Overloads ReadOnly Property Item(fieldName As String) As PivotGridField
            Get
                Return Me.FirstOrDefault(Function(f) f.FieldName = fieldName)
            End Get
        End Property
        Public Sub AddRange(fields As PivotGridField())
            For Each f In fields : Add(f) : Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As PivotGridField)
            item.Owner = Me
            MyBase.InsertItem(index, item)
            Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub

        ' While a whole set of fields is put in, the grid is told once, at the end.
        Private _batch As Boolean
        Private Sub Changed()
            If Not _batch Then Grid.FieldsChanged()
        End Sub

        ''' <summary>A field for each column of the source, in the given area.</summary>
        Friend Sub Retrieve(area As PivotArea, visible As Boolean)
            _batch = True
            Clear()
            Dim i = 0
            For Each f In DataRows.Fields(Grid.DataSource, Grid.DataMember)
                Add(New PivotGridField(f.Key, area) With {.Name = "field" & f.Key, .Visible = visible, .AreaIndex = i})
                i += 1
            Next
            _batch = False
            Grid.FieldsChanged()
        End Sub

        Friend Function ByArea(area As PivotArea) As List(Of PivotGridField)
            ' A field with no index yet (-1) comes after the placed ones, in the order it was added.
            Return Me.Where(Function(f) f.Area = area AndAlso f.Visible).OrderBy(Function(f) If(f.AreaIndex < 0, Integer.MaxValue, f.AreaIndex)).ToList()
        End Function

#Region "Layout"
        Friend Function ToXml(options As PivotGridOptionsChartDataSource) As XElement
            Return New XElement("PivotGridLayout",
                New XElement("OptionsChartDataSource", New XAttribute("SelectionOnly", options.SelectionOnly), New XAttribute("ProvideDataByColumns", options.ProvideDataByColumns),
                    New XAttribute("ProvideRowGrandTotals", options.ProvideRowGrandTotals), New XAttribute("ProvideColumnGrandTotals", options.ProvideColumnGrandTotals)),
                Me.Select(Function(f) New XElement("Field", New XAttribute("Name", f.Name), New XAttribute("FieldName", f.FieldName), New XAttribute("Caption", f.Caption),
                    New XAttribute("Area", f.Area.ToString()), New XAttribute("AreaIndex", f.AreaIndex), New XAttribute("Visible", f.Visible), New XAttribute("Width", f.Width),
                    New XAttribute("UnboundType", f.UnboundType.ToString()), New XAttribute("UnboundExpression", f.UnboundExpression),
                    New XAttribute("CellFormat", f.CellFormat.FormatString), New XAttribute("ValueFormat", f.ValueFormat.FormatString),
                    New XAttribute("FormatType", f.CellFormat.FormatType.ToString()))))
        End Function

        ''' <summary>Applies a saved layout: fields it names are updated or added; fields it lacks stay
        ''' when new columns are kept.</summary>
        Friend Sub FromXml(root As XElement, options As PivotGridOptionsChartDataSource, layout As PivotGridOptionsLayout)
            _batch = True
            Try
                Dim o = root.Element("OptionsChartDataSource")
                If o IsNot Nothing Then
                    options.SelectionOnly = CBool(o.Attribute("SelectionOnly"))
                    options.ProvideDataByColumns = CBool(o.Attribute("ProvideDataByColumns"))
                    options.ProvideRowGrandTotals = CBool(o.Attribute("ProvideRowGrandTotals"))
                    options.ProvideColumnGrandTotals = CBool(o.Attribute("ProvideColumnGrandTotals"))
                End If
                Dim named As New List(Of PivotGridField)
                Dim known = DataRows.Fields(Grid.DataSource, Grid.DataMember)
                For Each e In root.Elements("Field")
                    Dim name = CStr(e.Attribute("Name")), fieldName = CStr(e.Attribute("FieldName"))
                    Dim f = Me.FirstOrDefault(Function(x) x.Name = name AndAlso name <> "")
                    If f Is Nothing Then f = Me.FirstOrDefault(Function(x) x.FieldName = fieldName AndAlso Not named.Contains(x))
                    If f Is Nothing Then
                        ' A bound field the data no longer has is dropped when old columns are removed.
                        If layout.Columns.RemoveOldColumns AndAlso known.Count > 0 AndAlso Not known.Any(Function(p) p.Key = fieldName) _
                                AndAlso CStr(e.Attribute("UnboundType")) = DevExpress.Data.UnboundColumnType.Bound.ToString() Then Continue For
                        f = New PivotGridField
                        Add(f)
                    End If
                    f.Name = name : f.FieldName = fieldName : f.Caption = CStr(e.Attribute("Caption"))
                    f.Area = CType([Enum].Parse(GetType(PivotArea), CStr(e.Attribute("Area"))), PivotArea)
                    f.AreaIndex = CInt(e.Attribute("AreaIndex")) : f.Visible = CBool(e.Attribute("Visible")) : f.Width = CInt(e.Attribute("Width"))
                    f.UnboundType = CType([Enum].Parse(GetType(DevExpress.Data.UnboundColumnType), CStr(e.Attribute("UnboundType"))), DevExpress.Data.UnboundColumnType)
                    f.UnboundExpression = CStr(e.Attribute("UnboundExpression"))
                    f.CellFormat.FormatString = CStr(e.Attribute("CellFormat")) : f.ValueFormat.FormatString = CStr(e.Attribute("ValueFormat"))
                    f.CellFormat.FormatType = CType([Enum].Parse(GetType(FormatType), CStr(e.Attribute("FormatType"))), FormatType)
                    named.Add(f)
                Next
                If Not layout.Columns.AddNewColumns Then
                    For Each f In Me.Except(named).ToList() : Remove(f) : Next
                End If
            Finally
                _batch = False
                Grid.FieldsChanged()
            End Try
        End Sub
#End Region
    End Class

    Friend Interface IPivotFieldsOwner
        ReadOnly Property DataSource As Object
        ReadOnly Property DataMember As String
        Sub FieldsChanged()
    End Interface

    Public Class PivotGridOptionsChartDataSource
        Public Property SelectionOnly As Boolean = True
        Public Property ProvideDataByColumns As Boolean = True
        Public Property ProvideRowGrandTotals As Boolean
        Public Property ProvideColumnGrandTotals As Boolean
    End Class

    Public Class PivotGridOptionsLayoutColumns
        Public Property AddNewColumns As Boolean = True
        Public Property RemoveOldColumns As Boolean = True
        Public Property StoreAllOptions As Boolean
    End Class

    Public Class PivotGridOptionsLayout
        Public ReadOnly Property Columns As New PivotGridOptionsLayoutColumns
    End Class

    Public Class PivotGridOptionsView
        Public Property ShowColumnHeaders As Boolean = True
        Public Property ShowFilterHeaders As Boolean = True
        Public Property ShowDataHeaders As Boolean = True
    End Class

    Public Class PivotGridOptionsSelection
        Public Property MultiSelect As Boolean = True
    End Class

    Public Class PivotFieldValueInfo
        Public Property Field As PivotGridField
    End Class

    Public Class PivotHeadersAreaInfo
        Public Property Field As PivotGridField
    End Class

    ''' <summary>What a point of the grid is over: a field's header or one of its values.</summary>
    Public Class PivotGridHitInfo
        Public Property HeaderField As PivotGridField
        Public Property ValueInfo As PivotFieldValueInfo
        Public Property HeadersAreaInfo As PivotHeadersAreaInfo
    End Class

    Public Enum PivotGridMenuType
        Header
        HeaderArea
        FieldValue
        Cell
    End Enum

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Public Sub New(menu As DXPopupMenu, menuType As PivotGridMenuType, hitInfo As PivotGridHitInfo)
            Me.Menu = menu : Me.MenuType = menuType : Me.HitInfo = hitInfo
        End Sub
        Public Property Menu As DXPopupMenu
        Public ReadOnly Property MenuType As PivotGridMenuType
        Public ReadOnly Property HitInfo As PivotGridHitInfo
        Public Property Allow As Boolean = True
    End Class

    ''' <summary>Shows the source's rows under the visible fields' captions, read-only.</summary>
    Public Class PivotGridControl
        Inherits UserControl
        Implements ISupportInitialize, IPivotFieldsOwner

        Private ReadOnly _view As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .AutoGenerateColumns = False, .RowHeadersVisible = False}
        Private _dataSource As Object
        Private _fields As PivotGridFieldCollection

        Public Event PopupMenuShowing As EventHandler(Of PopupMenuShowingEventArgs)

        Public Sub New()
            _fields = New PivotGridFieldCollection(Me)
            Controls.Add(_view)
            AddHandler _view.CellMouseClick, AddressOf ViewMouseClick
        End Sub

        Public Property DataSource As Object Implements IPivotFieldsOwner.DataSource
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                RefreshData()
            End Set
        End Property
        Public Property DataMember As String = "" Implements IPivotFieldsOwner.DataMember
        Public ReadOnly Property Fields As PivotGridFieldCollection
            Get
                Return _fields
            End Get
        End Property
        Public ReadOnly Property OptionsChartDataSource As New PivotGridOptionsChartDataSource
        Public ReadOnly Property OptionsLayout As New PivotGridOptionsLayout
        Public ReadOnly Property OptionsView As New PivotGridOptionsView
        Public ReadOnly Property OptionsSelection As New PivotGridOptionsSelection

        Public Sub RetrieveFields(area As PivotArea, visible As Boolean)
            _fields.Retrieve(area, visible)
        End Sub
        Public Sub RetrieveFields()
            _fields.Retrieve(PivotArea.FilterArea, True)
        End Sub
        Public Function GetFieldsByArea(area As PivotArea) As List(Of PivotGridField)
            Return _fields.ByArea(area)
        End Function

        Private Sub FieldsChanged() Implements IPivotFieldsOwner.FieldsChanged
            RefreshData()
        End Sub

        ''' <summary>Rebuilds the shown rows: row, column and data fields in that order, each area by its index.</summary>
        Public Sub RefreshData()
            Dim shown = VisibleFields()
            Dim table As New DataTable
            For Each f In shown
                table.Columns.Add(New DataColumn("c" & table.Columns.Count, GetType(String)) With {.Caption = f.Caption})
            Next
            For Each row In DataRows.Rows(_dataSource, DataMember, Nothing)
                table.Rows.Add(shown.Select(Function(f) FormatValue(f, row(f.FieldName))).ToArray())
            Next
            _view.Columns.Clear()
            For i = 0 To shown.Count - 1
                _view.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "c" & i, .HeaderText = shown(i).Caption, .Width = shown(i).Width, .Tag = shown(i)})
            Next
            _view.DataSource = table
        End Sub

        Private Function VisibleFields() As List(Of PivotGridField)
            Return {PivotArea.RowArea, PivotArea.ColumnArea, PivotArea.DataArea}.SelectMany(Function(a) _fields.ByArea(a)).ToList()
        End Function

        Private Shared Function FormatValue(f As PivotGridField, v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            Dim fmt = If(f.CellFormat.FormatString <> "", f.CellFormat.FormatString,
                If(TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single, PivotGridFieldBase.DefaultDecimalFormat.FormatString, ""))
            If fmt = "" Then Return Convert.ToString(v)
            Return If(fmt.Contains("{"), String.Format(fmt, v), String.Format("{0:" & fmt & "}", v))
        End Function

        Public Overrides Sub Refresh()
            RefreshData()
            MyBase.Refresh()
        End Sub

        Public Sub BestFit()
            _view.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub

        Private Sub ViewMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.Button <> MouseButtons.Right OrElse e.ColumnIndex < 0 Then Return
            Dim field = CType(_view.Columns(e.ColumnIndex).Tag, PivotGridField)
            Dim hit As New PivotGridHitInfo
            Dim kind As PivotGridMenuType
            If e.RowIndex < 0 Then
                hit.HeaderField = field : kind = PivotGridMenuType.Header
            Else
                hit.ValueInfo = New PivotFieldValueInfo With {.Field = field} : kind = PivotGridMenuType.FieldValue
            End If
            Dim args As New PopupMenuShowingEventArgs(New DXPopupMenu, kind, hit)
            RaiseEvent PopupMenuShowing(Me, args)
            If args.Allow AndAlso args.Menu IsNot Nothing AndAlso args.Menu.Items.Count > 0 Then
                args.Menu.CreateContextMenuStrip().Show(Cursor.Position)
            End If
        End Sub

        ''' <summary>Asks for the field's expression in a plain text box.</summary>
        Public Sub ShowUnboundExpressionEditor(field As PivotGridField)
            Using f As New Form With {.Text = field.Caption, .Size = New Size(420, 200), .StartPosition = FormStartPosition.CenterParent, .MinimizeBox = False, .MaximizeBox = False}
                Dim box As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .Text = field.UnboundExpression}
                Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
                f.Controls.Add(box) : f.Controls.Add(ok) : f.AcceptButton = ok
                If f.ShowDialog() = DialogResult.OK Then field.UnboundExpression = box.Text
            End Using
        End Sub

#Region "Layout and export"
        Public Sub SaveLayoutToStream(stream As Stream)
            _fields.ToXml(OptionsChartDataSource).Save(stream)
        End Sub
        Public Sub RestoreLayoutFromStream(stream As Stream)
            _fields.FromXml(XElement.Load(stream), OptionsChartDataSource, OptionsLayout)
        End Sub
        Public Sub RestoreLayoutFromStream(stream As Stream, options As OptionsLayoutBase)
            RestoreLayoutFromStream(stream)
        End Sub

        Private Function ShownRows() As IEnumerable(Of IEnumerable(Of String))
            Dim shown = VisibleFields()
            Return DataRows.Rows(_dataSource, DataMember, Nothing).Select(Function(r) shown.Select(Function(f) FormatValue(f, r(f.FieldName))))
        End Function

        ''' <summary>The shown rows as CSV under the field captions.</summary>
        Public Sub ExportToCsv(path As String)
            File.WriteAllText(path, DataRows.Csv(VisibleFields().Select(Function(f) f.Caption), ShownRows()), Encoding.UTF8)
        End Sub
        ''' <summary>The shown rows as tab-separated text under the field captions.</summary>
        Public Sub ExportToText(path As String)
            Dim lines = {String.Join(vbTab, VisibleFields().Select(Function(f) f.Caption))}.Concat(ShownRows().Select(Function(r) String.Join(vbTab, r)))
            File.WriteAllLines(path, lines, Encoding.UTF8)
        End Sub
        Public Sub ExportToXls(path As String)
            TableExport.Xls(path, VisibleFields().Select(Function(f) f.Caption), ShownRows())
        End Sub
        Public Sub ExportToXlsx(path As String)
            TableExport.Xlsx(path, VisibleFields().Select(Function(f) f.Caption), ShownRows())
        End Sub
        Public Sub ExportToPdf(path As String)
            TableExport.Pdf(path, VisibleFields().Select(Function(f) f.Caption), ShownRows())
        End Sub
        Public Sub ExportToHtml(path As String)
            TableExport.Html(path, VisibleFields().Select(Function(f) f.Caption), ShownRows())
        End Sub
        Public Sub ExportToMht(path As String)
            TableExport.Mht(path, VisibleFields().Select(Function(f) f.Caption), ShownRows())
        End Sub
        Public Sub ExportToRtf(path As String)
            TableExport.Rtf(path, VisibleFields().Select(Function(f) f.Caption), ShownRows())
        End Sub
#End Region

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
