' Part of the service work order tab page that keeps two price grids in step: VDataGridView3 holds
' work-order detail lines and ItemVDataGridView holds item lines. Editing quantity, price or
' discount, or validating a unit cell, first writes a price into the row. The row's subtotal is
' then recomputed, and CalculateTotal re-sums both grids into the detail, item and grand total
' labels. It also lists comments and calling records for the selected work order and adds new
' calling records. The methods share the selectedwo work order, the DetailItemIsTextButtonClicked
' flag and the AllRowSN serial-number list.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports BIS25.BIS.Helper.LogHelper
Imports BIS.Helper
Imports ZENTAVIO.AlriVio.Helper

Partial Public Class ServiceWorkOrderTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface

#Region "Field Declaration"

#End Region

#Region "Initial Logic"
    ''' <summary>
    ''' Fills the comment grid with the selected work order's comments, newest first. It reads
    ''' selectedwo.ServiceWorkOrderNo without a check, so selectedwo must be set before this is
    ''' called.
    ''' </summary>
    Private Sub callKomentar()
        Dim orderComments = (From x As ServiceWorkOrderComment In SQL.SelectTable(Of ServiceWorkOrderComment)(DbColumns.ServiceWorkOrderNo, selectedwo.ServiceWorkOrderNo, "") Select x Order By x.CreatedOn Descending).ToList
        KomentarVDataGridView4.Rows.Clear()
        If orderComments.Count > 0 Then
            ' The whole status table is loaded once, before the loop, and each comment's status
            ' name is then matched in memory instead of by one query per comment.
            Dim LeadStatus = SQL.SelectTable(Of ServiceWorkOrderStatus)(Nothing)
            For Each orderComment In orderComments
                Dim statusName = (From x As ServiceWorkOrderStatus In LeadStatus Where x.ServiceWorkOrderStatusNo = orderComment.ServiceWorkOrderStatusNo Select x.ServiceWorkOrderStatusName).FirstOrDefault

                ' A comment whose status number matches no status row is left out of the grid
                ' entirely rather than shown with a blank status.
                If statusName IsNot Nothing Then
                    Dim rowIdx = KomentarVDataGridView4.Rows.Add()
                    Dim Row = KomentarVDataGridView4.Rows(rowIdx)
                    Row.Cells(KomentarColumn.Index).Value = orderComment.Remarks
                    Row.Cells(StatusColumn.Index).Value = statusName
                    Row.Cells(CreatedByColumn.Index).Value = orderComment.CreatedBy
                    Row.Cells(CreatedOnColumn.Index).Value = orderComment.CreatedOn
                End If
            Next

        End If
    End Sub
#End Region

#Region "Save"

    ''' <summary>
    ''' SaveDetail is reached only when a work order is selected; without one the user gets the
    ''' selection warning and nothing is saved.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        If selectedwo Is Nothing Then
            MessageBox.ShowSelectSWOWarning()
            Exit Sub
        End If
        SaveDetail()
    End Sub
#End Region

#Region "Detail SPK"
    ''' <summary>
    ''' When a product ID is entered, the handler looks the product up by its upper-cased ID, fills
    ''' the row and reprices it. When quantity, price or discount changes, it reprices the row and
    ''' re-sums the totals.
    ''' </summary>
    Private Sub VDataGridView3_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView3.CellEndEdit
        If e.ColumnIndex = SOWdetailProductIDColumn.Index Then
            If VDataGridView3.CurrentRow.Cells(e.ColumnIndex).Value IsNot Nothing Then
                If VDataGridView3.CurrentRow.Cells(e.ColumnIndex).Value.ToString.Trim <> "" Then
                    ' A set DetailItemIsTextButtonClicked flag skips the product lookup for one
                    ' edit. The flag is cleared after any non-blank product ID edit, so it
                    ' suppresses at most one lookup.
                    If Not DetailItemIsTextButtonClicked Then
                        Dim product = SQL.SelectObject(Of Product)(DbColumns.ProductID, VDataGridView3.CurrentRow.Cells(e.ColumnIndex).Value.ToString.ToUpper(), "")
                        VDataGridView3.NotifyCurrentCellDirty(True)
                        UpdateRowDetail(e.RowIndex, product)
                        VDataGridView3.NotifyCurrentCellDirty(False)
                        CalculateDetailPrice(e.RowIndex)
                    End If
                    DetailItemIsTextButtonClicked = False
                End If
            End If
        ElseIf e.ColumnIndex = SWODetailQtyColumn.Index Or e.ColumnIndex = SOWProductDetailPrice.Index Or e.ColumnIndex = SWODetailDiscountColumn.Index Then
            ' CalculateDetailPrice already ends with CalculateTotal, so the totals are computed
            ' twice on this path.
            CalculateDetailPrice(e.RowIndex)
            CalculateTotal()
        End If

    End Sub

    ''' <summary>
    ''' Reprices one detail row and writes both its per-unit discount value and its subtotal back
    ''' into the row. Blank price or quantity cells count as 0. For example, quantity 3 and price
    ''' 100 with a discount value of 10 give 3 * (100 - 10) = 270.
    ''' </summary>
    Sub CalculateDetailPrice(RowIndex As Integer)
        Dim Row = VDataGridView3.Rows(RowIndex)
        Dim disc As String = ""
        Dim grossPrice As Decimal = 0
        Dim qty As Decimal = 0


        If Row.Cells(SWODetailDiscountColumn.Index).Value IsNot Nothing Then
            disc = Row.Cells(SWODetailDiscountColumn.Index).Value.ToString
        End If

        If Row.Cells(SOWProductDetailPrice.Index).Value IsNot Nothing Then
            If Row.Cells(SOWProductDetailPrice.Index).Value.ToString <> "" Then
                ' CDec throws InvalidCastException if the cell holds text that is not numeric, so
                ' only numeric price and quantity values are expected here.
                grossPrice = CDec(Row.Cells(SOWProductDetailPrice.Index).Value)
            End If
        End If

        If Row.Cells(SWODetailQtyColumn.Index).Value IsNot Nothing Then
            If Row.Cells(SWODetailQtyColumn.Index).Value.ToString <> "" Then
                qty = CDec(Row.Cells(SWODetailQtyColumn.Index).Value)
            End If
        End If


        Dim discValue = Query.GetDiscountValue(disc, grossPrice)
        Row.Cells(SWODetailDiscountValueColumn.Index).Value = discValue

        ' The discount is taken off each unit before multiplying by quantity, not once from the
        ' line total.
        Dim subtotal = qty * (grossPrice - discValue)
        Row.Cells(SWODetailSubTotalColumn.Index).Value = subtotal

        CalculateTotal()
    End Sub
    ''' <summary>
    ''' Same pricing as CalculateDetailPrice, but for item rows. The Product stored in the product
    ''' ID cell's Tag can scale the subtotal by weight, by volume, or by both.
    ''' </summary>
    Sub CalculateitemPrice(RowIndex As Integer)
        Dim Row = ItemVDataGridView.Rows(RowIndex)
        Dim disc As String = ""
        Dim grossPrice As Decimal = 0
        Dim qty As Decimal = 0


        If Row.Cells(DiscountColumn.Index).Value IsNot Nothing Then
            disc = Row.Cells(DiscountColumn.Index).Value.ToString
        End If

        If Row.Cells(PriceColumn.Index).Value IsNot Nothing Then
            If Row.Cells(PriceColumn.Index).Value.ToString <> "" Then
                grossPrice = CDec(Row.Cells(PriceColumn.Index).Value)
            End If
        End If

        If Row.Cells(QtyColumn.Index).Value IsNot Nothing Then
            If Row.Cells(QtyColumn.Index).Value.ToString <> "" Then
                qty = CDec(Row.Cells(QtyColumn.Index).Value)
            End If
        End If


        Dim discValue = Query.GetDiscountValue(disc, grossPrice)
        Row.Cells(DiscountValueColumn.Index).Value = discValue

        Dim subtotal = qty * (grossPrice - discValue)
        ' Without a Product in the Tag, the plain quantity times discounted price subtotal is
        ' kept.
        If Row.Cells(ProductIDColumn.Index).Tag IsNot Nothing Then
            Dim prod As Product = Row.Cells(ProductIDColumn.Index).Tag
            ' With a weight-based product, quantity 2, price 50 and no discount give 100, and a
            ' weight of 1.5 makes the subtotal 150. A missing weight leaves the subtotal unscaled.
            If prod.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceWeight Then 'weight
                If prod.Weight IsNot Nothing Then
                    subtotal *= prod.Weight.Value
                End If
            ElseIf prod.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceDimension Then 'volume
                ' A missing dimension defaults to 0, not 1, so a product with any dimension unset
                ' ends up with a subtotal of 0.
                Dim length As Decimal = 0
                Dim width As Decimal = 0
                Dim height As Decimal = 0

                If prod.Length IsNot Nothing Then
                    length = prod.Length.Value
                End If

                If prod.Width IsNot Nothing Then
                    width = prod.Width.Value
                End If

                If prod.Height IsNot Nothing Then
                    height = prod.Height.Value
                End If

                subtotal = subtotal * length * width * height

            ElseIf prod.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseQtyPriceDimensionWeight Then 'weight dan volume
                Dim length As Decimal = 0
                Dim width As Decimal = 0
                Dim height As Decimal = 0

                If prod.Length IsNot Nothing Then
                    length = prod.Length.Value
                End If


                If prod.Width IsNot Nothing Then
                    width = prod.Width.Value
                End If

                If prod.Height IsNot Nothing Then
                    height = prod.Height.Value
                End If

                subtotal = subtotal * length * width * height


                If prod.Weight IsNot Nothing Then
                    subtotal *= prod.Weight.Value
                End If
            End If
        End If
        Row.Cells(SubtotalColumn.Index).Value = subtotal
        CalculateTotal()
    End Sub
    ''' <summary>
    ''' Sums the subtotal cells of both grids, skipping the new-row placeholder and blank cells. The
    ''' detail, item and combined totals are written with GlobalModule.DecimalFormat.
    ''' </summary>
    Sub CalculateTotal()
        Dim grandTotalDetailValue As Decimal = 0
        Dim grandTotalitemValue As Decimal = 0


        ' When neither grid has any rows, the labels get a plain "0" instead of a value in the
        ' decimal format.
        If VDataGridView3.Rows.Count > 0 Or ItemVDataGridView.Rows.Count > 0 Then
            Dim subtotalValueDetail As Decimal = 0
            Dim subtotalValueitem As Decimal = 0

            For Each row As DataGridViewRow In VDataGridView3.Rows
                If row.IsNewRow Then Continue For
                If row.Cells(SWODetailSubTotalColumn.Index).Value IsNot Nothing Then
                    If row.Cells(SWODetailSubTotalColumn.Index).Value.ToString.Trim <> "" Then
                        ' Subtotal cells are expected to hold numeric values, as written by the
                        ' two row-pricing methods; other text would make CDec throw.
                        subtotalValueDetail = CDec(row.Cells(SWODetailSubTotalColumn.Index).Value)

                        grandTotalDetailValue += subtotalValueDetail
                    End If
                End If
            Next

            DetailTotalValueLabel.Text = grandTotalDetailValue.ToString(GlobalModule.DecimalFormat)

            For Each row As DataGridViewRow In ItemVDataGridView.Rows
                If row.IsNewRow Then Continue For
                If row.Cells(SubtotalColumn.Index).Value IsNot Nothing Then
                    If row.Cells(SubtotalColumn.Index).Value.ToString.Trim <> "" Then
                        subtotalValueitem = CDec(row.Cells(SubtotalColumn.Index).Value)

                        grandTotalitemValue += subtotalValueitem
                    End If
                End If
            Next
            itemTotalValueLabel.Text = grandTotalitemValue.ToString(GlobalModule.DecimalFormat)

            GrandtotalValueLabel.Text = (grandTotalDetailValue + grandTotalitemValue).ToString(GlobalModule.DecimalFormat)
        Else
            DetailTotalValueLabel.Text = "0"
            itemTotalValueLabel.Text = "0"
            GrandtotalValueLabel.Text = "0"
        End If
    End Sub
#End Region

#Region "Calling"

    ''' <summary>
    ''' Opens the calling dialog and, on OK, saves a new calling record for the selected work order
    ''' and reloads the calling grid. The logged-in user is stored as both caller and creator.
    ''' Without a selected work order the button does nothing.
    ''' </summary>
    Private Sub InsertCallButton_Click(sender As Object, e As EventArgs) Handles InsertCallButton.Click

        If selectedwo IsNot Nothing Then
            Dim frm As New CallingForm
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim swoc As New ServiceWorkOrderCalling
                swoc.ServiceWorkOrderCallingNo = SQL.GenerateNo(DbTable.ServiceWorkOrderCalling, DbColumns.ServiceWorkOrderCallingNo, PrimaryColumns.StrNoServiceWorkOrderCalling, 15)
                swoc.ServiceWorkOrderNo = selectedwo.ServiceWorkOrderNo
                swoc.CallingBy = SQL.LoginUser.UserName
                swoc.CreatedBy = SQL.LoginUser.UserName
                swoc.CreatedOn = GlobalModule.Now()
                swoc.Title = frm.title
                swoc.Responses = frm.message
                SQL.SaveServiceWOrkOrderCalling(swoc, True)
                refreshcalling()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the calling grid from the database, newest first. The status bar switches to
    ''' loading and back to ready only when the page is not initializing.
    ''' </summary>
    Public Sub refreshcalling()
        If selectedwo IsNot Nothing Then
            If Not IsInitializing() Then
                GlobalModule.SetStatusLoading()
            End If
            ' The grid is cleared before reloading so that repeated refreshes do not duplicate
            ' rows.
            VDataGridView2.Rows.Clear()
            Dim calling = (From x As ServiceWorkOrderCalling In SQL.SelectTable(Of ServiceWorkOrderCalling)(DbColumns.ServiceWorkOrderNo, selectedwo.ServiceWorkOrderNo, "") Select x Order By x.CreatedOn Descending).ToList
            If calling.Count > 0 Then
                Dim rowIdx As Integer
                For Each c In calling
                    rowIdx = VDataGridView2.Rows.Add()
                    Dim row = VDataGridView2.Rows(rowIdx)
                    row.Cells(CallDateColumn.Index).Value = c.CreatedOn
                    row.Cells(TitleColumn.Index).Value = c.Title
                    row.Cells(ResponseColumn.Index).Value = c.Responses
                    row.Cells(CallingbyColumn.Index).Value = c.CallingBy
                Next
            End If

            If Not IsInitializing() Then
                SetStatusReady()
            End If
        End If
    End Sub
#End Region
#Region "Row Removed"

    ''' <summary>
    ''' Re-summing after a removal keeps the total labels from still counting the subtotals of
    ''' deleted rows.
    ''' </summary>
    Private Sub VDataGridView3_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles VDataGridView3.RowsRemoved
        CalculateTotal()
    End Sub
    Private Sub ItemVDataGridView_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles ItemVDataGridView.RowsRemoved
        CalculateTotal()
    End Sub


#End Region

#Region "Unit SL"


    ''' <summary>
    ''' After the unit cell of a detail row is validated, the row's price is reset from the
    ''' product's sales price and the row is repriced. This overwrites any price typed into the row
    ''' earlier.
    ''' </summary>
    Private Sub VDataGridView3_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView3.CellValidated
        If e.ColumnIndex = SWODetailUnitColumn.Index Then
            Dim row = VDataGridView3.Rows(e.RowIndex)
            Dim prod = SQL.SelectObject(Of Product)(DbColumns.ProductNo, row.Cells(SOWProductNoColumn.Index).Value, "")
            If prod Is Nothing Then
                Exit Sub
            End If

            Dim cell As DataGridViewComboBoxCell = row.Cells(SWODetailUnitColumn.Index)
            If cell.Value Is Nothing Then
                Exit Sub
            End If

            If prod.Unit <> cell.Value.ToString Then
                ' The unit cell's DataSource must be a List(Of ProductUnit); any other type makes
                ' CType throw InvalidCastException.
                Dim productunit = CType(cell.DataSource, List(Of ProductUnit))
                Dim pu = (From x As ProductUnit In productunit Where x.UnitName = cell.Value.ToString Select x)
                ' If no unit in the list matches the chosen name, the factor stays 1. Otherwise, a
                ' sales price of 10 with a conversion value of 12 sets the price to 120.
                Dim conversionvalue As Decimal = 1
                If pu.Count > 0 Then
                    conversionvalue = pu(0).ConvertionValue
                End If
                row.Cells(SOWProductDetailPrice.Index).Value = prod.SalesPrice * conversionvalue
            Else
                row.Cells(SOWProductDetailPrice.Index).Value = prod.SalesPrice
            End If

            CalculateDetailPrice(row.Index)
        End If
    End Sub

    ''' <summary>
    ''' Item-grid counterpart of the detail unit handler. It finishes with CalculateitemPrice, so
    ''' the weight and dimension factors are applied to the new price as well.
    ''' </summary>
    Private Sub ItemVDataGridView_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles ItemVDataGridView.CellValidated
        If e.ColumnIndex = UnitColumn.Index Then
            Dim row = ItemVDataGridView.Rows(e.RowIndex)
            Dim prod = SQL.SelectObject(Of Product)(DbColumns.ProductNo, row.Cells(ProductNoColumn.Index).Value, "")
            If prod Is Nothing Then
                Exit Sub
            End If

            Dim cell As DataGridViewComboBoxCell = row.Cells(UnitColumn.Index)
            If cell.Value Is Nothing Then
                Exit Sub
            End If
            If prod.Unit <> cell.Value.ToString Then
                Dim productunit = CType(cell.DataSource, List(Of ProductUnit))
                Dim pu = (From x As ProductUnit In productunit Where x.UnitName = cell.Value.ToString Select x)
                Dim conversionvalue As Decimal = 1
                If pu.Count > 0 Then
                    conversionvalue = pu(0).ConvertionValue
                End If
                row.Cells(PriceColumn.Index).Value = prod.SalesPrice * conversionvalue
            Else
                row.Cells(PriceColumn.Index).Value = prod.SalesPrice
            End If
            CalculateitemPrice(row.Index)
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Takes each serial number stored in the row's serial-number Tag out of the shared AllRowSN
    ''' list. As written, it returns True in every case.
    ''' </summary>
    Private Function DeleteValidation(RowIdx As Integer) As Boolean
        Dim row = ItemVDataGridView.Rows(RowIdx)

        If row.Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
            ' ToList copies the Tag's list, so the loop walks the copy while items are removed
            ' from AllRowSN.
            Dim SVS As List(Of ProductSerialNumberInherit) = (DirectCast(row.Cells(SerialNumberColumn.Index).Tag, List(Of ProductSerialNumberInherit))).ToList

            If SVS IsNot Nothing Then
                For Each vs In SVS
                    Dim SV As ProductSerialNumber = vs

                    AllRowSN.Remove(vs)
                Next
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Blocks the user from deleting an item row whose print count is above 0. Otherwise, the row's
    ''' serial numbers are released before the row is removed.
    ''' </summary>
    Private Sub ItemVDataGridView_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles ItemVDataGridView.UserDeletingRow
        If e.Row.Cells(TotalPrintColumn.Index).Value IsNot Nothing Then
            ' CInt throws if the print-count cell holds text that cannot be converted to a number.
            If CInt(e.Row.Cells(TotalPrintColumn.Index).Value) > 0 Then
                e.Cancel = True
                Return
            End If
        End If

        If Not DeleteValidation(e.Row.Index) Then
            e.Cancel = True
        Else

        End If
    End Sub


End Class
