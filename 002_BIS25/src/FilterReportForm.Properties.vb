' Holds the filter report form's result form, report and file name properties, colours its
' buttons, and disposes the form when it closes. It also builds full report paths by joining a
' settings folder, a backslash and a file name, where custom report paths use the FileName
' property when it is not blank.
Imports DevExpress.XtraReports.UI

Imports DevExpress.XtraEditors.Controls
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Data
Imports IxroRel.Tools
Imports ZENTAVIO.AlriVio.Tools
Imports System.Windows.Forms

Partial Public Class FilterReportForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public ReadOnly Property FormResult() As Windows.Forms.Form
        Get
            Return frmResult
        End Get
    End Property

    Public Property Report() As ReportView
    Public Property FileName() As String = ""

    Private Sub SetButtonBackColor()
        CloseButton.BackColor = MainForm.ThemeColor
        SplitButton1.BackColor = MainForm.ThemeColor
        SelectButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub


    Private Sub FilterReportForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing while closing means this form instance cannot be shown again afterwards.
        Me.Dispose()
    End Sub

    Private Function ReportFileName(ByVal DefaultFileName As String) As String
        ' The name is appended exactly as given, with no extension added.
        Return MySettings.ReportFolder + "\" + DefaultFileName
    End Function

    Private Function CustomReportFileName(ByVal DefaultFileName As String) As String
        Dim reportPath As String = MySettings.CustomReportFolder + "\" + DefaultFileName
        ' FileName defaults to an empty string, so Trim only fails if it is set to Nothing.
        If _FileName.Trim <> "" Then
            ' The search ignores case, so "Sales.REPX" is kept as is and "Sales" becomes
            ' "Sales.repx".
            If InStr(FileName, ".repx", CompareMethod.Text) > 0 Then
                reportPath = MySettings.CustomReportFolder + "\" + FileName
            Else
                reportPath = MySettings.CustomReportFolder + "\" + FileName + ".repx"
            End If
        End If

        Return reportPath
    End Function
End Class
