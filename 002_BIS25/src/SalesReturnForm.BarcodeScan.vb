Imports ZENTAVIO.AlriVio.MySettings
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio.Query

Partial Public Class SalesReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' scan imei
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click

        If BarcodeMultiTypeTextBox.Text.Trim = "" Then

            BarcodeMultiTypeTextBox.Text = ""
            BarcodeMultiTypeTextBox.Focus()
            Exit Sub
        End If

        Dim barcode As String = BarcodeMultiTypeTextBox.Text.Trim.Replace("'", "")


        Dim Temp As String = DbTable.Product & "." & DbColumns.ProductID & "='" & barcode & "' OR " & DbTable.Product & "." & DbColumns.BarcodeNo & "='" & barcode & "'"

        Temp = SQL.ProductInQuery(Temp)

        Dim dtProduct As DataTable = SQL.SelectProduct(EnumProductType.AllProduct, False, Temp, Nothing, Nothing, False)

        If dtProduct.Rows.Count > 0 Then
            Dim RowIndex As Integer

            RowIndex = VDataGridView1.Rows.Add()
            UpdateRow(RowIndex, dtProduct.Rows(0), Nothing, Nothing, Nothing, True)

        Else


            '
            ' CEK SERIAL NUMBER
            '
            Dim dbRowSN As ZENTAVIO.ProductSerialNumber = SQL.SelectObject(Of ZENTAVIO.ProductSerialNumber)(DbColumns.ProductSerialNumberID, BarcodeMultiTypeTextBox.Text.Trim, "")
            If dbRowSN IsNot Nothing Then
                Dim dbRowProduct As ZENTAVIO.Product = SQL.SelectObject(Of ZENTAVIO.Product)(DbColumns.ProductNo, dbRowSN.ProductNo, "")

                If dbRowProduct.ProductControlTypeNo = EnumProductControlType.SNControl Then
                    ' cek apakah sudah ada produk serial di grid 
                    Dim dbLVS = From p As ZENTAVIO.AlriVio.ProductSerialNumberInherit In AllRowSN Where p.ProductNo = dbRowProduct.ProductNo Select p
                    If dbLVS.Count = 0 Then

                        Dim dbRowSNTemp As New ZENTAVIO.AlriVio.ProductSerialNumberInherit
                        dbRowSNTemp.ExpiredDate = dbRowSN.ExpiredDate
                        dbRowSNTemp.ProductNo = dbRowSN.ProductNo
                        dbRowSNTemp.ProductSerialNumberID = dbRowSN.ProductSerialNumberID
                        dbRowSNTemp.ProductSerialNumberNo = dbRowSN.ProductSerialNumberNo
                        dbRowSNTemp.Qty = 1
                        dbRowSNTemp.RefNo = dbRowSN.RefNo
                        Dim RowIndex As Integer

                        RowIndex = VDataGridView1.Rows.Add()
                        UpdateRow(RowIndex, dbRowProduct, Nothing, Nothing, Nothing, True)
                        VDataGridView1.Rows(RowIndex).Cells(QtyColumn.Index).Value = 1
                        CalculateRow(RowIndex)
                        CalculateTotal()
                        Dim dblsSNTemp As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
                        dblsSNTemp.Add(dbRowSNTemp)
                        VDataGridView1.Rows(RowIndex).Cells(Me.SerialNumberColumn.Index).Tag = dblsSNTemp
                        AllRowSN.Add(dbRowSNTemp)
                    Else
                        Dim dba = From p As ZENTAVIO.AlriVio.ProductSerialNumberInherit In AllRowSN Where p.ProductSerialNumberNo = dbRowSN.ProductSerialNumberNo Select p
                        If dba.Count = 0 Then


                            Dim dbRowSNTemp As New ZENTAVIO.AlriVio.ProductSerialNumberInherit
                            dbRowSNTemp.ExpiredDate = dbRowSN.ExpiredDate
                            dbRowSNTemp.ProductNo = dbRowSN.ProductNo
                            dbRowSNTemp.ProductSerialNumberID = dbRowSN.ProductSerialNumberID
                            dbRowSNTemp.ProductSerialNumberNo = dbRowSN.ProductSerialNumberNo
                            dbRowSNTemp.Qty = 1
                            dbRowSNTemp.RefNo = dbRowSN.RefNo

                            Dim dr As DataGridViewRow = FindRow(dbRowProduct)
                            If dr IsNot Nothing Then

                                If dr.Cells(QtyColumn.Index).Value IsNot Nothing Then

                                    If dr.Cells(QtyColumn.Index).Value.ToString.Trim <> "" Then

                                        dr.Cells(QtyColumn.Index).Value =
                                            CDec(dr.Cells(QtyColumn.Index).Value) + 1
                                    Else
                                        dr.Cells(QtyColumn.Index).Value = 1
                                    End If
                                Else
                                    dr.Cells(QtyColumn.Index).Value = 1
                                End If
                                CalculateRow(dr.Index)
                                CalculateTotal()

                                If VDataGridView1.Rows(dr.Index).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then

                                    Dim ls As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) =
                                        VDataGridView1.Rows(dr.Index).Cells(SerialNumberColumn.Index).Tag

                                    ls.Add(dbRowSNTemp)
                                    VDataGridView1.Rows(dr.Index).Cells(SerialNumberColumn.Index).Tag = ls
                                Else
                                    Dim dblsSNTemp As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
                                    dblsSNTemp.Add(dbRowSNTemp)
                                    dr.Cells(Me.SerialNumberColumn.Index).Tag = dblsSNTemp
                                End If
                            Else
                                Dim RowIndex As Integer

                                RowIndex = VDataGridView1.Rows.Add()
                                UpdateRow(RowIndex, dbRowProduct, Nothing, Nothing, Nothing, True)
                                Me.VDataGridView1.Rows(RowIndex).Cells(QtyColumn.Index).Value = 1
                                CalculateRow(RowIndex)
                                CalculateTotal()
                                Dim dblsSNTemp As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
                                dblsSNTemp.Add(dbRowSNTemp)
                                Me.VDataGridView1.Rows(RowIndex).Cells(Me.SerialNumberColumn.Index).Tag = dblsSNTemp

                            End If

                            AllRowSN.Add(dbRowSNTemp)
                        Else
                            MsgBox("Imei sudah terdaftar", MsgBoxStyle.Critical, MessageboxTitle)
                        End If
                    End If

                ElseIf dbRowProduct.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                    Dim dbRowTempSN = From p As ZENTAVIO.AlriVio.ProductSerialNumberInherit In AllRowSN Where p.ProductNo = dbRowProduct.ProductNo Select p
                    If dbRowTempSN.Count = 0 Then 'tambahkan rows baru dan serial number baru

                        Dim dbRowSNTemp As New ZENTAVIO.AlriVio.ProductSerialNumberInherit
                        dbRowSNTemp.ExpiredDate = dbRowSN.ExpiredDate
                        dbRowSNTemp.ProductNo = dbRowSN.ProductNo
                        dbRowSNTemp.ProductSerialNumberID = dbRowSN.ProductSerialNumberID
                        dbRowSNTemp.ProductSerialNumberNo = dbRowSN.ProductSerialNumberNo
                        dbRowSNTemp.Qty = 1
                        dbRowSNTemp.RefNo = dbRowSN.RefNo
                        Dim RowIndex As Integer

                        RowIndex = VDataGridView1.Rows.Add()
                        UpdateRow(RowIndex, dbRowProduct, Nothing, Nothing, Nothing, True)
                        VDataGridView1.Rows(RowIndex).Cells(QtyColumn.Index).Value = 1
                        CalculateRow(RowIndex)
                        CalculateTotal()
                        Dim dblsSNTemp As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
                        dblsSNTemp.Add(dbRowSNTemp)
                        VDataGridView1.Rows(RowIndex).Cells(Me.SerialNumberColumn.Index).Tag = dblsSNTemp
                        AllRowSN.Add(dbRowSNTemp)
                    Else
                        Dim dr As DataGridViewRow = FindRow(dbRowProduct)
                        If dr IsNot Nothing Then
                            If dr.Cells(QtyColumn.Index).Value IsNot Nothing Then
                                If dr.Cells(QtyColumn.Index).Value.ToString.Trim <> "" Then
                                    dr.Cells(QtyColumn.Index).Value = CDec(dr.Cells(QtyColumn.Index).Value) + 1
                                Else
                                    dr.Cells(QtyColumn.Index).Value = 1
                                End If
                            Else
                                dr.Cells(QtyColumn.Index).Value = 1
                            End If
                            If VDataGridView1.Rows(dr.Index).Cells(SerialNumberColumn.Index).Tag IsNot Nothing Then
                                Dim ls As List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit) = VDataGridView1.Rows(dr.Index).Cells(SerialNumberColumn.Index).Tag
                                Dim dbproductSNInherit = From p As ZENTAVIO.AlriVio.ProductSerialNumberInherit In ls Where p.ProductSerialNumberNo = dbRowSN.ProductSerialNumberNo Select p
                                If dbproductSNInherit.Count > 0 Then
                                    Dim i As ZENTAVIO.AlriVio.ProductSerialNumberInherit = dbproductSNInherit.ToList(0)
                                    i.Qty += 1
                                Else
                                    Dim dbRowSNTemp As New ZENTAVIO.AlriVio.ProductSerialNumberInherit
                                    dbRowSNTemp.ExpiredDate = dbRowSN.ExpiredDate
                                    dbRowSNTemp.ProductNo = dbRowSN.ProductNo
                                    dbRowSNTemp.ProductSerialNumberID = dbRowSN.ProductSerialNumberID
                                    dbRowSNTemp.ProductSerialNumberNo = dbRowSN.ProductSerialNumberNo
                                    dbRowSNTemp.Qty = 1
                                    dbRowSNTemp.RefNo = dbRowSN.RefNo
                                    ls.Add(dbRowSNTemp)
                                    AllRowSN.Add(dbRowSNTemp)
                                End If
                                VDataGridView1.Rows(dr.Index).Cells(SerialNumberColumn.Index).Tag = ls
                            Else

                                Dim dbRowSNTemp As New ZENTAVIO.AlriVio.ProductSerialNumberInherit
                                dbRowSNTemp.ExpiredDate = dbRowSN.ExpiredDate
                                dbRowSNTemp.ProductNo = dbRowSN.ProductNo
                                dbRowSNTemp.ProductSerialNumberID = dbRowSN.ProductSerialNumberID
                                dbRowSNTemp.ProductSerialNumberNo = dbRowSN.ProductSerialNumberNo
                                dbRowSNTemp.Qty = 1
                                dbRowSNTemp.RefNo = dbRowSN.RefNo
                                Dim dblsSNTemp As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
                                dblsSNTemp.Add(dbRowSNTemp)
                                dr.Cells(Me.SerialNumberColumn.Index).Tag = dblsSNTemp
                                AllRowSN.Add(dbRowSNTemp)
                            End If
                            CalculateRow(dr.Index)
                            CalculateTotal()
                        Else
                            Dim dbRowSNTemp As New ZENTAVIO.AlriVio.ProductSerialNumberInherit
                            dbRowSNTemp.ExpiredDate = dbRowSN.ExpiredDate
                            dbRowSNTemp.ProductNo = dbRowSN.ProductNo
                            dbRowSNTemp.ProductSerialNumberID = dbRowSN.ProductSerialNumberID
                            dbRowSNTemp.ProductSerialNumberNo = dbRowSN.ProductSerialNumberNo
                            dbRowSNTemp.Qty = 1
                            dbRowSNTemp.RefNo = dbRowSN.RefNo
                            Dim RowIndex As Integer

                            RowIndex = VDataGridView1.Rows.Add()
                            UpdateRow(RowIndex, dbRowProduct, Nothing, Nothing, Nothing, True)
                            VDataGridView1.Rows(RowIndex).Cells(QtyColumn.Index).Value = 1
                            CalculateRow(RowIndex)
                            CalculateTotal()
                            Dim dblsSNTemp As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
                            dblsSNTemp.Add(dbRowSNTemp)
                            VDataGridView1.Rows(RowIndex).Cells(Me.SerialNumberColumn.Index).Tag = dblsSNTemp
                            AllRowSN.Add(dbRowSNTemp)
                        End If
                    End If
                End If


            End If

        End If

        BarcodeMultiTypeTextBox.Text = ""
        BarcodeMultiTypeTextBox.Focus()

    End Sub

    Private Sub VDataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles VDataGridView1.DataError
        e.Cancel = True
    End Sub

    Private Sub VDataGridView1_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles VDataGridView1.UserDeletedRow
        DeleteChildRow(e.Row)
    End Sub


    Private Sub SaveAndPrintSNToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Save(False, True)

    End Sub


    Private Sub InsertClipboardButton_Click(sender As Object, e As EventArgs) Handles InsertClipboardButton.Click
        Dim clip() As Char = {ChrW(13), ChrW(10)}
        Dim clipboardRows As String() = Clipboard.GetText.Split(clip)
        Dim dtlsProduct As List(Of ZENTAVIO.Product) = SQL.SelectTable(Of ZENTAVIO.Product)(Nothing)
        Dim ldtarProductDetail As List(Of ZENTAVIO.ProductDetail) = SQL.SelectTable(Of ZENTAVIO.ProductDetail)(Nothing)
        Dim AllProductUnits As List(Of ZENTAVIO.ProductUnit) = SQL.SelectTable(Of ZENTAVIO.ProductUnit)(Nothing)

        For I As Integer = 0 To clipboardRows.Length - 1 Step 1
            If clipboardRows(I).Trim <> "" Then

                Dim RowData As String() = clipboardRows(I).Split(ChrW(9))

                Dim clipProduct As ZENTAVIO.Product = (From p In dtlsProduct Where p.ProductNo = RowData(0) Select p).FirstOrDefault
                If clipProduct Is Nothing Then

                Else

                    Dim RowIndex As Integer = VDataGridView1.Rows.Add
                    Dim dr As DataGridViewRow = VDataGridView1.Rows(RowIndex)

                    dr.Cells(ProductIDColumn.Index).Value = RowData(0)

                    UpdateRow(RowIndex, clipProduct, dtlsProduct, ldtarProductDetail, AllProductUnits, True)

                    dr.Cells(PriceColumn.Index).Value = 0
                    dr.Cells(DiscountColumn.Index).Value = 0

                    dr.Cells(ProductIDColumn.Index).Value = clipProduct.ProductID

                    If RowData.Length > 1 Then

                        dr.Cells(ProductNameColumn.Index).Value = clipProduct.ProductName

                        If RowData.Length > 2 Then

                            dr.Cells(QtyColumn.Index).Value = RowData(2)

                            If RowData.Length > 3 Then
                                Dim unitColumn1 As DataGridViewComboBoxCell =
                                    DirectCast(dr.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                                Dim ls As List(Of ZENTAVIO.ProductUnit) = unitColumn1.DataSource

                                Dim dbProductUnit = From p As ZENTAVIO.ProductUnit In ls Where p.UnitName = RowData(3) Select p
                                If dbProductUnit.Count = 0 Then

                                    Dim dbRowProductUnitTemp As New ZENTAVIO.ProductUnit
                                    dbRowProductUnitTemp.ProductNo = clipProduct.ProductNo
                                    dbRowProductUnitTemp.UnitName = RowData(3)
                                    dbRowProductUnitTemp.ConvertionValue = 1
                                    ls.Insert(0, dbRowProductUnitTemp)


                                    unitColumn1.Value = dbRowProductUnitTemp.UnitName
                                    unitColumn1.DataSource = ls
                                Else
                                    unitColumn1.Value =
                                        dbProductUnit(0).UnitName
                                    unitColumn1.DataSource = ls
                                End If


                                If RowData.Length > 4 Then
                                    If RowData(4).Trim = "" Then
                                        dr.Cells(PriceColumn.Index).Value = 0
                                    Else
                                        dr.Cells(PriceColumn.Index).Value = RowData(4)
                                    End If
                                    If RowData.Length > 5 Then
                                        If RowData(5).Trim = "" Then
                                            dr.Cells(DiscountColumn.Index).Value = 0
                                        Else
                                            dr.Cells(DiscountColumn.Index).Value = RowData(5)
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If

                    CalculateRow(RowIndex)
                    CalculateTotal()
                    RowData = Nothing
                End If


            End If


        Next
        clipboardRows = Nothing

    End Sub

    Private Sub DatagridviewShowColumn(type As Byte)
        If type = EnumShowItemDetailType.TypeDefault Then 'default

            WeightColumn.Visible = False
            LengthColumn.Visible = False
            WidthColumn.Visible = False
            HeightColumn.Visible = False
            DefaultToolStripMenuItem.Checked = True
            TampilkanBeratToolStripMenuItem.Checked = False
            TampilkanDimensiToolStripMenuItem.Checked = False
            TampilkanBeratDanDimensiToolStripMenuItem.Checked = False

        ElseIf type = EnumShowItemDetailType.TypeWeight Then 'tampilkan berat
            WeightColumn.Visible = True
            LengthColumn.Visible = False
            WidthColumn.Visible = False
            HeightColumn.Visible = False
            DefaultToolStripMenuItem.Checked = False
            TampilkanBeratToolStripMenuItem.Checked = True
            TampilkanDimensiToolStripMenuItem.Checked = False
            TampilkanBeratDanDimensiToolStripMenuItem.Checked = False
        ElseIf type = EnumShowItemDetailType.TypeDimension Then 'tampilkan dimensi
            WeightColumn.Visible = False
            LengthColumn.Visible = True
            WidthColumn.Visible = True
            HeightColumn.Visible = True
            DefaultToolStripMenuItem.Checked = False
            TampilkanBeratToolStripMenuItem.Checked = False
            TampilkanDimensiToolStripMenuItem.Checked = True
            TampilkanBeratDanDimensiToolStripMenuItem.Checked = False
        ElseIf type = EnumShowItemDetailType.TypeWeightAndDimension Then 'tampilkan berat dan dimensi
            WeightColumn.Visible = True
            LengthColumn.Visible = True
            WidthColumn.Visible = True
            HeightColumn.Visible = True
            DefaultToolStripMenuItem.Checked = False
            TampilkanBeratToolStripMenuItem.Checked = False
            TampilkanDimensiToolStripMenuItem.Checked = False
            TampilkanBeratDanDimensiToolStripMenuItem.Checked = True
        End If

        ZENTAVIO.AlriVio.MySettings.ShowItemDetailType = type
        GlobalModule.MyConfig.SaveSettings()
    End Sub

    Private Sub DefaultToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefaultToolStripMenuItem.Click

        ShowType = EnumShowItemDetailType.TypeDefault

        DatagridviewShowColumn(ShowType)
    End Sub

    Private Sub TampilkanBeratToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TampilkanBeratToolStripMenuItem.Click
        ShowType = EnumShowItemDetailType.TypeWeight

        DatagridviewShowColumn(ShowType)
    End Sub

    Private Sub TampilkanDimensiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TampilkanDimensiToolStripMenuItem.Click
        ShowType = EnumShowItemDetailType.TypeDimension

        DatagridviewShowColumn(ShowType)
    End Sub

    Private Sub TampilkanBeratDanDimensiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TampilkanBeratDanDimensiToolStripMenuItem.Click
        ShowType = EnumShowItemDetailType.TypeWeightAndDimension

        DatagridviewShowColumn(ShowType)
    End Sub

    Private Sub VDataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles VDataGridView1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim currentMouseOverColumn As Integer = VDataGridView1.HitTest(e.X, e.Y).ColumnIndex
            Dim currentMouseOverRow As Integer = VDataGridView1.HitTest(e.X, e.Y).RowIndex
            If currentMouseOverRow >= 0 OrElse currentMouseOverColumn < 0 Then
            Else
                ContextMenuStrip1.Show(VDataGridView1, e.Location)
            End If
        End If
    End Sub


End Class
