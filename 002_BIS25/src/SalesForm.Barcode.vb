' Handles barcode scans into the sales grid and two cell-edit rules on the form's grids. A scan is
' first matched against a product ID or barcode. If that fails, it is matched against a product
' serial ID; a serial match shows its purchase details in ScanIMEIInfoLabel and is placed
' according to the product's control type. Each placed serial is recorded both in the form-wide
' AllRowSN list and in a list kept in the Tag of its grid row's serial cell. Wherever this code
' sets a row quantity, it then calls CalculateRow, CalculateTotal and CalculateRecurring in that
' order. The installment grid copies an entered amount into its must-pay cell, and the sales grid
' asks for confirmation when a price is at or below the product's average cost.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Control
Imports ZENTAVIO.AlriVio.Query
Imports System.Data.Common
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid
Imports IxroRel
Imports IxroRel.Control

Partial Public Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Resolves the scanned text to a product or a serial and puts it on VDataGridView1. Every path
    ''' that finishes normally clears and refocuses the textbox so the next scan starts empty.
    ''' </summary>
    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        ' A blank or whitespace-only scan does nothing. It only clears stray spaces and keeps
        ' focus on the scan box.
        If BarcodeMultiTypeTextBox.Text.Trim = "" Then
            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
            Exit Sub
        End If

        Dim SelectProduckWhere As String = ""
        ' Apostrophes are removed rather than escaped, because the value is concatenated straight
        ' into the SQL text. For example, the input AB'12 is searched as AB12.
        Dim InputBarcode1 As String = BarcodeMultiTypeTextBox.Text.Trim.Replace("'", "")
        ' One clause matches the input against either the product ID or the barcode column, so a
        ' scanner can send either value.
        SelectProduckWhere = DbTable.Product & "." & DbColumns.ProductID & "='" & InputBarcode1 & "' OR " & DbTable.Product & "." & DbColumns.BarcodeNo & "='" & InputBarcode1 & "'"

        SelectProduckWhere = SQL.ProductInQuery(SelectProduckWhere)
        Dim result As DataTable = SQL.SelectProduct(EnumProductType.Periodic, False, SelectProduckWhere, Nothing, Nothing, False)

        ' If several products match, only the first row is used. A product match always gets a new
        ' grid row, even when the same product is already listed, and no serial list is attached
        ' to it.
        If result.Rows.Count > 0 Then

            Dim rowindex As Integer = 0
            rowindex = VDataGridView1.Rows.Add

            UpdateRow(rowindex, result.Rows(0), Nothing, Nothing, Nothing, True)
        Else

            ' If no product matched, the input is looked up as a serial ID. This lookup uses the
            ' trimmed text with any apostrophes still in it. A miss on both lookups adds nothing
            ' and shows no message.
            Dim objSerialNumber As ZENTAVIO.ProductSerialNumber = SQL.SelectObject(Of ZENTAVIO.ProductSerialNumber)(DbColumns.ProductSerialNumberID, BarcodeMultiTypeTextBox.Text.Trim, "")

            If objSerialNumber IsNot Nothing Then

                ' The stock check applies only when negative quantities are disallowed. In that
                ' case a serial with Qty of 0 or less is refused, and the early exit leaves the
                ' scanned text in the box.
                If SQL.AllowQtyMinus = False Then
                    If objSerialNumber.Qty <= 0 Then
                        MessageBox.ShowNotEnoughQty()
                        BarcodeMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If

                Dim objProduct As ZENTAVIO.Product = SQL.SelectObject(Of ZENTAVIO.Product)(DbColumns.ProductNo, objSerialNumber.ProductNo, "")

                ' Here the serial number is escaped by doubling its apostrophes, because it is
                ' embedded in the WHERE clause of the purchase view query.
                Dim sourcetable As DataTable = SQL.SelectInherit(EnumSelectInheritType.PurchaseSNView, " WHERE " & DbTable.ProductSerialNumber & "." & DbColumns.ProductSerialNumberNo & "='" & Replace(objSerialNumber.ProductSerialNumberNo, "'", "''") & "'", False)
                If sourcetable IsNot Nothing Then
                    ' Only the first purchase row is used for the info label. If the view returns
                    ' nothing, the label keeps its previous text.
                    If sourcetable.Rows.Count > 0 Then
                        Dim Info1 As String = " SN INFO " & objSerialNumber.ProductSerialNumberID & vbNewLine
                        Dim row As DataRow = sourcetable.Rows(0)

                        ' The label's first line pairs the purchase date, formatted with
                        ' MySettings.DateFormat, with the purchase price. The supplier and the
                        ' same price, labelled as cost, follow on the next two lines.
                        Info1 = Info1 & " Tgl Beli: " & CDate(row(DbColumns.PurchaseDate)).ToString(MySettings.DateFormat) & " " & CDec(row(DbColumns.Price)).ToString(DecimalFormat) & vbNewLine
                        Info1 = Info1 & " Supplier: " & CStr(row(DbColumns.SupplierName)) & vbNewLine
                        Info1 = Info1 & " Modal: " & CDec(row(DbColumns.Price)).ToString(DecimalFormat) & vbNewLine
                        ScanIMEIInfoLabel.Text = Info1
                    End If
                End If

                ' SN-controlled products accept each serial ID only once per sale. Exp-controlled
                ' products allow repeat scans of the same serial to add quantity.
                If objProduct.ProductControlTypeNo = EnumProductControlType.SNControl Then

                    ' AllRowSN holds every serial entry placed on the grid across all rows, so a
                    ' repeat scan is detected no matter which row holds the serial.
                    Dim selected = From x In AllRowSN
                                   Where x.ProductSerialNumberID = objSerialNumber.ProductSerialNumberID
                                   Select x

                    ' On the first scan of this serial, it gets its own new row with quantity 1
                    ' and a one-entry serial list.
                    If selected.Count = 0 Then

                        Dim objTemp As New ProductSerialNumberInherit
                        objTemp.ExpiredDate = objSerialNumber.ExpiredDate
                        objTemp.ProductNo = objSerialNumber.ProductNo
                        objTemp.ProductSerialNumberID = objSerialNumber.ProductSerialNumberID
                        objTemp.ProductSerialNumberNo = objSerialNumber.ProductSerialNumberNo
                        objTemp.Qty = 1
                        objTemp.RefNo = objSerialNumber.RefNo

                        ' The order matters: UpdateRow fills the product data first, then the
                        ' quantity is set, and only then do CalculateRow, CalculateTotal and
                        ' CalculateRecurring run, so the totals see the new quantity. ShowInfo is
                        ' called only on this path.
                        Dim gridRowIndex As Integer = VDataGridView1.Rows.Add
                        UpdateRow(gridRowIndex, objProduct, Nothing, Nothing, Nothing, True)
                        ShowInfo(gridRowIndex)
                        VDataGridView1.Rows(gridRowIndex).Cells(QtyColumn.Index).Value = 1

                        CalculateRow(gridRowIndex, Nothing)
                        CalculateTotal()
                        CalculateRecurring()

                        Dim templist As New List(Of ProductSerialNumberInherit)
                        templist.Add(objTemp)
                        ' The serial list lives in the Tag of the row's serial cell. Other code on
                        ' the form can read it there to know which serials the row covers.
                        VDataGridView1.Rows(gridRowIndex).Cells(SerialNumberColumn.Index).Tag = templist

                        ' Registering the entry in AllRowSN is what makes a later scan of the same
                        ' serial fall into the duplicate branch.
                        AllRowSN.Add(objTemp)

                    Else

                        selected = From x In AllRowSN
                                   Where x.ProductSerialNumberID = objSerialNumber.ProductSerialNumberID
                                   Select x
                        If selected.Count = 0 Then
                            Dim objTemp As New ProductSerialNumberInherit
                            objTemp.ExpiredDate = objSerialNumber.ExpiredDate
                            objTemp.ProductNo = objSerialNumber.ProductNo
                            objTemp.ProductSerialNumberID = objSerialNumber.ProductSerialNumberID
                            objTemp.ProductSerialNumberNo = objSerialNumber.ProductSerialNumberNo
                            objTemp.Qty = 1
                            objTemp.RefNo = objSerialNumber.RefNo

                            Dim gridRowIndex As Integer
                            ' FindRow locates an existing row for the product so that the serial
                            ' is merged into it instead of opening a second row.
                            Dim alreadyonRow As DataGridViewRow = FindRow(objProduct)

                            If alreadyonRow IsNot Nothing Then
                                ' An empty or blank quantity cell counts as 0, so it becomes 1.
                                ' Otherwise the value is converted with CDec and increased by one,
                                ' so 2 becomes 3.
                                If alreadyonRow.Cells(QtyColumn.Index).Value IsNot Nothing Then
                                    If alreadyonRow.Cells(QtyColumn.Index).Value.ToString.Trim <> "" Then
                                        alreadyonRow.Cells(QtyColumn.Index).Value = CDec(alreadyonRow.Cells(QtyColumn.Index).Value) + 1
                                    Else
                                        alreadyonRow.Cells(QtyColumn.Index).Value = 1
                                    End If
                                Else
                                    alreadyonRow.Cells(QtyColumn.Index).Value = 1
                                End If

                                gridRowIndex = alreadyonRow.Index
                                CalculateRow(gridRowIndex, Nothing)
                                CalculateTotal()
                                CalculateRecurring()

                                ' The serial is appended to the row's existing list when there is
                                ' one. Otherwise a new one-entry list is stored in the Tag.
                                If Not VDataGridView1.Rows(gridRowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                    Dim SerialNumberList As List(Of ProductSerialNumberInherit) = VDataGridView1.Rows(gridRowIndex).Cells(SerialNumberColumn.Index).Tag
                                    SerialNumberList.Add(objTemp)
                                    VDataGridView1.Rows(gridRowIndex).Cells(SerialNumberColumn.Index).Tag = SerialNumberList
                                Else
                                    Dim ListSerial As New List(Of ProductSerialNumberInherit)
                                    ListSerial.Add(objTemp)
                                    alreadyonRow.Cells(SerialNumberColumn.Index).Tag = ListSerial
                                End If

                            Else

                                gridRowIndex = VDataGridView1.Rows.Add
                                UpdateRow(gridRowIndex, objProduct, Nothing, Nothing, Nothing, True)
                                VDataGridView1.Rows(gridRowIndex).Cells(QtyColumn.Index).Value = 1
                                CalculateRow(gridRowIndex, Nothing)
                                CalculateTotal()
                                CalculateRecurring()
                                Dim ListSerial As New List(Of ProductSerialNumberInherit)
                                ListSerial.Add(objTemp)
                                VDataGridView1.Rows(gridRowIndex).Cells(SerialNumberColumn.Index).Tag = ListSerial

                            End If

                            AllRowSN.Add(objTemp)
                        Else
                            ' For an SN-controlled product, a serial already in AllRowSN is
                            ' refused with an error box and the grid is left unchanged. The
                            ' textbox is still cleared afterwards.
                            MsgBox("Imei sudah terdaftar", MsgBoxStyle.Critical, MessageboxTitle)
                        End If

                    End If

                ElseIf objProduct.ProductControlTypeNo = EnumProductControlType.ExpControl Then

                    ' For an exp-controlled product, the first scan of a serial always opens a new
                    ' row, even if the same product already has a row on the grid.
                    Dim selected = From x In AllRowSN
                                   Where x.ProductSerialNumberID = objSerialNumber.ProductSerialNumberID
                                   Select x

                    If selected.Count = 0 Then
                        Dim objTemp As New ProductSerialNumberInherit
                        objTemp.ExpiredDate = objSerialNumber.ExpiredDate
                        objTemp.ProductNo = objSerialNumber.ProductNo
                        objTemp.ProductSerialNumberID = objSerialNumber.ProductSerialNumberID
                        objTemp.ProductSerialNumberNo = objSerialNumber.ProductSerialNumberNo
                        objTemp.Qty = 1
                        objTemp.RefNo = objSerialNumber.RefNo

                        ' The same order applies here: fill the row, set the quantity to 1,
                        ' recalculate, then attach the serial list and register the entry in
                        ' AllRowSN.
                        Dim gridRowIndex As Integer = VDataGridView1.Rows.Add
                        UpdateRow(gridRowIndex, objProduct, Nothing, Nothing, Nothing, True)
                        VDataGridView1.Rows(gridRowIndex).Cells(QtyColumn.Index).Value = 1
                        CalculateRow(gridRowIndex, Nothing)
                        CalculateTotal()
                        CalculateRecurring()
                        Dim ListSerial As New List(Of ProductSerialNumberInherit)
                        ListSerial.Add(objTemp)
                        VDataGridView1.Rows(gridRowIndex).Cells(SerialNumberColumn.Index).Tag = ListSerial

                        AllRowSN.Add(objTemp)

                    Else
                        selected = From x In AllRowSN
                                   Where x.ProductSerialNumberID = objSerialNumber.ProductSerialNumberID
                                   Select x

                        If selected.Count = 0 Then
                            Dim objTemp As New ProductSerialNumberInherit
                            objTemp.ExpiredDate = objSerialNumber.ExpiredDate
                            objTemp.ProductNo = objSerialNumber.ProductNo
                            objTemp.ProductSerialNumberID = objSerialNumber.ProductSerialNumberID
                            objTemp.ProductSerialNumberNo = objSerialNumber.ProductSerialNumberNo
                            objTemp.Qty = 1
                            objTemp.RefNo = objSerialNumber.RefNo

                            ' The row is found by product, not by serial, so different serials of
                            ' one product accumulate in a single row.
                            Dim alreadyonRow As DataGridViewRow = FindRow(objProduct)
                            Dim gridRowIndex As Integer
                            If Not alreadyonRow Is Nothing Then
                                If alreadyonRow.Cells(QtyColumn.Index).Value IsNot Nothing Then
                                    If alreadyonRow.Cells(QtyColumn.Index).Value.ToString.Trim <> "" Then
                                        alreadyonRow.Cells(QtyColumn.Index).Value = CDec(alreadyonRow.Cells(QtyColumn.Index).Value) + 1
                                    Else
                                        alreadyonRow.Cells(QtyColumn.Index).Value = 1
                                    End If
                                Else
                                    alreadyonRow.Cells(QtyColumn.Index).Value = 1
                                End If
                                gridRowIndex = alreadyonRow.Index
                                CalculateRow(gridRowIndex, Nothing)
                                CalculateTotal()
                                CalculateRecurring()

                                If Not VDataGridView1.Rows(gridRowIndex).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                    Dim SerialNumberList As List(Of ProductSerialNumberInherit) = VDataGridView1.Rows(gridRowIndex).Cells(SerialNumberColumn.Index).Tag
                                    SerialNumberList.Add(objTemp)
                                    VDataGridView1.Rows(gridRowIndex).Cells(SerialNumberColumn.Index).Tag = SerialNumberList
                                Else
                                    Dim ListSerial As New List(Of ProductSerialNumberInherit)
                                    ListSerial.Add(objTemp)
                                    alreadyonRow.Cells(SerialNumberColumn.Index).Tag = ListSerial
                                End If
                            Else
                                gridRowIndex = VDataGridView1.Rows.Add
                                UpdateRow(gridRowIndex, objProduct, Nothing, Nothing, Nothing, True)
                                VDataGridView1.Rows(gridRowIndex).Cells(QtyColumn.Index).Value = 1
                                CalculateRow(gridRowIndex, Nothing)
                                CalculateTotal()
                                CalculateRecurring()
                                Dim ListSerial As New List(Of ProductSerialNumberInherit)
                                ListSerial.Add(objTemp)
                                VDataGridView1.Rows(gridRowIndex).Cells(SerialNumberColumn.Index).Tag = ListSerial

                            End If

                            AllRowSN.Add(objTemp)

                        Else

                            ' A repeat scan of a serial already in AllRowSN adds one unit to the
                            ' product's row. If that row has since been removed from the grid, a
                            ' fresh row is created further down instead.
                            Dim alreadyonRow As DataGridViewRow = FindRow(objProduct)

                            If alreadyonRow IsNot Nothing Then
                                ' The quantity rule is the same as before: a missing or blank cell
                                ' becomes 1, and a number is increased by one.
                                If alreadyonRow.Cells(QtyColumn.Index).Value IsNot Nothing Then
                                    If alreadyonRow.Cells(QtyColumn.Index).Value.ToString.Trim <> "" Then
                                        alreadyonRow.Cells(QtyColumn.Index).Value = CDec(alreadyonRow.Cells(QtyColumn.Index).Value) + 1
                                    Else
                                        alreadyonRow.Cells(QtyColumn.Index).Value = 1
                                    End If
                                Else
                                    alreadyonRow.Cells(QtyColumn.Index).Value = 1
                                End If

                                If Not VDataGridView1.Rows(alreadyonRow.Index).Cells(SerialNumberColumn.Index).Tag Is Nothing Then
                                    Dim SerialNumberList As List(Of ProductSerialNumberInherit) = VDataGridView1.Rows(alreadyonRow.Index).Cells(SerialNumberColumn.Index).Tag

                                    ' The row's own serial list is searched for this serial ID. A
                                    ' match means the serial was scanned into this row before.
                                    Dim selected1 = From x In SerialNumberList
                                                    Where x.ProductSerialNumberID = objSerialNumber.ProductSerialNumberID
                                                    Select x

                                    ' For a match, the matched entry's Qty is raised by one rather
                                    ' than a second entry being added for the same serial ID.
                                    If selected1.Count > 0 Then
                                        Dim foundSerial As ProductSerialNumberInherit = selected1.ToList(0)
                                        Dim serialEntity = foundSerial
                                        serialEntity.Qty = serialEntity.Qty + 1

                                    Else
                                        ' If the serial is not in this row's list, a new entry is
                                        ' added to the list and to AllRowSN. This happens when the
                                        ' serial sits in AllRowSN but belongs to a different row.
                                        Dim objTemp As New ProductSerialNumberInherit
                                        objTemp.ExpiredDate = objSerialNumber.ExpiredDate
                                        objTemp.ProductNo = objSerialNumber.ProductNo
                                        objTemp.ProductSerialNumberID = objSerialNumber.ProductSerialNumberID
                                        objTemp.ProductSerialNumberNo = objSerialNumber.ProductSerialNumberNo
                                        objTemp.Qty = 1
                                        objTemp.RefNo = objSerialNumber.RefNo
                                        SerialNumberList.Add(objTemp)

                                        AllRowSN.Add(objTemp)
                                    End If
                                    ' The list is written back to the same Tag it was read from,
                                    ' keeping the row and its serial list together.
                                    VDataGridView1.Rows(alreadyonRow.Index).Cells(SerialNumberColumn.Index).Tag = SerialNumberList
                                Else

                                    ' A row without a serial list gets a new list holding just
                                    ' this serial, and the entry is also added to AllRowSN.
                                    Dim objTemp As New ProductSerialNumberInherit
                                    objTemp.ExpiredDate = objSerialNumber.ExpiredDate
                                    objTemp.ProductNo = objSerialNumber.ProductNo
                                    objTemp.ProductSerialNumberID = objSerialNumber.ProductSerialNumberID
                                    objTemp.ProductSerialNumberNo = objSerialNumber.ProductSerialNumberNo
                                    objTemp.Qty = 1
                                    objTemp.RefNo = objSerialNumber.RefNo
                                    Dim ListSerial As New List(Of ProductSerialNumberInherit)
                                    ListSerial.Add(objTemp)
                                    alreadyonRow.Cells(SerialNumberColumn.Index).Tag = ListSerial
                                    AllRowSN.Add(objTemp)
                                End If

                                ' Here the recalculation runs after both the quantity and the
                                ' serial list have been updated, and it uses the row's own index.
                                CalculateRow(alreadyonRow.Index, Nothing)
                                CalculateTotal()
                                CalculateRecurring()
                            Else
                                ' If no row for the product is on the grid, a new row is created
                                ' with quantity 1, a one-entry serial list and a new AllRowSN
                                ' entry.
                                Dim objTemp As New ProductSerialNumberInherit
                                objTemp.ExpiredDate = objSerialNumber.ExpiredDate
                                objTemp.ProductNo = objSerialNumber.ProductNo
                                objTemp.ProductSerialNumberID = objSerialNumber.ProductSerialNumberID
                                objTemp.ProductSerialNumberNo = objSerialNumber.ProductSerialNumberNo
                                objTemp.Qty = 1
                                objTemp.RefNo = objSerialNumber.RefNo

                                Dim gridRowIndex As Integer = VDataGridView1.Rows.Add
                                UpdateRow(gridRowIndex, objProduct, Nothing, Nothing, Nothing, True)
                                VDataGridView1.Rows(gridRowIndex).Cells(QtyColumn.Index).Value = 1
                                CalculateRow(gridRowIndex, Nothing)
                                CalculateTotal()
                                CalculateRecurring()
                                Dim ListSerial As New List(Of ProductSerialNumberInherit)
                                ListSerial.Add(objTemp)
                                VDataGridView1.Rows(gridRowIndex).Cells(SerialNumberColumn.Index).Tag = ListSerial
                                AllRowSN.Add(objTemp)
                            End If
                        End If
                    End If

                End If
            End If

        End If

        ' This is reached after a product match, after every serial path, and also when nothing
        ' matched. The exits at the blank check and at the stock check skip it.
        BarcodeMultiTypeTextBox.Text = ""
        BarcodeMultiTypeTextBox.Focus()
    End Sub

    Private Sub SupplierMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CustomerMultiColumnComboBox.SelectedIndexChanged
    End Sub


    Private Sub CicilanVDataGridView_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles CicilanVDataGridView.CellBeginEdit

    End Sub

    Private Sub CicilanVDataGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles CicilanVDataGridView.CellContentClick

    End Sub

    ''' <summary>
    ''' Only edits to the amount column have an effect. A blank amount leaves MustPay as it was, and
    ''' a non-blank amount is converted with CDec and copied to MustPay.
    ''' </summary>
    Private Sub CicilanVDataGridView_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles CicilanVDataGridView.CellEndEdit
        If e.ColumnIndex = AmountColumn.Index Then

            Dim startcalculate As Integer
            If CicilanVDataGridView.Rows(e.RowIndex).Cells(AmountColumn.Index).Value Is Nothing OrElse CicilanVDataGridView.Rows(e.RowIndex).Cells(AmountColumn.Index).Value.ToString.Trim = "" Then
                startcalculate = 0
            Else
                startcalculate = 1
            End If


            ' startcalculate is used as a flag, where any nonzero value counts as True.
            If startcalculate Then
                CicilanVDataGridView.Rows(e.RowIndex).Cells(MustPayColumn.Index).Value = CDec(CicilanVDataGridView.Rows(e.RowIndex).Cells(AmountColumn.Index).Value)
            End If


        End If

    End Sub

    ''' <summary>
    ''' Checks a sales-grid price against the product's average cost before the edit is committed.
    ''' Setting e.Cancel keeps the user in the cell.
    ''' </summary>
    Private Sub VDataGridView1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles VDataGridView1.CellValidating
        If e.ColumnIndex = PriceColumn.Index Then
            Dim objProduct As ZENTAVIO.Product

            ' The product object is stored in the Tag of the row's product ID cell. Rows without
            ' one skip the whole check.
            objProduct = VDataGridView1.Rows(e.RowIndex).Cells(ProductIDColumn.Index).Tag
            If Not objProduct Is Nothing Then
                Dim AlinputPrice As Decimal = 0
                Dim startcalculate As Integer
                ' A blank entry is not parsed, so AlinputPrice stays 0. With an average cost of 0
                ' or more, that still triggers the cost prompt below.
                If e.FormattedValue Is Nothing OrElse e.FormattedValue.ToString.Trim = "" Then
                    startcalculate = 0
                Else
                    startcalculate = 1
                End If


                If startcalculate Then
                    ' The text is parsed with NumberStyles.Any in the current culture, so currency
                    ' symbols and group separators are accepted. Text that cannot be parsed
                    ' cancels the edit without any message.
                    If Not Decimal.TryParse(e.FormattedValue.ToString, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, AlinputPrice) Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

                ' Service products have no cost to compare against, so any parsable price is
                ' accepted.
                If objProduct.ProductTypeNo = EnumProductType.Service Then Exit Sub

                ' An equal price also triggers the prompt. For example, with an average cost of
                ' 10000, an entry of 10000 or 9500 asks for confirmation and 10500 does not.
                ' Answering No cancels the edit, and answering Yes lets the price stand.
                If objProduct.AVGPrice >= AlinputPrice Then
                    If MsgBox("Harga jual anda dibawah atau sama dengan harga modal " & objProduct.AVGPrice.ToString(DecimalFormat) & ". Lanjutkan?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.No Then
                        e.Cancel = True
                    Else
                    End If


                Else

                End If

            End If
        End If

    End Sub

End Class
