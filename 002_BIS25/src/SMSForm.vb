' Partial half of an SMS form built on a DevExpress form, holding the state fields its other half
' uses: contact and group ids, a date range, two checked-list controls, message and menu lists,
' and an edit state. Dispose releases the designer component container before the base form.
' Building the form runs a database query for accounts, then InitializeComponent.
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SMSForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block makes the base form dispose even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PeriodeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PenjualanHarianGrandTotalToolStripMenuItem As ToolStripMenuItem

    Private _Kontak As Integer
    Private _Group As Integer
    Private _FromDate As Date
    Private _ToDate As Date
    Private WithEvents ChkCombo As New CheckedListBoxUserControl
    Private WithEvents ChkCombo1 As New CheckedListBoxUserControl
    Private _ObjKontak As List(Of Object)
    Private _InvoiceCustomer As List(Of ZENTAVIO.Customer)
    Private _IsParameter As Boolean = False
    Private _Tipe As EnumTipe
    Private _TabSource As Query.EnumSource
    Private _SaveGroup As ZENTAVIO.Group

#Region "State/Event"
    ''' <summary>
    ''' Each new form starts in the None state.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    Private _EditedObject As ZENTAVIO.Message
#End Region

    Private isCtrlEnter As Boolean = False
    Private isiPesan As String
    Private validasiParameterLain As New List(Of ToolStripMenuItem)
    Private validasiParameterNilai As New List(Of ToolStripMenuItem)
    ''' <summary>
    ''' This initializer runs before the constructor body, so every new form queries accounts whose
    ''' TotalChild column is 0.
    ''' </summary>
    Private AccountWithNoParent As List(Of ZENTAVIO.Account) = SQL.SelectTable(Of ZENTAVIO.Account)(DbColumns.TotalChild & "=0", -1, "")

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
