' When a quotation line's unit cell is validated, its price is reset from the product's sales
' price, scaled by the chosen unit's conversion value and divided by the rate typed in
' RateMultiTypeTextBox. CalculateRow then recomputes that row.
Imports BIS25.BIS.BISFramework
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid
Partial Public Class SalesQuotationForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Enum"

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

#End Region


#Region "Event Handler"

    Private Sub VDataGridView1_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellValidated
        If e.ColumnIndex = UnitColumn.Index Then
            Dim vTempRow As DataGridViewRow = VDataGridView1.Rows(e.RowIndex)
            ' The product is found by the row's product number; if none is found, the price is
            ' left unchanged and CalculateRow is skipped.
            Dim tproduct As ZENTAVIO.Product = SQL.SelectObject(Of ZENTAVIO.Product)(ZENTAVIO.AlriVio.DbColumns.ProductNo, vTempRow.Cells(ProductNoColumn.Index).Value, "")
            If tproduct Is Nothing Then Exit Sub
            Dim vTextBox As DataGridViewComboBoxCell = vTempRow.Cells(UnitColumn.Index)
            If Not vTextBox.Value Is Nothing Then
                Dim ConvertionValue As Decimal

                If tproduct.Unit <> vTextBox.Value.ToString Then
                    Dim tUnits As List(Of ZENTAVIO.ProductUnit) = vTextBox.DataSource
                    ' Units are matched by name against the combo cell's data source, and only the
                    ' first match is used.
                    Dim tproductUnits = (From z In tUnits Where z.UnitName = vTextBox.Value.ToString Select z)

                    ' Example: sales price 100, conversion 12, rate 2 gives 600; an unmatched unit
                    ' keeps factor 1, giving 50.
                    ConvertionValue = 1
                    If tproductUnits.Count > 0 Then
                        ConvertionValue = tproductUnits(0).ConvertionValue
                    End If

                    vTempRow.Cells(PriceColumn.Index).Value = (tproduct.SalesPrice * ConvertionValue) / RateMultiTypeTextBox.TextToDecimal
                Else
                    vTempRow.Cells(PriceColumn.Index).Value = tproduct.SalesPrice / RateMultiTypeTextBox.TextToDecimal
                End If
            Else
                ' An empty unit cell is priced at the product's base sales price.
                vTempRow.Cells(PriceColumn.Index).Value = tproduct.SalesPrice / RateMultiTypeTextBox.TextToDecimal
            End If

            CalculateRow(vTempRow.Index)
        End If
    End Sub

#End Region


End Class
