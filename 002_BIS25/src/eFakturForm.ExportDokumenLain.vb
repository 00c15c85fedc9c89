' Writes tax-document CSV files from the form's two grids when their menu items are clicked. Each
' click handler shows SaveFileDialog1 and, only on OK, calls an export routine that reads the
' chosen path from the dialog. Each routine takes its separator from DelimiterComboBox, writes a
' header row and then the data rows, and closes the file. It then offers a preview and clears the
' dialog's file name. The form fields Delimiter and kdJenisTransaksi are shared scratch state
' written during each export.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Partial Public Class eFakturForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Exports only grid rows whose IsDPPNominalWaperaOk is "0" and whose customer or supplier
    ''' number is found in the database. Rows that are not matched are skipped without notice, and
    ''' each exported row carries the address from the database record.
    ''' </summary>
    Private Sub EksportDokumenLain()
        ' Declared outside the Try so the Catch block can close a writer that was already opened.
        Dim sw As IO.StreamWriter = Nothing
        Try
            ' When both grids are empty, no file is created and the dialog's file name is left as
            ' chosen.
            If VDataGridView1.RowCount > 0 Or VDataGridView2.RowCount > 0 Then
                ' This StreamWriter constructor overwrites an existing file at the chosen path.
                sw = New IO.StreamWriter(SaveFileDialog1.FileName)

                ' Write the column's header.
                If DelimiterComboBox.SelectedIndex() = 0 Then
                    Delimiter = ","
                Else
                    Delimiter = ";"
                End If
                ' The header has 17 columns, each followed by the delimiter, so every line ends
                ' with a trailing separator. Each data row below writes 17 values the same way.
                sw.Write("DK DM" & Delimiter)
                sw.Write("Jenis Transaksi" & Delimiter)
                sw.Write("Jenis Dokumen" & Delimiter)
                sw.Write("KD Jenis Transaksi" & Delimiter)
                sw.Write("FG Pengganti" & Delimiter)
                sw.Write("Nomor Dok Lain Ganti" & Delimiter)
                sw.Write("Nomor Dok Lain" & Delimiter)
                sw.Write("Tanggal Dok Lain" & Delimiter)
                sw.Write("Masa Pajak" & Delimiter)
                sw.Write("Tahun Pajak" & Delimiter)
                sw.Write("NPWP" & Delimiter)
                sw.Write("Nama" & Delimiter)
                sw.Write("Alamat Lengkap" & Delimiter)
                sw.Write("Jumlah DPP" & Delimiter)
                sw.Write("Jumlah PPN" & Delimiter)
                sw.Write("Jumlah PPNBM" & Delimiter)
                sw.Write("Keterangan" & Delimiter)
                sw.WriteLine()

                If VDataGridView1.RowCount > 0 Then
                    Dim list As List(Of PajakKeluaranInherit) = CType(VDataGridView1.DataSource, System.Collections.Generic.List(Of PajakKeluaranInherit))
                    ' This is a deferred query, so it is evaluated when the For Each below runs.
                    Dim exportRows = (From i In list
                           Where i.IsDPPNominalWaperaOk = "0"
                           Select i)

                    ' Single quotes are doubled so each number can sit inside an SQL string
                    ' literal. For example, A1 and B'2 are joined into A1','B''2, and the filter
                    ' becomes IN ('A1','B''2').
                    Dim quotedCustomerNos = (From i In list
                           Where i.IsDPPNominalWaperaOk = "0"
                           Select Replace(i.CustomerNo, "'", "''")).ToArray

                    ' If no row qualifies, the join is empty and the filter becomes IN ('').
                    Dim customerNoList As String = String.Join("','", quotedCustomerNos)
                    ' All matching customers are loaded with one query instead of one query per
                    ' row.
                    Dim listcustomer As List(Of Customer) = SQL.SelectTable(Of Customer)(BISFramework.DbColumns.CustomerNo & " IN ('" & customerNoList & "')", -1, "")
                    For Each item In exportRows
                        Dim row = VDataGridView1.Rows(list.IndexOf(item))
                        ' If several customers share a number, the first one is used. A row with
                        ' no match is not exported.
                        Dim matchedCustomer = (From i In listcustomer
                                              Where i.CustomerNo = item.CustomerNo
                                              Select i).FirstOrDefault
                        If matchedCustomer IsNot Nothing Then
                            ' When the NPWP cell is Nothing, the code comes from the check boxes:
                            ' I1 gives 13, otherwise I2 gives 14, and neither gives 15. When the
                            ' NPWP cell has a value, the code is 1. CBool of an empty cell gives
                            ' False.
                            If row.Cells(NPWPColumnDatagrid1.Index).Value Is Nothing Then
                                If CBool(row.Cells(I1Column.Index).Value) Then
                                    kdJenisTransaksi = "13"
                                Else
                                    If CBool(row.Cells(I2Column.Index).Value) Then
                                        kdJenisTransaksi = "14"
                                    Else
                                        kdJenisTransaksi = "15"
                                    End If
                                End If
                            Else
                                kdJenisTransaksi = "1"
                            End If

                            ' The first six columns are fixed, except for the transaction code.
                            sw.Write("DK" & Delimiter)
                            sw.Write("4" & Delimiter)
                            sw.Write("6" & Delimiter)
                            sw.Write(kdJenisTransaksi & Delimiter)
                            sw.Write("0" & Delimiter)
                            sw.Write("" & Delimiter)
                            ' If this cell or the date cell is empty, ToString throws. The Catch
                            ' block then ends the whole export, and the rows already written stay
                            ' in the file.
                            sw.Write(row.Cells(NoFakturColumnDatagrid1.Index).Value.ToString & Delimiter)
                            sw.Write(row.Cells(TanggalFakturColumn.Index).Value.ToString & Delimiter)

                            ' The tax period comes from DariDatetimePicker, not from the invoice
                            ' date. The month is not zero-padded, so month 3 is written as 3.
                            sw.Write(DariDatetimePicker.Value.Month.ToString & Delimiter)
                            sw.Write(DariDatetimePicker.Value.Year.ToString & Delimiter)
                            sw.Write("NPWP" & Delimiter)
                            ' A separator inside the name or address becomes ". " so the row keeps its column count.
                            sw.Write(Replace(row.Cells(CustomerNameColumnDatagrid1.Index).Value.ToString, Delimiter, ". ") & Delimiter)
                            sw.Write(Replace(matchedCustomer.Address, Delimiter, ". ") & Delimiter)
                            sw.Write("DPPBM" & Delimiter)
                            sw.Write(row.Cells(PPNColumn.Index).Value.ToString & Delimiter)
                            sw.Write("0" & Delimiter)
                            sw.Write("" & Delimiter)

                            row = Nothing
                            sw.WriteLine()
                        End If
                    Next
                End If

                ' Same flow as the first grid, but for supplier rows. These rows use the fixed
                ' prefix DM, 1, 2.
                If VDataGridView2.RowCount > 0 Then
                    ' The cast requires the grid to be bound to a List(Of PajakMasukanInherit), in
                    ' the same order as the grid rows.
                    Dim list As List(Of PajakMasukanInherit) = CType(VDataGridView2.DataSource, System.Collections.Generic.List(Of PajakMasukanInherit))
                    Dim quotedSupplierNos = (From i In list
                           Where i.IsDPPNominalWaperaOk = "0"
                           Select Replace(i.SupplierNo, "'", "''")).ToArray
                    Dim exportRows = (From i In list
                           Where i.IsDPPNominalWaperaOk = "0"
                           Select i)
                    Dim supplierNoList As String = String.Join("','", quotedSupplierNos)
                    Dim listSupplier As List(Of Supplier) = SQL.SelectTable(Of Supplier)(BISFramework.DbColumns.SupplierNo & " IN ('" & supplierNoList & "')", -1, "")
                    For Each item In exportRows
                        Dim row = VDataGridView2.Rows(list.IndexOf(item))
                        Dim matchedSupplier = (From i In listSupplier
                                      Where i.SupplierNo = item.SupplierNo
                                      Select i).FirstOrDefault
                        If matchedSupplier IsNot Nothing Then
                            ' Unlike the first grid, the NPWP cell is not checked here. I1 gives
                            ' 10, otherwise I2 gives 11, and neither gives 12.
                            If CBool(row.Cells(I1ColumnDatagrid2.Index).Value) Then
                                kdJenisTransaksi = "10"
                            Else
                                If CBool(row.Cells(I2ColumnDatagrid2.Index).Value) Then
                                    kdJenisTransaksi = "11"
                                Else
                                    kdJenisTransaksi = "12"
                                End If
                            End If

                            sw.Write("DM" & Delimiter)
                            sw.Write("1" & Delimiter)
                            sw.Write("2" & Delimiter)
                            sw.Write(kdJenisTransaksi & Delimiter)
                            sw.Write("0" & Delimiter)
                            sw.Write("" & Delimiter)
                            sw.Write(row.Cells(NoFakturColumnDatagrid2.Index).Value.ToString & Delimiter)
                            sw.Write(row.Cells(TglFakturColumnDatagrid2.Index).Value.ToString & Delimiter)

                            sw.Write(DariDatetimePicker.Value.Month.ToString & Delimiter)
                            sw.Write(DariDatetimePicker.Value.Year.ToString & Delimiter)
                            sw.Write("NPWP" & Delimiter)
                            sw.Write(Replace(row.Cells(PemasokColumnDatagrid2.Index).Value.ToString, Delimiter, ". ") & Delimiter)
                            sw.Write(Replace(matchedSupplier.Address, Delimiter, ". ") & Delimiter)
                            sw.Write("DPPBM" & Delimiter)
                            sw.Write(row.Cells(PPNColumnDatagrid2.Index).Value.ToString & Delimiter)
                            sw.Write("0" & Delimiter)
                            sw.Write("" & Delimiter)

                            row = Nothing
                            sw.WriteLine()
                        End If
                    Next
                End If


                ' Closing flushes the buffered text, so the file is complete before it can be
                ' opened for preview.
                sw.Close()
                Dim result = MessageBox.ShowPreviewCSV
                If result = MsgBoxResult.Yes Then
                    ' The path is handed to Process.Start, which opens the file with the program
                    ' associated with it.
                    Process.Start(SaveFileDialog1.FileName)
                End If

                ' Cleared so the next export starts with an empty file name in the dialog.
                SaveFileDialog1.FileName = ""
            End If

        Catch ex As Exception
            ' Close releases the file handle. Any partial content stays on disk.
            If sw IsNot Nothing Then sw.Close()
            MsgBox(ex.Message, vbCritical, MessageboxTitle)
            SaveFileDialog1.FileName = ""
            Exit Sub
        End Try
    End Sub

    Private Sub DokumenLainToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DokumenLainToolStripMenuItem.Click
        ' The filter is set on each click because both export handlers here share this dialog.
        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            EksportDokumenLain()
        End If
    End Sub
    ''' <summary>
    ''' Writes only the 13-column header and one row of empty fields, without reading either grid.
    ''' Any error jumps to the SimpanBug label through On Error.
    ''' </summary>
    Private Sub EksportReturDokumenLain()
        On Error GoTo SimpanBug
        Dim sw As New IO.StreamWriter(SaveFileDialog1.FileName)

        ' Write the column's header.
        If DelimiterComboBox.SelectedIndex() = 0 Then
            Delimiter = ","
        Else
            Delimiter = ";"
        End If
        sw.Write("RDK RDM" & Delimiter)
        sw.Write("Jenis Transaksi" & Delimiter)
        sw.Write("KD Jenis Transaksi" & Delimiter)
        sw.Write("Nomor Dok Retur" & Delimiter)
        sw.Write("Tanggal Retur" & Delimiter)
        sw.Write("Masa Pajak" & Delimiter)
        sw.Write("Tahun Pajak" & Delimiter)
        sw.Write("Nomor Dok Lain" & Delimiter)
        sw.Write("NPWP" & Delimiter)
        sw.Write("Nama" & Delimiter)
        sw.Write("Nilai Retur DPP" & Delimiter)
        sw.Write("Nilai Retur PPN" & Delimiter)
        sw.Write("Nilai Retur PPNBM" & Delimiter)
        sw.WriteLine()
        ' Thirteen empty values, so with a comma this line is just thirteen commas.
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
        Dim result = MessageBox.ShowPreviewCSV
        If result = MsgBoxResult.Yes Then
            Process.Start(SaveFileDialog1.FileName)
        End If

        SaveFileDialog1.FileName = ""
        ' Keeps the normal path from falling into the error handler below.
        Exit Sub
SimpanBug:
        ' Reports the message of the error that triggered the jump and clears the file name, as
        ' the normal path does.
        MsgBox(Err.Description, vbCritical, MessageboxTitle)
        SaveFileDialog1.FileName = ""
        Exit Sub

    End Sub

    Private Sub ReturDokumenLainToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReturDokumenLainToolStripMenuItem.Click
        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            EksportReturDokumenLain()
        End If
    End Sub

    Private Sub EksportInlinePajakPPN_Click(sender As Object, e As EventArgs) Handles EksportInlinePajakPPN.Click
        ' Only shows a notice; nothing is exported.
        MsgBox("Coming Soon !", vbInformation, MessageboxTitle)
    End Sub
End Class
