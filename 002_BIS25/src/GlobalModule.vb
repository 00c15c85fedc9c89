' Holds the program's shared state and helpers: paths, formats, report names, the CustomQuery
' object SQL that most helpers read settings and rows through, and handlers that turn SQL's events
' into dialogs. Settings and images go from SQL's setting lists and icon folder into controls, and
' the formula and message-template helpers rewrite text by replacement. The update path runs
' CheckUpdate, which walks a chain of updater.xml files from the running version, lists files into
' UpDateList through GetFilesFromServer and opens DownloadProgressForm, or falls to UpdateDB to
' patch the database. License state lives in CPULicense, filled by ValidateLicense over TCP and
' read by IsLicenseValid before CheckUpdate lists the collected versions. Fields are initialised
' in declaration order at module load, so a field built from another, such as IcoFolder from
' AppFolder, must come after it.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.AdoNetOOP
Imports DevExpress.XtraEditors.Repository
Imports System.IO
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports System.ComponentModel.Design.ObjectSelectorEditor
Imports BISFramework.Tools
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPivotGrid.ExcelImportExport
Imports DevExpress.XtraGrid
Imports System.Reflection
Imports LicenseManager
Imports System.Net
Imports System.Xml
Imports DevExpress.XtraEditors
Imports System.IO.Compression
Imports DevExpress.Compression
Imports System.Threading
Imports System.Net.Sockets
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Management
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Http
Imports DevExpress.XtraCharts
Imports GarvaRia.MPSClient
Imports DevExpress.XtraEditors.Controls
Imports IxroRel.Control

Module GlobalModule
    ''' <summary>
    ''' Nullable, so Nothing can mean no trial type as distinct from any license type value.
    ''' </summary>
    Public TrialLicenseType As CustomerLicense.EnumLicenseTypes? = Nothing
#Region "Final Variable"
    Public LocalDBCatalogName As String = "BIS"
    Public freezeLeftCaption As String = "Freeze Left"
    Public freezeRightCaption As String = "Freeze Right"
    Public unFreezeCaption As String = "UnFreeze"
    Public TabpageOddRowBackColor As Color = Color.LemonChiffon

#End Region


#Region "Global Variable"
    Public PersenDenda As Double = 5
    Public ServerDate As Date
    Public WIPincludewocost As Boolean = False
    Public ChatFormList As New List(Of ChatForm)
    Public ConferenceChatFormList As New List(Of ConferenceChatForm)
    Public GroupChatFormList As New List(Of GroupChatForm)
#End Region
#Region "Default Path"
    ''' <summary>
    ''' Ends with a backslash whether or not DirectoryPath does, so the folders below can append a
    ''' name directly; e.g. C:\App gives C:\App\ and then C:\App\Icon\.
    ''' </summary>
    Public AppFolder As String = If(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath, My.Application.Info.DirectoryPath & "\")
    Public DateMask As New RepositoryItemDateEdit
    ''' <summary>
    ''' The icon helpers in this module read SQL.IcoFolder, not this field.
    ''' </summary>
    Public IcoFolder As String = AppFolder & "Icon\"
    Public LayoutFolder As String = AppFolder & "Layout\"
    Public AdvanceReportFolder As String = AppFolder & "AdvanceReport\"

    Public DxitemMenuFormatName As String = "Format"
    Public DxItemMenuRenameName As String = "Rename"
    Public DXItmeAddColumnName As String = "Add Column"
    Public DXItemRemoveUnboundColumnName As String = "Remove Column"
#End Region

#Region "Remoting"
    Public MarshalObject As MarshalByRefObject = Nothing
    Public channel As New HttpChannel
#End Region


#Region "Special Format Settings"
    ''' <summary>
    ''' Three sections for positive, negative and zero values: thousands separators and up to four
    ''' decimals with no trailing zeros, e.g. 1234.5 gives 1,234.5, -0.25 gives -0.25 and zero gives
    ''' 0.
    ''' </summary>
    Public DecimalFormat As String = "#,###0.####;-#,###0.####;0"
    ''' <summary>
    ''' The field name DevExpress grids give their built-in checkbox selection column.
    ''' </summary>
    Public CheckboxSelectorName As String = "DX$CheckboxSelectorColumn"
#End Region

#Region "Database Setting"
    Public DBtype As Byte = VDBtype.Standard
    ' PointForm compares DBtype with this; Standard is 1, the type DBtype starts at and the one the program runs as.
    Public Enum VDBtype As Byte
        Standard = 1
    End Enum
    Public Delimiter As String = "|"
    Public kdJenisTransaksi As String = "13"
    Public KodeTransaksi As String = ""
    Public KodeStatus As String = ""
    Public KodeStatusKeluaran() As Integer = {1, 2, 3, 1, 2, 3, 4, 5, 6, 7, 8, 9}
    Public KodeStatusMasukan() As Integer = {1, 2, 3, 1, 3, 4, 6, 9, 1, 2, 3, 4, 6, 7, 8, 9}
    Public KodeDokumen As String = ""
    Public JenisDokumen As String = "0"
    Public NPWP As String = ""
    Public ReportA1 As String = "Report A1"
    Public ReportA2 As String = "Report A2"
    Public ReportB1 As String = "Report B1"
    Public ReportB2 As String = "Report B2"
    Public ReportB3 As String = "Report B3"
    Public ReportAB As String = "Report AB"

    Public ReportInduk As String = "Report Induk"
    Public ReportSederhana As String = "Report Faktur Pajak Sederhana"

    Public ReportSptTahunan1771 As String = "SPTTahunan_1771_Report"
    Public ReportSptTahunan1771I As String = "SPTTahunan_1771_I_Report"
    Public ReportSptTahunan1771II As String = "SPTTahunan1771_II_RPT"
    Public ReportSptTahunan1771III As String = "SPTTahunan1771_III_RPT"
    Public ReportSptTahunan1771IV As String = "SPTTahunan1771_IV_RPT"
    Public ReportSptTahunan1771IVSub0 As String = "SPTTahunan1771_IV_Sub0RPT"
    Public ReportSptTahunan1771IVSub1 As String = "SPTTahunan1771_IV_Sub1RPT"
    Public ReportSptTahunan1771IVSub2 As String = "SPTTahunan1771_IV_Sub2RPT"
    Public ReportSptTahunan1771V As String = "SPTTahunan1771_V_RPT"
    Public ReportSptTahunan1771VSub0 As String = "SPTTahunan1771_V_Sub0RPT"
    Public ReportSptTahunan1771VSub1 As String = "SPTTahunan1771_V_Sub1RPT"
    Public ReportSptTahunan1771VSub2 As String = "SPTTahunan1771_V_Sub2RPT"
    Public ReportSptTahunan1771VI As String = "SPTTahunan1771_VI_RPT"
    Public ReportSptTahunan1771VISub0 As String = "SPTTahunan1771_VI_Sub0RPT"
    Public ReportSptTahunan1771VISub1 As String = "SPTTahunan1771_VI_Sub1RPT"
    Public ReportSptTahunan1771VISub2 As String = "SPTTahunan1771_VI_Sub2RPT"
    Public ReportSptTahunan1771VISub3 As String = "SPTTahunan1771_VI_Sub3RPT"

    Public ReportSptTahunanLabaRugiFiskal As String = "SptTahunanLabaRugiFiskalReport"
    Public ReportSptTahunanLabaRugiKoreksiPajak As String = "SptTahunanLabaRugiKoreksiPajakReport"
    Public ReportSptTahunanLembaranLabaRugiKoreksiPajak As String = "SptTahunanLembaranLabaRugiKoreksiPajakReport"
    Public ReportSPTTahunanPenydanAmortisasiFiskal As String = "SPTTahunanPenydanAmortisasiFiskalReport"

    Public ValueBox As String = "ValueBox"
    ''' <summary>
    ''' ProtectPassword sets this as the password of each backup archive it writes, so an archive
    ''' written under one value opens only with that value.
    ''' </summary>
    Public ReadOnly BackUpPassword As String = "BACKUP_PASSWORD_PLACEHOLDER"
    ''' <summary>
    ''' SetStatusLoading and SetStatusReady put these into the main form's status bar; the error
    ''' handler also resets it to Ready.
    ''' </summary>
    Public ReadOnly LoadingStatusString As String = "Loading..."
    Public ReadOnly ReadyStatusString As String = "Ready..."
    Public ReadOnly SendingStatusString As String = "Sending To "
    Public QueryColumnString As String = "Query"
    ''' <summary>
    ''' GetUpdateInfo fills both from the server's updater.xml but clears only GlobalUpdateInfo when
    ''' no update exists or the license fails, so GlobalUpdateInfo2 keeps the last notes read.
    ''' </summary>
    Public GlobalUpdateInfo As String = ""
    Public GlobalUpdateInfo2 As String = ""
    Public GarvaRiaClient As Client
    Public Randomize As New System.Random
    ''' <summary>
    ''' Set by Deserialize from the license server's reply and cleared by ValidateLicense on any
    ''' failure; Nothing means no license, which IsLicenseValid reads as invalid.
    ''' </summary>
    Public CPULicense As CustomerLicense = Nothing
    ''' <summary>
    ''' RestartApp sets both after asking the application to exit.
    ''' </summary>
    Public Restart As Boolean = False
    Public ExecuteAbleName As String = ""
    ''' <summary>
    ''' Every type in Customer's assembly whose namespace equals Customer's exactly (ordinal
    ''' comparison), found once by reflection at module load; types in child namespaces are left
    ''' out.
    ''' </summary>
    Public ListType() As Type = AllBISClassType(GetType(Customer).Assembly, GetType(Customer).Namespace)
    ''' <summary>
    ''' The QueryType members at the end sit in this list as EnumSelectInheritType values.
    ''' </summary>
    Public ExcludeQueryList As New List(Of EnumSelectInheritType) From {
        EnumSelectInheritType.PurchaseRequestApproval, EnumSelectInheritType.PurchaseOrderApproval, EnumSelectInheritType.SalesOrderApproval, EnumSelectInheritType.SalesApproval, EnumSelectInheritType.DeliveryOrderApproval, EnumSelectInheritType.DeliveryCancelApproval,
        EnumSelectInheritType.DeliveryPeminjamanApproval, EnumSelectInheritType.DeliveryOutApproval, EnumSelectInheritType.DeliveryPeminjamanReturApproval, EnumSelectInheritType.DeliveryReturApproval, EnumSelectInheritType.DeliveryAdjustmentOutApproval, EnumSelectInheritType.DeliveryMutationOutApproval, EnumSelectInheritType.DeliveryAdjustmentInApproval,
        EnumSelectInheritType.DeliveryMutationInApproval,
        EnumSelectInheritType.ReceiveItemApproval, EnumSelectInheritType.ReceiveItemCancelApproval, EnumSelectInheritType.ReceivePeminjamanApproval, EnumSelectInheritType.ReceivePeminjamanReturApproval, EnumSelectInheritType.ReceiveReturApproval, EnumSelectInheritType.ReceiveAdjustmentInApproval, EnumSelectInheritType.ReceiveAdjustmentOutApproval, EnumSelectInheritType.ReceiveMutationInApproval,
        EnumSelectInheritType.ReceiveMutationOutApproval, EnumSelectInheritType.SalesInvoiceApproval, EnumSelectInheritType.ReceiveWorkOrder,
        EnumSelectInheritType.WIPInventoryView, EnumSelectInheritType.ConsolidationProductPivot, EnumSelectInheritType.LaporanRekapStockFIFOInherit, QueryType.GetPosCombinations, QueryType.CalculatedMaterialData, QueryType.CalculatedProductData
    }
    Public MessageboxTitle As String = "BIS"
#End Region
#Region "StaticSetting"
    ''' <summary>
    ''' Assembly.GetTypes raises ReflectionTypeLoadException when a type cannot load; run from a
    ''' field initialiser, that surfaces as a TypeInitializationException on the module's first use.
    ''' </summary>
    Private Function AllBISClassType(Assembly As System.Reflection.Assembly, Namespaces As String) As Type()
        Return (From t In Assembly.GetTypes() Where String.Equals(t.Namespace, Namespaces, StringComparison.Ordinal) Select t).ToArray
    End Function
#End Region
#Region "Class Initialization"
    'Last Query & Column Layout 
    Public MyConfig As New MyAppConfig(MyAppConfig.ConfigPath)
    Public CustomMyConfig As New CustomMyAppConfig(MyAppConfig.CustomPath)
    Public Desktop As DataSet = Nothing
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below bind SQL's events to this module; assigning
    ''' a new CustomQuery to SQL moves those handlers to the new object.
    ''' </summary>
    Public WithEvents SQL As New CustomQuery(My.Application.Info.DirectoryPath)
    Public CurrentServer As String
    Public CurrentDatabase As String

#End Region
#Region "Public Property"
    Public ProgramName As String = "BIS ACCOUNTING SYSTEM"
    Public DefaultConnectionString As String = "Data Source=@datasource; Initial Catalog=@dbname ;uid=@username;pwd=@password;Application Name=" & ProgramName
    Public AllActiveLicense As New List(Of CustomerLicense)
    Public CopyGridview As Boolean = False
    Public Connector As String = " - "
    Public Const MasterKey As String = "MASTER_KEY_PLACEHOLDER"
    Public BISDocument As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\BIS"
    Public UpdatePath As String = "https://updates.example/bis/bis.xml"
    Public ConnectionString As String = ""
    Public ReadOnly DatabaseVersion As String = "1.0.0"
    Public ExceptionTable As New List(Of String)
    Public DomainName As String = "www.vendor.example"
    Public LongUrl As String = "http://www.vendor.example/"
    ''' <summary>
    ''' @@@ is replaced by the product name to build the update folder address, and by api in
    ''' ReadFromServer.
    ''' </summary>
    Public SubDomainName As String = "https://www.vendor.example/@@@/"
    ''' <summary>
    ''' GetFilesFromServer fills it with one entry per file name, a later folder's file replacing an
    ''' earlier one's; CheckUpdate clears it first and opens the download form only when it holds
    ''' entries.
    ''' </summary>
    Public UpDateList As New List(Of UpdateFiles)
    ''' <summary>
    ''' The version folders reached along the updater.xml chain, in link order; CheckUpdate clears
    ''' and fills it, UpdateDB clears it before CheckFiles refills it, so each run replaces what an
    ''' earlier one left.
    ''' </summary>
    Public ListUpdateVersion As New List(Of String)
    ''' <summary>
    ''' One WebClient shared by every updater.xml and file read in this module; WithEvents lets
    ''' handlers attach to its events.
    ''' </summary>
    Public WithEvents wb As New WebClient
    Public idxs As Integer = -1
    Public IsUpToDate As Boolean = True
    ''' <summary>
    ''' GetFilesFromServer sets it to the folder address of the last file it listed.
    ''' </summary>
    Public PathServer As String = ""
    Public LocalPath As String = My.Application.Info.DirectoryPath
    ''' <summary>
    ''' GetFilesFromServer sets it when a listed file's name contains the program's own .exe name;
    ''' nothing in this module clears it.
    ''' </summary>
    Public IsSelfUpdate As Boolean = False
    Public IsReinstall As Boolean = False
    Public FrmProgress As DownloadProgressForm
    ''' <summary>
    ''' Read once at module load; an empty id makes ValidateLicense skip the license server and
    ''' leave CPULicense Nothing.
    ''' </summary>
    Public CPUUniqueID As String = GetUniqueID()
#End Region
    Public Enum EnumFormulaTypes
        TermAndCondition = 1
        SetItemDisc = 2
        SetDetailTotalItem = 3
        SetItemDiscValue = 4
        SetItemPrice = 5
        SetDisc = 6
        SetItemAdd = 7
    End Enum
    ''' <summary>
    ''' Calls to Now() inside this module, such as SendUSSD's, resolve here rather than to the local
    ''' clock, taking whatever SQL.GetServerDateTime returns.
    ''' </summary>
    Public Function Now() As Date
        Return SQL.GetServerDateTime
    End Function
    ''' <summary>
    ''' Leaves the form's icon as it was when icon.ico is absent from SQL's icon folder.
    ''' </summary>
    Public Sub SetFormIcon(ByVal frm As Form)
        Dim icopath As String = SQL.IcoFolder & "\icon.ico"
        If My.Computer.FileSystem.FileExists(icopath) Then
            frm.Icon = New System.Drawing.Icon(icopath)
        End If
    End Sub
    ''' <summary>
    ''' Takes the first setting with this SettingNo, from SQL.AllCustomSettings when IsFromCustom is
    ''' set and SQL.AllSettings otherwise, and shows its text in a MultiColumnComboBox (as
    ''' SelectedValue) or a TextBox; any other control, a missing setting or a blank value leaves
    ''' the control unchanged.
    ''' </summary>
    Public Sub SetStringSetting(ByVal cb As Control, ByVal SettingNo As EnumSettings, Optional ByVal IsFromCustom As Boolean = False)
        If IsFromCustom Then
            Dim coll = (From np In SQL.AllCustomSettings Where np.SettingNo = SettingNo Select np)
            ' Count and ToList each run the query; with several rows for one number only the first
            ' is used.
            If coll.Count > 0 Then
                Dim Det = coll.ToList(0)
                If Det.SettingValue.Trim <> "" Then
                    If TypeOf (cb) Is MultiColumnComboBox Then
                        Dim cbitem As MultiColumnComboBox = CType(cb, MultiColumnComboBox)
                        cbitem.SelectedValue = Det.SettingValue
                    ElseIf TypeOf (cb) Is TextBox Then
                        Dim vteks = CType(cb, TextBox)
                        vteks.Text = Det.SettingValue.ToString
                    End If
                End If
            End If

        Else
            Dim coll = (From np In SQL.AllSettings Where np.SettingNo = SettingNo Select np)
            If coll.Count > 0 Then
                Dim Det = coll.ToList(0)
                If Det.SettingValue.Trim <> "" Then
                    If TypeOf (cb) Is MultiColumnComboBox Then
                        Dim cbitem As MultiColumnComboBox = CType(cb, MultiColumnComboBox)
                        cbitem.SelectedValue = Det.SettingValue
                    ElseIf TypeOf (cb) Is TextBox Then
                        Dim vteks = CType(cb, TextBox)
                        vteks.Text = Det.SettingValue.ToString
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same lookup as SetStringSetting, but the value is converted: CInt for a combo box's
    ''' SelectedValue, and CDec formatted with DecimalFormat for a text box, e.g. 1234.5 shows as
    ''' 1,234.5. A non-numeric value makes CInt or CDec throw InvalidCastException, which is not
    ''' caught here.
    ''' </summary>
    Public Sub SetIntegerSetting(ByVal cb As Control, ByVal SettingNo As EnumSettings, Optional ByVal IsFromCustom As Boolean = False)
        If IsFromCustom Then
            Dim coll = (From np In SQL.AllCustomSettings Where np.SettingNo = SettingNo Select np)
            If coll.Count > 0 Then
                Dim Det = coll.ToList(0)
                If Det.SettingValue.Trim <> "" Then
                    If TypeOf (cb) Is MultiColumnComboBox Then
                        Dim cbitem As MultiColumnComboBox = CType(cb, MultiColumnComboBox)
                        cbitem.SelectedValue = CInt(Det.SettingValue)
                    ElseIf TypeOf (cb) Is TextBox Then
                        Dim vteks = CType(cb, TextBox)
                        vteks.Text = CDec(Det.SettingValue).ToString(DecimalFormat)
                    End If
                End If
            End If

        Else
            Dim coll = (From np In SQL.AllSettings Where np.SettingNo = SettingNo Select np)
            If coll.Count > 0 Then
                Dim Det = coll.ToList(0)
                If Det.SettingValue.Trim <> "" Then
                    If TypeOf (cb) Is MultiColumnComboBox Then
                        Dim cbitem As MultiColumnComboBox = CType(cb, MultiColumnComboBox)
                        cbitem.SelectedValue = CInt(Det.SettingValue)
                    ElseIf TypeOf (cb) Is TextBox Then
                        Dim vteks = CType(cb, TextBox)
                        vteks.Text = CDec(Det.SettingValue).ToString(DecimalFormat)
                    End If
                End If
            End If

        End If

    End Sub


    ''' <summary>
    ''' Reads the whole file into memory so the file is not held open while the image lives, then
    ''' fits it into Height by Width through ScaleImage; a missing file gives Nothing.
    ''' </summary>
    Public Function GetSysImage(ByVal FileName As String, ByVal Height As Integer, ByVal Width As Integer) As Image
        Dim icopath As String = SQL.IcoFolder & "\" & FileName
        If My.Computer.FileSystem.FileExists(icopath) Then
            ' The MemoryStream is left open on purpose: Image.FromStream needs its stream for as
            ' long as the image exists.
            Return ScaleImage(System.Drawing.Image.FromStream(New IO.MemoryStream(My.Computer.FileSystem.ReadAllBytes(icopath))), Height, Width)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' As the overload above, without scaling.
    ''' </summary>
    Public Function GetSysImage(ByVal FileName As String) As Image
        Dim icopath As String = SQL.IcoFolder & "\" & FileName
        If My.Computer.FileSystem.FileExists(icopath) Then
            Return System.Drawing.Image.FromStream(New IO.MemoryStream(My.Computer.FileSystem.ReadAllBytes(icopath)))
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' A copy of the image file, so the file is not kept open (Image.FromFile holds it for as long
    ''' as the image lives).
    ''' </summary>
    Public Function LoadImageCopy(ByVal FileName As String) As Image
        Using FileImage As Image = System.Drawing.Image.FromFile(FileName)
            ' The Bitmap copy is taken before Using disposes the loaded image, which is what
            ' releases the file.
            Return New Bitmap(FileImage)
        End Using
    End Function

    ''' <summary>
    ''' Cache for CellFont, keyed by name, size, unit and style; nothing in this module disposes its
    ''' fonts, so every font handed out stays valid.
    ''' </summary>
    Private CellFonts As New Dictionary(Of String, Font)

    ''' <summary>
    ''' The base font in the given style, for a grid's cell painting: made once for each name, size,
    ''' unit and style and kept, so painting makes no new font for every cell.
    ''' </summary>
    Public Function CellFont(ByVal BaseFont As Font, ByVal Style As FontStyle) As Font
        ' E.g. an 8.25pt Tahoma in bold gives Tahoma|8.25|3|1, Point being 3 in GraphicsUnit and
        ' Bold 1 in FontStyle.
        Dim Key As String = BaseFont.Name & "|" & BaseFont.Size.ToString() & "|" & CInt(BaseFont.Unit).ToString() & "|" & CInt(Style).ToString()
        Dim Result As Font = Nothing
        If Not CellFonts.TryGetValue(Key, Result) Then
            Result = New Font(BaseFont, Style)
            CellFonts(Key) = Result
        End If
        Return Result
    End Function

    ''' <summary>
    ''' The unit a product's line shows: its default unit when Units lists it, else the product's own
    ''' unit.
    ''' </summary>
    Public Function ShownUnit(ByVal Product As ZENTAVIO.Product, ByVal Units As IEnumerable(Of ZENTAVIO.ProductUnit)) As String
        ' E.g. Unit BOX, DefaultUnit PCS: with PCS among Units the result is PCS, otherwise BOX;
        ' an empty Units gives Unit. The loop runs on after a match, which changes nothing as each
        ' match sets the same value.
        Dim UnitValue As String = Product.Unit
        For Each ListedUnit In Units
            If ListedUnit.UnitName = Product.DefaultUnit Then UnitValue = Product.DefaultUnit
        Next
        Return UnitValue
    End Function

    ''' <summary>
    ''' MainForm here is the VB default instance, which is kept per thread, so a call from another
    ''' thread reaches a different MainForm.
    ''' </summary>
    Public Sub SetStatusLoading()
        MainForm.ToolStripStatusLabel1.Text = LoadingStatusString
    End Sub

    Public Sub SetStatusReady()
        MainForm.ToolStripStatusLabel1.Text = ReadyStatusString
    End Sub

    ''' <summary>
    ''' Fits the image inside TargetWidth by TargetHeight keeping its proportions: height is tried
    ''' first, and if the width that gives is too wide, width is fixed and height follows. E.g.
    ''' 200x100 into height 50, width 60: height 50 needs width 100 &gt; 60, so the result is 60x30.
    ''' A smaller image is enlarged to fill the box.
    ''' </summary>
    Public Function ScaleImage(ByVal OldImage As Image, ByVal TargetHeight As Integer, ByVal TargetWidth As Integer) As Image
        Dim newheight As Integer = TargetHeight
        ' The division is floating point; assigning it to Integer rounds to nearest, ties to even.
        Dim newwidth As Integer = newheight / OldImage.Height * OldImage.Width
        If newwidth > TargetWidth Then
            newwidth = TargetWidth
            newheight = newwidth / OldImage.Width * OldImage.Height
        End If
        Return New Bitmap(OldImage, newwidth, newheight)
    End Function

    Public Function CheckDatabaseVersion(ByVal ShowMessageBox As Boolean) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Replaces every occurrence regardless of case, e.g. "price*QTY" with "qty" and "3" gives
    ''' "price*3".
    ''' </summary>
    Public Function ReplaceFormula(ByVal Formula As String, ByVal FormulaName As String, ByVal Value As String) As String
        Return Replace(Formula, FormulaName, Value, , , CompareMethod.Text)
    End Function

    ''' <summary>
    ''' Turns each call FormulaName(argument) into 0. E.g. "a+Disc(5)+Disc(7)" with "Disc()": InStr
    ''' finds Disc at 3, idx becomes 8, GetFunctionParameter returns "5", "Disc(5)" becomes 0; the
    ''' next pass does the same for "Disc(7)", giving "a+0+0", and a third pass finds nothing and
    ''' ends.
    ''' </summary>
    Public Function ReplaceFormula(ByVal Formula As String, ByVal FormulaName As String) As String
        Dim Res As String
        Dim found As Boolean = False
        Dim idx As Integer = 0
        FormulaName = FormulaName.Replace("()", "")
        Dim newFormula As String = Formula

        Do
            idx = InStr(newFormula, FormulaName, Microsoft.VisualBasic.CompareMethod.Text)
            If idx <> 0 Then
                ' Moves idx past the name and its opening bracket to the first character of the
                ' argument.
                idx = idx + FormulaName.Length + 1
                Res = GetFunctionParameter(newFormula, idx)
                ' When no ")" follows, Res is empty and the loop stops, leaving the rest of the
                ' formula as it is.
                If Res = "" Then
                    Exit Do
                End If
                newFormula = newFormula.Replace(FormulaName & "(" & Res & ")", "0")
                found = True
            End If
        Loop Until idx = 0
        Return newFormula
    End Function

    ''' <summary>
    ''' Returns the text from position idx (1-based) up to the first ")" found by IndexOf. posTo is
    ''' the 1-based position of that bracket (0-based index plus one), so Mid takes posTo - idx
    ''' characters. With no ")", IndexOf gives -1, the length goes negative, Mid throws
    ''' ArgumentException and the result is empty; an idx past the end also ends here as empty.
    ''' </summary>
    Public Function GetFunctionParameter(ByVal Formula As String, ByVal idx As Integer) As String
        Try
            Dim posTo As Integer
            posTo = Formula.IndexOf(")", idx) + 1
            Return Mid(Formula, idx, posTo - idx)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Picks the first paper size whose RawKind equals PaperSize and sets it both as the printer's
    ''' default and on the dialog's document; PrintDialog.Document must be set beforehand or the
    ''' second assignment throws NullReferenceException.
    ''' </summary>
    Public Sub SetPaperSize(ByVal PrintDialog As PrintDialog, ByVal PaperSize As Integer)
        Dim printerSettings As Printing.PrinterSettings = PrintDialog.PrinterSettings
        Dim ps As New Drawing.Printing.PaperSize
        For i As Integer = 0 To printerSettings.PaperSizes.Count - 1
            If printerSettings.PaperSizes.Item(i).RawKind = PaperSize Then
                ps = printerSettings.PaperSizes.Item(i)
                Exit For
            End If
        Next
        If ps IsNot Nothing Then
            PrintDialog.PrinterSettings.DefaultPageSettings.PaperSize = ps
            PrintDialog.Document.DefaultPageSettings.PaperSize = ps
        End If
        ps = Nothing
    End Sub
    ''' <summary>
    ''' Looks the contact up by phone number; with no match it returns an unsaved Contact with
    ''' ContactNo -1 and the number as its name, so the caller gets a Contact either way.
    ''' </summary>
    Public Function GetContact(ByVal PhoneNumber As String) As Contact
        Dim Det = SQL.SelectObject(Of Contact)(BISFramework.DbColumns.PhoneNumber, PhoneNumber, "")
        If Det Is Nothing Then
            Det = New Contact
            Det.ContactNo = -1
            Det.PhoneNumber = PhoneNumber
            Det.ContactName = PhoneNumber
        End If
        Return Det
    End Function
    ''' <summary>
    ''' Builds a queued USSD row (IsQueue set) with the destination as UssdDial, an empty message, a
    ''' new number from SQL.GenerateNo, the time from this module's Now and the logged-in user, and
    ''' hands it to SQL.AddInsertTransactionObject; when it is written depends on that transaction.
    ''' Returns True once handed over.
    ''' </summary>
    Public Function SendUSSD(ByVal PhoneNumber As String, ByVal DestinationNumber As String, Optional ByVal mez As USSD = Nothing) As Boolean

        Dim uss As New USSD
        uss.UssdDial = DestinationNumber
        uss.UssdMessage = ""
        uss.UssdNo = SQL.GenerateNo(DbTable.USSD, DbColumns.USSDNo)
        uss.UssdTime = Now()
        uss.UserName = SQL.LoginUser.UserName
        uss.IsQueue = True
        uss.PhoneNumber = PhoneNumber
        SQL.AddInsertTransactionObject(uss)
        Return True
    End Function
    ''' <summary>
    ''' Serialises the Desktop DataSet with its schema into XML and stores the root element as the
    ''' logged-in user's Desktop; if that user's row is not found, nothing is saved.
    ''' </summary>
    Public Sub SaveDesktopIcon()
        Dim xdoc As XDocument = New XDocument
        ' The writer is disposed before xdoc.Root is read, as closing it is what completes the
        ' document.
        Using writer = xdoc.CreateWriter()
            BIS25.Desktop.WriteXml(writer, XmlWriteMode.WriteSchema)
        End Using

        Dim usr As User = Nothing
        ' Single quotes in the name are doubled so it stays one SQL string literal, e.g. ab'c
        ' becomes 'ab''c'.
        Dim collUsr = SQL.SelectTable(Of User)(DbColumns.UserName & " = '" & Replace(SQL.LoginUser.UserName, "'", "''") & "'", -1, "")
        If collUsr IsNot Nothing AndAlso collUsr.Count > 0 Then usr = collUsr(0)
        If usr IsNot Nothing Then
            usr.Desktop = xdoc.Root
            SQL.UpdateUserDesktop(usr)
        End If
    End Sub
    ''' <summary>
    ''' With ShowProductDetail off, only rows of serial-number or expiry controlled products stay
    ''' visible; with it on, every row shows.
    ''' </summary>
    Public Sub SetRowVisibility(pro As Product, row As DataGridViewRow)
        If Not MySettings.ShowProductDetail Then
            If pro.ProductControlTypeNo = EnumProductControlType.SNControl Or pro.ProductControlTypeNo = EnumProductControlType.ExpControl Then
                row.Visible = True
            Else
                row.Visible = False

            End If
        Else
            row.Visible = True
        End If
    End Sub

    Public Sub AddExceptionTable()
        ' Cleared first so calling it again does not add the tables twice.
        ExceptionTable.Clear()
        ' The tables the default rows fill and the user adds to or changes: the upgrade keeps their old rows in place of the
        ' defaults (UpgradeProgressForm).
        ExceptionTable.AddRange({DbTable.Users, DbTable.Roles, DbTable.RoleModule, DbTable.RoleOtherModule, DbTable.RoleReminder,
                                 DbTable.CompanyProfile, DbTable.Setting, DbTable.Terms, DbTable.PaymentMethods, DbTable.Report})
    End Sub

#Region "SQL Event Handler"
    ''' <summary>
    ''' Asks for another user's login when SQL needs authorization: OK passes that user back through
    ''' e, anything else cancels the action.
    ''' </summary>
    Private Sub SQL_AuthorizeNeeded(ByVal sender As Object, ByVal e As AuthorizeNeededEventArgs) Handles SQL.AuthorizeNeeded
        Dim f As New AuthorizationForm
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            e.VerifiedUser = f.User
        Else
            e.Cancel = True
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' OK clears Cancel and maps the chosen destination to email, SMS or both; a destination
    ''' outside those three leaves ConfirmType as e held it.
    ''' </summary>
    Private Sub SQL_BeforeSendConfirmation(ByVal sender As Object, ByVal e As BeforeSendConfirmationEventArgs) Handles SQL.BeforeSendConfirmation
        Dim f As New SentMessageConfirmationForm

        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            e.Cancel = False
            If f.destination = SentMessageConfirmationForm.SentDestination.sentemail Then
                e.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.ConfirmTypeEmail
            ElseIf f.destination = SentMessageConfirmationForm.SentDestination.sentsms Then
                e.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.ConfirmTypeSMS
            ElseIf f.destination = SentMessageConfirmationForm.SentDestination.sentboth Then
                e.ConfirmType = BeforeSendConfirmationEventArgs.ConfirmationTypes.ConfirmTypeBoth
            End If
        Else
            e.Cancel = True
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Unlike SQL_AuthorizeNeeded, a dialog closed without OK only leaves VerifiedUser unset and
    ''' does not set Cancel; what follows is up to SQL.
    ''' </summary>
    Private Sub SQL_DeleteAuthorizeNeeded(ByVal sender As Object, ByVal e As DeleteAuthorizeEventArgs) Handles SQL.DeleteAuthorizeNeeded
        Dim f As New AuthorizationForm
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            e.VerifiedUser = f.User
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' A lock time-out, matched in the message regardless of case, shows the users holding active
    ''' transactions, each name once and comma-separated, in place of the error; with none active
    ''' nothing is shown. Errors and warnings reset the status bar before their message; any other
    ''' ErrorKind shows nothing.
    ''' </summary>
    Private Sub SQL_ErrorOccured(ByVal sender As Object, ByVal e As ErrorInfo) Handles SQL.ErrorOccured
        If InStr(e.ErrorInfo, "Lock Request Time out", CompareMethod.Text) > 0 Then
            Dim lname = SQL.GetActiveTransaction
            If lname.Count > 0 Then
                Dim lofname As String = ""
                Dim query = From np In lname Select np.UserName Distinct
                lofname = String.Join(",", query.ToArray)
                MsgBox("Sedang dipakai oleh " & lofname, MsgBoxStyle.Critical, MessageboxTitle)
            End If
        Else
            If e.ErrorKind = BISFramework.ErrorInfo.ErrorType.ErrorTypeError Then
                SetStatusReady()
                MsgBox(e.ErrorInfo, MsgBoxStyle.Critical, MessageboxTitle)
            ElseIf e.ErrorKind = BISFramework.ErrorInfo.ErrorType.ErrorTypeWarning Then
                SetStatusReady()
                MsgBox(e.ErrorInfo, MsgBoxStyle.Information, MessageboxTitle)
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Splits on commas and keeps each part ValidateEmail accepts; an empty string gives one empty
    ''' part, which fails, so the list is empty. A part that passes the check but MailAddress cannot
    ''' parse throws FormatException, not caught here.
    ''' </summary>
    Public Function ToEmailAddressCollection(ByVal ToEmail As String) As List(Of Net.Mail.MailAddress)
        Dim tos() As String = ToEmail.Split(",")
        Dim emailText As String
        Dim mailAddr As Net.Mail.MailAddress
        Dim lst As New List(Of Net.Mail.MailAddress)
        If tos.Length > 0 Then
            For i As Integer = 0 To tos.Length - 1
                emailText = tos(i)
                If ValidateEmail(emailText) Then
                    mailAddr = New Net.Mail.MailAddress(emailText)
                    lst.Add(mailAddr)
                End If

            Next
        End If
        Return lst
    End Function
    Public Function ValidateEmail(ByVal email As String) As Boolean
        Dim rg As New Regex("^(?<user>[^@]+)@(?<host>.+)$")
        Dim m As Match = rg.Match(email)
        Return m.Success
    End Function

    ''' <summary>
    ''' Fills SMSParameter markers in the message from the sources given, each step working on the
    ''' text the step before produced: a DataRow first, else a Sales object, then the service work
    ''' order, then the customer. issales chooses which columns the row supplies: total, expiry,
    ''' recurring start, remaining days and product name when False, or the sales columns when True.
    ''' Markers with no source stay in the text.
    ''' </summary>
    Public Function ReplaceMessageTemplate(newmessages As String, customerinfo As Customer, issales As Boolean, ServiceWorkOrder As ServiceWorkOrder, updateto As ServiceWorkOrderStatus, Optional data As DataRow = Nothing, Optional SalesData As Sales = Nothing) As String


        ' A given DataRow wins: SalesData is then not read at all.
        If data IsNot Nothing Then
            If issales = False Then
                ' CDec and CDate throw InvalidCastException on a DBNull cell, so each column read
                ' here must hold a value.
                newmessages = Replace(newmessages, SMSParameter.Total, CDec(data(DbColumns.Total)).ToString(MySettings.CurrencyFormat), , , CompareMethod.Text)
                newmessages = Replace(newmessages, SMSParameter.SalesNo, data(DbColumns.SalesID).ToString, , , CompareMethod.Text)
                newmessages = Replace(newmessages, SMSParameter.MemberExpiredDate, CDate(data(DbColumns.ExpiredDate)).Date.ToString(MySettings.DateFormat), , , CompareMethod.Text)
                newmessages = Replace(newmessages, SMSParameter.StartRecurringDate, CDate(data(DbColumns.StartRecurringDate)).Date.ToString(MySettings.DateFormat), , , CompareMethod.Text)
                newmessages = Replace(newmessages, SMSParameter.RemainDays, data(DbColumns.Remaindays).ToString, , , CompareMethod.Text)
                newmessages = Replace(newmessages, SMSParameter.ProductName, data(DbColumns.ProductName).ToString, , , CompareMethod.Text)
            Else
                newmessages = Replace(newmessages, SMSParameter.MustPay, CDec(data(DbColumns.MustPay)).ToString(MySettings.CurrencyFormat), , , CompareMethod.Text)
                newmessages = Replace(newmessages, SMSParameter.SalesNo, data(DbColumns.SalesID).ToString, , , CompareMethod.Text)
                newmessages = Replace(newmessages, SMSParameter.SalesDate, CDate(data(DbColumns.SalesDate)).Date.ToString(MySettings.DateFormat), , , CompareMethod.Text)
                newmessages = Replace(newmessages, SMSParameter.Remarks, data(DbColumns.Description).ToString, , , CompareMethod.Text)
                newmessages = Replace(newmessages, SMSParameter.SalesExpiredDate, CDate(data(DbColumns.DueDate)).Date.ToString(MySettings.DateFormat), , , CompareMethod.Text)
                newmessages = Replace(newmessages, SMSParameter.GrandTotal, CDec(data(DbColumns.GrandTotal)).ToString(MySettings.CurrencyFormat), , , CompareMethod.Text)
                ' Filled before the customer step, so a row's customer name wins over
                ' customerinfo's.
                newmessages = Replace(newmessages, SMSParameter.CustomerName, data(DbColumns.CustomerName).ToString, , , CompareMethod.Text)
            End If
        ElseIf SalesData IsNot Nothing Then
            newmessages = Replace(newmessages, SMSParameter.MustPay, CDec(SalesData.MustPay).ToString(MySettings.CurrencyFormat), , , CompareMethod.Text)
            newmessages = Replace(newmessages, SMSParameter.SalesNo, SalesData.SalesID, , , CompareMethod.Text)
            newmessages = Replace(newmessages, SMSParameter.SalesDate, CDate(SalesData.SalesDate).ToString(MySettings.DateFormat), , , CompareMethod.Text)
            newmessages = Replace(newmessages, SMSParameter.Remarks, SalesData.Description.ToString, , , CompareMethod.Text)
            newmessages = Replace(newmessages, SMSParameter.SalesExpiredDate, CDate(SalesData.DueDate).ToString(MySettings.DateFormat), , , CompareMethod.Text)
            newmessages = Replace(newmessages, SMSParameter.GrandTotal, CDec(SalesData.GrandTotal).ToString(MySettings.CurrencyFormat), , , CompareMethod.Text)
        End If


        ' updateto is read whenever a work order is given, so it must be set then.
        If ServiceWorkOrder IsNot Nothing Then
            newmessages = Replace(newmessages, SMSParameter.ServiceWorkOrderNo, ServiceWorkOrder.ServiceWorkOrderNo, , , CompareMethod.Text)
            newmessages = Replace(newmessages, SMSParameter.ServiceWorkOrdertostatus, updateto.ServiceWorkOrderStatusName, , , CompareMethod.Text)

            If ServiceWorkOrder.TotalPrice.HasValue = True Then
                ' These work-order replacements use Replace's default binary comparison, so they
                ' match the marker's case exactly; GrandTotal here fills only what the row or
                ' sales step left.
                newmessages = Replace(newmessages, SMSParameter.GrandTotal, ServiceWorkOrder.TotalPrice.Value.ToString(DecimalFormat))
            Else
                newmessages = Replace(newmessages, SMSParameter.GrandTotal, "0")
            End If

            If ServiceWorkOrder.TotalEstimatedDays.HasValue = True Then
                newmessages = Replace(newmessages, SMSParameter.TotalEstimateDay, ServiceWorkOrder.TotalEstimatedDays.ToString())
            Else
                newmessages = Replace(newmessages, SMSParameter.TotalEstimateDay, "Belum DiKetahui")

            End If
        End If
        If customerinfo IsNot Nothing Then
            If customerinfo.BirthDate.HasValue = True Then
                ' The count of 1 fills only the first BirthDate marker, with case-sensitive
                ' matching; e.g. born on 5 March gives 5-3.
                newmessages = Replace(newmessages, SMSParameter.BirthDate, customerinfo.BirthDate.Value.Day & "-" & customerinfo.BirthDate.Value.Month, , 1)
            Else
                newmessages = Replace(newmessages, SMSParameter.BirthDate, "Tidak Di Ketahui", , 1)
            End If
            newmessages = Replace(newmessages, SMSParameter.CustomerID, customerinfo.CustomerID.ToString, , , CompareMethod.Text)
            newmessages = Replace(newmessages, SMSParameter.CustomerName, customerinfo.CustomerName.ToString, , , CompareMethod.Text)
            If customerinfo.Address IsNot Nothing Then
                newmessages = Replace(newmessages, SMSParameter.CustomerAddress, customerinfo.Address.ToString, , , CompareMethod.Text)
            Else
                newmessages = Replace(newmessages, SMSParameter.CustomerAddress, "Tidak Di Ketahui", , , CompareMethod.Text)

            End If
        End If

        Return newmessages

    End Function

    ''' <summary>
    ''' Compares the MD5 hashes of the two files' contents as text, read through a StreamReader and
    ''' encoded as ASCII; either file missing gives False. The hash bytes are turned into strings
    ''' only so they can be compared for equality.
    ''' </summary>
    Public Function CompareFiles(ByVal FileFullPath1 As String, ByVal FileFullPath2 As String) As Boolean
        Dim hashOBJ As New System.Security.Cryptography.MD5CryptoServiceProvider ' create an object of MD5 security crypto provider class
        Dim asciiEncoder As New System.Text.ASCIIEncoding() 'define an ascii Encoder
        Dim buffer As Byte() ' define buffer of type byte array
        Dim chR As Boolean 'result variable
        Dim result1 As String 'hashResult 
        Dim result2 As String 'hasResult
        Dim mystream As IO.FileStream 'filestream object
        Dim reader As IO.StreamReader 'reader object
        If Not System.IO.File.Exists(FileFullPath1) OrElse Not System.IO.File.Exists(FileFullPath2) Then 'check if file exist
            Return False ' if file does not exists
        End If
        mystream = New IO.FileStream(FileFullPath1, IO.FileMode.Open) ' if exists create a filestream object to open the file
        reader = New IO.StreamReader(mystream) ' take a reader object from stream reader
        buffer = asciiEncoder.GetBytes(reader.ReadToEnd)
        result1 = asciiEncoder.GetString(hashOBJ.ComputeHash(buffer))
        reader.Close() ' close reader object
        mystream.Close() 'close mystream object
        mystream = New IO.FileStream(FileFullPath2, IO.FileMode.Open) ' reopen mystream object to open the second file
        reader = New IO.StreamReader(mystream) ' take a reader object from stream reader
        buffer = asciiEncoder.GetBytes(reader.ReadToEnd)
        result2 = asciiEncoder.GetString(hashOBJ.ComputeHash(buffer))
        chR = result1 = result2 ' compare both the hash results
        reader.Close() ' close reader object
        mystream.Close() 'close mystream object
        buffer = Nothing ' reset buffer 
        Return chR 'return result of the comparison
    End Function

    ''' <summary>
    ''' Returns the clause to use rather than always FirstQuery plus Query: when FirstQuery contains
    ''' WHERE (any case) it appends " AND " and Query, otherwise it returns " WHERE " and Query
    ''' alone. E.g. ("WHERE a=1", "b=2") gives "WHERE a=1 AND b=2", and ("", "b=2") gives " WHERE
    ''' b=2".
    ''' </summary>
    Public Function PutAndOrWhere(ByVal FirstQuery As String, ByVal Query As String) As String
        If FirstQuery = "" Then
            Return " WHERE " & Query
        ElseIf FirstQuery <> "" Then
            If InStr(FirstQuery, "WHERE", CompareMethod.Text) > 0 Then
                Return FirstQuery & " AND " & Query
            Else
                Return " WHERE " & Query
            End If
        Else
            Return " WHERE " & Query
        End If
    End Function

    ''' <summary>
    ''' Packs a backup file into an AES-128 password-protected archive beside it, then deletes the
    ''' original. E.g. D:\B\data.bak gives D:\B\data.mps holding data.bak. Split matches ".bak" by
    ''' case, so data.BAK gives data.BAK.mps.
    ''' </summary>
    Public Sub ProtectPassword(ByVal sourceFiles As String)
        Using za = New ZipArchive()
            Dim name = sourceFiles
            Dim path = System.IO.Path.GetDirectoryName(sourceFiles) & "\"
            name = Split(name, ".bak").FirstOrDefault
            Dim zipItem As ZipFileItem = za.AddFile(sourceFiles)
            zipItem.Name = System.IO.Path.GetFileName(sourceFiles)
            za.EncryptionType = EncryptionType.Aes128
            za.Password = BackUpPassword
            za.FileName = System.IO.Path.GetFileName(name) & ".mps"
            za.Save(path & za.FileName)
            ' Reached only after Save returns, so a failed save throws before the source is
            ' deleted.
            If My.Computer.FileSystem.FileExists(sourceFiles) = True Then
                My.Computer.FileSystem.DeleteFile(sourceFiles)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Asks the license manager for this machine's license: with an address and a machine id it
    ''' pings the host, connects on TCP port 8251, sends the id as UTF-8, waits a second and reads
    ''' the reply into CPULicense through WaitLicense. No address, no id, a failed ping or any error
    ''' clears CPULicense, an error also showing its message; a connection reported as not connected
    ''' leaves CPULicense as it was.
    ''' </summary>
    Public Sub ValidateLicense()
        If MySettings.LicenseManagerIP.Trim <> "" AndAlso CPUUniqueID <> "" Then
            Try
                If My.Computer.Network.Ping(MySettings.LicenseManagerIP) Then
                    Dim connection As New TcpClient(MySettings.LicenseManagerIP, 8251)
                    If connection.Connected Then
                        Dim nstrm = connection.GetStream
                        Dim sendByte As Byte()
                        sendByte = System.Text.Encoding.UTF8.GetBytes(CPUUniqueID)
                        nstrm.Write(sendByte, 0, sendByte.Length)
                        Thread.Sleep(1000)
                        WaitLicense(nstrm)
                        nstrm.Dispose()
                        sendByte = Nothing
                        connection.Close()
                    End If
                Else
                    CPULicense = Nothing
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
                CPULicense = Nothing
            End Try
        Else
            CPULicense = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reads the reply as a 4-byte length in the byte order BitConverter uses on this machine, then
    ''' that many bytes of the serialised license; e.g. bytes 10 00 00 00 give 16 on a little-endian
    ''' machine.
    ''' </summary>
    Private Sub WaitLicense(ByRef Strm As IO.Stream)
        Dim myBytes As Byte() = New Byte(4) {}
        Dim headerCount As Integer = Strm.Read(myBytes, 0, 4)
        Dim L As Integer = BitConverter.ToInt32(myBytes, 0)
        'reserve a byte array for the object, DO NOT reuse this
        Dim RecBytes As Byte() = New Byte(L) {}
        Dim bodyCount As Integer = Strm.Read(RecBytes, 0, L)
        Deserialize(RecBytes) 'Now de-serialize and cast the object
        RecBytes = Nothing
        myBytes = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds the license with BinaryFormatter; the Simple assembly style lets the type bind by
    ''' assembly name alone, without its exact version. A reply that is not a CustomerLicense throws
    ''' from the implicit cast, which ValidateLicense catches.
    ''' </summary>
    Private Sub Deserialize(ByVal Databyte As Byte())
        If Databyte Is Nothing Then
            Exit Sub
        End If
        Dim SerialFormatter = New BinaryFormatter
        SerialFormatter.AssemblyFormat = System.Runtime.Serialization.Formatters.FormatterAssemblyStyle.Simple
        Using MS = New MemoryStream(Databyte)
            MS.Position = 0
            CPULicense = SerialFormatter.Deserialize(MS)
        End Using
    End Sub

    ''' <summary>
    ''' Any license other than none or one of type Invalid counts as valid, whatever its other
    ''' fields hold.
    ''' </summary>
    Public Function IsLicenseValid() As Boolean
        If CPULicense Is Nothing Then
            Return False
        ElseIf CPULicense.LicenseType = LicenseManager.CustomerLicense.EnumLicenseTypes.Invalid Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns the UUID of the first Win32_ComputerSystemProduct instance from WMI. Where WMI
    ''' throws NotImplementedException, the trimmed /etc/machine-id is used instead; no instance or
    ''' no such file gives an empty string. Other exceptions are not caught and, as CPUUniqueID
    ''' calls this at module load, surface then.
    ''' </summary>
    Public Function GetUniqueID() As String
        Try
            Dim classOBJ As New ManagementClass("Win32_ComputerSystemProduct")
            Dim objSet As ManagementObjectCollection = classOBJ.GetInstances()
            For Each obj As ManagementObject In objSet
                Return obj.Properties("UUID").Value.ToString
            Next
        Catch ex As NotImplementedException
            ' Mono has no WMI: the system's machine id names this machine instead.
            If System.IO.File.Exists("/etc/machine-id") Then Return System.IO.File.ReadAllText("/etc/machine-id").Trim
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Reads only the update notes: it walks the updater.xml chain like CheckUpdate but lists and
    ''' downloads nothing, leaving GlobalUpdateInfo with the last file's notes when an update exists
    ''' and the license is valid, and empty otherwise. A local updater.html or updater.txt in the
    ''' program folder skips the check entirely.
    ''' </summary>
    Public Sub GetUpdateInfo()
        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\updater.html") = True Then
            Exit Sub
        End If
        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\updater.txt") = True Then
            Exit Sub
        End If
        Try
            Dim IsUpdateAvaliable As Boolean = False

            Dim VersionServer, urlcode As String
            Dim MyVersion As String = My.Application.Info.Version.ToString

            Dim UpdateUrl As String = SubDomainName.Replace("@@@", MySettings.ProductName) & "v"
            Dim DirXmlNode As XmlNode
            Dim xmlnodelist As XmlNodeList
            VersionServer = ""
            urlcode = ""


            While 1
                DirXmlNode = Nothing
                Dim xdoc As New XmlDocument
                xdoc.Load(wb.OpenRead(UpdateUrl & MyVersion & "/updater.xml"))
                xmlnodelist = xdoc.SelectNodes("/updater")
                If xmlnodelist.Count > 0 Then
                    DirXmlNode = xmlnodelist.Item(0)
                Else
                    Exit Sub
                End If
                VersionServer = DirXmlNode.ChildNodes.Item(0).InnerText
                GlobalUpdateInfo = DirXmlNode.ChildNodes.Item(1).InnerText
                GlobalUpdateInfo2 = GlobalUpdateInfo
                urlcode = DirXmlNode.ChildNodes.Item(3).InnerText
                If VersionServer <> My.Application.Info.Version.ToString Then

                    IsUpdateAvaliable = True
                    If urlcode.Trim <> "" Then
                        MyVersion = urlcode
                    Else
                        Exit While
                    End If
                Else
                    If urlcode.Trim <> "" Then
                        IsUpdateAvaliable = True
                        MyVersion = urlcode
                    Else
                        Exit While
                    End If
                End If
            End While

            If IsUpdateAvaliable = True Then
                Dim IsSuccess As Boolean = True
                If Not IsLicenseValid() Then
                    GlobalUpdateInfo = ""
                    Exit Sub
                End If
            Else
                GlobalUpdateInfo = ""
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the updater.xml chain from the running version, collecting each next folder in
    ''' ListUpdateVersion. When a file's version equals the running one and its third child converts
    ''' to True, that folder's files are listed at once. After the user agrees and the license
    ''' checks out, each collected folder's files are listed; a non-empty UpDateList opens the
    ''' download form, otherwise UpdateDB patches the database. With no update found UpdateDB still
    ''' runs.
    ''' </summary>
    Public Sub CheckUpdate()
        UpDateList.Clear()
        ListUpdateVersion.Clear()
        Try
            Dim IsUpdateAvaliable As Boolean = False
            Dim VersionServer, urlcode, FolderVersion, UpdateInfo As String

            Dim MyVersion As String = My.Application.Info.Version.ToString

            VersionServer = ""
            UpdateInfo = ""
            urlcode = ""
            FolderVersion = ""
            Dim UpdateUrl As String = SubDomainName.Replace("@@@", MySettings.ProductName) & "v"
            Dim DirXmlNode As XmlNode
            Dim xmlnodelist As XmlNodeList
            While 1
                DirXmlNode = Nothing
                Dim xdoc As New XmlDocument
                xdoc.Load(wb.OpenRead(UpdateUrl & MyVersion & "/updater.xml"))
                xmlnodelist = xdoc.SelectNodes("/updater")
                If xmlnodelist.Count > 0 Then
                    DirXmlNode = xmlnodelist.Item(0)
                Else
                    MsgBox("Missing update files", MsgBoxStyle.Critical, MessageboxTitle)
                    Exit Sub
                End If
                VersionServer = DirXmlNode.ChildNodes.Item(0).InnerText
                UpdateInfo = DirXmlNode.ChildNodes.Item(1).InnerText
                FolderVersion = DirXmlNode.ChildNodes.Item(2).InnerText
                urlcode = DirXmlNode.ChildNodes.Item(3).InnerText
                ' A version other than the running one only links on; the same version lists this
                ' folder's files first when its third child says True.
                If VersionServer <> My.Application.Info.Version.ToString Then
                    IsUpdateAvaliable = True
                    If urlcode.Trim <> "" Then
                        MyVersion = urlcode
                        ListUpdateVersion.Add(urlcode)
                    Else
                        Exit While
                    End If
                Else
                    If urlcode.Trim <> "" Then
                        IsUpdateAvaliable = True
                        If FolderVersion.Trim <> "" Then
                            ' CBool reads "True"/"False" in any case or a number; other text
                            ' throws InvalidCastException, which the Catch below shows as a
                            ' message.
                            If CBool(FolderVersion) Then
                                If Not GetFilesFromServer(UpdateUrl, MyVersion) Then
                                    MsgBox("Update gagal", MsgBoxStyle.Critical, MessageboxTitle)
                                    Exit Sub
                                End If
                            End If
                        End If

                        MyVersion = urlcode
                        ListUpdateVersion.Add(urlcode)
                    Else
                        If FolderVersion.Trim <> "" Then
                            If CBool(FolderVersion) Then
                                IsUpdateAvaliable = True
                            End If

                        End If
                        Exit While
                    End If
                End If
            End While

            If IsUpdateAvaliable = True Then
                ' MyVersion now names the last folder reached, shown to the user as the target
                ' version.
                If MsgBox("Update terbaru dari versi " & My.Application.Info.Version.ToString & " ke " & MyVersion & ".Apakah ingin memperbaharui?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.No Then
                    Exit Sub
                End If

                Dim IsSuccess As Boolean = True

                If Not IsLicenseValid() Then
                    MsgBox("Maaf lisensi tidak valid. Silahkan hubungi PT Sentosa Teknologi", MsgBoxStyle.Critical, MessageboxTitle)
                    Exit Sub
                End If

                MsgBox("Harap matikan antivirus sebelum update aplikasi atau akan corrupt", MsgBoxStyle.Exclamation, MessageboxTitle)
                ' Folders are listed in chain order, so a file present in several versions keeps
                ' only the latest folder's entry.
                For idx As Integer = 0 To ListUpdateVersion.Count - 1
                    If Not GetFilesFromServer(UpdateUrl, ListUpdateVersion(idx)) Then
                        MsgBox("Update gagal", MsgBoxStyle.Critical, MessageboxTitle)
                        Exit Sub
                    End If
                Next


                If UpDateList.Count > 0 Then

                    FrmProgress = New DownloadProgressForm
                    FrmProgress.FolderVersion = VersionServer
                    FrmProgress.ProgressType = DownloadProgressForm.ProgressKind.Download
                    FrmProgress.ShowDialog()
                Else
                    UpdateDB(UpdateUrl, MyVersion)
                End If
            Else
                UpdateDB(UpdateUrl, MyVersion)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the database version from row ID 1 of the Version table as
    ''' Major.Minor.Build.MinorRevision, e.g. 1, 2, 0, 5 gives 1.2.0.5. When
    ''' SQL.CompareDatabaseWithApp finds it older than MyVersion, the chain is walked again from the
    ''' database's own version through CheckFiles, and each collected folder's SQL patch runs in
    ''' order; the first failing patch stops the rest.
    ''' </summary>
    Private Sub UpdateDB(ByVal UpdateUrl As String, ByVal MyVersion As String)
        Dim dbver = SQL.SelectObject(Of ZENTAVIO.Version)("SELECT * FROM [" & DbTable.Version & "] WHERE " & DbColumns.ID & "=1")
        If dbver IsNot Nothing Then
            Dim dbvername As String = dbver.Major & "." & dbver.Minor & "." & dbver.Build & "." & dbver.MinorRevision
            If SQL.CompareDatabaseWithApp(dbvername, MyVersion) = DatabaseVersionComparerType.DBversionSmaller Then
                ' Drops the list CheckUpdate built, as the walk restarts from the database's
                ' version.
                ListUpdateVersion.Clear()
                ' CheckFiles returns False only after showing its own message, so no further
                ' message is needed here.
                If CheckFiles(dbvername) Then
                    If ListUpdateVersion.Count = 0 Then
                        MsgBox("Aplikasi sudah versi terbaru", MsgBoxStyle.Information, MessageboxTitle)
                    Else
                        For idx As Integer = 0 To ListUpdateVersion.Count - 1
                            If CheckAndUpgradeDb(UpdateUrl, ListUpdateVersion(idx)) = False Then
                                MsgBox("Update gagal", MsgBoxStyle.Critical, MessageboxTitle)
                                Exit Sub
                            End If
                        Next
                        MsgBox("Aplikasi sudah versi terbaru", MsgBoxStyle.Information, MessageboxTitle)
                    End If
                End If


            Else
                MsgBox("Aplikasi sudah versi terbaru", MsgBoxStyle.Information, MessageboxTitle)
            End If
        Else
            MsgBox("Missing Db Version", MsgBoxStyle.Critical, MessageboxTitle)
        End If
    End Sub

    ''' <summary>
    ''' The same walk as CheckUpdate, starting from AppVersion and without the prompt, license check
    ''' or download form; it fills ListUpdateVersion and may list files and run patches through
    ''' GetFilesFromServer on the way. Each file's version is still compared with the running
    ''' program's version, not AppVersion. It returns False, after a message, only when an
    ''' updater.xml lacks its root or a file listing fails; download errors propagate.
    ''' </summary>
    Private Function CheckFiles(ByVal AppVersion As String) As Boolean
        Dim VersionServer, urlcode, FolderVersion, UpdateInfo As String
        Dim DirXmlNode As XmlNode
        Dim xmlnodelist As XmlNodeList
        Dim IsUpdateAvaliable As Boolean = False
        VersionServer = ""
        UpdateInfo = ""
        urlcode = ""
        FolderVersion = ""
        Dim MyVersion As String = AppVersion
        Dim UpdateUrl As String = SubDomainName.Replace("@@@", MySettings.ProductName) & "v"
        While 1
            DirXmlNode = Nothing
            Dim xdoc As New XmlDocument
            xdoc.Load(wb.OpenRead(UpdateUrl & MyVersion & "/updater.xml"))
            xmlnodelist = xdoc.SelectNodes("/updater")
            If xmlnodelist.Count > 0 Then
                DirXmlNode = xmlnodelist.Item(0)
            Else
                MsgBox("Missing update files", MsgBoxStyle.Critical, MessageboxTitle)
                Return False
            End If
            VersionServer = DirXmlNode.ChildNodes.Item(0).InnerText
            UpdateInfo = DirXmlNode.ChildNodes.Item(1).InnerText
            FolderVersion = DirXmlNode.ChildNodes.Item(2).InnerText
            urlcode = DirXmlNode.ChildNodes.Item(3).InnerText
            If VersionServer <> My.Application.Info.Version.ToString Then
                IsUpdateAvaliable = True
                If urlcode.Trim <> "" Then
                    MyVersion = urlcode
                    ListUpdateVersion.Add(urlcode)
                Else
                    Exit While
                End If
            Else
                If urlcode.Trim <> "" Then
                    IsUpdateAvaliable = True
                    If FolderVersion.Trim <> "" Then
                        If CBool(FolderVersion) Then
                            If Not GetFilesFromServer(UpdateUrl, MyVersion) Then
                                MsgBox("Update gagal", MsgBoxStyle.Critical, MessageboxTitle)
                                Return False
                            End If
                        End If
                    End If

                    MyVersion = urlcode
                    ListUpdateVersion.Add(urlcode)
                Else
                    If FolderVersion.Trim <> "" Then
                        If CBool(FolderVersion) Then
                            IsUpdateAvaliable = True
                        End If
                    End If
                    Exit While
                End If
            End If
        End While
        Return True
    End Function

    ''' <summary>
    ''' Downloads the whole file as text through wb; disposing the reader also closes the response
    ''' stream.
    ''' </summary>
    Public Function ReadFileFromUrl(ByVal Path As String) As String
        Dim strm As IO.Stream = wb.OpenRead(Path)
        Dim fn As New IO.StreamReader(strm)
        Dim str As String = fn.ReadToEnd
        fn.Dispose()
        Return str
    End Function

    ''' <summary>
    ''' Runs one SQL patch unless the database is already at FolderVersion or newer: the patch text
    ''' is downloaded whole and handed to DownloadProgressForm in PatchSql mode, and a No result
    ''' from that dialog counts as failure. A missing Version row runs the patch regardless of
    ''' version.
    ''' </summary>
    Private Function UpgradeDB(ByVal UpdateUrl As String, ByVal FolderVersion As String, ByVal strfile As String) As Boolean

        Dim dbver = SQL.SelectObject(Of ZENTAVIO.Version)("SELECT * FROM [" & DbTable.Version & "] WHERE " & DbColumns.ID & "=1")
        If dbver IsNot Nothing Then
            Dim dbvername As String = dbver.Major & "." & dbver.Minor & "." & dbver.Build & "." & dbver.MinorRevision
            If SQL.CompareDatabaseWithApp(dbvername, FolderVersion) = DatabaseVersionComparerType.DBVersionBigger Then
                Return True
            ElseIf SQL.CompareDatabaseWithApp(dbvername, FolderVersion) = DatabaseVersionComparerType.DBversionEqual Then
                Return True
            Else
                FrmProgress = New DownloadProgressForm
                FrmProgress.Query = ReadFileFromUrl(UpdateUrl & FolderVersion & "/" & strfile)
                FrmProgress.FolderVersion = FolderVersion
                FrmProgress.ProgressType = DownloadProgressForm.ProgressKind.PatchSql
                If FrmProgress.ShowDialog = DialogResult.No Then
                    Return False
                Else
                    Return True
                End If

            End If
        Else
            FrmProgress = New DownloadProgressForm
            FrmProgress.Query = ReadFileFromUrl(UpdateUrl & FolderVersion & "/" & strfile)
            FrmProgress.FolderVersion = FolderVersion
            FrmProgress.ProgressType = DownloadProgressForm.ProgressKind.PatchSql
            If FrmProgress.ShowDialog = DialogResult.No Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Asks the api for FolderVersion's semicolon-separated file list and runs only updater.sql,
    ''' through UpgradeDB; every other name falls through. E.g. "a.dll;updater.sql;updater.xml;"
    ''' runs one patch and returns True unless that patch fails.
    ''' </summary>
    Private Function CheckAndUpgradeDb(ByVal UpdateUrl As String, ByVal FolderVersion As String) As Boolean
        Dim str = ReadFromServer("version=" & MySettings.ProductName & "-v" & FolderVersion)


        Dim strings As String() = str.Split(";")
        For Each strfile As String In strings
            If strfile.Trim = "" Then
                Continue For
            End If
            If strfile.ToLower = "updater.xml" Then
                Continue For
            End If
            If strfile.ToLower = "updater.sql" Then
                If Not UpgradeDB(UpdateUrl, FolderVersion, strfile) Then
                    Return False
                Else
                    Continue For
                End If
            End If
            If strfile.ToLower = "updater.html" Then
                Continue For
            End If

        Next
        Return True
    End Function

    Public Function ReadFromServer(ByVal PostData As String) As String
        Dim request As Net.HttpWebRequest = Net.HttpWebRequest.Create(SubDomainName.Replace("@@@", "api"))
        request.Method = System.Net.WebRequestMethods.Http.Post

        Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(PostData)

        request.ContentType = "application/x-www-form-urlencoded"
        request.KeepAlive = False
        request.ContentLength = byteArray.Length

        Dim dataStream As IO.Stream = request.GetRequestStream()
        dataStream.Write(byteArray, 0, byteArray.Length)
        dataStream.Close()

        Dim response As System.Net.WebResponse = request.GetResponse()
        dataStream = response.GetResponseStream()
        Dim reader As IO.StreamReader = New IO.StreamReader(dataStream)
        Dim result As String = reader.ReadToEnd()
        reader.Close()
        dataStream.Close()
        response.Close()
        Return result
    End Function

    ''' <summary>
    ''' Lists FolderVersion's files for download: updater.xml and updater.html are skipped,
    ''' updater.sql runs at once as a database patch through UpgradeDB, and every other file becomes
    ''' an UpdateFiles entry with its address and version. A failed patch returns False at once,
    ''' keeping the entries added so far.
    ''' </summary>
    Private Function GetFilesFromServer(ByVal UpdateUrl As String, ByVal FolderVersion As String) As Boolean
        Dim str = ReadFromServer("version=" & MySettings.ProductName & "-v" & FolderVersion)


        Dim strings As String() = str.Split(";")
        For Each strfile As String In strings
            If strfile.Trim = "" Then
                Continue For
            End If
            If strfile.ToLower = "updater.xml" Then
                Continue For
            End If
            If strfile.ToLower = "updater.sql" Then
                If Not UpgradeDB(UpdateUrl, FolderVersion, strfile) Then
                    Return False
                Else
                    Continue For
                End If
            End If
            If strfile.ToLower = "updater.html" Then
                Continue For
            End If
            Dim URLFiles As String = UpdateUrl & FolderVersion & "/" & strfile

            ' The match is on containment regardless of case, so any file name holding the
            ' program's exe name sets the flag.
            If InStr(strfile, My.Application.Info.AssemblyName & ".exe", CompareMethod.Text) > 0 Then
                IsSelfUpdate = True
            End If
            PathServer = UpdateUrl & FolderVersion & "/"
            Dim existingFiles = From np In UpDateList Where np.File.ToUpper = strfile.ToUpper

            If existingFiles.Count > 0 Then
                UpDateList = (From np In UpDateList Where np.File.ToUpper <> strfile.ToUpper).ToList
            End If

            Dim updt As New UpdateFiles
            updt.Url = UpdateUrl & FolderVersion & "/" & strfile
            updt.PathServer = UpdateUrl & FolderVersion & "/"
            updt.Version = FolderVersion
            updt.File = strfile
            UpDateList.Add(updt)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Only Yes sets the result; No leaves e.Result as SQL set it.
    ''' </summary>
    Private Sub SQL_OverLimitWarning(sender As Object, e As OverLimitWarningEventArgs) Handles SQL.OverLimitWarning
        If MsgBox("Transaksi sudah over limit. Apakah akan di lanjutkan?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.Yes Then
            e.Result = OverLimitWarningEventArgs.WarningResult.YesContinue
        End If
    End Sub

    ''' <summary>
    ''' Unlike the over-limit handler, both answers set the result.
    ''' </summary>
    Private Sub SQL_OverLossMarginWarning(sender As Object, e As OverLossMarginEventArgs) Handles SQL.OverLossMarginWarning
        If MsgBox("Produk " & e.ProductInfo.ProductID & " - " & e.ProductInfo.ProductName & " Melebihi Loss Margin Apakah anda ingin Melanjutkan? ", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.Yes Then
            e.Result = OverLossMarginEventArgs.WarningResult.YesContinue
        Else
            e.Result = OverLossMarginEventArgs.WarningResult.NoCancel
        End If
    End Sub

    ''' <summary>
    ''' Looks the process up by id, releases that handle (Close does not end the process), asks the
    ''' application to exit and waits up to a second for the process; any error, such as an unknown
    ''' id, is ignored. Restart and the program name are set afterwards in every case.
    ''' </summary>
    Public Sub RestartApp(ByVal pid As Integer, ByVal applicationName As String)
        Dim p As Process = Nothing
        Try
            p = Process.GetProcessById(pid)
            p.Close()
            Application.Exit()
            p.WaitForExit(1000)
        Catch ex As Exception

        End Try


        Restart = True
        ExecuteAbleName = applicationName
    End Sub

    ''' <summary>A grid cell's number; an empty cell gives Nothing.</summary>
    Public Function CellDecimal(ByVal value As Object) As Decimal?
        If value Is Nothing OrElse value.ToString = "" Then Return Nothing
        ' DBNull.Value's ToString is empty, so it gives Nothing too; text CDec cannot read, such
        ' as "abc", throws InvalidCastException.
        Return CDec(value)
    End Function

End Module
