' A grid control with a grid view over a DataTable, built as the suite's Designer files build it and
' shown on a form: rows and cells read back through the view, focus, edits and their events, the
' find filter, sorting, selection, column order and layouts.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Xunit

' WinForms windows of several test classes on parallel threads crash Mono: the classes run one by one.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class GridTests
    Private Class GridForm
        Inherits Form
        Public ReadOnly Grid As New GridControl With {.Dock = DockStyle.Fill}
        Public ReadOnly View As New GridView
        Public ReadOnly Table As New DataTable

        Public Sub New()
            CType(Grid, ComponentModel.ISupportInitialize).BeginInit()
            CType(View, ComponentModel.ISupportInitialize).BeginInit()
            Grid.MainView = View
            Grid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {View})
            View.GridControl = Grid
            View.OptionsBehavior.Editable = True
            Controls.Add(Grid)
            CType(Grid, ComponentModel.ISupportInitialize).EndInit()
            CType(View, ComponentModel.ISupportInitialize).EndInit()
            Table.Columns.Add("Name", GetType(String))
            Table.Columns.Add("Qty", GetType(Integer))
            Table.Columns.Add("Price", GetType(Decimal))
            For Each r In {({"Pen", 3, 1.5D}), ({"Book", 1, 12D}), ({"Bag", 5, 20D}), ({"Ink", 2, 4.25D})}
                Table.Rows.Add(r)
            Next
        End Sub
    End Class

    Private Shared Sub WithGrid(test As Action(Of GridForm))
        Using f As New GridForm
            f.Show()
            f.Grid.DataSource = f.Table
            Application.DoEvents()
            test(f)
        End Using
    End Sub

    Private Shared Function Names(v As GridView) As String()
        Return Enumerable.Range(0, v.RowCount).Select(Function(h) CStr(v.GetRowCellValue(h, "Name"))).ToArray()
    End Function

    <Fact>
    Public Sub ViewShowsTheTableAndRaisesFocusAndCellEvents()
        WithGrid(Sub(f)
                     Dim v = f.View
                     Assert.Equal(4, v.RowCount)
                     Assert.Equal({"Name", "Qty", "Price"}, v.VisibleColumns.Select(Function(c) c.FieldName).ToArray())
                     Assert.Equal({"Pen", "Book", "Bag", "Ink"}, Names(v))
                     Assert.Same(f.Table.Rows(2), v.GetDataRow(2))
                     Assert.Equal(4, f.Grid.RowCount)
                     Assert.Equal("Bag", f.Grid.Rows(2).Cells(0).Value)

                     Dim focus As New List(Of FocusedRowChangedEventArgs), changed As New List(Of CellValueChangedEventArgs), changing As New List(Of Object)
                     AddHandler v.FocusedRowChanged, Sub(s, e) focus.Add(e)
                     AddHandler v.CellValueChanged, Sub(s, e) changed.Add(e)
                     AddHandler v.CellValueChanging, Sub(s, e) changing.Add(e.Value)
                     v.FocusedRowHandle = 2
                     Assert.Equal(2, f.Grid.CurrentCell.RowIndex)
                     Assert.Same(f.Table.Rows(2), CType(v.GetFocusedRow(), DataRowView).Row)
                     Assert.Equal(0, focus.Single().PrevFocusedRowHandle)

                     ' the user moves to the last row and types a quantity
                     f.Grid.CurrentCell = f.Grid.Rows(3).Cells(1)
                     Assert.Equal(3, v.FocusedRowHandle)
                     Assert.Equal(3, focus(1).FocusedRowHandle)
                     f.Grid.BeginEdit(True)
                     f.Grid.EditingControl.Text = "7"
                     Assert.Equal("7", changing.Last())
                     Assert.Empty(changed)
                     Assert.True(f.Grid.EndEdit())
                     Assert.Equal(7, f.Table.Rows(3)("Qty"))
                     Assert.Equal("Qty", changed.Single().Column.FieldName)

                     v.SetRowCellValue(1, v.Columns("Qty"), 9)
                     Assert.Equal(9, f.Table.Rows(1)("Qty"))
                     Assert.Equal(9, changed(1).Value)

                     f.Table.Rows.Add("Cap", 1, 8D)
                     Assert.Equal(5, v.DataRowCount)
                     Assert.Equal(5, f.Grid.RowCount)
                 End Sub)
    End Sub

    <Fact>
    Public Sub FindFilterAndSortKeepTheFocusedRow()
        WithGrid(Sub(f)
                     Dim v = f.View
                     v.FocusedRowHandle = 2
                     f.View.Columns("Price").SortOrder = DevExpress.Data.ColumnSortOrder.Descending
                     Assert.Equal({"Bag", "Book", "Ink", "Pen"}, Names(v))
                     Assert.Equal("Bag", v.GetFocusedRowCellValue("Name"))
                     ' the quick filter quotes the text; a price's text is searched too
                     v.FindFilterText = """12"""
                     Assert.Equal({"Book"}, Names(v))
                     Assert.Equal(1, f.Grid.RowCount)
                     v.FindFilterText = "b"
                     Assert.Equal({"Bag", "Book"}, Names(v))
                     v.FindFilterText = ""
                     Assert.Equal(4, v.DataRowCount)
                 End Sub)
    End Sub

    <Fact>
    Public Sub CheckBoxSelectionStaysApartFromFocusButPlainSelectionFollowsIt()
        WithGrid(Sub(f)
                     Dim v = f.View
                     v.FocusedRowHandle = 1
                     Assert.Equal({1}, v.GetSelectedRows())
                     v.FocusedRowHandle = 3
                     Assert.Equal({3}, v.GetSelectedRows())

                     v.OptionsSelection.MultiSelect = True
                     v.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
                     v.ClearSelection()
                     v.SelectRow(0) : v.SelectRow(2)
                     v.FocusedRowHandle = 1
                     Assert.Equal({0, 2}, v.GetSelectedRows())
                     ' the check box column comes first and shows the selection; the user's moves keep it
                     Assert.Equal(True, f.Grid.Rows(0).Cells(0).Value)
                     Assert.Equal(True, v.GetRowCellValue(2, "DX$CheckboxSelectorColumn"))
                     f.Grid.CurrentCell = f.Grid.Rows(3).Cells(1)
                     Assert.Equal(3, v.FocusedRowHandle)
                     Assert.Equal({0, 2}, v.GetSelectedRows())
                     v.UnselectRow(0)
                     Assert.Equal(1, v.SelectedRowsCount)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ColumnsAddedByHandFollowTheirVisibleIndexAndLayoutComesBack()
        WithGrid(Sub(f)
                     Dim v = f.View
                     v.Columns.Clear()
                     v.OptionsBehavior.AutoPopulateColumns = False
                     v.Columns.Add(New GridColumn With {.VisibleIndex = 2, .Caption = "Harga", .FieldName = "Price", .Name = "Price"})
                     v.Columns.Add(New GridColumn With {.VisibleIndex = 1, .Caption = "Nama", .FieldName = "Name", .Name = "Name"})
                     v.Columns.Add(New GridColumn With {.FieldName = "Qty", .Name = "Qty"})
                     Assert.Equal({"Name", "Price"}, v.VisibleColumns.Select(Function(c) c.FieldName).ToArray())
                     Assert.Equal({"Nama", "Harga"}, f.Grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray())

                     Dim total As New GridColumn With {.Name = "Total_Custom", .FieldName = "Total_Custom", .UnboundType = DevExpress.Data.UnboundColumnType.Decimal, .UnboundExpression = "[Qty] * [Price]"}
                     v.Columns.Add(total)
                     total.VisibleIndex = 0
                     Assert.Equal(100D, v.GetRowCellValue(2, total))

                     Using saved As New IO.MemoryStream
                         v.SaveLayoutToStream(saved)
                         v.Columns.Remove(total)
                         v.Columns("Name").Visible = False
                         saved.Position = 0
                         v.RestoreLayoutFromStream(saved)
                     End Using
                     Assert.Equal({"Total_Custom", "Name", "Price"}, v.VisibleColumns.Select(Function(c) c.FieldName).ToArray())
                     Assert.Equal(12D, v.GetRowCellValue(1, "Total_Custom"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub FooterTotalFollowsTheRowsAndEditableSwitchesAtOnce()
        WithGrid(Sub(f)
                     Dim v = f.View
                     v.OptionsView.ShowFooter = True
                     v.Columns("Qty").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Qty", "SUM = {0}")
                     Assert.Equal(5, f.Grid.RowCount)
                     Assert.Equal("SUM = 11", f.Grid.Rows(4).Cells(1).Value)
                     v.SetRowCellValue(0, v.Columns("Qty"), 10)
                     Assert.Equal("SUM = 18", f.Grid.Rows(4).Cells(1).Value)
                     v.FindFilterText = "Bag"
                     Assert.Equal("SUM = 5", f.Grid.Rows(1).Cells(1).Value)
                     Assert.Equal(1, v.DataRowCount)

                     v.OptionsBehavior.Editable = False
                     Assert.True(f.Grid.Columns(1).ReadOnly)
                     v.OptionsBehavior.Editable = True
                     Assert.False(f.Grid.Columns(1).ReadOnly)
                 End Sub)
    End Sub
End Class
