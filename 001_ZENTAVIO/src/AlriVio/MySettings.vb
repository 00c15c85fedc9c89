' Holds application-wide defaults as shared, writable fields on one class, so any code can read or
' replace a value without creating an instance. Nothing in the class loads or saves these values,
' so each field keeps its initializer value until some other code assigns it. The three folder
' paths are computed once, when the class's shared fields are first initialized.
Namespace AlriVio
    Public Class MySettings
        Public Shared EmptyMessage As String = "Tidak Ada Data"
        Public Shared ListViewFont As Drawing.Font = New Drawing.Font("Comic Sans MS", 9.75!)
        Public Shared Theme As String = "LunaBlue"
        Public Shared PressEnterToSearch As Boolean = False
        ''' <summary>
        ''' The Single literal 100.0! widens exactly to the Double value 100.
        ''' </summary>
        Public Shared Transparancy As Double = 100.0!
        Public Shared DesktopWallPaper As String = ""
        Public Shared StatusReport As Boolean = False
        Public Shared AlwaysOnTop As Boolean = False
        Public Shared IncludePusatConsolidation As Boolean = False
        Public Shared RefreshWhenQuickFilter As Boolean = False
        ''' <summary>
        ''' This custom numeric format has three sections: positive, negative and zero. For example,
        ''' 1234.5 gives "1,234.5", 1234 gives "1,234" because the optional decimals are dropped,
        ''' -1234.5 gives "-1,234.5", and 0 gives "0".
        ''' </summary>
        Public Shared CurrencyFormat As String = "#,###0.##;-#,###0.##;0"
        Public Shared DateFormat As String = "dd-MMMM-yyyy"
        Public Shared InternationalDateFormat As String = "yyyy-MM-dd"
        Public Shared LongDateFormat As String = "dd-MMMM-yyyy HH:mm"
        Public Shared LongDateTimeFormat As String = "dd-MMMM-yyyy HH:mm:ss"
        ''' <summary>
        ''' The backslash makes the colon a literal character, so output always shows ":" instead of
        ''' the current culture's time separator. For example, 14:05 formats as "14:05".
        ''' </summary>
        Public Shared TimeFormat As String = "HH\:mm"
        Public Shared PopUpForm As Boolean = False
        Public Shared UseDialog As Boolean = True
        ''' <summary>
        ''' The three-argument FromArgb overload sets alpha to 255, so this colour is fully opaque,
        ''' with red 192 and full green and blue.
        ''' </summary>
        Public Shared Color As Drawing.Color = Drawing.Color.FromArgb(192I, 255I, 255I)
        Public Shared AllowQtyMinus As Boolean = True
        Public Shared ConfirmDeleteRow As Boolean = False
        Public Shared MarqueeVelocity As Integer = 1000
        ''' <summary>
        ''' Negative values are shown in parentheses and zero is shown as "0.00". For example,
        ''' -1234.5 gives "(1,234.5)". Unlike CurrencyFormat, a value below one has no leading zero,
        ''' so 0.5 gives ".5".
        ''' </summary>
        Public Shared AccountingFormat As String = "#,###.##;(#,###.##);0.00"
        Public Shared SearchCueText As String = "Search Here..."
        Public Shared ReminderDay As Integer = 7
        Public Shared ToolBar As Boolean = False
        Public Shared ShowReminderOnStartUp As Boolean = True
        Public Shared ShowProductDetail As Boolean = True
        Public Shared PrintProductDetail As Boolean = True
        Public Shared CSVColumnDelimiter As Char = ","c
        Public Shared CSVImportFirstRow As Boolean = False
        Public Shared TEXTColumnDelimiter As Char = ","c
        Public Shared TEXTImportFirstRow As Boolean = True
        Public Shared ExcelImportFirstRow As Boolean = True
        Public Shared CSVRowDelimiter As Char = ","c
        Public Shared TEXTRowDelimiter As Char = ","c
        Public Shared QueryRole As Integer = 2
        Public Shared DefaultServerName As String = "localhost"
        Public Shared DefaultPort As String = "1433"
        Public Shared DefaultDatabase As String = ""
        ''' <summary>
        ''' A backslash is appended only when the application directory does not already end with
        ''' one, so "C:\App" becomes "C:\App\Report" and "C:\App\" does not get a doubled separator.
        ''' The two folder fields below use the same rule.
        ''' </summary>
        Public Shared ReportFolder As String = If(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath, My.Application.Info.DirectoryPath & "\") & "Report"
        Public Shared ImageFolder As String = If(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath, My.Application.Info.DirectoryPath & "\") & "Image"
        Public Shared CustomReportFolder As String = If(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath, My.Application.Info.DirectoryPath & "\") & "CustomReport"
        Public Shared AllowShowMultipleNewForm As Boolean = True
        Public Shared SMSCustomStatus As String = ""
        Public Shared MessengerView As Boolean = True
        Public Shared MinimumDuration As Integer = 10
        Public Shared IsDefaultPrinter As Boolean = True
        Public Shared DefaultPrinterName As String = ""
        Public Shared FakturPaperName As String = "Faktur"
        Public Shared AutoSignInToChatServer As Boolean = False
        Public Shared PrintReturBeliSNTerpisah As Boolean = False
        Public Shared UserName As String = "wL0Rb08KRCw="
        Public Shared Password As String = "bdIZWbtPV53tzZFAvuIL5UB4kD26ny10"
        Public Shared ShowItemDetailType As Byte = 1
        Public Shared LicenseManagerIP As String = "127.0.0.1"
        Public Shared AuthorLimit As Integer = 3
        Public Shared IsDefaultReportPath As Boolean = False
        Public Shared IsDefaultImagePath As Boolean = False
        Public Shared IsDefaultCustomReportPath As Boolean = True
        Public Shared AbaikanDefaultJikaAdaProduk As String = ""
        Public Shared ProductName As String = "bis"
        Public Shared ProductTitle As String = "BIS"
        ''' <summary>
        ''' Because this field is nullable, Nothing stands for "not set", which is kept separate
        ''' from any numeric license type value.
        ''' </summary>
        Public Shared TrialLicenseType As Byte? = Nothing
        Public Shared DayFormat As String = "dd"
        Public Shared MonthFormat As String = "MMMM"
        Public Shared YearFormat As String = "yyyy"
        ''' <summary>
        ''' This uses the same day and month patterns as DayFormat and MonthFormat above, joined by
        ''' a hyphen.
        ''' </summary>
        Public Shared DayMonthFormat As String = "dd-MMMM"
    End Class
End Namespace
