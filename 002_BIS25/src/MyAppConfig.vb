''' <summary>
''' Keeps application settings in one XML-backed DataTable whose columns are setting names and whose
''' single row, keyed "1" in the first column "No", holds every value as text. The constructor loads
''' the file, or builds only the key column when the file is missing. AddSettings then registers the
''' columns the other methods use, because reading or writing a name that has no column fails.
''' LoadSettings copies each value into the shared MySettings object, using its current value as the
''' default, and SaveSettings writes the values back through SetValue and then saves the file.
''' </summary>
Public Class MyAppConfig
    ''' <summary>
    ''' File read by Load and overwritten by Save; set once in the constructor.
    ''' </summary>
    Private _Path As String
    ''' <summary>
    ''' Settings store with one column per setting and one row keyed "1". Columns added by this
    ''' class are String columns, so stored values come back as text.
    ''' </summary>
    Private dt As New DataTable("Configuration")

    ''' <summary>
    ''' Application folder, with a backslash added only when it is missing, plus the file name:
    ''' "C:\App" gives "C:\App\config.xml", while "C:\" gives "C:\config.xml".
    ''' </summary>
    Public Shared ConfigPath As String = IIf(Microsoft.VisualBasic.Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath, My.Application.Info.DirectoryPath & "\") & "config.xml"
    ''' <summary>
    ''' Same folder rule as ConfigPath, with a different file name.
    ''' </summary>
    Public Shared CustomPath As String = IIf(Microsoft.VisualBasic.Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath, My.Application.Info.DirectoryPath & "\") & "Customconfig.xml"

    ''' <summary>
    ''' Loads straight away, so a new instance is ready for AddSettings and reads without a separate
    ''' Load call.
    ''' </summary>
    Public Sub New(ByVal Path As String)
        _Path = Path
        Load()
    End Sub

    ''' <summary>
    ''' Restores the columns, primary key and row from the file when it exists. Otherwise it makes
    ''' sure the key column exists, so that Rows.Find and SetValue have a key to work with.
    ''' </summary>
    Public Sub Load()
        If My.Computer.FileSystem.FileExists(_Path) Then
            ' The schema must be read first, so that the columns and primary key exist before
            ' ReadXml fills the rows; Save writes that schema inline in the same file.
            dt.ReadXmlSchema(_Path)
            dt.ReadXml(_Path)
        ElseIf dt.Columns.IndexOf("No") = -1 Then
            Dim Dc As New DataColumn("No")
            dt.Columns.Add(Dc)
            ' Makes the key column "No" the primary key, which Rows.Find("1") in the readers and
            ' in SetValue depends on.
            Dim PrimaryKeys(0) As DataColumn
            PrimaryKeys(0) = dt.Columns(0)
            dt.PrimaryKey = PrimaryKeys
            PrimaryKeys = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Adds a String column for a setting. A name that already exists is left alone, so repeated
    ''' calls only add what is missing.
    ''' </summary>
    Public Sub AddSettings(ByVal SettingName As String)
        If dt.Columns.IndexOf(SettingName) = -1 Then
            Dim Dc As New DataColumn(SettingName)
            dt.Columns.Add(Dc)
        End If
    End Sub

    ''' <summary>
    ''' Dropping the column drops its stored value too; the file changes only on the next Save.
    ''' </summary>
    Public Sub DeleteSettings(ByVal SettingName As String)
        If dt.Columns.IndexOf(SettingName) > -1 Then
            dt.Columns.Remove(SettingName)
        End If
    End Sub

    ''' <summary>
    ''' With no default, a missing row or an empty cell yields Nothing.
    ''' </summary>
    Public Function ReadValue(ByVal SettingName As String) As Object
        Return ReadValue(SettingName, Nothing)
    End Function


    ''' <summary>
    ''' Returns the stored text from row "1", or the default when there is no row yet or the cell is
    ''' DBNull. A Color default comes back as its ARGB Integer, the same form ConvertObjectToString
    ''' stores, so callers can pass either result to Color.FromArgb. SettingName must be an existing
    ''' column, because the cell is looked up by name.
    ''' </summary>
    Public Function ReadValue(ByVal SettingName As String, ByVal DefaultValue As Object) As Object
        Dim Dr As DataRow = dt.Rows.Find("1")
        If Dr Is Nothing Then
            If TypeOf DefaultValue Is System.Drawing.Color Then
                Dim ColorDefault As System.Drawing.Color = CType(DefaultValue, System.Drawing.Color)
                Return ColorDefault.ToArgb
            Else
                Return DefaultValue
            End If
        Else
            If IsDBNull(Dr(SettingName)) Then
                If TypeOf DefaultValue Is System.Drawing.Color Then
                    Dim ColorDefault As System.Drawing.Color = CType(DefaultValue, System.Drawing.Color)
                    Return ColorDefault.ToArgb
                Else
                    Return DefaultValue
                End If
            Else
                ' This is the value as stored, normally a String such as "255" for True or
                ' "-65536" for Color.Red, and the caller converts it.
                Return Dr(SettingName)
            End If
        End If
    End Function

    ''' <summary>
    ''' With no default, this returns Nothing both when no row exists and when the stored text is
    ''' not a full six-item font description.
    ''' </summary>
    Public Function ReadValueAsFont(ByVal SettingName As String) As Font
        Return ReadValueAsFont(SettingName, Nothing)
    End Function

    ''' <summary>
    ''' Expects "Name,Size,Bold,Italic,Underline,Strikeout", as written by ConvertObjectToString,
    ''' for example "Tahoma,8.25,255,0,0,0". The default is used when there is no row or the stored
    ''' text has fewer than six items.
    ''' </summary>
    Public Function ReadValueAsFont(ByVal SettingName As String, ByVal DefaultValue As Object) As Font
        Dim Dr As DataRow = dt.Rows.Find("1")

        ' When there is no row yet, the caller's default is returned as given, possibly Nothing.
        If Dr Is Nothing Then
            If DefaultValue Is Nothing Then
                Return Nothing
            Else
                Return DefaultValue
            End If
        Else
            ' A DBNull cell gives an empty string, which splits into one item and so falls back to
            ' the default below.
            Dim FontString As String = Dr(SettingName).ToString
            Dim FontItems() As String = FontString.Split(",")
            If FontItems.Length < 6 Then
                Return DefaultValue
            End If
            Dim FontStyles As System.Drawing.FontStyle = FontStyle.Regular
            ' Each flag item is converted from text to Boolean, so "255" or any other non-zero
            ' number sets the style and "0" does not; "Tahoma,8.25,255,0,0,0" adds only Bold.
            If FontItems(2) Then
                FontStyles = FontStyles Or FontStyle.Bold
            End If
            If FontItems(3) Then
                FontStyles = FontStyles Or FontStyle.Italic
            End If
            If FontItems(4) Then
                FontStyles = FontStyles Or FontStyle.Underline
            End If
            If FontItems(5) Then
                FontStyles = FontStyles Or FontStyle.Strikeout
            End If
            ' The size text is parsed back to Single under the current culture, the same culture
            ' Font.Size.ToString used when it was written.
            Dim Result As New System.Drawing.Font(FontItems(0), CType(FontItems(1), Single), FontStyles)
            FontItems = Nothing
            Return Result
        End If
    End Function


    ''' <summary>
    ''' Writes a setting into row "1", first creating that row with key "1" if the table is still
    ''' empty. The value is converted to text so that Colors, Fonts and Booleans take the forms the
    ''' readers parse. The name must already be a column (see AddSettings), and nothing reaches the
    ''' file until Save.
    ''' </summary>
    Public Sub SetValue(ByVal SettingName As String, ByVal value As Object)
        Dim Dr As DataRow = Nothing
        If dt.Rows.Count = 0 Then
            Dr = dt.NewRow
            Dr(0) = "1"
            dt.Rows.Add(Dr)
        Else
            ' When rows exist, row "1" is looked up by primary key; if no row has that key,
            ' nothing is written.
            Dr = dt.Rows.Find("1")
        End If
        If Not Dr Is Nothing Then
            Dr(SettingName) = ConvertObjectToString(value)
        End If
    End Sub

    ''' <summary>
    ''' Storage text for a value: a Color becomes its ARGB Integer (Color.Red gives "-65536"), a
    ''' Font becomes six comma-separated items, a Boolean becomes a Byte, Nothing becomes an empty
    ''' string, and anything else uses ToString.
    ''' </summary>
    Private Function ConvertObjectToString(ByVal obj As Object) As String
        If TypeOf obj Is System.Drawing.Color Then
            Dim color As System.Drawing.Color = CType(obj, System.Drawing.Color)
            Return color.ToArgb.ToString
        ElseIf TypeOf obj Is System.Drawing.Font Then
            Dim Font As System.Drawing.Font = CType(obj, System.Drawing.Font)
            ' The item order must match the indexes ReadValueAsFont reads: 0 is the name, 1 the
            ' size, and 2 to 5 the Bold, Italic, Underline and Strikeout flags.
            Return Font.Name & "," & Font.Size.ToString & "," & CType((Font.Bold), Byte).ToString & "," & CType((Font.Italic), Byte).ToString & "," & CType((Font.Underline), Byte).ToString & "," & CType((Font.Strikeout), Byte).ToString
        ElseIf TypeOf obj Is Boolean Then
            ' Converting True to Byte gives 255, not 1, and False gives 0; the readers turn any
            ' non-zero text back into True.
            Return CType(obj, Byte).ToString
        Else
            If Not obj Is Nothing Then
                Return obj.ToString
            Else
                Return ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Replaces the file at _Path with the data plus an inline schema, so that Load can rebuild the
    ''' columns and primary key from one file; disposing the writer flushes and closes it.
    ''' </summary>
    Public Sub Save()
        Dim Writer As New System.IO.StreamWriter(_Path)
        dt.WriteXml(Writer, System.Data.XmlWriteMode.WriteSchema, True)
        Writer.Dispose()
    End Sub

    Public Sub Dispose()
        If Not dt Is Nothing Then
            dt.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Registers the columns that LoadSettings and SaveSettings read and write. Only missing
    ''' columns are added, so an older file gains the new columns with DBNull cells, which ReadValue
    ''' turns into defaults. Call this after construction and before LoadSettings or SaveSettings.
    ''' </summary>
    Public Sub AddSettings()
        Me.AddSettings("EmptyMessage")
        Me.AddSettings("ListViewFont")
        Me.AddSettings("Theme")
        Me.AddSettings("PressEnterToSearch")
        Me.AddSettings("Transparancy")
        Me.AddSettings("RefreshWhenQuickFilter")
        Me.AddSettings("CurrencyFormat")
        Me.AddSettings("DateFormat")
        Me.AddSettings("LongDateFormat")
        Me.AddSettings("TimeFormat")
        Me.AddSettings("PopUpForm")
        Me.AddSettings("UseDialog")
        Me.AddSettings("Color")
        Me.AddSettings("AllowQtyMinus")
        Me.AddSettings("ConfirmDeleteRow")
        Me.AddSettings("AccountingFormat")
        Me.AddSettings("SearchCueText")
        Me.AddSettings("ReminderDay")
        Me.AddSettings("ToolBar")
        Me.AddSettings("ShowReminderOnStartUp")
        Me.AddSettings("QueryRole")
        Me.AddSettings("DefaultServerName")
        Me.AddSettings("DefaultPort")
        Me.AddSettings("DefaultDatabase")
        Me.AddSettings("ReportFolder")
        Me.AddSettings("ImageFolder")
        Me.AddSettings("MarqueeVelocity")
        Me.AddSettings("DefaultInvoice")
        Me.AddSettings("DefaultPurchaseInvoice")
        Me.AddSettings("DefaultProductionInvoice")
        Me.AddSettings("DesktopWallPaper")
        Me.AddSettings("CSVColumnDelimiter")
        Me.AddSettings("CSVImportFirstRow")
        Me.AddSettings("TEXTColumnDelimiter")
        Me.AddSettings("TEXTImportFirstRow")
        Me.AddSettings("ExcelImportFirstRow")
        Me.AddSettings("CSVRowDelimiter")
        Me.AddSettings("TEXTRowDelimiter")
        Me.AddSettings("CustomStatus")
        Me.AddSettings("IsDefaultPrinter")
        Me.AddSettings("IsDefaultImagePath")
        Me.AddSettings("IsDefaultReportPath")
        Me.AddSettings("IsDefaultCustomReportPath")
        Me.AddSettings("CustomReportFolder")
        Me.AddSettings("DefaultPrinterName")
        Me.AddSettings("FakturPaperName")
        Me.AddSettings("AutoSignInToChatServer")
        Me.AddSettings("PrintReturBeliSNTerpisah")
        Me.AddSettings("UserName")
        Me.AddSettings("Password")
        Me.AddSettings("AbaikanDefaultProduk")
        Me.AddSettings("ProductName")
        Me.AddSettings("ChatServerIP")
        Me.AddSettings("ChatServerPort")
        Me.AddSettings("ShowItemDetailType")
        Me.AddSettings("LicenseManagerIP")
        Me.AddSettings("TrialLicenseType")
    End Sub

    ''' <summary>
    ''' Copies each stored setting into the shared MySettings object. Every read passes the current
    ''' MySettings value as its default, so a setting with no row or an empty cell keeps what it
    ''' had. Stored text is converted by the assignment itself or by the CType or CInt around the
    ''' read.
    ''' </summary>
    Public Sub LoadSettings()
        ZENTAVIO.AlriVio.MySettings.EmptyMessage = Me.ReadValue("EmptyMessage", ZENTAVIO.AlriVio.MySettings.EmptyMessage).ToString
        ZENTAVIO.AlriVio.MySettings.ListViewFont = Me.ReadValueAsFont("ListViewFont", ZENTAVIO.AlriVio.MySettings.ListViewFont)
        ZENTAVIO.AlriVio.MySettings.Theme = Me.ReadValue("Theme", ZENTAVIO.AlriVio.MySettings.Theme).ToString
        ' Any of these four stored theme names is replaced by one fixed theme name.
        If ZENTAVIO.AlriVio.MySettings.Theme = "LunaBlue" Or ZENTAVIO.AlriVio.MySettings.Theme = "LunaSilver" Or ZENTAVIO.AlriVio.MySettings.Theme = "LunaOlive" Or ZENTAVIO.AlriVio.MySettings.Theme = "VistaBlack" Then
            ZENTAVIO.AlriVio.MySettings.Theme = "Office 2010 Blue"
        End If

        Dim Tmp As Object

        ZENTAVIO.AlriVio.MySettings.CurrencyFormat = Me.ReadValue("CurrencyFormat", ZENTAVIO.AlriVio.MySettings.CurrencyFormat).ToString
        ZENTAVIO.AlriVio.MySettings.DateFormat = Me.ReadValue("DateFormat", ZENTAVIO.AlriVio.MySettings.DateFormat).ToString
        ZENTAVIO.AlriVio.MySettings.LongDateFormat = Me.ReadValue("LongDateFormat", ZENTAVIO.AlriVio.MySettings.LongDateFormat).ToString
        ZENTAVIO.AlriVio.MySettings.TimeFormat = Me.ReadValue("TimeFormat", ZENTAVIO.AlriVio.MySettings.TimeFormat).ToString
        ZENTAVIO.AlriVio.MySettings.DefaultServerName = Me.ReadValue("DefaultServerName", ZENTAVIO.AlriVio.MySettings.DefaultServerName).ToString
        ZENTAVIO.AlriVio.MySettings.DefaultPort = Me.ReadValue("DefaultPort", ZENTAVIO.AlriVio.MySettings.DefaultPort).ToString
        ZENTAVIO.AlriVio.MySettings.DefaultDatabase = Me.ReadValue("DefaultDatabase", ZENTAVIO.AlriVio.MySettings.DefaultDatabase).ToString
        ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = Me.ReadValue("PressEnterToSearch", ZENTAVIO.AlriVio.MySettings.PressEnterToSearch)
        ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter = Me.ReadValue("RefreshWhenQuickFilter", ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter)
        ZENTAVIO.AlriVio.MySettings.Transparancy = Me.ReadValue("Transparancy", ZENTAVIO.AlriVio.MySettings.Transparancy)
        ZENTAVIO.AlriVio.MySettings.PopUpForm = Me.ReadValue("PopUpForm", ZENTAVIO.AlriVio.MySettings.PopUpForm)
        ZENTAVIO.AlriVio.MySettings.UseDialog = Me.ReadValue("UseDialog", ZENTAVIO.AlriVio.MySettings.UseDialog)
        ' Both possible results are ARGB numbers: either stored text such as "-65536" or the
        ' default Color already turned into an Integer. FromArgb therefore gets an Integer either
        ' way, and "-65536" gives opaque red.
        ZENTAVIO.AlriVio.MySettings.Color = System.Drawing.Color.FromArgb(Me.ReadValue("Color", ZENTAVIO.AlriVio.MySettings.Color))
        ZENTAVIO.AlriVio.MySettings.AllowQtyMinus = Me.ReadValue("AllowQtyMinus", ZENTAVIO.AlriVio.MySettings.AllowQtyMinus)
        ZENTAVIO.AlriVio.MySettings.ConfirmDeleteRow = Me.ReadValue("ConfirmDeleteRow", ZENTAVIO.AlriVio.MySettings.ConfirmDeleteRow)
        ZENTAVIO.AlriVio.MySettings.AccountingFormat = Me.ReadValue("AccountingFormat", ZENTAVIO.AlriVio.MySettings.AccountingFormat)
        ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = Me.ReadValue("PressEnterToSearch", ZENTAVIO.AlriVio.MySettings.PressEnterToSearch)
        ZENTAVIO.AlriVio.MySettings.SearchCueText = Me.ReadValue("SearchCueText", ZENTAVIO.AlriVio.MySettings.SearchCueText).ToString
        ZENTAVIO.AlriVio.MySettings.ReminderDay = Me.ReadValue("ReminderDay", ZENTAVIO.AlriVio.MySettings.ReminderDay)
        ZENTAVIO.AlriVio.MySettings.ToolBar = Me.ReadValue("ToolBar", ZENTAVIO.AlriVio.MySettings.ToolBar)
        ZENTAVIO.AlriVio.MySettings.ShowReminderOnStartUp = Me.ReadValue("ShowReminderOnStartUp", ZENTAVIO.AlriVio.MySettings.ShowReminderOnStartUp)
        ' The value goes through Boolean and then Integer: a stored "-1" or "5" becomes True and
        ' then -1, while "0" stays 0, so only 0 or -1 results.
        ZENTAVIO.AlriVio.MySettings.QueryRole = CType(CType(Me.ReadValue("QueryRole", ZENTAVIO.AlriVio.MySettings.QueryRole), Boolean), Integer)
        ZENTAVIO.AlriVio.MySettings.DefaultServerName = Me.ReadValue("DefaultServerName", ZENTAVIO.AlriVio.MySettings.DefaultServerName).ToString
        ZENTAVIO.AlriVio.MySettings.DefaultPort = Me.ReadValue("DefaultPort", ZENTAVIO.AlriVio.MySettings.DefaultPort).ToString
        ZENTAVIO.AlriVio.MySettings.DefaultDatabase = Me.ReadValue("DefaultDatabase", ZENTAVIO.AlriVio.MySettings.DefaultDatabase).ToString
        ZENTAVIO.AlriVio.MySettings.ReportFolder = Me.ReadValue("ReportFolder", ZENTAVIO.AlriVio.MySettings.ReportFolder).ToString
        ZENTAVIO.AlriVio.MySettings.ImageFolder = Me.ReadValue("ImageFolder", ZENTAVIO.AlriVio.MySettings.ImageFolder).ToString
        ' Read as text and converted with CInt, so "30" gives 30.
        ZENTAVIO.AlriVio.MySettings.MarqueeVelocity = CInt(Me.ReadValue("MarqueeVelocity", ZENTAVIO.AlriVio.MySettings.MarqueeVelocity).ToString)
        ZENTAVIO.AlriVio.MySettings.DesktopWallPaper = Me.ReadValue("DesktopWallPaper", ZENTAVIO.AlriVio.MySettings.DesktopWallPaper).ToString
        ' Boolean settings are stored as "255" or "0", and converting that text turns any non-zero
        ' number into True.
        ZENTAVIO.AlriVio.MySettings.CSVImportFirstRow = CType(Me.ReadValue("CSVImportFirstRow", ZENTAVIO.AlriVio.MySettings.CSVImportFirstRow), Boolean)
        ZENTAVIO.AlriVio.MySettings.TEXTImportFirstRow = CType(Me.ReadValue("TEXTImportFirstRow", ZENTAVIO.AlriVio.MySettings.TEXTImportFirstRow), Boolean)
        ZENTAVIO.AlriVio.MySettings.ExcelImportFirstRow = CType(Me.ReadValue("ExcelImportFirstRow", ZENTAVIO.AlriVio.MySettings.ExcelImportFirstRow), Boolean)
        ' Converting text to Char keeps only its first character, so a stored ";" gives ';'.
        ZENTAVIO.AlriVio.MySettings.CSVColumnDelimiter = CType(Me.ReadValue("CSVColumnDelimiter", ZENTAVIO.AlriVio.MySettings.CSVColumnDelimiter), Char)
        ZENTAVIO.AlriVio.MySettings.TEXTColumnDelimiter = CType(Me.ReadValue("TEXTColumnDelimiter", ZENTAVIO.AlriVio.MySettings.TEXTColumnDelimiter), Char)
        ZENTAVIO.AlriVio.MySettings.CSVRowDelimiter = CType(Me.ReadValue("CSVRowDelimiter", ZENTAVIO.AlriVio.MySettings.CSVRowDelimiter), Char)
        ZENTAVIO.AlriVio.MySettings.TEXTRowDelimiter = CType(Me.ReadValue("TEXTRowDelimiter", ZENTAVIO.AlriVio.MySettings.TEXTRowDelimiter), Char)
        ' This MySettings member is stored under the column "CustomStatus"; SaveSettings uses the
        ' same pairing.
        ZENTAVIO.AlriVio.MySettings.SMSCustomStatus = Me.ReadValue("CustomStatus", ZENTAVIO.AlriVio.MySettings.SMSCustomStatus).ToString
        ZENTAVIO.AlriVio.MySettings.IsDefaultPrinter = CType(Me.ReadValue("IsDefaultPrinter", ZENTAVIO.AlriVio.MySettings.IsDefaultPrinter), Boolean)
        ZENTAVIO.AlriVio.MySettings.IsDefaultImagePath = CType(Me.ReadValue("IsDefaultImagePath", ZENTAVIO.AlriVio.MySettings.IsDefaultImagePath), Boolean)
        ZENTAVIO.AlriVio.MySettings.IsDefaultReportPath = CType(Me.ReadValue("IsDefaultReportPath", ZENTAVIO.AlriVio.MySettings.IsDefaultReportPath), Boolean)
        ZENTAVIO.AlriVio.MySettings.IsDefaultCustomReportPath = CType(Me.ReadValue("IsDefaultCustomReportPath", ZENTAVIO.AlriVio.MySettings.IsDefaultCustomReportPath), Boolean)
        ZENTAVIO.AlriVio.MySettings.DefaultPrinterName = Me.ReadValue("DefaultPrinterName", ZENTAVIO.AlriVio.MySettings.DefaultPrinterName).ToString
        ZENTAVIO.AlriVio.MySettings.FakturPaperName = Me.ReadValue("FakturPaperName", ZENTAVIO.AlriVio.MySettings.FakturPaperName).ToString
        ZENTAVIO.AlriVio.MySettings.PrintReturBeliSNTerpisah = CType(Me.ReadValue("PrintReturBeliSNTerpisah", ZENTAVIO.AlriVio.MySettings.PrintReturBeliSNTerpisah), Boolean)
        ZENTAVIO.AlriVio.MySettings.AutoSignInToChatServer = CType(Me.ReadValue("AutoSignInToChatServer", ZENTAVIO.AlriVio.MySettings.AutoSignInToChatServer), Boolean)
        ZENTAVIO.AlriVio.MySettings.UserName = Me.ReadValue("UserName", ZENTAVIO.AlriVio.MySettings.UserName).ToString
        ZENTAVIO.AlriVio.MySettings.Password = Me.ReadValue("Password", ZENTAVIO.AlriVio.MySettings.Password).ToString
        ' Stored under the column "AbaikanDefaultProduk", matching the pairing in SaveSettings.
        ZENTAVIO.AlriVio.MySettings.AbaikanDefaultJikaAdaProduk = CType(Me.ReadValue("AbaikanDefaultProduk", ZENTAVIO.AlriVio.MySettings.AbaikanDefaultJikaAdaProduk), String)
        ZENTAVIO.AlriVio.MySettings.ProductName = Me.ReadValue("ProductName", ZENTAVIO.AlriVio.MySettings.ProductName).ToString

        ' This block must follow the reads of the IsDefault flags above. When a flag is True, the
        ' stored folder is replaced by a subfolder of the application directory, such as
        ' "C:\App\Report", and that path is written to the file on the next SaveSettings.
        If Not ZENTAVIO.AlriVio.MySettings.IsDefaultReportPath Then
            ZENTAVIO.AlriVio.MySettings.ReportFolder = Me.ReadValue("ReportFolder", ZENTAVIO.AlriVio.MySettings.ReportFolder).ToString
        Else
            ZENTAVIO.AlriVio.MySettings.ReportFolder = My.Application.Info.DirectoryPath & "\Report"
        End If

        If Not ZENTAVIO.AlriVio.MySettings.IsDefaultImagePath Then
            ZENTAVIO.AlriVio.MySettings.ImageFolder = Me.ReadValue("ImageFolder", ZENTAVIO.AlriVio.MySettings.ImageFolder).ToString
        Else
            ZENTAVIO.AlriVio.MySettings.ImageFolder = My.Application.Info.DirectoryPath & "\Image"
        End If
        ' CustomReportFolder is read only here, and only when its flag is False.
        If Not ZENTAVIO.AlriVio.MySettings.IsDefaultCustomReportPath Then
            ZENTAVIO.AlriVio.MySettings.CustomReportFolder = Me.ReadValue("CustomReportFolder", ZENTAVIO.AlriVio.MySettings.CustomReportFolder).ToString
        Else
            ZENTAVIO.AlriVio.MySettings.CustomReportFolder = My.Application.Info.DirectoryPath & "\CustomReport"
        End If

        ZENTAVIO.AlriVio.MySettings.ShowItemDetailType = Me.ReadValue("ShowItemDetailType", ZENTAVIO.AlriVio.MySettings.ShowItemDetailType)
        ZENTAVIO.AlriVio.MySettings.LicenseManagerIP = Me.ReadValue("LicenseManagerIP", ZENTAVIO.AlriVio.MySettings.LicenseManagerIP).ToString
        ' Read into Tmp first so that an empty value can be skipped.
        Tmp = Me.ReadValue("TrialLicenseType", ZENTAVIO.AlriVio.MySettings.TrialLicenseType)

        ' If the value is Nothing or blank after trimming, MySettings.TrialLicenseType keeps its
        ' current value; otherwise the value is converted to Byte, so "2" gives 2.
        If CBool(IIf(Tmp Is Nothing OrElse Tmp.ToString.Trim = "", 0, 1)) Then
            ZENTAVIO.AlriVio.MySettings.TrialLicenseType = CType(Tmp, Byte)
        End If
    End Sub

    ''' <summary>
    ''' Writes each MySettings value into row "1" through SetValue, using the same column names as
    ''' LoadSettings, then saves the whole table in one write. The first SetValue creates row "1" if
    ''' the table is empty, so this also works when no file existed, as long as AddSettings has
    ''' registered the columns.
    ''' </summary>
    Public Sub SaveSettings()
        Me.SetValue("EmptyMessage", ZENTAVIO.AlriVio.MySettings.EmptyMessage)
        ' Fonts and Colors pass through ConvertObjectToString into the six-item text and ARGB text
        ' that ReadValueAsFont and LoadSettings parse.
        Me.SetValue("ListViewFont", ZENTAVIO.AlriVio.MySettings.ListViewFont)
        Me.SetValue("Theme", ZENTAVIO.AlriVio.MySettings.Theme)
        Me.SetValue("PressEnterToSearch", ZENTAVIO.AlriVio.MySettings.PressEnterToSearch)
        Me.SetValue("Transparancy", ZENTAVIO.AlriVio.MySettings.Transparancy)
        Me.SetValue("RefreshWhenQuickFilter", ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter)
        Me.SetValue("CurrencyFormat", ZENTAVIO.AlriVio.MySettings.CurrencyFormat)
        Me.SetValue("DateFormat", ZENTAVIO.AlriVio.MySettings.DateFormat)
        Me.SetValue("LongDateFormat", ZENTAVIO.AlriVio.MySettings.LongDateFormat)
        Me.SetValue("TimeFormat", ZENTAVIO.AlriVio.MySettings.TimeFormat)
        Me.SetValue("PopUpForm", ZENTAVIO.AlriVio.MySettings.PopUpForm)
        Me.SetValue("UseDialog", ZENTAVIO.AlriVio.MySettings.UseDialog)
        Me.SetValue("Color", ZENTAVIO.AlriVio.MySettings.Color)
        Me.SetValue("AllowQtyMinus", ZENTAVIO.AlriVio.MySettings.AllowQtyMinus)
        Me.SetValue("ConfirmDeleteRow", ZENTAVIO.AlriVio.MySettings.ConfirmDeleteRow)
        Me.SetValue("AccountingFormat", ZENTAVIO.AlriVio.MySettings.AccountingFormat)
        Me.SetValue("SearchCueText", ZENTAVIO.AlriVio.MySettings.SearchCueText)
        Me.SetValue("ReminderDay", ZENTAVIO.AlriVio.MySettings.ReminderDay)
        Me.setValue("ToolBar", ZENTAVIO.AlriVio.MySettings.ToolBar)
        Me.setValue("ShowReminderOnStartUp", ZENTAVIO.AlriVio.MySettings.ShowReminderOnStartUp)
        Me.setValue("QueryRole", ZENTAVIO.AlriVio.MySettings.QueryRole)
        Me.setValue("DefaultServerName", ZENTAVIO.AlriVio.MySettings.DefaultServerName)
        Me.setValue("DefaultPort", ZENTAVIO.AlriVio.MySettings.DefaultPort)
        Me.setValue("DefaultDatabase", ZENTAVIO.AlriVio.MySettings.DefaultDatabase)
        Me.setValue("ReportFolder", ZENTAVIO.AlriVio.MySettings.ReportFolder)
        Me.setValue("ImageFolder", ZENTAVIO.AlriVio.MySettings.ImageFolder)
        Me.setValue("MarqueeVelocity", ZENTAVIO.AlriVio.MySettings.MarqueeVelocity)
        Me.setValue("DesktopWallPaper", ZENTAVIO.AlriVio.MySettings.DesktopWallPaper)
        Me.setValue("CSVColumnDelimiter", ZENTAVIO.AlriVio.MySettings.CSVColumnDelimiter)
        Me.setValue("CSVImportFirstRow", ZENTAVIO.AlriVio.MySettings.CSVImportFirstRow)
        Me.setValue("TEXTColumnDelimiter", ZENTAVIO.AlriVio.MySettings.TEXTColumnDelimiter)
        Me.setValue("TEXTImportFirstRow", ZENTAVIO.AlriVio.MySettings.TEXTImportFirstRow)
        Me.setValue("ExcelImportFirstRow", ZENTAVIO.AlriVio.MySettings.ExcelImportFirstRow)
        Me.setValue("CSVRowDelimiter", ZENTAVIO.AlriVio.MySettings.CSVRowDelimiter)
        Me.setValue("TEXTRowDelimiter", ZENTAVIO.AlriVio.MySettings.TEXTRowDelimiter)
        Me.setValue("CustomStatus", ZENTAVIO.AlriVio.MySettings.SMSCustomStatus)
        Me.setValue("IsDefaultPrinter", ZENTAVIO.AlriVio.MySettings.IsDefaultPrinter)
        Me.setValue("IsDefaultImagePath", ZENTAVIO.AlriVio.MySettings.IsDefaultImagePath)
        Me.setValue("IsDefaultReportPath", ZENTAVIO.AlriVio.MySettings.IsDefaultReportPath)
        Me.setValue("IsDefaultCustomReportPath", ZENTAVIO.AlriVio.MySettings.IsDefaultCustomReportPath)
        Me.setValue("CustomReportFolder", ZENTAVIO.AlriVio.MySettings.CustomReportFolder)
        Me.setValue("DefaultPrinterName", ZENTAVIO.AlriVio.MySettings.DefaultPrinterName)
        Me.setValue("FakturPaperName", ZENTAVIO.AlriVio.MySettings.FakturPaperName)
        Me.setValue("AutoSignInToChatServer", ZENTAVIO.AlriVio.MySettings.AutoSignInToChatServer)
        Me.setValue("PrintReturBeliSNTerpisah", ZENTAVIO.AlriVio.MySettings.PrintReturBeliSNTerpisah)
        Me.setValue("UserName", ZENTAVIO.AlriVio.MySettings.UserName)
        Me.setValue("Password", ZENTAVIO.AlriVio.MySettings.Password)
        Me.setValue("ProductName", ZENTAVIO.AlriVio.MySettings.ProductName)
        Me.setValue("AbaikanDefaultProduk", ZENTAVIO.AlriVio.MySettings.AbaikanDefaultJikaAdaProduk)

        Me.setvalue("ShowItemDetailType", ZENTAVIO.AlriVio.MySettings.ShowItemDetailType)
        Me.setvalue("LicenseManagerIP", ZENTAVIO.AlriVio.MySettings.LicenseManagerIP)
        Me.setvalue("TrialLicenseType", ZENTAVIO.AlriVio.MySettings.TrialLicenseType)
        ' Nothing reaches disk before this call, and Save replaces the whole file.
        Save()
    End Sub
End Class
