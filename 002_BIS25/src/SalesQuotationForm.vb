' Part of a DevExpress form for editing a sales quotation, holding its controls, the edited
' quotation and user log, and a form-state value that starts at None. Construction builds the
' controls, and disposal releases the component container before the base form.
Imports System.Data.OleDb
Imports ZENTAVIO
Imports BISFramework
Imports MTUI
Imports IxroRel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SalesQuotationForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents InsertClipboardButton As System.Windows.Forms.Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    ' Object Editing Keterangan
    '############################
    Private _EditedObject As SalesQuotation
    Private _EditedUserLog As UserLog

    Private _State As StatusForm = StatusForm.None
    Private DefaultSQInvoice As InvoiceTemplate = Nothing

    Private IsTextButtonClicked As Boolean = False
    Private SplitExpand As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' The container is released only on an explicit dispose and only if it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
