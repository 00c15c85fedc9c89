' Declares the designer-managed half of a partial form class that serves as a tab page for service
' work orders. The form's controls and grid columns are declared as WithEvents fields, so Handles
' clauses in other parts of the class can attach to their events. They include a line-item grid, a
' technician grid with a multi-column combo box and buttons, three radio buttons, nested tab
' controls and a comment grid. The Dispose override releases the designer's component container
' and then always finishes with base disposal. Four private fields at the end hold form-level
' state.
Imports IxroRel.CurrencyTextbox
Imports IxroRel.LookAndFeel
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports DevExpress.XtraGrid
Imports IxroRel
Imports IxroRel.BaseClass

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ServiceWorkOrderTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base disposal still runs if disposing the component container
        ' throws.
        Try
            ' The container is released only on explicit disposal, not during finalization. It can
            ' be Nothing when the designer created no components that need one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This call must run last and on every path, because the base form releases its window
            ' handle and child controls here.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents fields can be reached from anywhere in the assembly, and event handlers
    ''' can bind to them declaratively.
    ''' </summary>
    Friend WithEvents ProductNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn As DataGridViewComboBoxColumn
    Friend WithEvents PriceColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents DiscountColumn As DataGridViewTextBoxColumn
    Friend WithEvents DiscountValueColumn As DataGridViewTextBoxColumn
    Friend WithEvents SubtotalColumn As DataGridViewTextBoxColumn
    Friend WithEvents WareHouseColumn As DataGridViewComboBoxColumn
    Friend WithEvents SerialNumberColumn As DataGridViewButtonColumn
    Friend WithEvents HariColumn As DataGridViewTextBoxColumn
    Friend WithEvents RemarksColumn As DataGridViewTextBoxColumn
    Friend WithEvents DetailNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents TotalPrintColumn As DataGridViewTextBoxColumn
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents TechnicianNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents TechnicianIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents TechnicianNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents SaveTechnicianButton As Button
    Friend WithEvents TechnicianMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents BrowseTechnicianButton As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Panel2 As Panel
    Friend WithEvents CancelRadioButton As RadioButton
    Friend WithEvents FinishRadioButton As RadioButton
    Friend WithEvents BothRadioButton As RadioButton
    Friend WithEvents XtraTabControl2 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel3 As Panel
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel4 As Panel
    Friend WithEvents SaveLayoutToolStripButton As ToolStripButton
    Friend WithEvents PreviewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BuatPerubahanSNToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents KomentarVDataGridView4 As IxroRel.Control.VDataGridView
    Friend WithEvents KomentarColumn As DataGridViewTextBoxColumn
    Friend WithEvents StatusColumn As DataGridViewTextBoxColumn
    Friend WithEvents CreatedByColumn As DataGridViewTextBoxColumn
    Friend WithEvents CreatedOnColumn As DataGridViewTextBoxColumn
    Friend WithEvents KomentarToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' These private fields have no WithEvents, so no Handles clause can bind to their events.
    ''' </summary>
    Private taba As DevExpress.XtraTab.XtraTabPage
    Private DefaultSWOItemOutInvoice As ZENTAVIO.InvoiceTemplate
    ''' <summary>
    ''' AccHis and selectedwo have the same type but are separate references, and changing one does
    ''' not reassign the other.
    ''' </summary>
    Private AccHis As ZENTAVIO.ServiceWorkOrder
    Private selectedwo As ZENTAVIO.ServiceWorkOrder

End Class
