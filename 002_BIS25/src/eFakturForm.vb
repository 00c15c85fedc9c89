' Declares part of a DevExpress form: grid columns, toolbar menu items, a date picker and radio
' buttons held WithEvents, plus private integer arrays, a StreamWriter, a form status with its
' change event, edited objects and decimal amounts kept per instance.
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class eFakturForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in the class bind to these controls' events through Handles clauses,
    ''' and the binding follows the field whenever it is reassigned.
    ''' </summary>
    Friend WithEvents III8ColumnDatagrid2 As DataGridViewCheckBoxColumn
    Friend WithEvents III9ColumnDatagrid2 As DataGridViewCheckBoxColumn
    Friend WithEvents NPWPColumnDatagrid2 As DataGridViewTextBoxColumn
    Friend WithEvents EksportOnlinePajak As ToolStripDropDownButton
    Friend WithEvents EksportInlinePajakPPN As ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton2 As ToolStripDropDownButton
    Friend WithEvents A1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents A2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents A3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents B2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents B3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ABToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IndukToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FPSederhanaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DikompensasikanKeMasaPajakDateTimePicker As DateTimePicker
    Friend WithEvents SeparatorControl7 As DevExpress.XtraEditors.SeparatorControl
    Friend WithEvents PPNKurangLebihBayarKrnaPembetulanRadioButton As RadioButton
    Friend WithEvents PPNKurangLebihBayarRadioButton As RadioButton

    ''' <summary>
    ''' These arrays stay Nothing until assigned, so indexing them earlier throws a
    ''' NullReferenceException.
    ''' </summary>
    Private kolom1 As Integer()
    Private nilai1DPP As Integer()
    Private nilai1PPN As Integer()
    Private nilaiEkspor As Integer()
    Private kolom As Integer()
    Private nilaiPajakDiperhitungkan As Integer()
    Private hasil As Integer

    ''' <summary>
    ''' A StreamWriter keeps its file open until it is closed or disposed.
    ''' </summary>
    Private SW As StreamWriter

    Private _state As StatusForm
    ''' <summary>
    ''' Listeners are notified only when code in the class calls RaiseEvent.
    ''' </summary>
    Public Event StatusFormChanged As StatusFormChangedEventHandler

    Private _EditedObject As ZENTAVIO.EFaktur

    Private _EditedUserLog As ZENTAVIO.UserLog
    Private IsProses As Boolean

    ''' <summary>
    ''' Class-level Dim declares private fields, and each Decimal starts at zero.
    ''' </summary>
    Dim ppnKurangLebihBayar As Decimal
    Dim ppnbmkurangbayar As Decimal
    Dim ppnKurangBayarKarnaPembetulan As Decimal

End Class
