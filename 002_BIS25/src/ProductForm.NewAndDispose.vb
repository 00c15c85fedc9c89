' Holds the product form's private working state (edited images, product type, combination lists,
' status, saved flag and order count) and sets up and tears down its designer components.
Imports System.ComponentModel
Imports BIS.SQLExecutionManager
Imports Pelsanix.CrystalReport
Imports System.Data.SqlClient

Partial Public Class ProductForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer

    Private _EditedImageList As New List(Of Image)

    Private _IsFromBoM As Boolean = False
    Private _Types As ProductTypes = ProductTypes.Inventory

    Private ImagePath As String = ""
    Private ProductCombinationDetailData As List(Of ZENTAVIO.ProductCombinationDetail) = New List(Of ZENTAVIO.ProductCombinationDetail)
    Private ProductCOmbinationData As List(Of ZENTAVIO.ProductCombination) = New List(Of ZENTAVIO.ProductCombination)

    Private _State As StatusForm = StatusForm.None
    Private _HasSaved As Boolean = False

    Private _JumlahOrder As Integer = 0

    ''' <summary>
    ''' InitializeComponent must run first so the designer controls exist before anything uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is always disposed, even if disposing the
        ' components throws.
        Try
            ' Components are released only on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
