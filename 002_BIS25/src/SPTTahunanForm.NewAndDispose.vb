' Builds the form's designer-made controls on construction, frees the designer's component
' container on disposal, and declares the form's state and row-index fields.
Imports System.Runtime.InteropServices
Imports BIS.SQLServer
Imports DevExpress.LookAndFeel
Imports DevExpress.Spreadsheet
Imports DevExpress.Office.Utils
Imports DevExpress.Utils

Partial Public Class SPTTahunanForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private barisTag As Integer = 0
    Private datanya As New List(Of Object)
    Private _state As StatusForm = StatusForm.None
    Private barisDatagrid As Integer = 0
    Private barisDatagrid1771II As Integer = -1
    Private rowDatagrid1771II As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is freed only on an explicit Dispose and only if it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed if freeing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
