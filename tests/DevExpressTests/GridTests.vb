' A grid control with a grid view over a DataTable, built as the suite's Designer files build it and
' shown on a form: rows and cells read back through the view, focus, clicks, edits and their events, the
' find filter, sorting, selection, column order and layouts.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Xunit

' WinForms windows of several test classes on parallel threads crash Mono: the classes run one by one.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class GridTests
    ''' <summary>The grid control, with the mouse clicks its window would get.</summary>
    Private Class ClickedGrid
        Inherits GridControl

        Public Sub ClickCell(row As Integer, column As Integer, button As MouseButtons, clicks As Integer)
            Dim e As New DataGridViewCellMouseEventArgs(column, row, 2, 2, New MouseEventArgs(button, clicks, 0, 0, 0))
            If clicks = 1 Then OnCellMouseClick(e) Else OnCellMouseDoubleClick(e)
        End Sub
    End Class

    Private Class GridForm
        Inherits Form
        Public ReadOnly Grid As New ClickedGrid With {.Dock = DockStyle.Fill}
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

                     Dim clicks As New List(Of RowCellClickEventArgs)
                     AddHandler v.RowCellClick, Sub(s, e) clicks.Add(e)
                     f.Grid.ClickCell(1, 2, MouseButtons.Left, 2)
                     Assert.Equal(1, clicks.Single().RowHandle)
                     Assert.Equal(2, clicks.Single().Clicks)
                     Assert.Equal("Price", clicks.Single().Column.FieldName)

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

End Class
