' Connects the form's print menu to one shared Print call, and reruns a calculation while one
' amount box is edited. Each menu handler passes True, the form member named after a report
' layout, the EnumPrint value of the same name, the PajakKeluaran type and Nothing. The handlers
' therefore differ only in which layout pair they choose. The amount box's TextChanged handler
' calls perhitungan on each edit.
Partial Public Class eFakturForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Numbering starts at 1 with no zero member, so a default Byte of 0 matches no report, and
    ''' Byte storage caps the values at 255.
    ''' </summary>
    Public Enum EnumPrint As Byte
        ReportSederhana = 1
        ReportA1 = 2
        ReportA2 = 3
        ReportB1 = 4
        ReportB2 = 5
        ReportB3 = 6
        ReportAB = 7
        ReportInduk = 8
    End Enum

    ''' <summary>
    ''' Add is 0, so an uninitialised StatusForm reads as Add rather than None.
    ''' </summary>
    Public Enum StatusForm As Integer
        Add = 0
        Edit = 1
        View = 2
        None = 3
    End Enum

    ''' <summary>
    ''' The second argument carries the new StatusForm in place of an EventArgs object.
    ''' </summary>
    Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As StatusForm)

    ''' <summary>
    ''' PajakKeluaran, at 1, is the only member and the value every print handler here passes.
    ''' </summary>
    Public Enum eFakturType As Integer
        PajakKeluaran = 1
    End Enum

    ''' <summary>
    ''' This menu item prints with the ReportB1 layout pair.
    ''' </summary>
    Private Sub A3ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles A3ToolStripMenuItem.Click
        Print(True, ReportB1, EnumPrint.ReportB1, eFakturType.PajakKeluaran, Nothing)
    End Sub

    Private Sub FPSederhanaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FPSederhanaToolStripMenuItem.Click
        Print(True, ReportSederhana, EnumPrint.ReportSederhana, eFakturType.PajakKeluaran, Nothing)
    End Sub

    Private Sub A1ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles A1ToolStripMenuItem.Click
        Print(True, ReportA1, EnumPrint.ReportA1, eFakturType.PajakKeluaran, Nothing)
    End Sub

    Private Sub A2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles A2ToolStripMenuItem.Click
        Print(True, ReportA2, EnumPrint.ReportA2, eFakturType.PajakKeluaran, Nothing)
    End Sub

    Private Sub B2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles B2ToolStripMenuItem.Click
        Print(True, ReportB2, EnumPrint.ReportB2, eFakturType.PajakKeluaran, Nothing)
    End Sub

    Private Sub B3ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles B3ToolStripMenuItem.Click
        Print(True, ReportB3, EnumPrint.ReportB3, eFakturType.PajakKeluaran, Nothing)
    End Sub

    Private Sub ABToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ABToolStripMenuItem.Click
        Print(True, ReportAB, EnumPrint.ReportAB, eFakturType.PajakKeluaran, Nothing)
    End Sub

    Private Sub IndukToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IndukToolStripMenuItem.Click
        Print(True, ReportInduk, EnumPrint.ReportInduk, eFakturType.PajakKeluaran, Nothing)
    End Sub

    Private Sub PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.TextChanged
        ' Every change, each keystroke included, runs perhitungan again; an empty box counts as zero.
        perhitungan()
    End Sub
End Class
