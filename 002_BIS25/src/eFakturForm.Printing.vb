' Builds a list of PrintEFaktur records for one chosen tax report from the form's two grids and
' its input controls, then loads the matching .repx layout, binds the list to it, and either
' previews or prints it. The EnumPrint value selects one branch. The detail reports make one
' record per qualifying row: the first grid, with its customer name column, feeds Sederhana, A1
' and A2, and the second grid, with its Pemasok column, feeds B1, B2 and B3. The AB summary and
' the Induk form each produce a single record of running totals or copied field values. Every
' branch reads the same taxpayer name and NPWP boxes and the start period picker. Once the list is
' built, an open ReportForm for the same layout path is reused for preview; otherwise a new one is
' created.
Imports ZENTAVIO.AlriVio.GlobalFunction
Imports ZENTAVIO.AlriVio.MySettings
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraEditors
Imports IxroRel.mSharpDX.Direct3D11
Imports System.Linq
Imports DevExpress.Pdf.Drawing.Native
Imports DevExpress.XtraReports

Partial Public Class eFakturForm
    Inherits DevExpress.XtraEditors.XtraForm

  ''' <summary>
  ''' isPreview chooses between showing the report in a tab and sending it straight to the printer.
  ''' ReportName is a layout file name, with or without the .repx extension, that is resolved under
  ''' ReportFolder. EnumPrintSpt selects which records are built, and a value that matches no branch
  ''' ends the call with no output.
  ''' </summary>
  Public Sub Print(ByVal isPreview As Boolean, ByVal ReportName As String,  EnumPrintSpt As EnumPrint, Optional Type As eFakturType = eFakturType.PajakKeluaran, _
                   Optional ByVal PrinterSetting As System.Drawing.Printing.PrinterSettings = Nothing)




    Dim AllItemTypes As OtherModuleItemTypes = OtherModuleItemTypes.CustomerItems
        ' Data source for the report: one PrintEFaktur per listed row for the detail reports, or
        ' exactly one record for ReportAB and ReportInduk. If no row qualifies it stays empty, and
        ' the layout is still loaded and shown or printed with no data rows.
        Dim hb As List(Of PrintEFaktur) = New List(Of PrintEFaktur)

        If EnumPrintSpt.Equals(EnumPrint.ReportSederhana) Then
            For Each dr As DataGridViewRow In VDataGridView1.Rows
                ' Skips the grid's placeholder row for new entries.
                If dr.IsNewRow Then Continue For

                ' A row is listed only when Pajak1 is ticked, Abaikan is not, and none of I1, I2
                ' or I3 is ticked. CBool turns an empty (Nothing) cell into False. VB's Or
                ' evaluates every operand, so all five cells are read on each row.
                If Not CBool(dr.Cells(Pajak1ColumnDatagrid1.Index).Value) Or CBool(dr.Cells(AbaikanColumn.Index).Value) Or CBool(dr.Cells(I1Column.Index).Value) Or CBool(dr.Cells(I2Column.Index).Value) Or CBool(dr.Cells(I3Column.Index).Value) Then Continue For

                Dim HeadEf As PrintEFaktur = New PrintEFaktur
                ' The "Y" format gives the culture's month-and-year pattern, so the period reads
                ' as start month and year, a dash, then end month and year.
                HeadEf.PeriodePajak = Format(DariDatetimePicker.Value, "Y") & " - " & Format(KeDatetimePicker.Value, "Y")
                HeadEf.NamaPKP = PKPNameMultiTypeTextBox.Text
                HeadEf.NPWP = NPWPMultiTypeTextBox.Text
                ' The customer name cell is converted without a Nothing check, unlike the faktur
                ' number and DPP below, so it needs a value on every listed row.
                HeadEf.NamaPembeliPKP = dr.Cells(CustomerNameColumnDatagrid1.Index).Value.ToString
                If dr.Cells(NoFakturPajakColumn.Index).Value Is Nothing Then
                    HeadEf.NoFakturPajak = ""
                Else
                    HeadEf.NoFakturPajak = dr.Cells(NoFakturPajakColumn.Index).Value.ToString
                End If
                HeadEf.Tanggal = dr.Cells(TanggalFakturColumn.Index).Value
                If dr.Cells(DPPolumn.Index).Value Is Nothing Then
                    HeadEf.DPP = ""
                Else
                    HeadEf.DPP = dr.Cells(DPPolumn.Index).Value.ToString
                End If

                ' PPN is also read without a Nothing check. PPNBM is left blank here, while A2 and
                ' the supplier-grid reports print "0".
                HeadEf.PPN = dr.Cells(PPNColumn.Index).Value.ToString
                HeadEf.PPNBM = ""


                hb.Add(HeadEf)
            Next
        ElseIf EnumPrintSpt.Equals(EnumPrint.ReportA1) Then
            For Each dr As DataGridViewRow In VDataGridView1.Rows
                If dr.IsNewRow Then Continue For

                ' Uses the same filter as the simple report. A1 takes taxable, non-ignored rows
                ' with none of I1 to I3, and A2 takes exactly the rest, so the two split the first
                ' grid's taxable rows between them.
                If Not CBool(dr.Cells(Pajak1ColumnDatagrid1.Index).Value) Or CBool(dr.Cells(AbaikanColumn.Index).Value) Or CBool(dr.Cells(I1Column.Index).Value) Or CBool(dr.Cells(I2Column.Index).Value) Or CBool(dr.Cells(I3Column.Index).Value) Then Continue For

                Dim A1 As PrintEFaktur = New PrintEFaktur
                A1.PeriodePajak = Format(DariDatetimePicker.Value, "Y") & " - " & Format(KeDatetimePicker.Value, "Y")
                A1.NamaPKP = PKPNameMultiTypeTextBox.Text
                A1.NPWP = NPWPMultiTypeTextBox.Text
                ' Masa joins start month, end month and the start picker's year with " - ". For a
                ' range from month 1 to month 3 it reads "1 - 3 - " followed by that year; only
                ' the start picker supplies the year.
                A1.Masa = DariDatetimePicker.Value.Month.ToString & " - " & KeDatetimePicker.Value.Month.ToString & " - " & DariDatetimePicker.Value.Year.ToString
                A1.Pembetulan = ""
                A1.NamaPembeliBKPatauPenerimaMAnfaat = dr.Cells(CustomerNameColumnDatagrid1.Index).Value.ToString
                If dr.Cells(NoFakturPajakColumn.Index).Value Is Nothing Then
                    A1.NomorDokumen = ""
                Else
                    A1.NomorDokumen = dr.Cells(NoFakturPajakColumn.Index).Value.ToString
                End If

                A1.TanggalDokumen = dr.Cells(TanggalFakturColumn.Index).Value
                If dr.Cells(DPPolumn.Index).Value Is Nothing Then
                    A1.DPP = ""
                Else
                    A1.DPP = dr.Cells(DPPolumn.Index).Value.ToString
                End If
                A1.Keterangan = ""
                hb.Add(A1)
            Next
        ElseIf EnumPrintSpt.Equals(EnumPrint.ReportA2) Then
            For Each dr As DataGridViewRow In VDataGridView1.Rows
                If dr.IsNewRow Then Continue For

                ' This is the first half of the A2 filter. The If below keeps only rows with at
                ' least one of I1, I2 or I3 ticked, which are the rows A1 leaves out.
                If Not CBool(dr.Cells(Pajak1ColumnDatagrid1.Index).Value) Or CBool(dr.Cells(AbaikanColumn.Index).Value) Then Continue For


                If CBool(dr.Cells(I1Column.Index).Value) Or CBool(dr.Cells(I2Column.Index).Value) Or CBool(dr.Cells(I3Column.Index).Value) Then
                    Dim A2 As PrintEFaktur = New PrintEFaktur
                    A2.PeriodePajak = Format(DariDatetimePicker.Value, "Y") & " - " & Format(KeDatetimePicker.Value, "Y")
                    A2.NamaPKP = PKPNameMultiTypeTextBox.Text
                    A2.NPWP = NPWPMultiTypeTextBox.Text
                    A2.Masa = DariDatetimePicker.Value.Month.ToString & " - " & KeDatetimePicker.Value.Month.ToString & " - " & DariDatetimePicker.Value.Year.ToString
                    A2.Pembetulan = ""
                    A2.NamaPembeliBKPatauPenerimaMAnfaat = dr.Cells(CustomerNameColumnDatagrid1.Index).Value.ToString
                    ' Replaces the company NPWP set just above with the row's own NPWP, or an
                    ' empty string when the cell is Nothing. In this report the record's NPWP
                    ' field therefore carries the counterpart's number.
                    If dr.Cells(NPWPColumnDatagrid1.Index).Value Is Nothing Then
                        A2.NPWP = ""
                    Else
                        A2.NPWP = dr.Cells(NPWPColumnDatagrid1.Index).Value.ToString
                    End If
                    If dr.Cells(NoFakturPajakColumn.Index).Value Is Nothing Then
                        A2.NomorDokumen = ""
                    Else
                        A2.NomorDokumen = dr.Cells(NoFakturPajakColumn.Index).Value.ToString
                    End If
                    A2.TanggalDokumen = dr.Cells(TanggalFakturColumn.Index).Value
                    If dr.Cells(DPPolumn.Index).Value Is Nothing Then
                        A2.DPP = ""
                    Else
                        A2.DPP = dr.Cells(DPPolumn.Index).Value.ToString
                    End If
                    A2.PPN = dr.Cells(PPNColumn.Index).Value.ToString
                    A2.PPNBM = "0"
                    A2.KodedanNoSeriFakturPajak = ""
                    hb.Add(A2)
                End If


            Next
        ElseIf EnumPrintSpt.Equals(EnumPrint.ReportB1) Then
            ' B1 reads the second grid through its own Datagrid2 column objects. It keeps taxable,
            ' non-ignored rows that have I1, I2 or I3 ticked there.
            For Each dr As DataGridViewRow In VDataGridView2.Rows
                If dr.IsNewRow Then Continue For

                If Not CBool(dr.Cells(Pajak1ColumnDatagrid2.Index).Value) Or CBool(dr.Cells(AbaikanColumnDatagrid2.Index).Value) Then Continue For


                If CBool(dr.Cells(I1ColumnDatagrid2.Index).Value) Or CBool(dr.Cells(I2ColumnDatagrid2.Index).Value) Or CBool(dr.Cells(I3ColumnDatagrid2.Index).Value) Then
                    Dim A1 As PrintEFaktur = New PrintEFaktur
                    A1.PeriodePajak = Format(DariDatetimePicker.Value, "Y") & " - " & Format(KeDatetimePicker.Value, "Y")
                    A1.NamaPKP = PKPNameMultiTypeTextBox.Text
                    A1.NPWP = NPWPMultiTypeTextBox.Text
                    A1.Masa = DariDatetimePicker.Value.Month.ToString & " - " & KeDatetimePicker.Value.Month.ToString & " - " & DariDatetimePicker.Value.Year.ToString
                    A1.Pembetulan = ""
                    A1.NamaPembeliBKPatauPenerimaMAnfaat = dr.Cells(PemasokColumnDatagrid2.Index).Value.ToString
                    If dr.Cells(NoFakturColumnDatagrid2.Index).Value Is Nothing Then
                        A1.NomorDokumen = ""
                    Else
                        A1.NomorDokumen = dr.Cells(NoFakturColumnDatagrid2.Index).Value.ToString
                    End If
                    A1.TanggalDokumen = dr.Cells(TglFakturColumnDatagrid2.Index).Value
                    ' DPP is always blank in the second-grid records and only PPN is taken from
                    ' the row. That cell is converted without a Nothing check, so it needs a
                    ' value.
                    A1.DPP = ""
                    A1.PPN = dr.Cells(PPNColumnDatagrid2.Index).Value.ToString
                    A1.PPNBM = "0"
                    A1.Keterangan = ""
                    hb.Add(A1)
                End If
            Next

        ElseIf EnumPrintSpt.Equals(EnumPrint.ReportB2) Then
            ' The flag is declared outside the row loop. It must be cleared after each qualifying
            ' row, or one matching row would let every later row through.
            Dim Pembedaan As Boolean = False
            For Each dr As DataGridViewRow In VDataGridView2.Rows
                If dr.IsNewRow Then Continue For

                If Not CBool(dr.Cells(Pajak1ColumnDatagrid2.Index).Value) Or CBool(dr.Cells(AbaikanColumnDatagrid2.Index).Value) Then Continue For
                ' Cells at positions 15 to 19 of the second grid decide B2 membership. They are
                ' addressed by index, so reordering the grid's columns changes which checkboxes
                ' count. Any truthy cell sets the flag, and an empty cell converts to False.
                For i As Integer = 15 To 19
                    If dr.Cells(i).Value Then Pembedaan = True
                Next

                If Not Pembedaan Then Continue For

                ' Reset before the record is built. Rows that fail the test above already leave
                ' the flag False.
                Pembedaan = False

                Dim B2 As PrintEFaktur = New PrintEFaktur
                B2.NamaPKP = PKPNameMultiTypeTextBox.Text
                B2.NPWP = NPWPMultiTypeTextBox.Text
                B2.Masa = DariDatetimePicker.Value.Month.ToString & " - " & KeDatetimePicker.Value.Month.ToString & " - " & DariDatetimePicker.Value.Year.ToString
                B2.PeriodePajak = Format(DariDatetimePicker.Value, "Y") & " - " & Format(KeDatetimePicker.Value, "Y")
                B2.Pembetulan = ""
                B2.NamaPembeliBKPatauPenerimaMAnfaat = dr.Cells(PemasokColumnDatagrid2.Index).Value.ToString
                ' As in A2, the company NPWP set above is replaced by the row's NPWP, or by an
                ' empty string when the cell is Nothing.
                If dr.Cells(NPWPColumnDatagrid2.Index).Value Is Nothing Then
                    B2.NPWP = ""
                Else
                    B2.NPWP = dr.Cells(NPWPColumnDatagrid2.Index).Value.ToString
                End If
                If dr.Cells(NoFakturColumnDatagrid2.Index).Value Is Nothing Then
                    B2.NomorDokumen = ""
                Else
                    B2.NomorDokumen = dr.Cells(NoFakturColumnDatagrid2.Index).Value.ToString
                End If
                B2.TanggalDokumen = dr.Cells(TglFakturColumnDatagrid2.Index).Value
                B2.DPP = ""
                B2.PPN = dr.Cells(PPNColumnDatagrid2.Index).Value.ToString
                B2.PPNBM = "0"
                B2.Keterangan = ""
                hb.Add(B2)

            Next
        ElseIf EnumPrintSpt.Equals(EnumPrint.ReportB3) Then
            Dim Pembedaan As Boolean = False
            For Each dr As DataGridViewRow In VDataGridView2.Rows
                If dr.IsNewRow Then Continue For

                If Not CBool(dr.Cells(Pajak1ColumnDatagrid2.Index).Value) Or CBool(dr.Cells(AbaikanColumnDatagrid2.Index).Value) Then Continue For
                ' Same scheme as B2 but over cells 20 to 27. The two ranges do not overlap, and
                ' the AB summary uses these same ranges for its II B and II C totals.
                For i As Integer = 20 To 27
                    If dr.Cells(i).Value Then Pembedaan = True
                Next

                If Not Pembedaan Then Continue For
                Pembedaan = False

                Dim B3 As PrintEFaktur = New PrintEFaktur
                B3.NamaPKP = PKPNameMultiTypeTextBox.Text
                B3.NPWP = NPWPMultiTypeTextBox.Text
                B3.Masa = DariDatetimePicker.Value.Month.ToString & " - " & KeDatetimePicker.Value.Month.ToString & " - " & DariDatetimePicker.Value.Year.ToString
                B3.PeriodePajak = Format(DariDatetimePicker.Value, "Y") & " - " & Format(KeDatetimePicker.Value, "Y")
                B3.Pembetulan = ""
                B3.NamaPembeliBKPatauPenerimaMAnfaat = dr.Cells(PemasokColumnDatagrid2.Index).Value.ToString
                If dr.Cells(NPWPColumnDatagrid2.Index).Value Is Nothing Then
                    B3.NPWP = ""
                Else
                    B3.NPWP = dr.Cells(NPWPColumnDatagrid2.Index).Value.ToString
                End If
                If dr.Cells(NoFakturColumnDatagrid2.Index).Value Is Nothing Then
                    B3.NomorDokumen = ""
                Else
                    B3.NomorDokumen = dr.Cells(NoFakturColumnDatagrid2.Index).Value.ToString
                End If
                B3.TanggalDokumen = dr.Cells(TglFakturColumnDatagrid2.Index).Value
                B3.DPP = ""
                B3.PPN = dr.Cells(PPNColumnDatagrid2.Index).Value.ToString
                B3.PPNBM = "0"
                B3.Keterangan = ""
                hb.Add(B3)

            Next
        ElseIf EnumPrintSpt.Equals(EnumPrint.ReportAB) Then
            ' ReportAB builds one record that holds running totals. Each total starts from
            ' whatever a new PrintEFaktur holds, and every qualifying row adds to it.
            Dim AB As PrintEFaktur = New PrintEFaktur
            AB.NamaPKP = PKPNameMultiTypeTextBox.Text
            AB.NPWP = NPWPMultiTypeTextBox.Text
            AB.Masa = DariDatetimePicker.Value.Month.ToString & " - " & KeDatetimePicker.Value.Month.ToString & " - " & DariDatetimePicker.Value.Year.ToString
            For Each dr As DataGridViewRow In VDataGridView1.Rows
                If Not CBool(dr.Cells(Pajak1ColumnDatagrid1.Index).Value) Or CBool(dr.Cells(AbaikanColumn.Index).Value) Then Continue For
                ' Rows with any of I1 to I3 add only their DPP to the I A total. All other taxable
                ' rows add DPP, PPN and PPnBM to the I B 1 totals. The If(... Is Nothing, 0, ...)
                ' guard makes an empty cell count as 0.
                If CBool(dr.Cells(I1Column.Index).Value) Or CBool(dr.Cells(I2Column.Index).Value) Or CBool(dr.Cells(I3Column.Index).Value) Then 'Masukan
                    AB.DPP_IA += CDec(If(dr.Cells(DPPolumn.Index).Value Is Nothing, 0, dr.Cells(DPPolumn.Index).Value))
                Else
                    'DPP IB 
                    AB.DPP_IB1 += CDec(If(dr.Cells(DPPolumn.Index).Value Is Nothing, 0, dr.Cells(DPPolumn.Index).Value))

                    'PPN IB 
                    AB.PPN_IB1 += CDec(If(dr.Cells(PPNColumn.Index).Value Is Nothing, 0, dr.Cells(PPNColumn.Index).Value))

                    'PPnBM IB 
                    AB.PPnBM_IB1 += CDec(If(dr.Cells(DPPBMColumn.Index).Value Is Nothing, 0, dr.Cells(DPPBMColumn.Index).Value))
                End If

                ' This is a second, independent classification of the same row. The ElseIf chain
                ' stops at the first group that matches, so a row ticked in both II1 and II2 adds
                ' only to I C 1. Example: a row with DPP 100, PPN 10 and II7 ticked adds 100 to
                ' DPP_IC3 and 10 to PPN_IC3, and nothing to the other I C totals.
                If CBool(dr.Cells(II1Column.Index).Value) Or CBool(dr.Cells(II4Column.Index).Value) Or CBool(dr.Cells(II5Column.Index).Value) Or CBool(dr.Cells(II6Column.Index).Value) Or CBool(dr.Cells(II9Column.Index).Value) Then
                    'DPP IC 1
                    AB.DPP_IC1 += CDec(If(dr.Cells(DPPolumn.Index).Value Is Nothing, 0, dr.Cells(DPPolumn.Index).Value))

                    'PPN IC 1
                    AB.PPN_IC1 += CDec(If(dr.Cells(PPNColumn.Index).Value Is Nothing, 0, dr.Cells(PPNColumn.Index).Value))

                    'PPnBM IC 1
                    AB.PPnBM_IC1 += CDec(If(dr.Cells(DPPBMColumn.Index).Value Is Nothing, 0, dr.Cells(DPPBMColumn.Index).Value))

                ElseIf CBool(dr.Cells(II2Column.Index).Value) Or CBool(dr.Cells(II3Column.Index).Value) Then
                    'DPP IC 2
                    AB.DPP_IC2 += CDec(If(dr.Cells(DPPolumn.Index).Value Is Nothing, 0, dr.Cells(DPPolumn.Index).Value))

                    'PPN IC 2
                    AB.PPN_IC2 += CDec(If(dr.Cells(PPNColumn.Index).Value Is Nothing, 0, dr.Cells(PPNColumn.Index).Value))

                    'PPnBM IC 2
                    AB.PPnBM_IC2 += CDec(If(dr.Cells(DPPBMColumn.Index).Value Is Nothing, 0, dr.Cells(DPPBMColumn.Index).Value))

                ElseIf dr.Cells(II7Column.Index).Value Then
                    'DPP IC 3
                    AB.DPP_IC3 += CDec(If(dr.Cells(DPPolumn.Index).Value Is Nothing, 0, dr.Cells(DPPolumn.Index).Value))

                    'PPN IC 3
                    AB.PPN_IC3 += CDec(If(dr.Cells(PPNColumn.Index).Value Is Nothing, 0, dr.Cells(PPNColumn.Index).Value))

                    'PPnBM IC 3 
                    AB.PPnBM_IC3 += CDec(If(dr.Cells(DPPBMColumn.Index).Value Is Nothing, 0, dr.Cells(DPPBMColumn.Index).Value))

                ElseIf dr.Cells(II8Column.Index).Value Then
                    'DPP IC 4
                    AB.DPP_IC4 += CDec(If(dr.Cells(DPPolumn.Index).Value Is Nothing, 0, dr.Cells(DPPolumn.Index).Value))

                    'PPN IC 4 
                    AB.PPN_IC4 += CDec(If(dr.Cells(PPNColumn.Index).Value Is Nothing, 0, dr.Cells(PPNColumn.Index).Value))

                    'PPnBM IC 4
                    AB.PPnBM_IC4 += CDec(If(dr.Cells(DPPBMColumn.Index).Value Is Nothing, 0, dr.Cells(DPPBMColumn.Index).Value))

                End If

            Next

            ' The second pass over the supplier grid fills the II A to II D totals and the III
            ' section.
            For Each dr As DataGridViewRow In VDataGridView2.Rows
                If Not CBool(dr.Cells(Pajak1ColumnDatagrid2.Index).Value) Or CBool(dr.Cells(AbaikanColumnDatagrid2.Index).Value) Then Continue For
                ' Cells 11 to 14 map to II A, 15 to 19 to II B, and 20 to 27 to II C. The first
                ' truthy cell picks the bucket and Exit For ends the scan, so each row adds to at
                ' most one of the three. Example: a row with cells 16 and 22 ticked adds only to
                ' II B.
                For i As Integer = 11 To 27
                    If i <= 14 Then
                        If dr.Cells(i).Value Then
                            'DPP II A
                            AB.DPP_IIA += CDec(If(dr.Cells(DPPolumn.Index).Value Is Nothing, 0, dr.Cells(DPPolumn.Index).Value))

                            'PPN II A
                            AB.PPN_IIA += CDec(If(dr.Cells(PPNColumnDatagrid2.Index).Value Is Nothing, 0, dr.Cells(PPNColumnDatagrid2.Index).Value))

                            'PPnBM II A
                            AB.PPnBM_IIA += CDec(If(dr.Cells(PPNBMColumnDatagrid2.Index).Value Is Nothing, 0, dr.Cells(PPNBMColumnDatagrid2.Index).Value))
                            Exit For
                        End If
                    ElseIf i <= 19 Then
                        If dr.Cells(i).Value Then
                            'DPP II B
                            AB.DPP_IIB += CDec(If(dr.Cells(DPPolumn.Index).Value Is Nothing, 0, dr.Cells(DPPolumn.Index).Value))

                            'PPN II B 
                            AB.PPN_IIB += CDec(If(dr.Cells(PPNColumnDatagrid2.Index).Value Is Nothing, 0, dr.Cells(PPNColumnDatagrid2.Index).Value))

                            'PPnBM II B 
                            AB.PPnBM_IIB += CDec(If(dr.Cells(PPNBMColumnDatagrid2.Index).Value Is Nothing, 0, dr.Cells(PPNBMColumnDatagrid2.Index).Value))
                            Exit For
                        End If
                    ElseIf i <= 27 Then
                        If dr.Cells(i).Value Then
                            'DPP II C
                            AB.DPP_IIC += CDec(If(dr.Cells(DPPolumn.Index).Value Is Nothing, 0, dr.Cells(DPPolumn.Index).Value))

                            'PPN II C
                            AB.PPN_IIC += CDec(If(dr.Cells(PPNColumnDatagrid2.Index).Value Is Nothing, 0, dr.Cells(PPNColumnDatagrid2.Index).Value))

                            'PPnBM II C
                            AB.PPnBM_IIC += CDec(If(dr.Cells(PPNBMColumnDatagrid2.Index).Value Is Nothing, 0, dr.Cells(PPNBMColumnDatagrid2.Index).Value))
                            Exit For
                        End If
                    End If



                Next

                'DPP II D
                AB.DPP_IID = AB.DPP_IIA + AB.DPP_IIB + AB.DPP_IIC

                'PPN II D
                AB.PPN_IID = AB.PPN_IIA + AB.PPN_IIB + AB.PPN_IIC

                'PPnBM II D
                AB.PPnBM_IID = AB.PPnBM_IIA + AB.PPnBM_IIB + AB.PPnBM_IIC

                'PPN III A
                AB.PPN_IIIA = AB.PPN_IIA + AB.PPN_IIB

                'PPN III B
                AB.PPN_IIIB1 = CDec(KompensasiKelebihanPPnMultyTypeTextbox.Text)
                ' These totals sit inside the row loop, so they are recomputed after each row and
                ' hold the final sums only after the last one. If the second grid has no rows,
                ' none of the II D or III fields is assigned. II D adds A, B and C, while III A
                ' adds only A and B: with II A 100, II B 50 and II C 30, II D is 180 and III A is
                ' 150.
                AB.PPN_IIIB2 = CDec(KompensasiPembetulanSpt2MultyTypeTextBox.Text)
                AB.PPN_IIIB2Text = KompensasiPembetulanSptMultyTypeTextBox.Text
                AB.PPN_IIIB3 = CDec(HasilPerhitunganPMMultiTypeTextBox.Text)
                ' III B 4 sums the three compensation inputs, and III C adds III A to it. With B1
                ' 10, B2 0 and B3 5, III B 4 is 15 and III C is 150 + 15 = 165. CDec fails on text
                ' that is not a number, so these boxes need numeric values whenever the second
                ' grid has rows.
                AB.PPN_IIIB4 = AB.PPN_IIIB1 + AB.PPN_IIIB2 + AB.PPN_IIIB3

                'PPN III C
                AB.PPN_IIIC = AB.PPN_IIIA + AB.PPN_IIIB4
            Next

            ' Added once after both passes, so the AB report always has exactly one record.
            hb.Add(AB)
        ElseIf EnumPrintSpt.Equals(EnumPrint.ReportInduk) Then
            ' The Induk record mostly copies label and text box values that are already displayed,
            ' kept as text. Only the kurang or lebih bayar figures below are computed here.
            Dim HeadEf As PrintEFaktur = New PrintEFaktur
            HeadEf.NamaPKP = PKPNameMultiTypeTextBox.Text
            HeadEf.NPWP = NPWPMultiTypeTextBox.Text
            HeadEf.Telephone = PhoneMultiTypeTextBox.Text
            HeadEf.HP = NoHPMultiTypeTextBox.Text
            HeadEf.KLU = KLUMultiTypeTextBox.Text
            HeadEf.Masa = DariDatetimePicker.Value.Month.ToString & " - " & KeDatetimePicker.Value.Month.ToString & " - " & DariDatetimePicker.Value.Year.ToString
            HeadEf.WajibPPnBM = WajibPPnBMCheckBox.Checked
            HeadEf.DPPEkspor = EksporLabel.Text
            HeadEf.DPPPenyerahanPPNHarusDipungutSendiri = DPPDipungutSendiriLabel.Text
            HeadEf.DPPPenyerahanPPNDipungutOlehPemungutPPN = DPPDipungutPEmungutPPNLabel.Text
            HeadEf.DPPPenyerahanPPNTidakDipungut = DPPTidakDipungutLabel.Text
            HeadEf.DPPPenyerahanYangDibebaskanDariPPN = DibebaskanDPPLabel.Text
            HeadEf.DPPJumlah = JumlahDPPLabel.Text
            HeadEf.DPPTidakTerutangPPN = TidakTerutangPPNMultiTypeTextBox.Text
            HeadEf.DPPJumlahSeluruhPenyerahan = JumlahSeluruhPenyerahanLabel.Text

            HeadEf.PPNPenyerahanPPNHarusDipungutSendiri = PPNDipungutSendiriLabel.Text
            HeadEf.PPNPenyerahanPPNDipungutOlehPemungutPPN = PPNDipungutPemungutPPNLabel.Text
            HeadEf.PPNPenyerahanPPNTidakDipungut = PPNTidakDipungutLabel.Text
            HeadEf.PPNPenyerahanYangDibebaskanDariPPN = DibebaskanPPNLabel.Text
            HeadEf.PPNJumlah = JumlahPPNLabel.Text
            HeadEf.PajakKeluaranYgHarusDipungutSendiri = PajakKeluaranDipungutSendiriLabel.Text
            HeadEf.PPNDisetorDimukaDlmMasaPajakygSama = PPNDisetorDimukaMultyTypeTextbox.Text
            HeadEf.PajakMasukanYgDapatDiperhitungkan = PajakMasukanDiperhitungkanLabel.Text
            HeadEf.PPNKurangatauLebihBayarPdSPTYgDibetulkan = PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Text
            HeadEf.PPNKurangLebihBayarDilunasiTgl = JumlahKurangBayarTglDateTimePicker.Value
            HeadEf.NTPNPPNKurangLebihBayarDilunasiTgl = NTPNMultyTypeTextBox.Text

            ' Val reads the leading number of each text, and FormatNumber rounds the result to no
            ' decimals. This variable and the next are not declared in this method, so their
            ' values outlive the call. Example: keluaran 900, disetor 200 and masukan 300 give
            ' -900 + 200 + 300 = -400.
            ppnKurangLebihBayar = FormatNumber(-Val(PajakKeluaranDipungutSendiriLabel.Text) + Val(PPNDisetorDimukaMultyTypeTextbox.Text) + Val(PajakMasukanDiperhitungkanLabel.Text), 0)
            ' Computed from the value before its sign change further down. With -400 above and 100
            ' in the corrected-SPT box, it is -300.
            ppnKurangBayarKarnaPembetulan = ppnKurangLebihBayar + CDec(PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Text)

            ' A zero or positive result is negated after the flags are set, and a negative one is
            ' kept, so the printed figure is never positive: 250 prints as -250 and -300 prints
            ' unchanged. ButirIIDAtau follows its radio button only when the result is not
            ' negative.
            If ppnKurangBayarKarnaPembetulan >= 0 Then
                If PPNKurangLebihBayarKrnaPembetulanRadioButton.Checked Then
                    HeadEf.ButirIIDAtau = True
                    HeadEf.ButirIID11 = False
                    HeadEf.ButirIID12 = False
                Else
                    HeadEf.ButirIIDAtau = False
                End If
                ppnKurangBayarKarnaPembetulan *= -1
            Else
                HeadEf.ButirIIDAtau = False
            End If

            ' Runs after the correction block, so when this radio is checked it clears
            ' ButirIIDAtau even if that block just set it. The same negate-if-not-negative rule
            ' applies to the printed value: 0 stays 0 and 120 becomes -120.
            If ppnKurangLebihBayar >= 0 Then
                If PPNKurangLebihBayarRadioButton.Checked Then
                    HeadEf.ButirIID12 = True
                    HeadEf.ButirIID11 = False
                    HeadEf.ButirIIDAtau = False
                Else
                    HeadEf.ButirIID12 = False
                End If
                ppnKurangLebihBayar *= -1
            Else
                HeadEf.ButirIID12 = False
            End If

            HeadEf.PPNKurangatauLebihBayarKarenaPembetulan = ppnKurangBayarKarnaPembetulan.ToString
            HeadEf.PPNKurangatauLebihBayar = ppnKurangLebihBayar.ToString
            ' Oleh21 and Oleh22 are always opposites, both driven by one checkbox.
            HeadEf.Oleh21 = PKPPasal9PPNCheckBox.Checked
            HeadEf.Oleh22 = Not PKPPasal9PPNCheckBox.Checked

            HeadEf.DimintaUtkAtau = DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton.Checked
            HeadEf.DimintaUtkAtauTgl = DikompensasikanKeMasaPajakDateTimePicker.Value
            HeadEf.DimintaUtk32 = DikembalikanResitusiRadioButton.Checked

            HeadEf.Pasal17CProsedurBiasa = ProsedurBiasaPasal17CRadioButton.Checked
            HeadEf.Pasal17CPengembalianPendahuluan = PengembailanPendahuluanPasal17CRadioButton.Checked

            HeadEf.Pasal17DProsedurBiasa = ProsedurBiasaPasal17DRadioButton.Checked
            HeadEf.Pasal17DPengembalianPendahuluan = PengembalianPendahuluanPasal17DRadioButton.Checked

            ' Pasal17C is set when either of its two procedure radios is checked. Pasal17D below
            ' follows the same rule with its own pair.
            If ProsedurBiasaPasal17CRadioButton.Checked Or PengembailanPendahuluanPasal17CRadioButton.Checked Then
                HeadEf.Pasal17C = True
            Else
                HeadEf.Pasal17C = False
            End If

            If ProsedurBiasaPasal17DRadioButton.Checked Or PengembalianPendahuluanPasal17DRadioButton.Checked Then
                HeadEf.Pasal17D = True
            Else
                HeadEf.Pasal17D = False
            End If

            HeadEf.Pasal9Ayat4C = Pasal9Ayat4CRadioButton.Checked

            HeadEf.JumlahDasarPengenaanPajak = JumlahPengenaaanPajakMultyTypeTextBox.Text
            HeadEf.PPNTerutang = PPNTerutangMultyTypeTextbox.Text
            HeadEf.DilunasiTgl = DilunasiTglDateTimePicker.Value
            HeadEf.DilunasiTglNTPN = NTPNIIIMultyTypeTextBox.Text
            HeadEf.PPNYgWajibDibayarKembali = PPNTerutangTextBoxt.Text
            HeadEf.DilunasiTglIV = DilunasiTglIVDateTimePicker.Value
            HeadEf.DilunasiTglNTPNIV = NTPNIVTextBox.Text

            HeadEf.PPnBMYgHarusDipungutSendiri = PPnBMDipungutSendiriLabel.Text
            HeadEf.PPnBMDisetorDimuka = PPnBMDisetorDimukaTextBox.Text
            HeadEf.PPnBMKurangLebihBayar = PPnBMKurangBayarVLabel.Text
            HeadEf.PPnBMKurangLebihBayarPadaSPTYgDibetulkan = PPnBMKurangSPTDibetulkanVTextBox.Text
            HeadEf.PPnBMKurangLebihBayarKarenaPembetulan = PPnBMKurangPembetulanLabel.Text
            HeadEf.PPnBMKurangBayarDilunasiTgl = JumlahKurangBayarTelahDilunasiDateTimePicker.Value
            HeadEf.PPnBMKurangBayarDilunasiTglNTPN = NTPNVTextBox.Text

            'kelengkapan
            HeadEf.kelengkapanA1 = A1CheckBox.Checked
            ' Each kelengkapan flag copies one attachment checkbox, and the two Lembar fields
            ' carry the sheet counts as typed.
            HeadEf.kelengkapanA2 = A2CheckBox.Checked
            HeadEf.kelengkapanB1 = B1CheckBox.Checked
            HeadEf.kelengkapanB2 = B2CheckBox.Checked
            HeadEf.kelengkapanB3 = B3CheckBox.Checked
            HeadEf.kelengkapanAB = ABCheckBox.Checked
            HeadEf.kelengkapanSSPPPN = SSPPPNCheckBox.Checked
            HeadEf.kelengkapanSSPPPNBM = SSPPPnBMCheckBox.Checked
            HeadEf.kelengkapanSSPPPNLembar = SSPPPNTextBox.Text
            HeadEf.kelengkapanSSPPPNBMLembar = SSPPPnBMTextBox.Text
            HeadEf.kelengkapanSuratKuasaKhusus = SuratKuasaKhususCheckBox.Checked

            'LAMPIRAN
            HeadEf.LampiranPKP = PKPRadioButton.Checked
            HeadEf.LampiranKuasa = KuasaRadioButton.Checked
            HeadEf.LamoiranNama = NamaLampiranTextBox.Text
            HeadEf.LampiranJabatan = JabatanLampiranTextBox.Text


            hb.Add(HeadEf)
        Else
            ' Any other EnumPrint value leaves without loading or printing a report.
            Exit Sub
        End If


        ' InStr with CompareMethod.Text matches case-insensitively anywhere in the name. "SptA1"
        ' becomes "SptA1.repx", while "SptA1.REPX" is kept as is. The name is then placed under
        ' ReportFolder.
        If InStr(ReportName, ".repx", CompareMethod.Text) <= 0 Then ReportName &= ".repx"
        ReportName = ReportFolder & "\" & ReportName

        ' Finds open ReportForm windows that show this exact layout path. The query is deferred,
        ' so it runs again at Count and at ToList.
        Dim ReportFormQuery = From R As ReportForm In My.Application.OpenForms.OfType(Of ReportForm)() _
                             Where R.ReportPath = ReportName

        If ReportFormQuery.Count > 0 Then
            ' For preview, the existing tab is only brought to the front through MainForm's tab
            ' control. The list built above is not attached to it, so the tab keeps showing the
            ' data it was opened with.
            If isPreview Then
                Dim aRepF As ReportForm = ReportFormQuery.ToList(0)

                MainForm.TabControl1.SelectForm(aRepF)
            Else
                ' For printing, a separate ReportForm is built so the open preview is left
                ' untouched. Because isPreview is False on this path, the form is printed and then
                ' disposed at once.
                Dim aRepF As ReportForm = New ReportForm
                aRepF.ReportPath = ReportName
                aRepF.IsInvoice = True
                Dim aRep As DevExpress.XtraReports.UI.XtraReport = New DevExpress.XtraReports.UI.XtraReport
                ' LoadLayout reads the .repx file from disk, so a missing file fails here before
                ' any data is bound. The list then becomes the report's data source, with each
                ' PrintEFaktur as one data row.
                aRep.LoadLayout(ReportName)
                aRep.DataSource = hb
                aRepF.DocumentViewer1.DocumentSource = aRep
                If isPreview Then
                    ShowForm(aRepF, Nothing)
                    SelectForm(aRepF)
                Else
                    aRepF.PrintReport()
                    aRepF.Dispose()
                End If
            End If
        Else
            ' With no open form for this layout, a new ReportForm is created and loaded the same
            ' way. Preview hands it to ShowForm and SelectForm to stay open as a tab. Print sends
            ' it to the printer and then disposes it, since no window keeps it.
            Dim ff As ReportForm = New ReportForm
            ff.IsInvoice = True
            ff.ReportPath = ReportName
            Dim r As DevExpress.XtraReports.UI.XtraReport = New DevExpress.XtraReports.UI.XtraReport
            r.LoadLayout(ReportName)
            r.DataSource = hb
            ff.DocumentViewer1.DocumentSource = r
            If isPreview Then
                ShowForm(ff, Nothing)
                SelectForm(ff)
            Else
                ff.PrintReport()
                ff.Dispose()
            End If

        End If


    End Sub

End Class
