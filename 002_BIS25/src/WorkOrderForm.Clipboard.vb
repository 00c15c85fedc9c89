' Pastes tab-separated rows from the clipboard into either the material grid or the expense grid.
' The first field of each row is a lookup key: products for materials, conversion costs for
' expenses. Rows whose key has no match are skipped. For a matched row,
' UpdateMaterialRow/UpdateMaterial or UpdateExpenseRow/UpdateCost fill it first, and then the
' pasted fields overwrite individual cells. The form also declares its mode enum and a handler
' type for mode changes.
Imports DevExpress.XtraEditors.Repository
Imports IxroRel.AdoNetOOP
Imports DevExpress.XtraEditors.DXErrorProvider
Imports IxroRel.Control
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraReports

Partial Public Class WorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Modes the form can be in, numbered 0 to 3 so that each member keeps a fixed integer value.
    ''' </summary>
    Public Enum StatusForm
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

    ''' <summary>
    ''' Passes the new StatusForm value directly as the event argument instead of an EventArgs
    ''' object.
    ''' </summary>
    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

    Private Sub GetFromCLipboard2Button_Click(sender As Object, e As EventArgs) Handles GetFromCLipboard2Button.Click
        ' Splitting on CR and LF separately turns each CRLF line break into a real row followed by
        ' an empty one, and the blank-row check below discards those empty entries.
        Dim rowSeparators As Char() = New Char(1) {ControlChars.Cr, ControlChars.Lf}
        Dim rows As String() = Clipboard.GetText().Split(rowSeparators)
        For i As Integer = 0 To rows.Length - 1

            If Not rows(i).Trim = "" Then
                With rows(i)
                    Dim r As String()
                    ' Fields are positional. For materials: 0 is product ID, 1 is name, 2 is
                    ' quantity, 3 is unit. For expenses: 0 is cost ID, 1 is name, 2 is hours, 3 is
                    ' cost, 4 is total.
                    r = rows(i).Split(vbTab)
                    ' The material grid is tried first, so the expense grid receives the paste
                    ' only when the material grid cannot be selected.
                    If MaterialVDataGridView.CanSelect Then
                        ' The key is upper-cased before lookup, and an unmatched key drops the row
                        ' before any grid row is added.
                        Dim q = SQL.SelectObject(Of Product)(DbColumns.ProductID, r(0).ToUpper, "")
                        If q Is Nothing Then
                            Continue For
                        End If
                        Dim index As Integer = MaterialVDataGridView.Rows.Add
                        With MaterialVDataGridView.Rows(index)
                            ' These calls run before the pasted values are written, so the cells
                            ' set below override whatever these calls fill in.
                            UpdateMaterialRow(index, q, Nothing)
                            UpdateMaterial(index, Nothing)
                            .Cells(ProductIDColumn.Index).Value = r(0)
                            ' A name field only signals that the name column should be set; the
                            ' value written is the product's stored name, not the pasted text.
                            If r.Length > 1 Then
                                .Cells(ProductNameColumn.Index).Value = q.ProductName
                            End If
                            If r.Length > 2 Then
                                .Cells(QtyColumn.Index).Value = r(2)
                            End If
                            If r.Length > 3 Then
                                Dim cell As DataGridViewComboBoxCell
                                cell = .Cells(UnitColumn.Index)
                                Dim prodUnits As List(Of ProductUnit) = cell.DataSource
                                Dim q1 As IEnumerable(Of ProductUnit)
                                ' Unit names are compared upper-cased, so "kg" in the clipboard
                                ' matches a unit listed as "KG".
                                q1 = From p As ProductUnit In prodUnits
                                        Where p.UnitName.ToUpper = r(3).ToUpper
                                        Select p
                                ' A unit not offered for this product is inserted at the top of
                                ' the cell's list with a conversion value of 1 and then selected.
                                If q1.Count = 0 Then
                                    Dim pu As New ProductUnit
                                    pu.ProductNo = q.ProductNo
                                    pu.UnitName = r(3)
                                    pu.ConvertionValue = 1
                                    prodUnits.Insert(0, pu)
                                    cell.Value = pu.UnitName
                                    cell.DataSource = prodUnits
                                Else
                                    cell.Value = q1(0).UnitName
                                    cell.DataSource = prodUnits
                                End If
                            End If
                        End With
                    ElseIf ExpenseVDataGridView.CanSelect Then
                        Dim q = SQL.SelectObject(Of ConvertionCost)(DbColumns.ConvertionCostID, r(0).ToUpper, "")
                        If q Is Nothing Then
                            Continue For
                        End If
                        Dim index As Integer = ExpenseVDataGridView.Rows.Add
                        With ExpenseVDataGridView.Rows(index)
                            UpdateExpenseRow(index, q)
                            UpdateCost(index, Nothing)
                            .Cells(ConvertionCostIDColumn.Index).Value = r(0)

                            If r.Length > 1 Then
                                .Cells(ConvertionCostNameColumn.Index).Value = q.ConvertionCostName
                            End If
                            If r.Length > 2 Then
                                ' A blank hours field is stored as 0, while a row too short to
                                ' have the field leaves the cell as the update calls set it; cost
                                ' and total below follow the same rule.
                                If Not r(2).Trim = "" Then
                                    .Cells(HourColumn.Index).Value = r(2)
                                Else
                                    .Cells(HourColumn.Index).Value = 0
                                End If
                            End If
                            If r.Length > 3 Then
                                If Not r(3).Trim = "" Then
                                    .Cells(CostColumn.Index).Value = r(3)
                                Else
                                    .Cells(CostColumn.Index).Value = 0
                                End If
                            End If
                            If r.Length > 4 Then
                                If Not r(4).Trim = "" Then
                                    .Cells(TotalCostColumn.Index).Value = r(4)
                                Else
                                    .Cells(TotalCostColumn.Index).Value = 0
                                End If
                            End If
                        End With

                    End If
                End With
            End If
        Next
    End Sub
End Class
