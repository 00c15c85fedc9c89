' Hosts a DevExpress rich-text editor whose content is read back as HTML. At Load the rulers are
' hidden and the first section gets small margins. The MustFill and ShowRibbon flags decide the
' page colour and whether the toolbars are kept. Load reads those flags only once, so callers must
' set them before the control first loads.
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit.Export
Imports DevExpress.Office.Utils
Imports DevExpress.XtraRichEdit.Export.Html

Partial Public Class HtmlRichTextbox
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer
    Friend WithEvents HtmlRichEditControl As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents FontBar1 As DevExpress.XtraRichEdit.UI.FontBar
    Friend WithEvents StylesBar1 As DevExpress.XtraRichEdit.UI.StylesBar
    Friend WithEvents HeaderFooterBar1 As DevExpress.XtraRichEdit.UI.HeaderFooterBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RichEditBarController1 As DevExpress.XtraRichEdit.UI.RichEditBarController
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Both flags are read only in the Load handler, so changing them afterwards has no visible
    ''' effect. ShowRibbon defaults to True, which keeps the toolbars unless a caller turns them
    ''' off.
    ''' </summary>
    Dim _MustFill As Boolean, _ShowRibbon As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub HtmlRichTextbox_Load(sender As Object, e As EventArgs) Handles Me.Load
        HtmlRichEditControl.Options.HorizontalRuler.Visibility = RichEditRulerVisibility.Hidden
        HtmlRichEditControl.Options.VerticalRuler.Visibility = RichEditRulerVisibility.Hidden
        ' Only the first section is adjusted here; any further sections of a document keep their
        ' own margins.
        HtmlRichEditControl.Document.Sections(0).Margins.Left = 0.1
        HtmlRichEditControl.Document.Sections(0).Margins.Right = 0.1
        HtmlRichEditControl.Document.Sections(0).Margins.Top = 0.1
        HtmlRichEditControl.Document.Sections(0).Margins.Bottom = 0.1
        If _MustFill Then
            HtmlRichEditControl.Document.SetPageBackground(Color.LemonChiffon)
        End If

        ' When ShowRibbon is off, the toolbars, their controller, the bar manager and Panel1 are
        ' disposed rather than merely hidden. Setting ShowRibbon back to True later cannot restore
        ' them, and Panel2 is docked to fill the space they left.
        If ShowRibbon = False Then
            StylesBar1.Visible = False
            FontBar1.Visible = False
            HeaderFooterBar1.Visible = False

            StylesBar1.Dispose()
            FontBar1.Dispose()
            HeaderFooterBar1.Dispose()
            RichEditBarController1.RichEditControl = Nothing
            RichEditBarController1.Dispose()
            BarManager1.Dispose()
            Panel1.Dispose()
            Panel2.Dock = DockStyle.Fill
        End If
    End Sub

    ''' <summary>
    ''' A newly loaded document brings its own section settings, so the margins from Load are
    ''' applied again here. The MustFill page background is not reapplied by this handler.
    ''' </summary>
    Private Sub HtmlRichEditControl_DocumentLoaded(sender As Object, e As EventArgs) Handles HtmlRichEditControl.DocumentLoaded
        HtmlRichEditControl.Document.Sections(0).Margins.Left = 0.1
        HtmlRichEditControl.Document.Sections(0).Margins.Right = 0.1
        HtmlRichEditControl.Document.Sections(0).Margins.Top = 0.1
        HtmlRichEditControl.Document.Sections(0).Margins.Bottom = 0.1
    End Sub

    Public Sub ClearText()
        ' Deletes everything in the document's full range, leaving an empty editor ready for new
        ' input.
        HtmlRichEditControl.Document.Delete(HtmlRichEditControl.Document.Range)
    End Sub

    ''' <summary>
    ''' Exports the whole document with CSS written inline on each element, so the returned string
    ''' carries its formatting without a separate style block. No URI provider is passed, so none is
    ''' supplied for images.
    ''' </summary>
    Public Function GetHtmlText() As String
        Dim options As HtmlDocumentExporterOptions = New HtmlDocumentExporterOptions()
        options.CssPropertiesExportType = CssPropertiesExportType.Inline
        Return HtmlRichEditControl.Document.GetHtmlText(HtmlRichEditControl.Document.Range, Nothing, options)
    End Function
    Property ShowRibbon() As Boolean
        Get
            Return _ShowRibbon
        End Get
        Set(value As Boolean)
            _ShowRibbon = value
        End Set
    End Property
    Property MustFill() As Boolean
        Get
            Return _MustFill
        End Get
        Set(value As Boolean)
            _MustFill = value
        End Set
    End Property
End Class
