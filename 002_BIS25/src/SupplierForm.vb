' Part of a DevExpress form for a supplier record. It declares the form's tab pages, panels, a
' setup button and a grid column, plus per-instance state: the edited supplier, user log, images,
' form status and a saved flag. Its Dispose override releases the designer's component container
' before the base form cleans up.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Component
Imports ZENTAVIO.AlriVio.Primitive
Imports ZENTAVIO.AlriVio.ChangeRequest
Imports IxroRel.Control
Imports DevExpress.XtraEditors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SupplierForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True) and only
            ' when the container was actually created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any handler declared with Handles attach automatically whenever one of these
    ''' fields is assigned.
    ''' </summary>
    Friend WithEvents BankAccountNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents KolomLainXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents SetupButton As System.Windows.Forms.Button
    Friend WithEvents KolomLainPanel As System.Windows.Forms.Panel

    Private _EditedObject As ZENTAVIO.Supplier
    Private _IsDialog As Boolean = False

#Region "Constructor"
    ''' <summary>
    ''' InitializeComponent must run before any control field is used; until then those fields are
    ''' Nothing.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region
    Dim ImagePath As String = ""

    ''' <summary>
    ''' The source this form starts with: the supplier records.
    ''' </summary>
    Dim _TabSource As EnumSource = EnumSource.Supplier
    Private _EditedUserLog As ZENTAVIO.UserLog
    Dim _EditedImage As Image = Nothing
    ''' <summary>
    ''' The form status starts at None, and the saved flag starts False.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' Subscribers must match the StatusFormChangedEventHandler delegate signature.
    ''' </summary>
    Public Event StatusFormChanged As StatusFormChangedEventHandler
    Private SalesObj As List(Of Object)
    Dim ActualImage As Image = Nothing

#Region "Variable"
    ''' <summary>
    ''' The counter starts at zero for each new form instance.
    ''' </summary>
    Private _JumlahOrder As Integer = 0
#End Region
End Class
