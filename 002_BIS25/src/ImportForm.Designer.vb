<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ImportForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImportButton As Button
    Friend WithEvents CloseButton As Button
    Friend WithEvents BrowseButton As Button
    Friend WithEvents PathTextBox As TextBox
    Friend WithEvents RetrieveButton As Button
    Friend WithEvents MappingDataGridView As DataGridView
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents SourceDataGridView As DataGridView
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents DefinitionColumnNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents DataTypeColumn As DataGridViewTextBoxColumn
    Friend WithEvents DefaultValueColumn As DataGridViewTextBoxColumn
    Friend WithEvents SourceColumnNameColumn As DataGridViewComboBoxColumn
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn1 As DataGridViewComboBoxColumn
    Friend WithEvents TextImportFirstRowCheckBox As CheckBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents TextColumnDeliminiterTextBox As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextColumnEnterRadioButton As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents TextRowDeliminiterTextBox As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextRowEnterRadioButton As RadioButton
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents ExcelImportFirstRowCheckBox As CheckBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents CSVImportFirstRowCheckBox As CheckBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents CSVColumnDeliminiterTextBox As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents CSVColumnEnterRadioButton As RadioButton
    Friend WithEvents Panel4 As Panel
    Friend WithEvents RadioButton7 As RadioButton
    Friend WithEvents CSVRowDeliminiterTextBox As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents CSVRowEnterRadioButton As RadioButton
    Friend WithEvents IsSameCheckBox As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel5 As Panel
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
End Class
