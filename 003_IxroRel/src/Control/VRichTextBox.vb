' Extends RichTextBox with paragraph alignment and paged printing, both done by sending Win32
' messages through Api.SendMessage. SelectionAlignment reads and writes the selected paragraphs'
' alignment by passing a PARAFORMAT structure with EM_GETPARAFORMAT and EM_SETPARAFORMAT. Printing
' runs from the public Print, which shows PrintDialog1 and starts PrintDocument1; its BeginPrint
' handler resets checkPrint to 0, and each PrintPage call renders one page with EM_FORMATRANGE and
' stores where the next page starts. checkPrint is the only state carried between pages, so it
' must be reset before each job, including previews.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports IxroRel.Win32

Namespace Control
Public Class VRichTextBox
    Inherits RichTextBox

    Private Const EM_SETEVENTMASK As Int32 = &H431
    Private Const EM_GETPARAFORMAT As Int32 = &H43D
    Private Const EM_SETPARAFORMAT As Int32 = &H447
    Private Const EM_SETTYPOGRAPHYOPTIONS As Int32 = 1226
    Private Const WM_SETREDRAW As Int32 = 11
    Private Const TO_ADVANCEDTYPOGRAPHY As Int32 = &H1
    Private Const PFM_ALIGNMENT As Int32 = &H8
    Private Const SCF_SELECTION = 1

    ''' <summary>
    ''' Values 1 to 4 match the Win32 PFA_LEFT, PFA_RIGHT, PFA_CENTER and PFA_JUSTIFY codes, so a
    ''' member can be written straight into wAlignment and read back from it.
    ''' </summary>
    Public Enum TextAlign As Integer
        Left = 1
        Right
        Center
        Justify
    End Enum

    ''' <summary>
    ''' Sequential layout keeps the fields in the native order the control expects; cbSize must be
    ''' set to the marshaled size before sending, and rgxTabs is marshaled as a fixed block of 32
    ''' Int32 values.
    ''' </summary>
    <StructLayoutAttribute(LayoutKind.Sequential)>
    Public Structure PARAFORMAT
        Public cbSize As Int32
        Public dwMask As UInt32
        Public wNumbering As Int16
        Public wReserved As Int16
        Public dxStartIndent As Int32
        Public dxRightIndent As Int32
        Public dxOffset As Int32
        Public wAlignment As Int16
        Public cTabCount As Int16
        <MarshalAs(UnmanagedType.ByValArray, sizeconst:=32)>
        Public rgxTabs() As Int32
        Public dySpaceBefore As Int32
        Public dySpaceAfter As Int32
        Public dyLineSpacing As Int32
        Public sStyle As Int16
        Public bLineSpacingRule As Byte
        Public bOutlineLevel As Byte
        Public wShadingWeight As Int16
        Public wShadingStyle As Int16
        Public wNumberingStart As Int16
        Public wNumberingStyle As Int16
        Public wNumberingTab As Int16
        Public wBorderSpace As Int16
        Public wBorderWidth As Int16
        Public wBorders As Int16
    End Structure

#Region " Program Variables "

    '---- Variables ----


    'This variable is used to store index of the next character to print for a page
    Private checkPrint As Int32


    'constants
    Private Const anInch As Double = 14.4
    Private Const WM_USER = &H400 'System defined WindowMessage

#End Region

#Region " Structures "

    <StructLayout(LayoutKind.Sequential)>
    Private Structure CHARRANGE
        Public cpMin As Integer 'First character of range (0 for start of doc)
        Public cpMax As Integer 'Last character of range (0 for end of doc)
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Private Structure FORMATRANGE
        Public hdc As IntPtr 'Actual DC to draw on
        Public hdcTarget As IntPtr 'Target DC for determining text formatting
        Public rc As RECT 'Region of the DC to draw to (in twips)
        Public rcPage As RECT 'Region of the whole DC (page size) (in twips)
        Public chrg As CHARRANGE 'Range of text to draw (see earlier declaration)
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Private Structure RECT
        Public Left As Int32
        Public Top As Int32
        Public Right As Int32
        Public Bottom As Int32
    End Structure

#End Region
    Private Const EM_FORMATRANGE As Int32 = &H439

    ''' <summary>
    ''' Renders characters charFrom to charTo onto the page's device context and returns the index
    ''' of the first character that did not fit, which PrintPage uses as the next page's start.
    ''' </summary>
    Private Function Print(ByVal charFrom As Int32, ByVal charTo As Int32, ByVal e As PrintPageEventArgs) As Int32

        Dim formattedRange As FORMATRANGE

        Dim rectToPrint As RECT

        Dim rectPage As RECT

        ' Page bounds arrive in hundredths of an inch and EM_FORMATRANGE wants twips (1440 per
        ' inch), so each value is multiplied by 14.4; a 100-unit margin becomes 1440 twips.
        rectPage.Top = CInt(Math.Truncate(e.MarginBounds.Top * anInch))

        rectPage.Bottom = CInt(Math.Truncate(e.MarginBounds.Bottom * anInch))

        rectPage.Left = CInt(Math.Truncate(e.MarginBounds.Left * anInch))

        rectPage.Right = CInt(Math.Truncate(e.MarginBounds.Right * anInch))

        rectToPrint.Top = CInt(Math.Truncate(e.PageBounds.Top * anInch))

        rectToPrint.Bottom = CInt(Math.Truncate(e.PageBounds.Bottom * anInch))

        rectToPrint.Left = CInt(Math.Truncate(e.PageBounds.Left * anInch))

        rectToPrint.Right = CInt(Math.Truncate(e.PageBounds.Right * anInch))

        ' The HDC locks the Graphics object until ReleaseHdc below, so no Graphics drawing may
        ' happen in between.
        Dim hdc As IntPtr = e.Graphics.GetHdc

        formattedRange.chrg.cpMax = charTo

        formattedRange.chrg.cpMin = charFrom

        formattedRange.hdc = hdc

        ' Using the printer DC as the target as well makes line breaks follow the printer's
        ' metrics rather than the screen's.
        formattedRange.hdcTarget = hdc

        ' rc is the drawing area, here the margin rectangle, while rcPage gets the full page
        ' bounds.
        formattedRange.rc = rectPage

        formattedRange.rcPage = rectToPrint

        Dim res As IntPtr = IntPtr.Zero
        Dim wpa As IntPtr = IntPtr.Zero
        Dim lpa As IntPtr
        ' A nonzero wParam tells EM_FORMATRANGE to draw the text; zero would only measure it.
        wpa = New IntPtr(1)

        lpa = IntPtr.Zero
        ' The message takes a pointer, so the structure is copied into unmanaged memory, which is
        ' freed as soon as SendMessage returns.
        lpa = Marshal.AllocCoTaskMem(Marshal.SizeOf(formattedRange))
        Marshal.StructureToPtr(formattedRange, lpa, False)

        res = Api.SendMessage(MyBase.Handle, EM_FORMATRANGE, wpa, lpa)

        Marshal.FreeCoTaskMem(lpa)

        e.Graphics.ReleaseHdc(hdc)

        Return res.ToInt32
    End Function

    ''' <summary>
    ''' Document name used during printing. This name,
    ''' for example, is displayed in the printer queue.
    ''' </summary>
    Public Property DocumentName() As String
        Get
            Return Me.PrintDocument1.DocumentName
        End Get
        Set(ByVal value As String)
            Me.PrintDocument1.DocumentName = value
        End Set
    End Property

    Public Property SelectionAlignment() As TextAlign
        Get
            Dim pf As New PARAFORMAT

            pf.cbSize = Marshal.SizeOf(pf)

            Dim ret As TextAlign
            ' On return, dwMask reports which attributes are the same across every selected
            ' paragraph.
            Api.SendMessage(New HandleRef(Me, Me.Handle), EM_GETPARAFORMAT, 1, pf)
            ' Without the alignment bit, for example when the selected paragraphs differ in
            ' alignment, Left is reported.
            If ((pf.dwMask And PFM_ALIGNMENT) = 0) Then
                ret = TextAlign.Left
            Else
                ' A wAlignment outside 1 to 4 matches no case and leaves ret at its default of 0.
                Select Case pf.wAlignment
                    Case TextAlign.Left
                        ret = TextAlign.Left
                    Case TextAlign.Right
                        ret = TextAlign.Right
                    Case TextAlign.Center
                        ret = TextAlign.Center
                    Case TextAlign.Justify
                        ret = TextAlign.Justify
                End Select
            End If
            Return ret
        End Get
        Set(ByVal value As TextAlign)
            Dim pf As New PARAFORMAT

            pf.cbSize = Marshal.SizeOf(pf)

            ' Only the alignment bit is set, so the control ignores every other field in pf.
            pf.dwMask = PFM_ALIGNMENT

            pf.wAlignment = CType(value, Int16)

            Api.SendMessage(New HandleRef(Me, Me.Handle), EM_SETPARAFORMAT, 1, pf)


        End Set
    End Property


    ''' <summary>
    ''' Display Page Setup Dialog
    ''' </summary>
    Public Sub ShowPageSetup()
        PageSetupDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Display Print Preview Dialog
    ''' </summary>
    Public Sub ShowPrintPreview()
        PrintPreviewDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Print
    ''' </summary>
    Public Sub Print()
        ' The document is printed only after the user confirms with OK; PrintDocument1 then raises
        ' BeginPrint once and PrintPage once per page.
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Starting each job at character 0 keeps a later print or preview from continuing where
        ' the previous one stopped.
        Me.checkPrint = 0
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' With 5000 characters and 2100 fitting on the first page, Print returns 2100; since 2100
        ' < 5000 another page is requested, and it starts at 2100.
        Me.checkPrint = Me.Print(Me.checkPrint, MyBase.TextLength, e)
        If (Me.checkPrint < MyBase.TextLength) Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            ' Frees the control's cached formatting info for the printer device.
            Api.SendMessage(MyBase.Handle, EM_FORMATRANGE, IntPtr.Zero, IntPtr.Zero)
        End If
    End Sub
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()

    End Sub
End Class
End Namespace
