' Builds a report from the choices on this filter form, hands it to a ReportForm, and then prints
' it, exports it or keeps it for preview before closing the filter form. PrintOrPreview first
' checks the inputs: a day count for two report types, checked items when the selection button is
' enabled, and a status bound when the status filter is on. A missing input resets the status to
' ready and returns without any message. The method then branches on the report number. The listed
' financial, journal and product types get a DataTable built here and passed through
' DynamicReport, while every other type needs a layout file and leaves data loading to
' ReportForm.SetDataSource. The date checkbox handler enables the date pickers only while a date
' range is in use.
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio
Imports IxroRel.Data
Imports IxroRel.Control
Imports DevExpress.XtraReports.UI

Partial Public Class FilterReportForm
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' IsPrint takes priority over IsSave, and IsPreview only decides whether frmResult receives
    ''' the report form. For example, with (False, True, False) the form closes with DialogResult OK
    ''' and frmResult holding the report form. With IsPrint True it closes with Yes whatever IsSave
    ''' is. With all three False it still closes with OK, but frmResult is left unchanged.
    ''' </summary>
    Private Sub PrintOrPreview(ByVal IsPrint As Boolean, ByVal IsPreview As Boolean, IsSave As Boolean)
        ' Every early exit below calls SetStatusReady before Exit Sub, and so does every
        ' successful branch. Any new exit path must do the same, or the form stays in its loading
        ' status.
        SetStatusLoading()

        Dim reportPathName As String = ""
        ' The path is resolved once from the report number and tested for existence several times
        ' below. Only the Case Else branch refuses to continue when the file is missing.
        reportPathName = GetReportFilename(_Report.ReportNo)

        ' The report form is created before validation finishes, and settings are copied onto it
        ' as each check passes. On an early exit it is simply dropped without being shown.
        Dim frmRpt As New ReportForm
        frmRpt.PeriodType = _PeriodType


        ' The report starts empty. It gets a layout only if the layout file exists, and each
        ' branch below sets its DataSource.
        Dim rpt As New XtraReport


        ' The cash and bank report and the receivable aging report need a day count. A blank or
        ' whitespace-only box cancels silently because the text is trimmed before the test.
        Select Case _Report.ReportNo
            Case CInt(ReportTypes.CashBank), CInt(ReportTypes.ReceivableAging)
                If DayMultiTypeTextBox.Text.Trim = "" Then
                    SetStatusReady()
                    Exit Sub
                End If
        End Select

        ' For the other report types the day box is optional. Only non-blank text is copied, so a
        ' blank box leaves NumberofDays at whatever ReportForm holds by default.
        If DayMultiTypeTextBox.Text.Trim <> "" Then
            frmRpt.NumberofDays = DayMultiTypeTextBox.TextToInteger
        End If

        ' While the selection button is enabled, at least one item must be checked. An empty list,
        ' or a list with nothing checked, cancels silently. The CheckedItems collection of the
        ' list box is handed to the form as is.
        If SelectButton.Enabled = True Then
            If ChkCombo.VCheckedListBox1.Items IsNot Nothing AndAlso ChkCombo.VCheckedListBox1.Items.Count > 0 Then
                If ChkCombo.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso ChkCombo.VCheckedListBox1.CheckedItems.Count > 0 Then
                    frmRpt.SelectedAccount = ChkCombo.VCheckedListBox1.CheckedItems
                Else
                    SetStatusReady()
                    Exit Sub
                End If
            Else
                SetStatusReady()
                Exit Sub
            End If
        End If
        ' The status filter applies only when its checkbox is both visible and checked. Then the
        ' run is cancelled only if both bounds are empty; either bound alone is enough to
        ' continue.
        If CheckBox1.Visible = True Then
            If CheckBox1.Checked = True Then
                If dariStatusMultiColumnComboBox.SelectedValue Is Nothing And KeStatusMultiColumnComboBox.SelectedValue Is Nothing Then
                    SetStatusReady()
                    Exit Sub
                End If
            End If
        End If


        ' IsReconciled is copied only while its checkbox is enabled. Otherwise the report form
        ' keeps its own value.
        If IsReconciledCheckBox.Enabled = True Then

            frmRpt.IsReconciled = IsReconciledCheckBox.Checked

        End If

        ' The viewer is pointed at the same report object that is loaded and filled below, so
        ' later layout and DataSource changes apply to what the viewer shows.
        frmRpt.DocumentViewer1.DocumentSource = rpt
        frmRpt.ReportType = _Report.ReportNo

        ' A missing layout file is not an error at this point. The table-driven branches below
        ' continue with the empty report, and only Case Else stops with a warning.
        If My.Computer.FileSystem.FileExists(reportPathName) Then
            rpt.LoadLayout(reportPathName)
            frmRpt.ReportPath = reportPathName
        End If

        ' Each named case builds its own DataTable and passes the report to DynamicReport. The
        ' second argument is True for the balance-sheet (Neraca) types and False for the profit
        ' and loss (LabaRugi), journal and product types.
        Select Case _Report.ReportNo
            Case CInt(ReportTypes.NeracaMultiPeriod)
                Dim Exp As New DataExporter
                Dim DataTable As New DataTable


                ' When the date checkbox is unchecked, DataTable stays the freshly created empty
                ' table. The report then gets no rows rather than all periods, and the same holds
                ' in every dated case below.
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateNeracaMultiPeriod(FromDateTimePicker.Value, ToDateTimePicker.Value)
                End If

                If My.Computer.FileSystem.FileExists(reportPathName) Then
                    rpt.LoadLayoutFromXml(reportPathName)
                    frmRpt.ReportPath = reportPathName
                End If

                ' DataSource is assigned after the layout load, and DynamicReport runs after both,
                ' so it works on the loaded layout with its data already attached.
                rpt.DataSource = DataTable

                DynamicReport(rpt, True)


                ' This closing sequence is repeated in every branch. The status is reset first,
                ' then DialogResult is set to OK, and it is replaced by Yes only after a print or
                ' an export. Me.Close comes last.
                SetStatusReady()
                If IsPreview Then
                    ' frmResult is set only for a preview. A print or an export uses the report
                    ' form directly and leaves frmResult as it was.
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

            ' The journal period report reads from the account history view rather than a
            ' dedicated builder, and filters it with a text condition on the reference date.
            Case CInt(ReportTypes.JournalPeriod)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    ' Both bounds are inclusive (>= and <=) and are formatted with
                    ' MySettings.InternationalDateFormat inside single quotes. For example,
                    ' picking the first and the last day of a month selects every RefDate from the
                    ' first day through the last day.
                    DataTable = SQL.SelectInherit(EnumSelectInheritType.AccountHistoryInherit, " where " & ZENTAVIO.AlriVio.DbColumns.RefDate & ">='" & FromDateTimePicker.Value.ToString(ZENTAVIO.AlriVio.MySettings.InternationalDateFormat) & "' AND " & ZENTAVIO.AlriVio.DbColumns.RefDate & "<='" & ToDateTimePicker.Value.ToString(ZENTAVIO.AlriVio.MySettings.InternationalDateFormat) & "'", False)
                End If

                rpt.DataSource = DataTable
                ' The journal layout goes through DynamicReport with False, like the profit and
                ' loss types.
                DynamicReport(rpt, False)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

            ' The consolidated balance builder is shared with the NeracaKonsolidasi case further
            ' down. Here its third argument is True, and there it is False.
            Case CInt(ReportTypes.NeracaKonsolidasiPeriodic)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateNeracaKonsolidasi(FromDateTimePicker.Value, ToDateTimePicker.Value, True)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, True)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

            ' The consolidated profit and loss builder is shared with the LabaRugiKonsolidasi
            ' case. Here the third argument is True, and there it is False.
            Case CInt(ReportTypes.LabaRugiKonsolidasiPeriodic)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateLabaRugiKonsolidasi(FromDateTimePicker.Value, ToDateTimePicker.Value, True)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, False)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

            ' This case and NeracaMultiPeriod are the two that load the layout again through
            ' LoadLayoutFromXml inside their own branch.
            Case CInt(ReportTypes.LabaRugiMultiPeriod)

                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateLabaRugiMultiPeriod(FromDateTimePicker.Value, ToDateTimePicker.Value)
                End If

                ' The reload happens after the table is built and before DataSource is set, so the
                ' assignment below applies to the reloaded layout.
                If My.Computer.FileSystem.FileExists(reportPathName) Then
                    rpt.LoadLayoutFromXml(reportPathName)
                    frmRpt.ReportPath = reportPathName
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, False)


                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

            ' CreateLabaRugiAnggaranPeriod also serves the LabaRugiAnggaran case. The third
            ' argument is True here and False there, and it is the only difference between the two
            ' branches.
            Case CInt(ReportTypes.LabaRugiAnggaranPeriodic)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateLabaRugiAnggaranPeriod(FromDateTimePicker.Value, ToDateTimePicker.Value, True)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, False)


                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()


            ' The budget difference and budget comparison builders take only the two dates, with
            ' no third flag.
            Case CInt(ReportTypes.LabaRugiSelisihBudgetPeriod)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateLabaRugiSelisihBudgetPeriod(FromDateTimePicker.Value, ToDateTimePicker.Value)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, False)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()


            Case CInt(ReportTypes.LabaRugiPerbandinganAnggaranPeriod)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateLabaRugiPerbandinganAnggaranPeriod(FromDateTimePicker.Value, ToDateTimePicker.Value)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, False)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()


            ' CreateNeracaAnggaranPeriod is called with False here and with True in the
            ' NeracaAnggaranPeriodic case. The two branches differ only in that argument.
            Case CInt(ReportTypes.NeracaAnggaran)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateNeracaAnggaranPeriod(FromDateTimePicker.Value, ToDateTimePicker.Value, False)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, True)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()


            Case CInt(ReportTypes.NeracaSelisihBudgetPeriod)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateNeracaSelisihBudgetPeriod(FromDateTimePicker.Value, ToDateTimePicker.Value)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, True)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()


            Case CInt(ReportTypes.NeracaPerbandinganAnggaranPeriod)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateNeracaPerbandinganAnggaranPeriod(FromDateTimePicker.Value, ToDateTimePicker.Value)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, True)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()


            Case CInt(ReportTypes.NeracaAnggaranPeriodic)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateNeracaAnggaranPeriod(FromDateTimePicker.Value, ToDateTimePicker.Value, True)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, True)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()


            ' The consolidated budget difference and comparison builders for the balance sheet
            ' take only the date range and use DynamicReport with True.
            Case CInt(ReportTypes.NeracaSelisihBudgetPeriodeKonsolidasi)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateNeracaSelisihBudgetPeriodeKonsolidasi(FromDateTimePicker.Value, ToDateTimePicker.Value)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, True)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

            Case CInt(ReportTypes.NeracaPerbandinganAnggaranPeriodeKonsolidasi)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateNeracaPerbandinganAnggaranPeriodeKonsolidasi(FromDateTimePicker.Value, ToDateTimePicker.Value)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, True)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()


            Case CInt(ReportTypes.LabaRugiAnggaran)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateLabaRugiAnggaranPeriod(FromDateTimePicker.Value, ToDateTimePicker.Value, False)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, False)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

            ' These consolidated profit and loss budget variants mirror the balance-sheet ones
            ' above but pass False to DynamicReport.
            Case CInt(ReportTypes.LabaRugiSelisihBudgetPeriodeKonsolidasi)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateLabaRugiSelisihBudgetPeriodeKonsolidasi(FromDateTimePicker.Value, ToDateTimePicker.Value)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, False)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

            Case CInt(ReportTypes.LabaRugiPerbandinganAnggaranPeriodeKonsolidasi)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateLabaRugiPerbandinganAnggaranPeriodeKonsolidasi(FromDateTimePicker.Value, ToDateTimePicker.Value)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, False)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

            Case CInt(ReportTypes.NeracaKonsolidasi)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateNeracaKonsolidasi(FromDateTimePicker.Value, ToDateTimePicker.Value, False)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, True)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

            Case CInt(ReportTypes.LabaRugiKonsolidasi)
                Dim DataTable As New DataTable
                If DateCheckBox.Checked = True Then
                    DataTable = SQL.CreateLabaRugiKonsolidasi(FromDateTimePicker.Value, ToDateTimePicker.Value, False)
                End If

                rpt.DataSource = DataTable
                DynamicReport(rpt, False)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

            ' The selection check from the top of the method is repeated here so that Products is
            ' taken from the checked items. It ends the same way when nothing is checked.
            Case CInt(ReportTypes.Product)

                Dim Products As Collections.IList
                Products = Nothing


                If SelectButton.Enabled = True Then
                    If ChkCombo.VCheckedListBox1.Items IsNot Nothing AndAlso ChkCombo.VCheckedListBox1.Items.Count > 0 Then
                        If ChkCombo.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso ChkCombo.VCheckedListBox1.CheckedItems.Count > 0 Then
                            Products = ChkCombo.VCheckedListBox1.CheckedItems
                        Else
                            SetStatusReady()
                            Exit Sub
                        End If
                    Else
                        SetStatusReady()
                        Exit Sub
                    End If
                End If


                Dim Exp As New DataExporter
                ' OfType keeps only the checked items that are ZENTAVIO.Product and drops the
                ' others without error. For example, three checked items of which two are products
                ' give a two-element list. The builder returns objects, which
                ' DataExporter.ObjectToDataTable converts into the DataTable the report binds to.
                Dim DataTable As DataTable = Exp.ObjectToDataTable(SQL.CreateProductReportExcel(Products.OfType(Of ZENTAVIO.Product).ToList))

                rpt.DataSource = DataTable
                DynamicReport(rpt, False)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

            Case CInt(ReportTypes.ProductConsolidation)

                Dim Products As Collections.IList
                Products = Nothing

                If SelectButton.Enabled = True Then
                    If ChkCombo.VCheckedListBox1.Items IsNot Nothing AndAlso ChkCombo.VCheckedListBox1.Items.Count > 0 Then
                        If ChkCombo.VCheckedListBox1.CheckedItems IsNot Nothing AndAlso ChkCombo.VCheckedListBox1.CheckedItems.Count > 0 Then
                            Products = ChkCombo.VCheckedListBox1.CheckedItems
                        Else
                            SetStatusReady()
                            Exit Sub
                        End If
                    Else
                        SetStatusReady()
                        Exit Sub
                    End If
                End If

                ' Unlike the product report, the consolidation builder returns a DataTable
                ' directly, so no DataExporter conversion is needed.
                Dim DataTable As DataTable = SQL.CreateProductConsolidation(Products.OfType(Of ZENTAVIO.Product).ToList)

                rpt.DataSource = DataTable
                DynamicReport(rpt, False)

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If

                Me.Close()

            ' Every report number not named above comes here. The report form receives the filter
            ' values and loads its own data in SetDataSource, instead of this method building a
            ' table.
            Case Else

                ' With the date checkbox off, both dates are set to a Nullable(Of Date) that was
                ' declared and never assigned. HasValue is therefore False and the report form
                ' gets no date bounds.
                If DateCheckBox.Checked = True Then
                    frmRpt.FromDate = FromDateTimePicker.Value
                    frmRpt.ToDate = ToDateTimePicker.Value
                Else
                    Dim nullDate As Nullable(Of Date)
                    frmRpt.FromDate = nullDate
                    frmRpt.ToDate = nullDate
                End If

                ' The condition combo text goes over as typed. The percentage box is converted
                ' with TextToInteger and passed on.
                frmRpt.whereparameter = ConditionComboBox.Text
                frmRpt.Persen = PersenMultiTypeTextBox.TextToInteger

                ' Only in this branch is a missing main layout fatal. The user sees the not-found
                ' warning and the status is reset before leaving.
                If My.Computer.FileSystem.FileExists(reportPathName) = False Then
                    SetStatusReady()
                    ShowReportNotFindWarning()
                    Exit Sub
                End If

                ' A few report types also need sub-report layouts, which are attached to the
                ' report form before its data is set.
                Select Case _Report.ReportNo
                    Case ReportTypes.BranchBankBalance
                        ' The branch bank balance report uses the sub-report layouts of
                        ' CheckingAccountBalance, numbered 1 and 2. If either file is missing, the
                        ' method stops with the sub-report warning before anything is loaded.
                        Dim subReportFilePath1 As String = GetSubReportFilename(ReportTypes.CheckingAccountBalance, 1)

                        If My.Computer.FileSystem.FileExists(subReportFilePath1) = False Then
                            SetStatusReady()
                            ShowSubReportNotFindWarning()
                            Exit Sub
                        End If
                        Dim subReportFilePath2 As String = GetSubReportFilename(ReportTypes.CheckingAccountBalance, 2)
                        If My.Computer.FileSystem.FileExists(subReportFilePath2) = False Then
                            SetStatusReady()
                            ShowSubReportNotFindWarning()
                            Exit Sub
                        End If


                        Dim subReport1 As New XtraReport

                        subReport1.LoadLayout(subReportFilePath1)

                        Dim subReport2 As New XtraReport

                        subReport2.LoadLayout(subReportFilePath2)


                        frmRpt.SubReport1 = subReport1
                        frmRpt.SubReport2 = subReport2
                    Case ReportTypes.HPPManufactureReport
                        ' The two supporting layouts GetReportFilename has found go to the report
                        ' as its sub-reports, the cost of goods manufactured first.
                        Dim subReport1 As New XtraReport
                        ' Both paths are built by appending fixed file names to
                        ' MySettings.ReportFolder with a backslash separator.
                        subReport1.LoadLayout(MySettings.ReportFolder & "\COGMSubReport.repx")
                        Dim subReport2 As New XtraReport
                        subReport2.LoadLayout(MySettings.ReportFolder & "\COGMExpenseSubReport.repx")
                        frmRpt.SubReport1 = subReport1
                        frmRpt.SubReport2 = subReport2
                End Select

                ' By this point the existence check above has passed, so ReportPath is always a
                ' real file. IsInvoice is cleared for every report handled in this branch.
                frmRpt.ReportPath = reportPathName
                frmRpt.IsInvoice = False

                frmRpt.DocumentViewer1.DocumentSource = rpt
                ' This tests only Checked, while the validation at the top also required the
                ' checkbox to be visible. Either bound may be Nothing here when only the other one
                ' was chosen.
                If CheckBox1.Checked Then
                    frmRpt.fromStatus = dariStatusMultiColumnComboBox.SelectedValue
                    frmRpt.toStatus = KeStatusMultiColumnComboBox.SelectedValue
                End If

                ' SetDataSource runs after every parameter above has been assigned. Any new
                ' ReportForm property meant to affect the data has to be set before this call.
                frmRpt.SetDataSource()

                SetStatusReady()
                If IsPreview Then
                    frmResult = frmRpt
                End If
                DialogResult = DialogResult.OK
                If IsPrint = True Then
                    frmRpt.PrintReport()
                    DialogResult = DialogResult.Yes
                Else
                    If IsSave = True Then
                        frmRpt.ExportReport()
                        DialogResult = DialogResult.Yes
                    End If
                End If
                Me.Close()

        End Select
    End Sub

    ''' <summary>
    ''' The pickers are enabled exactly while the date checkbox is checked. This matches
    ''' PrintOrPreview, which reads the picker values only when that checkbox is checked.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub
End Class
