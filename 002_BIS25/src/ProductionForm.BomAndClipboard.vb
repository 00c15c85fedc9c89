' Fills the production form's grids from a chosen bill of material or from tab-separated clipboard
' text, and clears them on request. Picking a BOM adds one row per component to VDataGridView1,
' scaled by a typed quantity, and one result row for the BOM's own product to VDataGridView3.
' Clipboard lines go to whichever of those two grids can currently be selected. UpdateRow or
' ResultUpdateRow is called with the looked-up product, and then the pasted quantity, unit and
' weight are written over the row. Each unit cell is a combo box bound to a ProductUnit list, so
' the code puts every unit it sets into that list first.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports DevExpress.XtraLayout
Imports ZENTAVIO.AlriVio.Utils
Partial Public Class ProductionForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Runs only when the browse dialog returns OK with a selection, which is then cast to
    ''' BillOfMaterial at each use.
    ''' </summary>
    Private Sub BOMbutton_Click(sender As Object, e As EventArgs) Handles BOMbutton.Click
        Dim browse As New BrowseForm
        browse.BrowseType = BrowseForm.BrowseTypes.BillofMaterial
        If browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If browse.SelectedObject IsNot Nothing Then
                ' The multiplier defaults to 1, and blank or non-numeric input keeps that default.
                ' Cancelling InputBox returns an empty string, so it also gives 1.
                Dim qty As Decimal = 1
                Dim qtyst As String = InputBox("Masukkan Qty", "Item Dari BOM", "1")
                If qtyst.Trim <> "" AndAlso IsNumeric(qtyst) Then
                    qty = CDec(qtyst)
                End If
                ' Details are fetched by BillOfMaterialNo. If there are none, no component rows
                ' are added, but the result row below is still built.
                Dim q = SQL.SelectTable(Of BillOfMaterialDetail)(DbColumns.BillOfMaterialNo, DirectCast(browse.SelectedObject, BillOfMaterial).BillOfMaterialNo, "")
                If q.Count > 0 Then
                    For Each item In q
                        Dim p = SQL.SelectObject(Of Product)(DbColumns.ProductNo, item.ProductNo, "")
                        ' A component whose product cannot be found gets no row.
                        If p IsNot Nothing Then
                            Dim i = VDataGridView1.Rows.Add
                            Dim row = VDataGridView1.Rows(i)
                            row.Cells(ProductNoColumn.Index).Value = item.ProductNo
                            row.Cells(ProductIDColumn.Index).Value = p.ProductID
                            ' The component quantity is scaled by the typed multiplier. A detail
                            ' Qty of 2.5 with 4 typed gives 10.
                            row.Cells(QtyColumn.Index).Value = item.Qty * qty
                            row.Cells(ProductNameColumn.Index).Value = p.ProductName
                            row.Cells(BOMNoColumn.Index).Value = DirectCast(browse.SelectedObject, BillOfMaterial).BillOfMaterialNo
                            row.Cells(SourceIDColumn.Index).Value = DirectCast(browse.SelectedObject, BillOfMaterial).BillOfMaterialID
                            ' With no unit on the detail line, the combo is bound to a single
                            ' three-space placeholder entry and made read-only, so the cell shows
                            ' no unit.
                            If item.UnitName.Trim = "" Then
                                Dim o = DirectCast(row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                                ' DataSource is cleared first so the member names and value can be
                                ' reset on an unbound cell.
                                o.DataSource = Nothing
                                o.Value = Nothing
                                o.ReadOnly = True
                                Dim piList As New List(Of ProductUnit)
                                Dim pi As New ProductUnit
                                pi.ProductNo = p.ProductNo
                                pi.UnitName = Space(3)
                                pi.ConvertionValue = 1
                                piList.Add(pi)
                                o.ValueMember = DbColumns.UnitName
                                o.DisplayMember = DbColumns.UnitName
                                o.DataSource = piList
                            ElseIf item.UnitName.Trim <> "" Then
                                Dim productUnits = SQL.SelectProductUnitByProductNo(item.ProductNo, "")
                                Dim pi As New ProductUnit
                                pi.ConvertionValue = 1
                                pi.ProductNo = item.ProductNo
                                pi.UnitName = item.UnitName
                                productUnits.Insert(0, pi)
                                Dim o = DirectCast(row.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                                o.DataSource = Nothing
                                o.DisplayMember = DbColumns.UnitName
                                o.ValueMember = DbColumns.UnitName
                                o.DataSource = productUnits
                                o.Value = item.UnitName
                            End If
                            ' Warehouse and detail number come straight from the BOM line. The
                            ' detail number identifies which BOM line the row came from.
                            row.Cells(WarehouseColumn.Index).Value = item.WarehouseNo
                            row.Cells(DetailNoColumn.Index).Value = item.BillOfMaterialDetailNo
                        End If
                    Next
                End If

                ' The result row is added before the product lookup, so if the BOM's product is
                ' not found, this row stays in VDataGridView3 with no values.
                Dim ri As Integer = VDataGridView3.Rows.Add
                Dim rowd = VDataGridView3.Rows(ri)
                Dim pri = SQL.SelectObject(Of Product)(DbColumns.ProductNo, DirectCast(browse.SelectedObject, BillOfMaterial).ProductNo, "")
                If pri IsNot Nothing Then
                    rowd.Cells(ProductNoColumn1.Index).Value = pri.ProductNo
                    rowd.Cells(ProductIDColumn1.Index).Value = pri.ProductID
                    rowd.Cells(ProductNameColumn1.Index).Value = pri.ProductName
                    rowd.Cells(BOMNoColumn1.Index).Value = DirectCast(browse.SelectedObject, BillOfMaterial).BillOfMaterialNo
                    rowd.Cells(SourceIDColumn1.Index).Value = DirectCast(browse.SelectedObject, BillOfMaterial).BillOfMaterialID
                    ' Unit handling mirrors the component rows, but it is keyed on the product's
                    ' own Unit instead of a BOM line unit.
                    If pri.Unit.Trim = "" Then
                        Dim o = DirectCast(rowd.Cells(UnitColumn1.Index), DataGridViewComboBoxCell)
                        o.DataSource = Nothing
                        o.Value = Nothing
                        o.ReadOnly = True
                        Dim piList As New List(Of ProductUnit)
                        Dim piD As New ProductUnit
                        piD.ProductNo = pri.ProductNo
                        piD.UnitName = Space(3)
                        piD.ConvertionValue = 1
                        piList.Add(piD)
                        o.ValueMember = DbColumns.UnitName
                        o.DisplayMember = DbColumns.UnitName
                        o.DataSource = piList
                    ElseIf pri.Unit.Trim <> "" Then
                        Dim unitList = SQL.SelectProductUnitByProductNo(pri.ProductNo, "")
                        Dim piD As New ProductUnit
                        piD.ConvertionValue = 1
                        piD.ProductNo = pri.ProductNo
                        piD.UnitName = pri.Unit
                        unitList.Insert(0, piD)
                        Dim o = DirectCast(rowd.Cells(UnitColumn1.Index), DataGridViewComboBoxCell)
                        o.DataSource = Nothing
                        o.DisplayMember = DbColumns.UnitName
                        o.ValueMember = DbColumns.UnitName
                        o.DataSource = unitList
                        ' A default unit missing from the list falls back to the product's own unit.
                        Dim UnitValue As String = ShownUnit(pri, unitList)
                        o.Value = UnitValue
                    End If
                    ' The result quantity is the typed multiplier itself. Entering 4 yields 4
                    ' finished units, while the components were each multiplied by 4.
                    rowd.Cells(QtyColumn1.Index).Value = qty
                    rowd.Cells(WarehouseNoColumn1.Index).Value = pri.WarehouseNo
                    ' The detail number column of the result row holds the BOM number, since the
                    ' row stands for the whole BOM.
                    rowd.Cells(DetailNoColumn1.Index).Value = DirectCast(browse.SelectedObject, BillOfMaterial).BillOfMaterialNo
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Clipboard text is read as lines split on CR and LF. Each line holds tab-separated fields:
    ''' product ID, a second field that is only checked for presence, quantity, unit and weight.
    ''' </summary>
    Private Sub GetClipboardButton_Click(sender As Object, e As EventArgs) Handles GetClipboardButton.Click
        Dim tabarray(1) As Char
        tabarray(0) = Chr(13)
        tabarray(1) = Chr(10)
        ' Splitting on CR and LF separately turns each CRLF into an extra empty entry, which the
        ' blank check below skips.
        Dim clipstring = Clipboard.GetText.Split(tabarray)
        For i = 0 To clipstring.Length - 1
            If clipstring(i).Trim <> "" Then
                Dim tk = clipstring(i).Split(Chr(9))
                ' The product is looked up by upper-cased ID, but the cell keeps the ID as pasted.
                ' Lines with unknown IDs are dropped.
                Dim pro = SQL.SelectObject(Of Product)(DbColumns.ProductID, tk(0).ToUpper, "")
                If pro Is Nothing Then Continue For

                ' VDataGridView1 wins whenever it can be selected. VDataGridView3 is used only
                ' otherwise, and if neither can be selected the line is ignored.
                If VDataGridView1.CanSelect Then
                    Dim p = VDataGridView1.Rows.Add
                    Dim q = VDataGridView1.Rows(p)
                    q.Cells(ProductIDColumn.Index).Value = tk(0)
                    UpdateRow(p, pro, Nothing)
                    ' Weight starts at 0 and is replaced only by a non-blank fifth field.
                    q.Cells(WeightColumn.Index).Value = 0
                    If tk.Length > 1 Then
                        ' The name always comes from the product record, not from the second
                        ' pasted field.
                        q.Cells(ProductNameColumn.Index).Value = pro.ProductName
                        If tk.Length > 2 Then
                            ' The quantity is stored as the pasted text, without numeric
                            ' conversion.
                            q.Cells(QtyColumn.Index).Value = tk(2)
                            If tk.Length > 3 Then
                                Dim u As DataGridViewComboBoxCell = DirectCast(q.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                                ' The cast needs UpdateRow to have left a List(Of ProductUnit) as
                                ' this cell's DataSource.
                                Dim c As List(Of ProductUnit) = DirectCast(u.DataSource, List(Of ProductUnit))
                                Dim cu = From m As ProductUnit In c
                                        Where m.UnitName = tk(3)
                                        Select m
                                ' A pasted unit missing from the list is inserted at the front
                                ' with conversion 1 before it becomes the cell value. Then the
                                ' same list object is assigned back as DataSource.
                                If cu.Count = 0 Then
                                    Dim pu = New ProductUnit
                                    pu.ProductNo = pro.ProductNo
                                    pu.UnitName = tk(3)
                                    pu.ConvertionValue = 1
                                    c.Insert(0, pu)
                                    u.Value = pu.UnitName

                                    u.DataSource = c
                                Else
                                    ' A matching unit is taken from the list as it stands, and no
                                    ' entry is added.
                                    u.Value = cu(0).UnitName
                                    u.DataSource = c
                                End If

                                If tk.Length > 4 Then
                                    If tk(4).Trim = "" Then
                                        q.Cells(WeightColumn.Index).Value = 0
                                    Else
                                        q.Cells(WeightColumn.Index).Value = tk(4)
                                    End If
                                End If
                            End If
                        End If
                    End If
                ElseIf VDataGridView3.CanSelect Then
                    ' The result-grid branch repeats the steps above on the grid's own columns,
                    ' after ResultUpdateRow.
                    Dim p = VDataGridView3.Rows.Add
                    Dim q = VDataGridView3.Rows(p)
                    q.Cells(ProductIDColumn1.Index).Value = tk(0)
                    ResultUpdateRow(p, pro, Nothing)
                    q.Cells(WeightColumn1.Index).Value = 0
                    If tk.Length > 1 Then
                        q.Cells(ProductNameColumn1.Index).Value = pro.ProductName
                        If tk.Length > 2 Then
                            q.Cells(QtyColumn1.Index).Value = tk(2)
                            If tk.Length > 3 Then
                                Dim u As DataGridViewComboBoxCell = DirectCast(q.Cells(UnitColumn1.Index), DataGridViewComboBoxCell)
                                ' As above, this cast relies on ResultUpdateRow leaving a List(Of
                                ' ProductUnit) bound to the unit cell.
                                Dim c As List(Of ProductUnit) = DirectCast(u.DataSource, List(Of ProductUnit))
                                Dim cu = From m As ProductUnit In c
                                        Where m.UnitName = tk(3)
                                        Select m
                                If cu.Count = 0 Then
                                    Dim pu = New ProductUnit
                                    pu.ProductNo = pro.ProductNo
                                    pu.UnitName = tk(3)
                                    pu.ConvertionValue = 1
                                    c.Insert(0, pu)
                                    u.Value = pu.UnitName

                                    u.DataSource = c
                                Else
                                    u.Value = cu(0).UnitName
                                    u.DataSource = c
                                End If

                                If tk.Length > 4 Then
                                    If tk(4).Trim = "" Then
                                        q.Cells(WeightColumn1.Index).Value = 0
                                    Else
                                        q.Cells(WeightColumn1.Index).Value = tk(4)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                tk = Nothing
            End If
        Next
        clipstring = Nothing
    End Sub

    ''' <summary>
    ''' Empties all four grids at once, including VDataGridView2 and the expense grid, which nothing
    ''' else shown here fills.
    ''' </summary>
    Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        VDataGridView1.Rows.Clear()
        VDataGridView2.Rows.Clear()
        VDataGridView3.Rows.Clear()
        ExpenseVDataGridView.Rows.Clear()
    End Sub

End Class
