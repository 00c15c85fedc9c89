''' <summary>
''' The report designer window: callers open a layout file (or a new report) in ReportDesigner1,
''' show the window, and read back the file the designer saved through ActiveDesignPanel.
''' </summary>
Public Class ReportDesignerForm

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ReportDesignerForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetFormIcon(Me)
    End Sub
End Class
