' Writes four delimited text exports from the form: tax invoice rows from the two grids,
' counterparties from customers and suppliers in two layouts, and products. Each menu click
' handler sets a CSV filter on SaveFileDialog1 and calls its export only when the dialog returns
' OK, so every export reads its path from SaveFileDialog1.FileName. Each export sets the shared
' Delimiter field from DelimiterComboBox, writes a header row and then one row per record, ending
' every field, including the last, with the delimiter. After closing the file it offers to open
' it; on error it closes the writer and shows Err.Description, and both paths clear the file name.
Imports System.ComponentModel
Imports System.IO
Imports ZENTAVIO
Imports IxroRel.AdoNetOOP
Imports MT.Framework


Partial Public Class eFakturForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Builds the tax invoice file: "A" rows come from VDataGridView1 and "B" rows from
    ''' VDataGridView2, and a row is written only when its tax checkbox is set and its ignore
    ''' checkbox is not. The transaction, status and document codes come from the first checked box
    ''' in a fixed column range of that row.
    ''' </summary>
    Private Sub EksportFakturPajak()
        ' Any runtime error, including a cell value CBool cannot convert, jumps to Fail, which
        ' closes the writer only if it was created.
        On Error GoTo Fail
        ' When both grids are empty the method returns before the file is created, so no
        ' header-only file is left behind.
        If VDataGridView1.RowCount <= 0 And VDataGridView2.RowCount <= 0 Then Return

        ' Opening the writer creates or overwrites the file at the path picked in the dialog.
        Dim objWriter As New System.IO.StreamWriter(SaveFileDialog1.FileName)
        Dim i, j As Integer
        ' Index 0 selects a comma; every other index, including -1 when nothing is selected,
        ' selects a semicolon.
        If DelimiterComboBox.SelectedIndex = 0 Then
            Delimiter = ","
        Else
            Delimiter = ";"
        End If
        'Header :
        objWriter.Write("Kode Pajak" & Delimiter)
        objWriter.Write("Kode Transaksi" & Delimiter)
        objWriter.Write("Kode Status" & Delimiter)
        objWriter.Write("Kode Dokumen" & Delimiter)
        objWriter.Write("VAT" & Delimiter)
        objWriter.Write("NPWP/Nomor Paspor Lawan Transaksi" & Delimiter)
        objWriter.Write("Nama Lawan Transaksi" & Delimiter)
        objWriter.Write("Nomor Dokumen" & Delimiter)
        objWriter.Write("Jenis Dokumen" & Delimiter)
        objWriter.Write("No. Faktur Yang Diganti / Diretur" & Delimiter)
        objWriter.Write("Jenis Dokumen yang Diganti / Diretur" & Delimiter)
        objWriter.Write("Tanggal Faktur" & Delimiter)
        objWriter.Write("Tanggal SSP" & Delimiter)
        objWriter.Write("Masa Pajak" & Delimiter)
        objWriter.Write("Tahun Pajak" & Delimiter)
        objWriter.Write("Pembetulan" & Delimiter)
        objWriter.Write("Dasar Pengenaan Pajak (DPP)" & Delimiter)
        objWriter.Write("PPN" & Delimiter)
        objWriter.Write("PPnBM" & Delimiter)
        ' The header has 19 fields, and each data row below writes 19 values in the same order.
        objWriter.WriteLine()

        If Me.VDataGridView1.RowCount > 0 Then
            For i = 0 To VDataGridView1.Rows.Count - 1
                Dim temp As DataGridViewRow = VDataGridView1.Rows(i)
                ' Both cells are read on every row because Or does not short-circuit.
                If CBool(temp.Cells(Pajak1ColumnDatagrid1.Index).Value) = False Or CBool(temp.Cells(AbaikanColumn.Index).Value) Then
                    Continue For
                End If
                'value
                objWriter.Write("A" & Delimiter)
                ' The codes are reset for each row, so a row with no checked box writes empty
                ' codes instead of the previous row's codes.
                KodeTransaksi = ""
                KodeStatus = ""
                KodeDokumen = ""
                JenisDokumen = ""
                ' Columns 16 to 27 are read as checkboxes and only the first checked one counts.
                ' For example, a check in column 20 gives transaction code "2", document code "1",
                ' document type "0" and status KodeStatusKeluaran(4). A check in column 17 gives
                ' "1", "6", "1" and KodeStatusKeluaran(1).
                For idxCol As Integer = 16 To 27
                    If CBool(temp.Cells(idxCol).Value) Then
                        If idxCol <= 18 Then
                            KodeTransaksi = "1"
                            KodeDokumen = "6"
                            JenisDokumen = "1"
                        Else
                            KodeTransaksi = "2"
                            KodeDokumen = "1"
                            JenisDokumen = "0"
                        End If
                        ' The offset from column 16 maps the range onto indexes 0 to 11 of
                        ' KodeStatusKeluaran.
                        KodeStatus = KodeStatusKeluaran(idxCol - 16)
                        Exit For
                    End If
                Next
                objWriter.Write(KodeTransaksi & Delimiter)
                objWriter.Write(KodeStatus & Delimiter)
                objWriter.Write(KodeDokumen & Delimiter)
                ' These two fixed zeros fill the VAT and NPWP/passport fields.
                objWriter.Write("0" & Delimiter)
                objWriter.Write("0" & Delimiter)
                objWriter.Write(temp.Cells(CustomerNameColumnDatagrid1.Index).Value.ToString & Delimiter)
                objWriter.Write(temp.Cells(NoFakturPajakColumn.Index).Value.ToString & Delimiter)
                objWriter.Write(JenisDokumen & Delimiter)
                ' The replaced invoice number and replaced document type are left blank.
                objWriter.Write("" & Delimiter)
                objWriter.Write("" & Delimiter)
                objWriter.Write(temp.Cells(Me.TanggalFakturColumn.Index).Value.ToString & Delimiter)
                objWriter.Write("" & Delimiter)
                ' The two month numbers are joined as text, not added: a range from January to
                ' March writes "13", and October to December writes "1012".
                objWriter.Write(DariDatetimePicker.Value.Month & KeDatetimePicker.Value.Month & Delimiter)
                ' Only the start date's year is written, even when the range spans two years.
                objWriter.Write(DariDatetimePicker.Value.Year & Delimiter)
                ' Pembetulan and DPP stay blank; the PPN cell fills the PPN field and PPnBM is a
                ' fixed zero.
                objWriter.Write("" & Delimiter)
                objWriter.Write("" & Delimiter)
                objWriter.Write(temp.Cells(Me.PPNColumn.Index).Value.ToString & Delimiter)
                objWriter.Write("0" & Delimiter)
                temp = Nothing
                objWriter.WriteLine()
            Next
        End If

        If Me.VDataGridView2.RowCount > 0 Then
            For j = 0 To VDataGridView2.Rows.Count - 1
                Dim temp As DataGridViewRow = VDataGridView2.Rows(j)
                ' Uses the same filter as the first grid, with the second grid's own tax and
                ' ignore columns.
                If CBool(temp.Cells(Pajak1ColumnDatagrid2.Index).Value) = False Or CBool(temp.Cells(AbaikanColumnDatagrid2.Index).Value) Then
                    Continue For
                End If
                'value
                objWriter.Write("B" & Delimiter)
                KodeTransaksi = ""
                KodeStatus = ""
                KodeDokumen = ""
                JenisDokumen = ""
                ' Columns 11 to 27 are scanned, and the first checked box decides. The range
                ' boundaries come from the I1, I3 and II9 column indexes rather than fixed
                ' numbers, so moving those columns changes the codes.
                For idxCol As Integer = 11 To 27
                    If CBool(temp.Cells(idxCol).Value) Then
                        ' Document type defaults to "0"; only the range up to the I3 column sets
                        ' it to "1".
                        JenisDokumen = "0"
                        ' Transaction code "1" covers columns up to I3, "2" covers columns after
                        ' I3 up to II9, and "3" covers every column after II9.
                        If idxCol <= I3ColumnDatagrid2.Index Then
                            KodeTransaksi = "1"
                            JenisDokumen = "1"
                        ElseIf idxCol <= II9ColumnDatagrid2.Index Then
                            KodeTransaksi = "2"
                        Else
                            KodeTransaksi = "3"
                        End If
                        ' The offset from column 11 maps the range onto indexes 0 to 16 of
                        ' KodeStatusMasukan.
                        KodeStatus = KodeStatusMasukan(idxCol - 11)
                        ' Document code "2" applies only to the I1 column itself, "3" to the other
                        ' columns up to I3, and "1" beyond that. For example, a check in the I1
                        ' column writes transaction code "1", document code "2" and type "1",
                        ' while a check past II9 writes "3", "1" and "0".
                        If idxCol = I1ColumnDatagrid2.Index Then
                            KodeDokumen = "2"
                        ElseIf idxCol <= I3ColumnDatagrid2.Index Then
                            KodeDokumen = "3"
                        Else
                            KodeDokumen = "1"
                        End If
                        Exit For
                    End If
                Next
                objWriter.Write(KodeTransaksi & Delimiter)
                objWriter.Write(KodeStatus & Delimiter)
                objWriter.Write(KodeDokumen & Delimiter)
                objWriter.Write("0" & Delimiter)
                objWriter.Write("0" & Delimiter)
                ' The supplier name fills the counterparty name field.
                objWriter.Write(temp.Cells(PemasokColumnDatagrid2.Index).Value.ToString & Delimiter)
                objWriter.Write(temp.Cells(Me.NoFakturColumnDatagrid2.Index).Value.ToString & Delimiter)
                objWriter.Write(JenisDokumen & Delimiter)
                objWriter.Write("" & Delimiter)
                objWriter.Write("" & Delimiter)
                ' The date is read at the index of TanggalFakturColumn, the same index used for
                ' the first grid.
                objWriter.Write(temp.Cells(Me.TanggalFakturColumn.Index).Value.ToString & Delimiter)
                objWriter.Write("" & Delimiter)
                objWriter.Write(DariDatetimePicker.Value.Month & KeDatetimePicker.Value.Month & Delimiter)
                objWriter.Write(DariDatetimePicker.Value.Year & Delimiter)
                objWriter.Write("" & Delimiter)
                objWriter.Write("" & Delimiter)
                objWriter.Write(temp.Cells(Me.PPNColumnDatagrid2.Index).Value.ToString & Delimiter)
                objWriter.Write("0" & Delimiter)
                temp = Nothing
                objWriter.WriteLine()
            Next
        End If

        ' The file is closed before the preview prompt, so a viewer that opens it sees the full
        ' content.
        objWriter.Close()
        If MessageBox.ShowPreviewCSV() = vbYes Then
            ' Opens the file with whatever program the shell associates with its extension.
            Process.Start(SaveFileDialog1.FileName)
        End If
        ' Clearing the name makes the next dialog start without the previous path.
        SaveFileDialog1.FileName = ""
        Return
Fail:
        If objWriter IsNot Nothing Then objWriter.Close()
        MsgBox(Err.Description, MsgBoxStyle.Critical, MessageboxTitle)
        SaveFileDialog1.FileName = ""
    End Sub

    ''' <summary>
    ''' Runs the invoice export only when the user confirms a path; Cancel leaves nothing written.
    ''' </summary>
    Private Sub EksportFakturPajakCSV_Click(sender As Object, e As EventArgs) Handles EksportFakturPajakCSV.Click
        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            EksportFakturPajak()
        End If
    End Sub

    ''' <summary>
    ''' Exports the counterparty list in six fields per row: customers that have an NPWP, followed
    ''' by every supplier.
    ''' </summary>
    Private Sub EksportLawanTransaksi()
        On Error GoTo Fail
        Dim objWriter As New System.IO.StreamWriter(SaveFileDialog1.FileName)
        ' One query returns customers and suppliers together; OfType splits them into two lists by
        ' runtime type.
        Dim FullList = SQL.SelectTable(Of Customer, Supplier)("")
        Dim CustomerList = FullList.OfType(Of Customer)().ToList()
        Dim SupplierList = FullList.OfType(Of Supplier)().ToList()

        If DelimiterComboBox.SelectedIndex = 0 Then
            Delimiter = ","
        Else
            Delimiter = ";"
        End If
        'Header :

        objWriter.Write("NPWP Lawan Transaksi" & Delimiter)
        objWriter.Write("Nama Lawan Transaksi" & Delimiter)
        objWriter.Write("Alamat" & Delimiter)
        objWriter.Write("Telepon" & Delimiter)
        objWriter.Write("Kode Pos" & Delimiter)
        objWriter.Write("NPWP/Paspor" & Delimiter)
        objWriter.WriteLine()

        Dim iCustomer As Customer
        For Each iCustomer In CustomerList
            ' Customers whose NPWP is Nothing or empty are left out of this file.
            If iCustomer.NPWP Is Nothing Or iCustomer.NPWP = "" Then
                Continue For
            End If
            objWriter.Write(iCustomer.NPWP & Delimiter)
            objWriter.Write(iCustomer.CustomerName & Delimiter)
            ' Commas in the address become ". " so that, under a comma delimiter, the address
            ' stays in one field. A Nothing address raises an error and goes to Fail.
            objWriter.Write(iCustomer.Address.Replace(",", ". ") & Delimiter)
            objWriter.Write(iCustomer.Phone & Delimiter)
            ' Kode Pos and NPWP/Paspor are written as fixed zeros.
            objWriter.Write("0" & Delimiter)
            objWriter.Write("0" & Delimiter)
            objWriter.WriteLine()
        Next

        Dim iSupplier As Supplier
        For Each iSupplier In SupplierList
            ' Suppliers are not filtered, and each one is written with an empty NPWP field.
            objWriter.Write("" & Delimiter)
            objWriter.Write(iSupplier.SupplierName & Delimiter)
            objWriter.Write(iSupplier.Address.Replace(",", ". ") & Delimiter)
            objWriter.Write(iSupplier.Phone & Delimiter)
            objWriter.Write("0" & Delimiter)
            objWriter.Write("0" & Delimiter)
            objWriter.WriteLine()
        Next

        objWriter.Close()
        If MessageBox.ShowPreviewCSV() = vbYes Then
            Process.Start(SaveFileDialog1.FileName)
        End If
        SaveFileDialog1.FileName = ""
        Return
Fail:
        If objWriter IsNot Nothing Then objWriter.Close()
        MsgBox(Err.Description, MsgBoxStyle.Critical, MessageboxTitle)
        SaveFileDialog1.FileName = ""
    End Sub

    Private Sub EksportLawanTransaksiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EksportLawanTransaksiToolStripMenuItem.Click
        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            EksportLawanTransaksi()
        End If
    End Sub

    ''' <summary>
    ''' Exports every product as an "OB" row with its ID, name and sales price.
    ''' </summary>
    Private Sub EksportBarang()
        On Error GoTo Fail
        Dim objWriter As New System.IO.StreamWriter(SaveFileDialog1.FileName)
        Dim ListProduct = SQL.SelectTable(Of Product)(Nothing)
        If DelimiterComboBox.SelectedIndex = 0 Then
            Delimiter = ","
        Else
            Delimiter = ";"
        End If
        'Header :
        objWriter.Write("OB" & Delimiter)
        objWriter.Write("Kode Objek" & Delimiter)
        objWriter.Write("Nama" & Delimiter)
        objWriter.Write("Harga Satuan" & Delimiter)
        objWriter.WriteLine()

        Dim iProduct As Product
        For Each iProduct In ListProduct
            objWriter.Write("OB" & Delimiter)
            objWriter.Write(iProduct.ProductID & Delimiter)
            objWriter.Write(iProduct.ProductName & Delimiter)
            ' Concatenation formats the price with the current culture. Under a comma delimiter the
            ' invariant culture is used, so no decimal comma enters this field.
            objWriter.Write(If(Delimiter = ",", System.Convert.ToString(iProduct.SalesPrice, System.Globalization.CultureInfo.InvariantCulture), CStr(iProduct.SalesPrice)) & Delimiter)
            objWriter.WriteLine()
        Next

        objWriter.Close()
        If MessageBox.ShowPreviewCSV() = vbYes Then
            Process.Start(SaveFileDialog1.FileName)
        End If
        SaveFileDialog1.FileName = ""
        Return
Fail:
        If objWriter IsNot Nothing Then objWriter.Close()
        MsgBox(Err.Description, MsgBoxStyle.Critical, MessageboxTitle)
        SaveFileDialog1.FileName = ""
    End Sub

    ''' <summary>
    ''' Runs the product export only after the user confirms a save path.
    ''' </summary>
    Private Sub BarangToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BarangToolStripMenuItem.Click
        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            EksportBarang()
        End If
    End Sub

    ''' <summary>
    ''' Exports counterparties in the 14-field "LT" layout for every customer and every supplier.
    ''' The whole address goes in the Jalan field and the other address parts stay blank.
    ''' </summary>
    Private Sub EksportLawanTransaksiFaktur()
        On Error GoTo Fail
        Dim objWriter As New System.IO.StreamWriter(SaveFileDialog1.FileName)
        Dim FullList = SQL.SelectTable(Of Customer, Supplier)("")
        Dim CustomerList = FullList.OfType(Of Customer)().ToList()
        Dim SupplierList = FullList.OfType(Of Supplier)().ToList()

        If DelimiterComboBox.SelectedIndex = 0 Then
            Delimiter = ","
        Else
            Delimiter = ";"
        End If
        'Header :

        objWriter.Write("LT" & Delimiter)
        objWriter.Write("NPWP" & Delimiter)
        objWriter.Write("Nama" & Delimiter)
        objWriter.Write("Jalan" & Delimiter)
        objWriter.Write("Blok" & Delimiter)
        objWriter.Write("Nomor" & Delimiter)
        objWriter.Write("RT" & Delimiter)
        objWriter.Write("RW" & Delimiter)
        objWriter.Write("Kecamatan" & Delimiter)
        objWriter.Write("Kelurahan" & Delimiter)
        objWriter.Write("Kabupaten" & Delimiter)
        objWriter.Write("Provinsi" & Delimiter)
        objWriter.Write("Kode Pos" & Delimiter)
        objWriter.Write("Nomor Telepon" & Delimiter)
        objWriter.WriteLine()

        Dim iCustomer As Customer
        ' Unlike EksportLawanTransaksi, this export writes customers even when their NPWP is
        ' empty.
        For Each iCustomer In CustomerList
            objWriter.Write("LT" & Delimiter)
            objWriter.Write(iCustomer.NPWP & Delimiter)
            objWriter.Write(iCustomer.CustomerName & Delimiter)
            objWriter.Write(iCustomer.Address.Replace(",", ". ") & Delimiter)
            ' Nine blank fields cover Blok through Kode Pos, so the phone number lands in the last
            ' column.
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write(iCustomer.Phone & Delimiter)
            objWriter.WriteLine()
        Next

        Dim iSupplier As Supplier
        For Each iSupplier In SupplierList
            objWriter.Write("LT" & Delimiter)
            ' Suppliers carry no NPWP here, so that field is empty.
            objWriter.Write("" & Delimiter)
            objWriter.Write(iSupplier.SupplierName & Delimiter)
            ' Commas in the supplier address are replaced with ". " in the same way as for
            ' customers.
            objWriter.Write(Microsoft.VisualBasic.Replace(iSupplier.Address, ",", ". ") & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write("" & Delimiter)
            objWriter.Write(iSupplier.Phone & Delimiter)
            objWriter.WriteLine()
        Next

        objWriter.Close()
        If MessageBox.ShowPreviewCSV() = vbYes Then
            Process.Start(SaveFileDialog1.FileName)
        End If
        SaveFileDialog1.FileName = ""
        Return
Fail:
        If objWriter IsNot Nothing Then objWriter.Close()
        MsgBox(Err.Description, MsgBoxStyle.Critical, MessageboxTitle)
        SaveFileDialog1.FileName = ""
    End Sub

    ''' <summary>
    ''' Runs the LT-layout export only after the user confirms a save path.
    ''' </summary>
    Private Sub LawanTransaksiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LawanTransaksiToolStripMenuItem.Click
        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            EksportLawanTransaksiFaktur()
        End If
    End Sub
End Class
