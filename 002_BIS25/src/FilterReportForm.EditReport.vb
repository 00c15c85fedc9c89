' Lets the user edit the layout file of the current report and wires a few controls of the filter
' form. EditReport looks up the layout file for the report type and stops with a warning if it is
' missing. Otherwise it opens the file in a modal designer. Afterwards it stores the designer's
' saved file name against the report number and refreshes reports.
Imports ZENTAVIO.AlriVio
Imports DevExpress.Utils.Menu
Imports ZENTAVIO.AlriVio.Query

Partial Public Class FilterReportForm
    Inherits DevExpress.XtraEditors.XtraForm

    Sub EditReport()
        Dim filename As String = ""
        Dim report As New DevExpress.XtraReports.UI.XtraReport

        filename = GetReportFilename(_Report.ReportType)
        If Not My.Computer.FileSystem.FileExists(filename) Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If

        ' The layout is loaded into a temporary report that is disposed straight away; the
        ' designer below opens the file again by path.
        report.LoadLayout(filename)
        report.Dispose()

        Dim designerForm As New ReportDesignerForm()
        designerForm.ReportDesigner1.OpenReport(filename)
        designerForm.ShowDialog()
        ' If the designer closed with no active panel or a blank file name, the database keeps its
        ' old file name.
        If Not designerForm.ReportDesigner1.ActiveDesignPanel Is Nothing Then
            If Not designerForm.ReportDesigner1.ActiveDesignPanel.FileName Is Nothing AndAlso designerForm.ReportDesigner1.ActiveDesignPanel.FileName.Trim <> "" Then
                ' Only the name part is stored, so "reports\Sales.repx" becomes "Sales.repx".
                Dim flname As String = IO.Path.GetFileName(designerForm.ReportDesigner1.ActiveDesignPanel.FileName)
                SQL.UpdateReportFileName(_Report.ReportNo, flname)
            End If
        End If
        designerForm.Dispose()

        ' Refresh report
        BISGlobalFunction.RefreshReport()
    End Sub

    Public Overloads Sub Dispose()
        MyBase.Dispose()
    End Sub

    Private Sub SelectButton_Click(sender As Object, e As EventArgs) Handles SelectButton.Click
        popup.Show(Me.SelectButton)
    End Sub

    Private Sub CheckAllCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckAllCheckBox.CheckedChanged
        If Not ChkCombo.VCheckedListBox1.DataSource Is Nothing Then
            ' Only IList data sources are handled; any other source leaves the items unchanged.
            If TypeOf ChkCombo.VCheckedListBox1.DataSource Is IList Then
                Dim list As IList = ChkCombo.VCheckedListBox1.DataSource
                ' Each index is assumed to match the list box item at the same position.
                For i = 0 To list.Count - 1
                    If CheckAllCheckBox.Checked Then
                        ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Checked)
                    Else
                        ChkCombo.VCheckedListBox1.SetItemChecked(i, CheckState.Unchecked)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub PreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click
        ' Preview and print differ only in the first two flags.
        PrintOrPreview(False, True, False)
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        PrintOrPreview(True, False, False)
    End Sub

    Private Sub FilterReportForm_Leave(sender As Object, e As EventArgs) Handles Me.Leave
    End Sub
End Class
