' Pastes tab-separated product lines from the clipboard into the delivery order grid. Each
' non-blank line is matched on its first field against the Product table, which is loaded once
' together with product details and units. A matched line adds a grid row that UpdateRow fills
' first; the name, quantity and unit columns are then applied if the line has those fields. Lines
' whose product number is not found are skipped without notice.
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports BIS.ClassStack
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.ComTypes
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.AdoNetOOP
Imports BIS.Pelsanix

Partial Public Class DeliveryOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub InsertClipboardButton_Click(sender As Object, e As EventArgs) Handles InsertClipboardButton.Click
        ' Splitting on the characters of vbNewLine breaks at CR and at LF separately, so CRLF text
        ' yields empty entries between lines, which the blank check below skips.
        Dim lines = Clipboard.GetText().Split(vbNewLine.ToCharArray())

        ' The tables are read once here and reused for every pasted line rather than queried per
        ' line.
        Dim products = SQL.SelectTable(Of ZENTAVIO.Product)(Nothing)

        Dim productDetails = SQL.SelectTable(Of ZENTAVIO.ProductDetail)(Nothing)
        Dim productUnits = SQL.SelectTable(Of ZENTAVIO.ProductUnit)(Nothing)

        For i = 0 To lines.Length - 1
            If lines(i).Trim() <> "" Then
                With lines(i)
                    Dim data = .Split(vbTab)
                    ' The first field must equal ProductNo exactly; FirstOrDefault gives Nothing
                    ' when no product matches.
                    Dim prod = (From p In products
                                Where p.ProductNo = data(0) Select p).FirstOrDefault

                    If prod IsNot Nothing Then
                        Dim row = VDataGridView1.Rows.Add

                        With VDataGridView1.Rows(row)
                            .Cells(ProductIDColumn.Index).Value = data(0)
                            ' UpdateRow runs before the optional fields are written, so pasted
                            ' quantity and unit are set after it.
                            UpdateRow(row, prod, products, productDetails, productUnits, True)

                            If data.Length > 1 Then
                                ' The second pasted field is ignored; only its presence matters,
                                ' and the product's stored name is shown.
                                .Cells(ProductNameColumn.Index).Value = prod.ProductName

                                If data.Length > 2 Then
                                    .Cells(QtyColumn.Index).Value = data(2)

                                    If data.Length > 3 Then
                                        Dim combo As DataGridViewComboBoxCell = .Cells(UnitColumn.Index)
                                        Dim units As List(Of ZENTAVIO.ProductUnit) = combo.DataSource
                                        Dim targetUnits = From p In units
                                                          Where p.UnitName = data(3)
                                                          Select p

                                        ' A unit not in the list, such as a pasted "BOX", is added
                                        ' at the top with a conversion value of 1 and selected.
                                        If targetUnits.Count = 0 Then
                                            Dim targetUnit As New ZENTAVIO.ProductUnit
                                            targetUnit.ProductNo = prod.ProductNo
                                            targetUnit.UnitName = data(3)
                                            targetUnit.ConvertionValue = 1

                                            units.Insert(0, targetUnit)
                                            combo.Value = targetUnit.UnitName
                                            combo.DataSource = units
                                        Else
                                            combo.Value = targetUnits(0).UnitName
                                            combo.DataSource = units
                                        End If
                                    End If
                                End If
                            End If
                        End With
                    End If
                End With
            End If
        Next
    End Sub
End Class
