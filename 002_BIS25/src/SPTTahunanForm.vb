' Declares grid columns and list fields for a DevExpress XtraForm whose other partial parts the
' compiler merges into one class. The columns are Friend WithEvents, so handlers elsewhere in the
' class can attach to their events with Handles clauses, and code in the same assembly can reach
' them. The lists are Private and start as Nothing.
Imports BISFramework.presentationObjects.Form
Imports System.ComponentModel
Imports BISFramework.presentationObjects
Imports BISFramework.businessEntities
Imports BISFramework.utilities.Helper
Imports IxroRel.Control
Imports IxroRel
Imports IxroRel.utilities.core
Imports IxroRel.VegatechClass
Imports BIS.BISBaseForm
Imports ZENTAVIO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SPTTahunanForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BArisColumnDataGridView1771Ke2 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This is a check box column like the one in DataGridView1771, so the same conversion rule
    ''' applies when reading its cells.
    ''' </summary>
    Friend WithEvents DikaliTarifPPhColumnDataGridView1771Ke2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' These five text columns make up the fiscal correction grid: account number and name,
    ''' accounting balance, correction and fiscal balance.
    ''' </summary>
    Friend WithEvents NoAkunColumnKoreksiFiskalDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NamaAkunColumnKoreksiFiskalDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SaldoAkuntansiColumnKoreksiFiskalDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KoreksiFiskalColumnKoreksiFiskalDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SaldoFiskalColumnKoreksiFiskalDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NoAktivaColumnAktivaTetapDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NamaAktivaColumnAktivaTetapDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PersenDiperbolehkanColumnAktivaTetapDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Class-level Dim declares Private fields, and each list stays Nothing until assigned, so
    ''' reading one before that throws NullReferenceException.
    ''' </summary>
    Dim AccountObj As List(Of Account)
    Dim FixedAsset As List(Of FixedAsset)
    Dim akun1771IList As List(Of SPT1771IAccount)
    Dim akun1771IIList As List(Of SPT1771IIAccount)
    Dim perhitungan1771iList As List(Of SPT1771I)
    Dim perhitungan1771iiList As List(Of SPT1771II)
    Dim AccountObjBaru As List(Of Account)
End Class
