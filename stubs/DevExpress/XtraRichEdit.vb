' Stand-in for DevExpress.XtraRichEdit, its document API (XtraRichEdit.API.Native), its HTML export
' options, its toolbars and bar items (XtraRichEdit.UI, .Design, .Forms.Design), and
' DevExpress.Office.Utils.Units. The editor stands on the WinForms RichTextBox: its document is
' that box's text. HTML set on it is shown as its text; the HTML read from it is the HTML that was
' set while the text is unchanged, else the text written as plain HTML paragraphs. The toolbars
' hold their items; the bar controller carries out the clipboard, undo, bold, italic, underline,
' save and print items on the editor, and the other items do nothing.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit.API.Native

Namespace DevExpress.XtraRichEdit

    Public Enum RichEditViewType
        Simple
        Draft
        PrintLayout
    End Enum

    Public Enum DocumentCapability
        [Default]
        Disabled
        Enabled
        Hidden
    End Enum

    Public Enum RichEditRulerVisibility
        Auto
        Visible
        Hidden
    End Enum

    Public Enum RichEditScrollbarVisibility
        Auto
        Visible
        Hidden
    End Enum

    Public Enum PrintPreviewFormKind
        Bars
        Ribbon
    End Enum

    Public Class BehaviorOptions
        Public Property Drag As DocumentCapability
        Public Property Drop As DocumentCapability
    End Class
    Public Class RulerOptions
        Public Property Visibility As RichEditRulerVisibility
    End Class
    Public Class ScrollbarOptions
        Public Property Visibility As RichEditScrollbarVisibility
    End Class
    Public Class ViewLayoutOptions
        Public Property MatchHorizontalTableIndentsToTextEdge As Boolean
    End Class
    Public Class LayoutOptions
        Public ReadOnly Property DraftView As New ViewLayoutOptions
        Public ReadOnly Property PrintLayoutView As New ViewLayoutOptions
    End Class
    Public Class PrintingOptions
        Public Property PrintPreviewFormKind As PrintPreviewFormKind
    End Class
    Public Class RichEditControlOptions
        Public ReadOnly Property Behavior As New BehaviorOptions
        Public ReadOnly Property HorizontalRuler As New RulerOptions
        Public ReadOnly Property VerticalRuler As New RulerOptions
        Public ReadOnly Property HorizontalScrollbar As New ScrollbarOptions
        Public ReadOnly Property Layout As New LayoutOptions
        Public ReadOnly Property Printing As New PrintingOptions
    End Class

    Public Class RichEditView
        Public Property Padding As Padding
        Public Property PageHorizontalAlignment As HorizontalAlignment
        Public Property ZoomFactor As Single = 1
    End Class
    Public Class RichEditViews
        Public ReadOnly Property SimpleView As New RichEditView
        Public ReadOnly Property DraftView As New RichEditView
        Public ReadOnly Property PrintLayoutView As New RichEditView
    End Class

    ''' <summary>A rich-text editor whose document is the box's text.</summary>
    Public Class RichEditControl
        Inherits RichTextBox
        Implements IPlainDocument

        Private _document As Document
        Private _html As String, _htmlText As String

        Public Event DocumentLoaded As EventHandler

        Public Sub New()
            _document = New Document(Me)
        End Sub

        Public ReadOnly Property Document As Document
            Get
                Return _document
            End Get
        End Property
        Public ReadOnly Property Options As New RichEditControlOptions
        Public ReadOnly Property Views As New RichEditViews
        Public Property ActiveViewType As RichEditViewType = RichEditViewType.PrintLayout
        Public Property MenuManager As Object

        Public ReadOnly Property DpiX As Single
            Get
                Using g = CreateGraphics()
                    Return g.DpiX
                End Using
            End Get
        End Property

        ''' <summary>The HTML last set while the text is unchanged, else the text as HTML paragraphs.</summary>
        Public Property HtmlText As String
            Get
                If _html IsNot Nothing AndAlso _htmlText = Text Then Return _html
                Return ToHtml(Text)
            End Get
            Set(value As String)
                Text = FromHtml(value)
                _html = value : _htmlText = Text
                RaiseEvent DocumentLoaded(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Shared Function ToHtml(text As String) As String
            Dim paras = text.Replace(vbCrLf, vbLf).Split(ControlChars.Lf).Select(Function(p) "<p>" & WebUtility.HtmlEncode(p) & "</p>")
            Return "<html><body>" & String.Concat(paras) & "</body></html>"
        End Function

        Private Shared Function FromHtml(html As String) As String
            If html Is Nothing Then Return ""
            Dim s = Regex.Replace(html, "<(head|style|script)[^>]*>.*?</\1>", "", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "\s*[\r\n]+\s*", " ")
            s = Regex.Replace(s, "<br\s*/?>|</p>|</div>|</tr>|</li>|</h[1-6]>", vbLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<[^>]+>", "")
            Return WebUtility.HtmlDecode(s).Trim(" "c, ControlChars.Lf)
        End Function

        Private Function ToText() As String Implements IPlainDocument.ToText
            Return Text
        End Function

        ''' <summary>Asks for a file and writes the document to it, as RTF or as plain text.</summary>
        Public Sub SaveDocumentAs()
            Using dlg As New SaveFileDialog With {.Filter = "Rich Text Format (*.rtf)|*.rtf|Text File (*.txt)|*.txt"}
                If dlg.ShowDialog() = DialogResult.OK Then
                    SaveFile(dlg.FileName, If(dlg.FilterIndex = 1, RichTextBoxStreamType.RichText, RichTextBoxStreamType.PlainText))
                End If
            End Using
        End Sub

        Public Sub ShowPrintPreview()
            TextPrinting.ShowPreview(Text, Name, False, True)
        End Sub

        Public Sub Print()
            TextPrinting.Print(Text, Name, False)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.API.Native

    Public Class DocumentPosition
        Friend Sub New(offset As Integer)
            Me.Offset = offset
        End Sub
        Friend ReadOnly Offset As Integer
        Public Function ToInt() As Integer
            Return Offset
        End Function
    End Class

    Public Class DocumentRange
        Friend Sub New(start As Integer, length As Integer)
            Me.Start = New DocumentPosition(start) : Me.End = New DocumentPosition(start + length) : Me.Length = length
        End Sub
        Public ReadOnly Property Start As DocumentPosition
        Public ReadOnly Property [End] As DocumentPosition
        Public ReadOnly Property Length As Integer
    End Class

    Public Class SectionMargins
        Public Property Left As Single = 300
        Public Property Right As Single = 300
        Public Property Top As Single = 300
        Public Property Bottom As Single = 300
    End Class

    ''' <summary>Page size in documents (1/300 inch), Letter until set.</summary>
    Public Class SectionPage
        Public Property Width As Single = 2550
        Public Property PaperKind As PaperKind = PaperKind.Letter
    End Class

    Public Class Section
        Public ReadOnly Property Margins As New SectionMargins
        Public ReadOnly Property Page As New SectionPage
    End Class

    ''' <summary>The editor's document: its text, caret, sections and page color.</summary>
    Public Class Document
        Private ReadOnly _box As XtraRichEdit.RichEditControl
        Friend Sub New(box As XtraRichEdit.RichEditControl)
            _box = box
        End Sub
        Public ReadOnly Property Sections As New List(Of Section) From {New Section}
        Public ReadOnly Property Range As DocumentRange
            Get
                Return New DocumentRange(0, _box.TextLength)
            End Get
        End Property
        Public Property CaretPosition As DocumentPosition
            Get
                Return New DocumentPosition(_box.SelectionStart)
            End Get
            Set(value As DocumentPosition)
                _box.SelectionStart = value.Offset : _box.SelectionLength = 0
            End Set
        End Property
        Public Function AppendText(text As String) As DocumentRange
            Dim start = _box.TextLength
            _box.AppendText(text)
            Return New DocumentRange(start, _box.TextLength - start)
        End Function
        Public Function InsertText(position As DocumentPosition, text As String) As DocumentRange
            _box.Text = _box.Text.Insert(position.Offset, text)
            _box.SelectionStart = position.Offset + text.Length
            Return New DocumentRange(position.Offset, text.Length)
        End Function
        Public Sub Delete(range As DocumentRange)
            _box.Text = _box.Text.Remove(range.Start.Offset, range.Length)
        End Sub
        Public Sub SetPageBackground(color As Color)
            _box.BackColor = color
        End Sub
        ''' <summary>The range's text written as plain HTML paragraphs.</summary>
        Public Function GetHtmlText(range As DocumentRange, provider As Object, options As XtraRichEdit.Export.HtmlDocumentExporterOptions) As String
            If range.Start.Offset = 0 AndAlso range.Length = _box.TextLength Then Return _box.HtmlText
            Return XtraRichEdit.RichEditControl.ToHtml(_box.Text.Substring(range.Start.Offset, range.Length))
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.Export

    Public Class HtmlDocumentExporterOptions
        Public Property CssPropertiesExportType As Html.CssPropertiesExportType
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.Export.Html

    Public Enum CssPropertiesExportType
        Style
        Link
        Inline
    End Enum

End Namespace

Namespace DevExpress.XtraRichEdit.Commands

    Public Class EnsureCaretVisibleVerticallyCommand
        Private ReadOnly _control As RichEditControl
        Public Sub New(control As RichEditControl)
            _control = control
        End Sub
        Public Sub Execute()
            _control.ScrollToCaret()
        End Sub
    End Class

End Namespace

Namespace DevExpress.Office.Utils

    Public NotInheritable Class Units
        ''' <summary>Documents are 1/300 inch.</summary>
        Public Shared Function DocumentsToPixelsF(value As Single, dpi As Single) As Single
            Return value * dpi / 300.0F
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.Design

    Public Class RepositoryItemRichEditFontSizeEdit
        Inherits DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Public Property Control As RichEditControl
    End Class

    Public Class RepositoryItemRichEditStyleEdit
        Inherits DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Public Property Control As RichEditControl
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.Forms.Design

    Public Class RepositoryItemBorderLineStyle
        Inherits DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Public Property Control As RichEditControl
    End Class

    Public Class RepositoryItemBorderLineWeight
        Inherits DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Public Property Control As RichEditControl
    End Class

    Public Class RepositoryItemFloatingObjectOutlineWeight
        Inherits DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Public Property Control As RichEditControl
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.UI

    ''' <summary>A toolbar of editor items, tied to its editor.</summary>
    Public Class RichEditBar
        Inherits Bar
        Public Property Control As RichEditControl
    End Class
    Public Class FontBar
        Inherits RichEditBar
    End Class
    Public Class StylesBar
        Inherits RichEditBar
    End Class
    Public Class HeaderFooterBar
        Inherits RichEditBar
    End Class

    ''' <summary>Carries out the plain items (clipboard, undo, bold, italic, underline, save, print)
    ''' on its editor.</summary>
    Public Class RichEditBarController
        Inherits Component
        Implements ISupportInitialize
        Private ReadOnly _items As New List(Of BarItem)
        Public Property Control As RichEditControl
        Public Property RichEditControl As RichEditControl
            Get
                Return Control
            End Get
            Set(value As RichEditControl)
                Control = value
            End Set
        End Property
        Public ReadOnly Property BarItems As New BarItemList(Me)

        Public Class BarItemList
            Inherits System.Collections.ObjectModel.Collection(Of BarItem)
            Private ReadOnly _owner As RichEditBarController
            Friend Sub New(owner As RichEditBarController)
                _owner = owner
            End Sub
            Protected Overrides Sub InsertItem(index As Integer, item As BarItem)
                MyBase.InsertItem(index, item)
                AddHandler item.ItemClick, AddressOf _owner.ItemClicked
            End Sub
        End Class

        Private Sub ItemClicked(sender As Object, e As ItemClickEventArgs)
            Dim c = Control
            If c Is Nothing Then Return
            Select Case True
                Case TypeOf e.Item Is UndoItem : c.Undo()
                Case TypeOf e.Item Is RedoItem : c.Redo()
                Case TypeOf e.Item Is CutItem : c.Cut()
                Case TypeOf e.Item Is CopyItem : c.Copy()
                Case TypeOf e.Item Is PasteItem : c.Paste()
                Case TypeOf e.Item Is ToggleFontBoldItem : ToggleStyle(c, FontStyle.Bold)
                Case TypeOf e.Item Is ToggleFontItalicItem : ToggleStyle(c, FontStyle.Italic)
                Case TypeOf e.Item Is ToggleFontUnderlineItem : ToggleStyle(c, FontStyle.Underline)
                Case TypeOf e.Item Is FileSaveAsItem, TypeOf e.Item Is FileSaveItem : c.SaveDocumentAs()
                Case TypeOf e.Item Is PrintPreviewItem : c.ShowPrintPreview()
                Case TypeOf e.Item Is QuickPrintItem, TypeOf e.Item Is PrintItem : c.Print()
            End Select
        End Sub

        Private Shared Sub ToggleStyle(c As RichEditControl, style As FontStyle)
            Dim f = If(c.SelectionFont, c.Font)
            c.SelectionFont = New Font(f, f.Style Xor style)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GalleryChangeTableStyleItem
        Inherits BarItem
        Public ReadOnly Property Gallery As New DevExpress.XtraBars.Ribbon.Gallery
        Public Property CurrentItem As Object
        Public Property DeleteItemLink As Object
        Public Property ModifyItemLink As Object
        Public Property NewItemLink As Object
        Public Property PopupGallery As Object
    End Class

    Public Class SetParagraphHeadingLevelItem
        Inherits BarButtonItem
        Public Property OutlineLevel As Integer
    End Class

    Public Class AddParagraphsToTableOfContentItem : Inherits BarSubItem : End Class
    Public Class AddSpacingAfterParagraphItem : Inherits BarButtonItem : End Class
    Public Class AddSpacingBeforeParagraphItem : Inherits BarButtonItem : End Class
    Public Class CapitalizeEachWordCaseItem : Inherits BarButtonItem : End Class
    Public Class ChangeCommentItem : Inherits BarButtonItem : End Class
    Public Class ChangeFloatingObjectAlignmentItem : Inherits BarSubItem : End Class
    Public Class ChangeFloatingObjectFillColorItem : Inherits BarButtonItem : End Class
    Public Class ChangeFloatingObjectOutlineColorItem : Inherits BarButtonItem : End Class
    Public Class ChangeFloatingObjectOutlineWeightItem : Inherits BarEditItem : End Class
    Public Class ChangeFloatingObjectTextWrapTypeItem : Inherits BarSubItem : End Class
    Public Class ChangeFontColorItem : Inherits BarButtonItem : End Class
    Public Class ChangeFontNameItem : Inherits BarEditItem : End Class
    Public Class ChangeFontSizeItem : Inherits BarEditItem : End Class
    Public Class ChangeLanguageItem : Inherits BarButtonItem : End Class
    Public Class ChangePageColorItem : Inherits BarButtonItem : End Class
    Public Class ChangeParagraphBackColorItem : Inherits BarButtonItem : End Class
    Public Class ChangeParagraphLineSpacingItem : Inherits BarSubItem : End Class
    Public Class ChangeRangeEditingPermissionsItem : Inherits BarButtonItem : End Class
    Public Class ChangeSectionColumnsItem : Inherits BarSubItem : End Class
    Public Class ChangeSectionLineNumberingItem : Inherits BarSubItem : End Class
    Public Class ChangeSectionPageMarginsItem : Inherits BarSubItem : End Class
    Public Class ChangeSectionPageOrientationItem : Inherits BarSubItem : End Class
    Public Class ChangeSectionPaperKindItem : Inherits BarButtonItem : End Class
    Public Class ChangeStyleItem : Inherits BarEditItem : End Class
    Public Class ChangeTableBorderColorItem : Inherits BarButtonItem : End Class
    Public Class ChangeTableBorderLineStyleItem : Inherits BarEditItem : End Class
    Public Class ChangeTableBorderLineWeightItem : Inherits BarEditItem : End Class
    Public Class ChangeTableBordersItem : Inherits BarSubItem : End Class
    Public Class ChangeTableCellsShadingItem : Inherits BarButtonItem : End Class
    Public Class ChangeTextCaseItem : Inherits BarSubItem : End Class
    Public Class CheckSpellingItem : Inherits BarButtonItem : End Class
    Public Class ClearFormattingItem : Inherits BarButtonItem : End Class
    Public Class ClosePageHeaderFooterItem : Inherits BarButtonItem : End Class
    Public Class CopyItem : Inherits BarButtonItem : End Class
    Public Class CutItem : Inherits BarButtonItem : End Class
    Public Class DecreaseIndentItem : Inherits BarButtonItem : End Class
    Public Class DeleteAllCommentsItem : Inherits BarButtonItem : End Class
    Public Class DeleteAllCommentsShownItem : Inherits BarButtonItem : End Class
    Public Class DeleteCommentsItem : Inherits BarSubItem : End Class
    Public Class DeleteOneCommentItem : Inherits BarButtonItem : End Class
    Public Class DeleteTableColumnsItem : Inherits BarButtonItem : End Class
    Public Class DeleteTableElementsItem : Inherits BarSubItem : End Class
    Public Class DeleteTableItem : Inherits BarButtonItem : End Class
    Public Class DeleteTableRowsItem : Inherits BarButtonItem : End Class
    Public Class EditPageFooterItem : Inherits BarButtonItem : End Class
    Public Class EditPageHeaderItem : Inherits BarButtonItem : End Class
    Public Class FileNewItem : Inherits BarButtonItem : End Class
    Public Class FileOpenItem : Inherits BarButtonItem : End Class
    Public Class FileSaveAsItem : Inherits BarButtonItem : End Class
    Public Class FileSaveItem : Inherits BarButtonItem : End Class
    Public Class FindItem : Inherits BarButtonItem : End Class
    Public Class FloatingObjectBringForwardItem : Inherits BarButtonItem : End Class
    Public Class FloatingObjectBringForwardSubItem : Inherits BarSubItem : End Class
    Public Class FloatingObjectBringInFrontOfTextItem : Inherits BarButtonItem : End Class
    Public Class FloatingObjectBringToFrontItem : Inherits BarButtonItem : End Class
    Public Class FloatingObjectSendBackwardItem : Inherits BarButtonItem : End Class
    Public Class FloatingObjectSendBackwardSubItem : Inherits BarSubItem : End Class
    Public Class FloatingObjectSendBehindTextItem : Inherits BarButtonItem : End Class
    Public Class FloatingObjectSendToBackItem : Inherits BarButtonItem : End Class
    Public Class FontSizeDecreaseItem : Inherits BarButtonItem : End Class
    Public Class FontSizeIncreaseItem : Inherits BarButtonItem : End Class
    Public Class GoToNextHeaderFooterItem : Inherits BarButtonItem : End Class
    Public Class GoToPageFooterItem : Inherits BarButtonItem : End Class
    Public Class GoToPageHeaderItem : Inherits BarButtonItem : End Class
    Public Class GoToPreviousHeaderFooterItem : Inherits BarButtonItem : End Class
    Public Class IncreaseIndentItem : Inherits BarButtonItem : End Class
    Public Class InsertBookmarkItem : Inherits BarButtonItem : End Class
    Public Class InsertBreakItem : Inherits BarSubItem : End Class
    Public Class InsertCaptionPlaceholderItem : Inherits BarSubItem : End Class
    Public Class InsertColumnBreakItem : Inherits BarButtonItem : End Class
    Public Class InsertEquationsCaptionItems : Inherits BarButtonItem : End Class
    Public Class InsertFiguresCaptionItems : Inherits BarButtonItem : End Class
    Public Class InsertFloatingPictureItem : Inherits BarButtonItem : End Class
    Public Class InsertHyperlinkItem : Inherits BarButtonItem : End Class
    Public Class InsertMergeFieldItem : Inherits BarButtonItem : End Class
    Public Class InsertPageBreakItem : Inherits BarButtonItem : End Class
    Public Class InsertPageBreakItem2 : Inherits BarButtonItem : End Class
    Public Class InsertPageCountItem : Inherits BarButtonItem : End Class
    Public Class InsertPageNumberItem : Inherits BarButtonItem : End Class
    Public Class InsertPictureItem : Inherits BarButtonItem : End Class
    Public Class InsertSectionBreakEvenPageItem : Inherits BarButtonItem : End Class
    Public Class InsertSectionBreakNextPageItem : Inherits BarButtonItem : End Class
    Public Class InsertSectionBreakOddPageItem : Inherits BarButtonItem : End Class
    Public Class InsertSymbolItem : Inherits BarButtonItem : End Class
    Public Class InsertTableColumnToLeftItem : Inherits BarButtonItem : End Class
    Public Class InsertTableColumnToRightItem : Inherits BarButtonItem : End Class
    Public Class InsertTableItem : Inherits BarButtonItem : End Class
    Public Class InsertTableOfContentsItem : Inherits BarButtonItem : End Class
    Public Class InsertTableOfEquationsItems : Inherits BarButtonItem : End Class
    Public Class InsertTableOfFiguresItems : Inherits BarButtonItem : End Class
    Public Class InsertTableOfFiguresPlaceholderItem : Inherits BarSubItem : End Class
    Public Class InsertTableOfTablesItems : Inherits BarButtonItem : End Class
    Public Class InsertTableRowAboveItem : Inherits BarButtonItem : End Class
    Public Class InsertTableRowBelowItem : Inherits BarButtonItem : End Class
    Public Class InsertTablesCaptionItems : Inherits BarButtonItem : End Class
    Public Class InsertTextBoxItem : Inherits BarButtonItem : End Class
    Public Class MakeTextLowerCaseItem : Inherits BarButtonItem : End Class
    Public Class MakeTextUpperCaseItem : Inherits BarButtonItem : End Class
    Public Class MergeTableCellsItem : Inherits BarButtonItem : End Class
    Public Class NewCommentItem : Inherits BarButtonItem : End Class
    Public Class NextCommentItem : Inherits BarButtonItem : End Class
    Public Class PasteItem : Inherits BarButtonItem : End Class
    Public Class PasteSpecialItem : Inherits BarButtonItem : End Class
    Public Class PreviousCommentItem : Inherits BarButtonItem : End Class
    Public Class PrintItem : Inherits BarButtonItem : End Class
    Public Class PrintPreviewItem : Inherits BarButtonItem : End Class
    Public Class ProtectDocumentItem : Inherits BarButtonItem : End Class
    Public Class QuickPrintItem : Inherits BarButtonItem : End Class
    Public Class RedoItem : Inherits BarButtonItem : End Class
    Public Class RemoveSpacingAfterParagraphItem : Inherits BarButtonItem : End Class
    Public Class RemoveSpacingBeforeParagraphItem : Inherits BarButtonItem : End Class
    Public Class ReplaceItem : Inherits BarButtonItem : End Class
    Public Class ResetTableCellsAllBordersItem : Inherits BarButtonItem : End Class
    Public Class ReviewersItem : Inherits BarButtonItem : End Class
    Public Class ReviewingPaneItem : Inherits BarButtonItem : End Class
    Public Class SelectTableCellItem : Inherits BarButtonItem : End Class
    Public Class SelectTableColumnItem : Inherits BarButtonItem : End Class
    Public Class SelectTableElementsItem : Inherits BarSubItem : End Class
    Public Class SelectTableItem : Inherits BarButtonItem : End Class
    Public Class SelectTableRowItem : Inherits BarButtonItem : End Class
    Public Class SetDoubleParagraphSpacingItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectBehindTextWrapTypeItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectBottomCenterAlignmentItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectBottomLeftAlignmentItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectBottomRightAlignmentItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectInFrontOfTextWrapTypeItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectMiddleCenterAlignmentItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectMiddleLeftAlignmentItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectMiddleRightAlignmentItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectSquareTextWrapTypeItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectThroughTextWrapTypeItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectTightTextWrapTypeItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectTopAndBottomTextWrapTypeItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectTopCenterAlignmentItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectTopLeftAlignmentItem : Inherits BarButtonItem : End Class
    Public Class SetFloatingObjectTopRightAlignmentItem : Inherits BarButtonItem : End Class
    Public Class SetLandscapePageOrientationItem : Inherits BarButtonItem : End Class
    Public Class SetModerateSectionPageMarginsItem : Inherits BarButtonItem : End Class
    Public Class SetNarrowSectionPageMarginsItem : Inherits BarButtonItem : End Class
    Public Class SetNormalSectionPageMarginsItem : Inherits BarButtonItem : End Class
    Public Class SetPortraitPageOrientationItem : Inherits BarButtonItem : End Class
    Public Class SetSectionLineNumberingContinuousItem : Inherits BarButtonItem : End Class
    Public Class SetSectionLineNumberingNoneItem : Inherits BarButtonItem : End Class
    Public Class SetSectionLineNumberingRestartNewPageItem : Inherits BarButtonItem : End Class
    Public Class SetSectionLineNumberingRestartNewSectionItem : Inherits BarButtonItem : End Class
    Public Class SetSectionOneColumnItem : Inherits BarButtonItem : End Class
    Public Class SetSectionThreeColumnsItem : Inherits BarButtonItem : End Class
    Public Class SetSectionTwoColumnsItem : Inherits BarButtonItem : End Class
    Public Class SetSesquialteralParagraphSpacingItem : Inherits BarButtonItem : End Class
    Public Class SetSingleParagraphSpacingItem : Inherits BarButtonItem : End Class
    Public Class SetWideSectionPageMarginsItem : Inherits BarButtonItem : End Class
    Public Class ShowAllFieldCodesItem : Inherits BarButtonItem : End Class
    Public Class ShowAllFieldResultsItem : Inherits BarButtonItem : End Class
    Public Class ShowColumnsSetupFormItem : Inherits BarButtonItem : End Class
    Public Class ShowDeleteTableCellsFormItem : Inherits BarButtonItem : End Class
    Public Class ShowEditStyleFormItem : Inherits BarButtonItem : End Class
    Public Class ShowFontFormItem : Inherits BarButtonItem : End Class
    Public Class ShowInsertTableCellsFormItem : Inherits BarButtonItem : End Class
    Public Class ShowLineNumberingFormItem : Inherits BarButtonItem : End Class
    Public Class ShowLineSpacingFormItem : Inherits BarButtonItem : End Class
    Public Class ShowPageMarginsSetupFormItem : Inherits BarButtonItem : End Class
    Public Class ShowParagraphFormItem : Inherits BarButtonItem : End Class
    Public Class ShowSplitTableCellsForm : Inherits BarButtonItem : End Class
    Public Class ShowTableOptionsFormItem : Inherits BarButtonItem : End Class
    Public Class ShowTablePropertiesFormItem : Inherits BarButtonItem : End Class
    Public Class SplitTableItem : Inherits BarButtonItem : End Class
    Public Class SwitchToDraftViewItem : Inherits BarButtonItem : End Class
    Public Class SwitchToPrintLayoutViewItem : Inherits BarButtonItem : End Class
    Public Class SwitchToSimpleViewItem : Inherits BarButtonItem : End Class
    Public Class ToggleBandedColumnsItem : Inherits BarCheckItem : End Class
    Public Class ToggleBandedRowsItem : Inherits BarCheckItem : End Class
    Public Class ToggleBulletedListItem : Inherits BarCheckItem : End Class
    Public Class ToggleDifferentFirstPageItem : Inherits BarCheckItem : End Class
    Public Class ToggleDifferentOddAndEvenPagesItem : Inherits BarCheckItem : End Class
    Public Class ToggleFirstColumnItem : Inherits BarCheckItem : End Class
    Public Class ToggleFirstRowItem : Inherits BarCheckItem : End Class
    Public Class ToggleFontBoldItem : Inherits BarCheckItem : End Class
    Public Class ToggleFontDoubleStrikeoutItem : Inherits BarCheckItem : End Class
    Public Class ToggleFontDoubleUnderlineItem : Inherits BarCheckItem : End Class
    Public Class ToggleFontItalicItem : Inherits BarCheckItem : End Class
    Public Class ToggleFontStrikeoutItem : Inherits BarCheckItem : End Class
    Public Class ToggleFontSubscriptItem : Inherits BarCheckItem : End Class
    Public Class ToggleFontSuperscriptItem : Inherits BarCheckItem : End Class
    Public Class ToggleFontUnderlineItem : Inherits BarCheckItem : End Class
    Public Class ToggleLastColumnItem : Inherits BarCheckItem : End Class
    Public Class ToggleLastRowItem : Inherits BarCheckItem : End Class
    Public Class ToggleLinkToPreviousItem : Inherits BarCheckItem : End Class
    Public Class ToggleMultiLevelListItem : Inherits BarCheckItem : End Class
    Public Class ToggleNumberingListItem : Inherits BarCheckItem : End Class
    Public Class ToggleParagraphAlignmentCenterItem : Inherits BarCheckItem : End Class
    Public Class ToggleParagraphAlignmentJustifyItem : Inherits BarCheckItem : End Class
    Public Class ToggleParagraphAlignmentLeftItem : Inherits BarCheckItem : End Class
    Public Class ToggleParagraphAlignmentRightItem : Inherits BarCheckItem : End Class
    Public Class ToggleParagraphSuppressLineNumbersItem : Inherits BarCheckItem : End Class
    Public Class ToggleShowHorizontalRulerItem : Inherits BarCheckItem : End Class
    Public Class ToggleShowTableGridLinesItem : Inherits BarCheckItem : End Class
    Public Class ToggleShowVerticalRulerItem : Inherits BarCheckItem : End Class
    Public Class ToggleShowWhitespaceItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableAutoFitContentsItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableAutoFitItem : Inherits BarSubItem : End Class
    Public Class ToggleTableAutoFitWindowItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsAllBordersItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsBottomBorderItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsBottomCenterAlignmentItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsBottomLeftAlignmentItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsBottomRightAlignmentItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsInsideBorderItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsInsideHorizontalBorderItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsInsideVerticalBorderItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsLeftBorderItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsMiddleCenterAlignmentItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsMiddleLeftAlignmentItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsMiddleRightAlignmentItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsOutsideBorderItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsRightBorderItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsTopBorderItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsTopCenterAlignmentItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsTopLeftAlignmentItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableCellsTopRightAlignmentItem : Inherits BarCheckItem : End Class
    Public Class ToggleTableFixedColumnWidthItem : Inherits BarCheckItem : End Class
    Public Class ToggleTextCaseItem : Inherits BarCheckItem : End Class
    Public Class ToggleViewMergedDataItem : Inherits BarCheckItem : End Class
    Public Class UndoItem : Inherits BarButtonItem : End Class
    Public Class UnprotectDocumentItem : Inherits BarButtonItem : End Class
    Public Class UpdateTableOfContentsItem : Inherits BarButtonItem : End Class
    Public Class UpdateTableOfFiguresItem : Inherits BarButtonItem : End Class
    Public Class ZoomInItem : Inherits BarButtonItem : End Class
    Public Class ZoomOutItem : Inherits BarButtonItem : End Class

End Namespace
