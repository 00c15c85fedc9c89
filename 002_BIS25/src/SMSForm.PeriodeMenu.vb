' Both menu items share one click handler, which hands whichever item was clicked to setParameter.
Imports BIS.SMSFramework
Imports DevExpress.XtraReports.UI

Partial Public Class SMSForm
    Inherits DevExpress.XtraEditors.XtraForm

  Private Sub PeriodeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PeriodeToolStripMenuItem.Click, PenjualanHarianGrandTotalToolStripMenuItem.Click
    ' CType throws InvalidCastException if sender is not a ToolStripMenuItem.
    Dim m As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
    setParameter(m)
  End Sub
End Class
