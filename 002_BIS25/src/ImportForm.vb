' Declares part of a form class: a constructor that only runs designer setup, plus fields for the
' import source, the parsed table, column definitions and mappings, parse settings, status flags
' and a status-change event.
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class ImportForm

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Variable"

    Private _Branch As ZENTAVIO.Branch = Nothing
    Private _FileType As FileTypes = FileTypes.TextFile
    Private _Path As String = ""
    Private dt As DataTable
    Private _State As StatusForm = StatusForm.None
    Public Event StatusFormChanged As StatusFormChangedEventHandler
    Dim AllColumnDefinition As New List(Of ColumnDefinition)
    Dim AllMappingColumns As New List(Of MappingColumn)
    Dim AvailableColumns As New List(Of MappingColumn)
    Private FirstRowAsHeader As Boolean = False
    ''' <summary>
    ''' By default, a semicolon separates fields and a lone carriage return separates rows.
    ''' </summary>
    Private DataDeliminiter As String = ";"
    Private RowDeliminiter As String = vbCr
    Private IsFailed As Boolean = True
    Private IsTarikData As Boolean = False
    Private cb As ComboBox
#End Region

End Class
