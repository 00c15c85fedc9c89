' Declares the designer-managed half of a DevExpress XtraForm for entering a production record,
' along with the private state the form's logic shares. The constructor calls InitializeComponent,
' and Dispose tears down in the reverse direction. The WithEvents fields hold the header inputs,
' three VDataGridView grids plus an expense grid, the tab controls and the print menu items. The
' fields at the end carry state across calls: the Production being edited and its user log, the
' form status with its change event, a saved flag, a default invoice template and two
' serial-number lists.
Imports IxroRel.Common
Imports IxroRel.Print
Imports IxroRel.Draft

Imports IxroRel.DXUtility
Imports IxroRel.Control
Imports IxroRel.Control.VDataGridViewColumn
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports GarvaRia
Imports System
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Popup
Imports System.ComponentModel
Imports DevExpress.Spreadsheet

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ProductionForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' InitializeComponent has to run before any code touches the WithEvents fields below, because
    ''' those fields stay Nothing until they are assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base Dispose run even if releasing the component container
        ' throws, so the form's own handle and controls are still freed.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), not
            ' during finalization. The Nothing check covers a form that ended up with no
            ' non-visual components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, any Handles clauses on them bind and unbind
    ''' automatically when a new control instance is assigned to the field.
    ''' </summary>
    Friend WithEvents ProductionNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ProductionDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BrowsePOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TotalExpenseMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The VDataGridView fields are the editable grids. Their columns are declared further down as
    ''' separate fields, so code can address a column by field instead of by index or name.
    ''' </summary>
    Friend WithEvents TotalProductionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents VDataGridView3 As IxroRel.Control.VDataGridView
    Friend WithEvents ExpenseVDataGridView As IxroRel.Control.VDataGridView
    Friend WithEvents VDataGridView2 As IxroRel.Control.VDataGridView


    Friend WithEvents MultiTypeTextBox1 As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' These generically named columns are the same four kinds, in the same order, as the account
    ''' set that follows: text, textbox-button, text and multi-type textbox.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VDataGridViewTextboxButtonColumn1 As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VDataGridViewMultiTypeTextBoxColumn1 As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    ''' <summary>
    ''' Account columns for the expense grid: number, a textbox-button ID cell, name, an amount cell
    ''' that uses MultiTypeTextBox input, and a checkbox per row.
    ''' </summary>
    Friend WithEvents AccountNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AccountIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents AccountNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExpenseAmountColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents IsApplyToItemColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents FinishedDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ProductionTypeMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents BOMbutton As System.Windows.Forms.Button
    Friend WithEvents GetClipboardButton As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    ''' <summary>
    ''' First set of item-line columns. Serial numbers use a button column, so they are entered
    ''' through a click rather than typed into the cell.
    ''' </summary>
    Friend WithEvents DetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BOMNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WODetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents WeightColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents WarehouseColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SourceIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNumberColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DescriptionColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COGSPriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Second set of item-line columns with the same kinds as the first set, each name ending in 1.
    ''' The warehouse column here is named WarehouseNoColumn1 rather than WarehouseColumn1.
    ''' </summary>
    Friend WithEvents DetailNoColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BOMNoColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WODetailNoColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductNoColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn1 As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn1 As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents WeightColumn1 As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents WarehouseNoColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SourceIDColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNumberColumn1 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DescriptionColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COGSPriceColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Two DevExpress tab controls group the pages. Per their field names, the expense grid and the
    ''' other-accounts content sit on separate pages.
    ''' </summary>
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents XtraTabControl2 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ExpenseXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents AkunLainnyaXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label9 As Label

    ''' <summary>
    ''' The Production instance the form loads into and reads back from its controls.
    ''' </summary>
    Private _EditedObject As Production
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Form status starts as StatusForm.None, so no mode applies until one is set.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Starts False on every new form instance.
    ''' </summary>
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' Because the event is Private, only code inside ProductionForm can raise or handle it;
    ''' outside code cannot subscribe.
    ''' </summary>
    Private Event StatusFormChanged As StatusFormChangedEventHandler
    ''' <summary>
    ''' Stays Nothing until a template is assigned, so any printing path must allow for it being
    ''' unset.
    ''' </summary>
    Private DefaultProductionInvoice As InvoiceTemplate = Nothing
    Private IsTextButtonClicked As Boolean = False
    ''' <summary>
    ''' Both serial-number lists are created empty when the form is constructed, so adding to them
    ''' needs no Nothing check unless they are reassigned. The two lists are independent instances.
    ''' </summary>
    Private AllRowSN As List(Of ProductSerialNumberInherit) = New List(Of ProductSerialNumberInherit)
    Private AllROwSN2 As List(Of ProductSerialNumberInherit) = New List(Of ProductSerialNumberInherit)
    ''' <summary>
    ''' Starts False, tracking whether the split area is expanded.
    ''' </summary>
    Private SplitExpand As Boolean = False
End Class
