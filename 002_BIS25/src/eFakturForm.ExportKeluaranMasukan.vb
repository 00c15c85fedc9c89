' Builds delimiter-separated text files from the form's data: output tax from VDataGridView1 and
' input tax from VDataGridView2, plus two return-tax files that hold only headers. Each menu click
' handler first shows SaveFileDialog1 and, only on OK, calls its export, which opens
' SaveFileDialog1.FileName for writing, so the dialog must run first. Each export sets the shared
' Delimiter field from DelimiterComboBox, writes header lines and then data lines, and clears
' FileName at the end. The two tax exports keep only grid items whose FakturPajakDate falls in the
' month and year of DariDatetimePicker. They join those items with Customer, Supplier and
' SalesDetail records fetched through SQL.SelectTable.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Partial Public Class eFakturForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Writes the three FK, LT and OF header lines, then an FK line and an LT line for each invoice
    ''' of the picked month, each followed by one OF line per sale detail line. Every field is
    ''' written with a delimiter after it, so every line ends with a trailing delimiter.
    ''' </summary>
    Private Sub EksportPajakKeluaran()
        Try
            Dim sw As New System.IO.StreamWriter(SaveFileDialog1.FileName)
            ' Index 0 selects a comma and any other index a semicolon. The value goes into the
            ' shared Delimiter field, so it must be set before the first Write.
            If DelimiterComboBox.SelectedIndex = 0 Then Delimiter = "," Else Delimiter = ";"
            ' The FK, LT and OF header lines are written before any data, so they appear even when
            ' the month has no invoices.
            sw.Write("FK" & Delimiter)
            sw.Write("KD Jenis Transaksi" & Delimiter)
            sw.Write("FG Pengganti" & Delimiter)
            sw.Write("Nomor Faktur" & Delimiter)
            sw.Write("Masa Pajak" & Delimiter)
            sw.Write("Tahun Pajak" & Delimiter)
            sw.Write("Tanggal Faktur" & Delimiter)
            sw.Write("NPWP" & Delimiter)
            sw.Write("Nama" & Delimiter)
            sw.Write("Alamat Lengkap" & Delimiter)
            sw.Write("Jumlah DPP" & Delimiter)
            sw.Write("Jumlah PPN" & Delimiter)
            sw.Write("Jumlah PPNBM" & Delimiter)
            sw.Write("ID Keterangan Tambahan" & Delimiter)
            sw.Write("FG Uang Muka" & Delimiter)
            sw.Write("Uang Muka DPP" & Delimiter)
            sw.Write("Uang Muka PPN" & Delimiter)
            sw.Write("Uang Muka PPNBM" & Delimiter)
            sw.Write("Refrensi" & Delimiter)
            sw.WriteLine()

            sw.Write("LT" & Delimiter)
            sw.Write("NPWP" & Delimiter)
            sw.Write("Nama" & Delimiter)
            sw.Write("Jalan" & Delimiter)
            sw.Write("Blok" & Delimiter)
            sw.Write("Nomor" & Delimiter)
            sw.Write("RT" & Delimiter)
            sw.Write("RW" & Delimiter)
            sw.Write("Kecamatan" & Delimiter)
            sw.Write("Kelurahan" & Delimiter)
            sw.Write("Kabupaten" & Delimiter)
            sw.Write("Provinsi" & Delimiter)
            sw.Write("Kode Pos" & Delimiter)
            sw.Write("Nomer Telepon" & Delimiter)
            sw.WriteLine()

            sw.Write("OF" & Delimiter)
            sw.Write("Kode Objek" & Delimiter)
            sw.Write("Nama" & Delimiter)
            sw.Write("Harga Satuan" & Delimiter)
            sw.Write("Jumlah Barang" & Delimiter)
            sw.Write("Harga Total" & Delimiter)
            sw.Write("Diskon" & Delimiter)
            sw.Write("DPP" & Delimiter)
            sw.Write("PPN" & Delimiter)
            sw.Write("Tarif PPNBM" & Delimiter)
            sw.Write("PPNBM" & Delimiter)
            sw.WriteLine()


            'Customer Cell
            Dim listDataGrid1 = CType(VDataGridView1.DataSource, List(Of PajakKeluaranInherit))
            ' All three queries apply the same month and year test, so the keys sent to the
            ' database cover exactly the invoices the loop visits. For example, with the picker in
            ' month 3, an invoice dated in month 3 of the same year is kept, while one from month
            ' 3 of another year is dropped.
            Dim custnoai = From dd In listDataGrid1
                           Where dd.FakturPajakDate.Month = DariDatetimePicker.Value.Month And dd.FakturPajakDate.Year = DariDatetimePicker.Value.Year
                           Select dd.SalesNo
            Dim custno = From dd In listDataGrid1
                         Where dd.FakturPajakDate.Month = DariDatetimePicker.Value.Month And dd.FakturPajakDate.Year = DariDatetimePicker.Value.Year
                         Select dd.CustomerNo
            Dim listByTanggal = From dd In listDataGrid1
                                Where dd.FakturPajakDate.Month = DariDatetimePicker.Value.Month And dd.FakturPajakDate.Year = DariDatetimePicker.Value.Year
                                Select dd
            ' Single quotes are doubled and the keys joined with "','", so that wrapping the
            ' result in "('" and "')" gives one quoted SQL list. For example, keys A1 and O'B give
            ' A1','O''B, which becomes IN ('A1','O''B').
            Dim joinedListDataGrid1list = String.Join("','", From c In custno Select Replace(c, "'", "''"))
            Dim joinedListDataGrid1aiList = String.Join("','", From c In custnoai Select Replace(c, "'", "''"))


            ' Only customers whose CustomerNo appears among the month's invoices are fetched; the
            ' loop then matches them in memory.
            Dim listcust = SQL.SelectTable(Of Customer)(DbColumns.CustomerNo & " IN ('" & joinedListDataGrid1list & "')", -1, "")
            ' Called with no filter arguments, unlike the two other queries. Each OF line finds
            ' its product in this list by ProductNo.
            Dim listproduct = SQL.SelectTable(Of Product)()
            ' Sale detail lines are fetched by the month's SalesNo keys in one query, then split
            ' per invoice inside the loop.
            Dim listcustNoai = SQL.SelectTable(Of SalesDetail)(DbColumns.SalesNo & " IN ('" & joinedListDataGrid1aiList & "')", -1, "")

            ' Grid cells are read from the invoice's own grid row, the row at its place in the
            ' grid's list, so invoices of other months or skipped ones shift nothing.
            For Each dt In listByTanggal
                Dim row = VDataGridView1.Rows(listDataGrid1.IndexOf(dt))
                ' The customer is looked up by the invoice's CustomerNo. With duplicates the first
                ' match wins, and with none the whole invoice is skipped, so it gets no FK, LT or
                ' OF line.
                Dim datCust = (From c In listcust Where c.CustomerNo = dt.CustomerNo Select c).FirstOrDefault
                If datCust Is Nothing Then Continue For
                sw.Write("FK" & Delimiter)
                sw.Write("0" & Delimiter)
                sw.Write("0" & Delimiter)
                ' A cell whose Value is Nothing is written as an empty field, so the column count
                ' of the line stays the same.
                If row.Cells(NoFakturColumnDatagrid1.Index).Value Is Nothing Then
                    sw.Write("" & Delimiter) 'Nomer Faktur Pajak
                Else
                    sw.Write(row.Cells(NoFakturColumnDatagrid1.Index).Value.ToString & Delimiter) 'Nomer Faktur Pajak

                End If
                ' Masa and Tahun Pajak come from the picker. Because of the month filter, they
                ' equal the month and year of the invoice's own FakturPajakDate.
                sw.Write(DariDatetimePicker.Value.Month.ToString & Delimiter) 'Masa Pajak
                sw.Write(DariDatetimePicker.Value.Year.ToString & Delimiter) 'Tahun Pajak
                ' Unlike the guarded cells, the date, name and PPN cells call ToString directly. A
                ' Nothing value there throws, the Catch shows the message, and the export stops at
                ' that invoice.
                sw.Write(row.Cells(TanggalFakturColumn.Index).Value.ToString & Delimiter) 'tanggal faktur
                If row.Cells(NPWPColumnDatagrid1.Index).Value Is Nothing Then
                    sw.Write("" & Delimiter) 'NPWP
                Else
                    sw.Write(row.Cells(NPWPColumnDatagrid1.Index).Value.ToString & Delimiter) 'NPWP

                End If
                sw.Write(row.Cells(CustomerNameColumnDatagrid1.Index).Value.ToString & Delimiter) 'Nama
                sw.Write(datCust.Address & Delimiter) 'Alamat Lengkap
                If row.Cells(DPPolumn.Index).Value Is Nothing Then
                    sw.Write("" & Delimiter) 'Jumlah DPP
                Else
                    sw.Write(row.Cells(DPPolumn.Index).Value.ToString & Delimiter) 'Jumlah DPP
                End If
                sw.Write(row.Cells(PPNColumn.Index).Value.ToString & Delimiter) 'Jumlah PPN
                ' PPNBM is left empty, while the advance-payment fields below are filled with 0.
                sw.Write("" & Delimiter) 'Jumlah PPNBM
                sw.Write("0" & Delimiter) 'Id Keterangan Tambahan
                sw.Write("0" & Delimiter) 'Fg Uang Muka
                sw.Write("0" & Delimiter) 'Uang Muka DPP
                sw.Write("0" & Delimiter) 'Uang Muka PPN
                sw.Write("0" & Delimiter) 'Uang Muka PPNBM
                ' The reference field repeats the faktur number after the "No Invoice : " prefix;
                ' an empty cell leaves only the prefix.
                If row.Cells(NoFakturColumnDatagrid1.Index).Value Is Nothing Then
                    sw.Write("No Invoice : " & Delimiter) 'Refrensi
                Else
                    sw.Write("No Invoice : " & row.Cells(NoFakturColumnDatagrid1.Index).Value.ToString & Delimiter) 'Refrensi
                End If
                sw.WriteLine()


                sw.Write("LT" & Delimiter)
                If row.Cells(NPWPColumnDatagrid1.Index).Value Is Nothing Then
                    sw.Write("" & Delimiter) 'NPWP
                Else
                    sw.Write(row.Cells(NPWPColumnDatagrid1.Index).Value.ToString & Delimiter) 'NPWP

                End If
                sw.Write(row.Cells(CustomerNameColumnDatagrid1.Index).Value.ToString & Delimiter) 'Nama
                ' The customer's whole Address goes into the Jalan field. The address-part fields
                ' after it stay empty, and the line ends with the customer's Phone.
                sw.Write(datCust.Address & Delimiter) 'Jalan
                sw.Write("" & Delimiter) 'Blok
                sw.Write("" & Delimiter) 'Nomor
                sw.Write("" & Delimiter) 'RT
                sw.Write("" & Delimiter) 'RW
                sw.Write("" & Delimiter) 'Kecamatan
                sw.Write("" & Delimiter) 'Kelurahan
                sw.Write("" & Delimiter) 'Kabupaten
                sw.Write("" & Delimiter) 'Provinsi
                sw.Write("" & Delimiter) 'Kode Pos
                sw.Write(datCust.Phone & Delimiter) ' Nomer Telepon
                sw.WriteLine()

                ' Detail lines are matched by SalesNo against the invoice's SalesNo. An invoice
                ' with no detail lines still gets its FK and LT lines, but no OF line.
                Dim listdet = (From d In listcustNoai Where d.SalesNo = dt.SalesNo Select d).ToList
                If listdet Is Nothing Then Continue For
                For Each dd In listdet
                    ' The product is matched by ProductNo; with duplicates the first one in
                    ' listproduct wins.
                    Dim prod = (From f In listproduct Where f.ProductNo = dd.ProductNo Select f).FirstOrDefault
                    'Isi Per Item
                    sw.Write("OF" & Delimiter)
                    sw.Write(prod.ProductID & Delimiter) 'Kode Barang
                    sw.Write(prod.ProductName & Delimiter) 'Nama Barang
                    sw.Write(CType(prod.SalesPrice, String) & Delimiter) 'Harga Satuan
                    sw.Write(CType(dd.Qty, String) & Delimiter) 'Jumlah Barang
                    sw.Write(CType(prod.SalesPrice, String) & Delimiter) 'Harga Total
                    sw.Write(prod.DefaultSalesDiscount & Delimiter) 'Diskon
                    ' DPP and PPN come from the invoice's grid row, not from the item. So an
                    ' invoice with two detail lines shows the same DPP and PPN on both OF lines.
                    If row.Cells(DPPolumn.Index).Value Is Nothing Then
                        sw.Write("" & Delimiter) 'DPP
                    Else
                        sw.Write(row.Cells(DPPolumn.Index).Value.ToString & Delimiter) 'DPP
                    End If
                    If row.Cells(PPNColumn.Index).Value Is Nothing Then
                        sw.Write("" & Delimiter) 'PPN
                    Else
                        sw.Write(row.Cells(PPNColumn.Index).Value.ToString & Delimiter) 'PPN
                    End If
                    sw.Write("" & Delimiter) 'Tarif PPNBM
                    sw.WriteLine()
                Next
            Next


            ' The writer is closed before the preview question, so the file is complete on disk
            ' when Process.Start hands it to the shell to open.
            sw.Close()
            If MessageBox.ShowPreviewCSV = vbYes Then
                Process.Start(SaveFileDialog1.FileName)
            End If
            ' Clearing FileName makes the next save dialog start without the previous path.
            SaveFileDialog1.FileName = ""
        Catch ex As Exception
            ' Any exception in the export, including a failed file open or a database error, ends
            ' here with its message in a dialog.
            MsgBox(ex.Message, MsgBoxStyle.Critical, MessageboxTitle)

        End Try
    End Sub
    Private Sub PajakKeluaranToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PajakKeluaranToolStripMenuItem.Click
        ' The filter only sets what the dialog shows; the export writes to whatever FileName the
        ' user accepts.
        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"
        ' The export reads SaveFileDialog1.FileName, so it runs only after the user confirms a
        ' path.
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            EksportPajakKeluaran()

        End If
    End Sub

    ''' <summary>
    ''' Writes the return header line and one line of 14 empty fields that matches it; no grid or
    ''' database data is read.
    ''' </summary>
    Private Sub EksportReturPajakKeluaran()
        ' Any runtime error from here jumps to the err label, which shows Err.Description and
        ' clears FileName.
        On Error GoTo err

        Dim sw As New System.IO.StreamWriter(SaveFileDialog1.FileName)
        If DelimiterComboBox.SelectedIndex = 0 Then Delimiter = "," Else Delimiter = ";"
        sw.Write("FK" & Delimiter)
        sw.Write("NPWP" & Delimiter)
        sw.Write("Nama" & Delimiter)
        sw.Write("KD Jenis Transaksi" & Delimiter)
        sw.Write("FG Pengganti" & Delimiter)
        sw.Write("Nomor Faktur" & Delimiter)
        sw.Write("Tanggal Faktur" & Delimiter)
        sw.Write("Nomor Dokumen Retur" & Delimiter)
        sw.Write("Tanggal Retur" & Delimiter)
        sw.Write("Masa Pajak Retur" & Delimiter)
        sw.Write("Tahun Pajak Retur" & Delimiter)
        sw.Write("Nilai Retur DPP" & Delimiter)
        sw.Write("Nilai Retur PPN" & Delimiter)
        sw.Write("Nilai Retur PPNBM" & Delimiter)
        sw.WriteLine()

        ' Fourteen empty fields, one for each header field, keep the blank row as wide as the
        ' header.
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.WriteLine()


        sw.Close()
        If MessageBox.ShowPreviewCSV = vbYes Then
            Process.Start(SaveFileDialog1.FileName)
        End If
        SaveFileDialog1.FileName = ""
        ' Exit Sub keeps a successful run from falling through into the error handler below.
        Exit Sub
err:
        MsgBox(Err.Description, MsgBoxStyle.Critical, MessageboxTitle)
        SaveFileDialog1.FileName = ""
    End Sub
    Private Sub ReturPajakKeluaranToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ReturPajakKeluaranToolStripMenuItem.Click
        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            EksportReturPajakKeluaran()

        End If
    End Sub

    ''' <summary>
    ''' Writes one FM header line, then one FM line per purchase item in VDataGridView2 for the
    ''' picked month, matched to its supplier record by SupplierNo.
    ''' </summary>
    Private Sub EksportPajakMasukan()
        Try
            Dim sw As New System.IO.StreamWriter(SaveFileDialog1.FileName)
            If DelimiterComboBox.SelectedIndex = 0 Then Delimiter = "," Else Delimiter = ";"
            sw.Write("FM" & Delimiter)
            sw.Write("KD Jenis Transaksi" & Delimiter)
            sw.Write("FG Pengganti" & Delimiter)
            sw.Write("Nomor Faktur" & Delimiter)
            sw.Write("Masa Pajak" & Delimiter)
            sw.Write("Tahun Pajak" & Delimiter)
            sw.Write("Tanggal Faktur" & Delimiter)
            sw.Write("NPWP" & Delimiter)
            sw.Write("Nama" & Delimiter)
            sw.Write("Alamat Lengkap" & Delimiter)
            sw.Write("Jumlah DPP" & Delimiter)
            sw.Write("Jumlah PPN" & Delimiter)
            sw.Write("Jumlah PPNBM" & Delimiter)
            sw.Write("Is Creditable" & Delimiter)
            sw.WriteLine()

            Dim listDataGrid2 = CType(VDataGridView2.DataSource, List(Of PajakMasukanInherit))
            ' Supplier keys use the same month and year test as listByTanggal, and they are quoted
            ' and escaped the same way as the customer keys in the sales export.
            Dim custno = From dd In listDataGrid2
                         Where dd.FakturPajakDate.Month = DariDatetimePicker.Value.Month And dd.FakturPajakDate.Year = DariDatetimePicker.Value.Year
                         Select dd.SupplierNo
            Dim listByTanggal = From dd In listDataGrid2
                                Where dd.FakturPajakDate.Month = Me.DariDatetimePicker.Value.Month And dd.FakturPajakDate.Year = Me.DariDatetimePicker.Value.Year
                                Select dd
            Dim joinedListDataGrid1list = String.Join("','", From c In custno Select Replace(c, "'", "''"))

            Dim listsup = SQL.SelectTable(Of Supplier)(DbColumns.SupplierNo & " IN ('" & joinedListDataGrid1list & "')", -1, "")
            ' As in the sales export, each FM line reads the purchase's own grid row, the row at
            ' its place in the grid's list.
            For Each dt In listByTanggal
                ' A purchase whose SupplierNo matches no fetched supplier is skipped before its
                ' grid row is read, so it writes no FM line. With duplicates the first supplier
                ' wins.
                Dim datSup = (From c In listsup Where c.SupplierNo = dt.SupplierNo Select c).FirstOrDefault
                If datSup Is Nothing Then Continue For
                Dim row = Me.VDataGridView2.Rows(listDataGrid2.IndexOf(dt))
                sw.Write("FM" & Delimiter)
                ' The transaction code 1 and replacement flag 0 are fixed for every FM line.
                sw.Write("1" & Delimiter)
                sw.Write("0" & Delimiter)
                If row.Cells(Me.NoFakturColumnDatagrid2.Index).Value Is Nothing Then
                    sw.Write("" & Delimiter) 'Nomer Faktur Pajak
                Else
                    sw.Write(row.Cells(Me.NoFakturColumnDatagrid2.Index).Value.ToString & Delimiter) 'Nomer Faktur Pajak
                End If
                sw.Write(Me.DariDatetimePicker.Value.Month.ToString & Delimiter) 'Masa Pajak
                sw.Write(Me.DariDatetimePicker.Value.Year.ToString & Delimiter) 'Tahun Pajak
                sw.Write(row.Cells(Me.TanggalFakturColumn.Index).Value.ToString & Delimiter) 'tanggal faktur
                If row.Cells(Me.NPWPColumnDatagrid2.Index).Value Is Nothing Then
                    sw.Write("" & Delimiter) 'NPWP
                Else
                    sw.Write(row.Cells(Me.NPWPColumnDatagrid2.Index).Value.ToString & Delimiter) 'NPWP
                End If
                sw.Write(row.Cells(Me.PemasokColumnDatagrid2.Index).Value.ToString & Delimiter) 'Nama
                sw.Write(datSup.Address & Delimiter) 'Alamat Lengkap
                ' Jumlah DPP is written empty on every FM line; only PPN and PPNBM come from the
                ' grid row.
                sw.Write("" & Delimiter) 'Jumlah DPP
                sw.Write(row.Cells(Me.PPNColumnDatagrid2.Index).Value.ToString & Delimiter) 'Jumlah PPN
                If row.Cells(Me.PPNBMColumnDatagrid2.Index).Value Is Nothing Then
                    sw.Write("" & Delimiter) 'Jumlah PPNBM
                Else
                    sw.Write(row.Cells(Me.PPNBMColumnDatagrid2.Index).Value.ToString & Delimiter) 'Jumlah PPNBM
                End If
                ' The Is Creditable field is filled from the item's TotalInstalment value,
                ' converted to a string by the concatenation.
                sw.Write(dt.TotalInstalment & Delimiter) 'Is Creditable
                sw.WriteLine()
            Next
            sw.Close()
            If MessageBox.ShowPreviewCSV = vbYes Then
                Process.Start(SaveFileDialog1.FileName)
            End If
            SaveFileDialog1.FileName = ""
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, MessageboxTitle)
            ' Unlike the sales export, this Catch also clears FileName, so a failed run does not
            ' leave its path for the next dialog.
            SaveFileDialog1.FileName = ""
        End Try
    End Sub
    Private Sub PajakMasukanToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PajakMasukanToolStripMenuItem.Click
        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            EksportPajakMasukan()

        End If
    End Sub

    ''' <summary>
    ''' Works like the output-tax return export: one RM header line of 15 fields and one line of 15
    ''' empty fields, with On Error handling instead of Try.
    ''' </summary>
    Private Sub EksportReturPajakMasukan()
        On Error GoTo err

        Dim sw As New System.IO.StreamWriter(SaveFileDialog1.FileName)
        If DelimiterComboBox.SelectedIndex = 0 Then Delimiter = "," Else Delimiter = ";"
        sw.Write("RM" & Delimiter)
        sw.Write("NPWP" & Delimiter)
        sw.Write("Nama" & Delimiter)
        sw.Write("KD Jenis Transaksi" & Delimiter)
        sw.Write("FG Pengganti" & Delimiter)
        sw.Write("Nomor Faktur" & Delimiter)
        sw.Write("Tanggal Faktur" & Delimiter)
        sw.Write("Is Creditable" & Delimiter)
        sw.Write("Nomor Dokumen Retur" & Delimiter)
        sw.Write("Tanggal Retur" & Delimiter)
        sw.Write("Masa Pajak Retur" & Delimiter)
        sw.Write("Tahun Pajak Retur" & Delimiter)
        sw.Write("Nilai Retur DPP" & Delimiter)
        sw.Write("Nilai Retur PPN" & Delimiter)
        sw.Write("Nilai Retur PPNBM" & Delimiter)
        sw.WriteLine()

        ' Fifteen empty fields, one per header field, including the extra Is Creditable column.
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.Write("" & Delimiter)
        sw.WriteLine()


        sw.Close()
        If MessageBox.ShowPreviewCSV = vbYes Then
            Process.Start(SaveFileDialog1.FileName)
        End If
        SaveFileDialog1.FileName = ""
        Exit Sub
err:
        MsgBox(Err.Description, MsgBoxStyle.Critical, MessageboxTitle)
        SaveFileDialog1.FileName = ""
    End Sub
    ''' <summary>
    ''' Shows the save dialog and calls the input-tax return export only when the user confirms a
    ''' file.
    ''' </summary>
    Private Sub ReturPajakMasukanToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ReturPajakMasukanToolStripMenuItem.Click
        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            EksportReturPajakMasukan()

        End If
    End Sub

End Class
