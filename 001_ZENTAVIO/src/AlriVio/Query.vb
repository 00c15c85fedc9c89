' Holds the per-session state of a data-access class built on SQLFramework: the logged-in user
' with the role and permission lists tied to that user, cached lookup lists, filter strings, and
' defaults for costing, transactions and locking. Each constructor creates a fresh calculation
' engine and raises the command timeout; the two that take a path also record it and call
' ReadQueryDataset first. Setting UserName starts a new user log and then loads the matching user
' row into LoginUser. ExecuteSQLStatement runs a whole SQL script through SMO inside one
' transaction and reports any failure through the ErrorOccured event instead of throwing.
Imports VegaLicenseConnector
Imports System.Web
Imports System.Transactions
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports VegaEnscriber

Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework

        ''' <summary>
        ''' Defaults to the machine name, not a network address, unless a caller assigns something
        ''' else.
        ''' </summary>
        Public ClientIP As String = My.Computer.Name
        Protected AppPath As String = ""
        Private _TempExecuteObjects As New List(Of TempQuery)

        Private _SuccessDeleteMsg As String = " Data Berhasil Di Hapus"
        Private _NoDataDeletedMsg As String = "Tidak ada Data Berhasil Di Hapus"
        ''' <summary>
        ''' SQL Server parameter names, so each carries the @ prefix.
        ''' </summary>
        Private ParamSuccessCount As String = "@SuccessCount"
        Private _ErrorParamText As String = "@ErrorText"
        Private XMLParameter As String = "@XML"
        Private _QuickCalc As Boolean = False
        ''' <summary>
        ''' Each hint has a space on both sides, so it can be joined straight between a table name
        ''' and the rest of a statement.
        ''' </summary>
        Protected _XLOCK As String = " WITH (XLOCK) "
        Protected _NOLOCK As String = " WITH (NOLOCK) "
        Protected _PivotTable As String = "@PivotTbl"
        Protected _SourceNoString As String = "@SourceNo"
        Private _UseStoreProcedure As Boolean = True
        Private _AdvanceReportIn As String = ""
        Private _BranchIn As String = ""
        Private _SalesBranchIn As String = ""
        Private _JVBranchIn As String = ""
        Private _OtherPaymentBranchIn As String = ""
        Private _OtherDepositBranchIn As String = ""
        Private _XDocRootName As String = "Root"

        Private _IsServiceTaxIncludeTax As Boolean = True
        Private _AllAllowedRole As List(Of AllowedRole)
        Private _FilterAllowedRoleIN As String = ""
        Private _EmailSeparator As String = ";"
        ''' <summary>
        ''' Ensures a trailing backslash; for example, a directory of C:\App becomes C:\App\, while
        ''' C:\App\ is kept as it is.
        ''' </summary>
        Private _AppFolder As String = If(Right(My.Application.Info.DirectoryPath, 1) = "\", My.Application.Info.DirectoryPath, My.Application.Info.DirectoryPath & "\")
        ''' <summary>
        ''' Field initializers run in declaration order, so this line must stay below _AppFolder;
        ''' above it, the value would be just Icon\.
        ''' </summary>
        Private _IcoFolder As String = _AppFolder & "Icon\"
        Private _PriorityPurchase As Boolean = True

        ''' <summary>
        ''' Login-scoped lists start as Nothing rather than empty, so code reading them must treat
        ''' Nothing as not yet loaded.
        ''' </summary>
        Private _LoginUser As User = Nothing
        Private _LoginRole As Role = Nothing
        Private _LoginRoleModule As List(Of RoleModule) = Nothing
        Private _LoginRoleOtherModule As List(Of RoleOtherModule) = Nothing
        Private _LoginRoleCustomModule As List(Of RoleCustomModule) = Nothing
        Private _LoginRoleCustomOtherModule As List(Of RoleCustomOtherModule) = Nothing
        Private _LoginReport As List(Of RoleReport) = Nothing
        Private _LoginReportCategory As List(Of RoleReportCategory) = Nothing
        Private _LoginCustomReport As List(Of RoleCustomReport) = Nothing
        Private _LoginRoleCustomer As List(Of RoleCustomer) = Nothing
        Private _LoginRoleCustomerType As List(Of RoleCustomerType) = Nothing
        Private _LoginRoleSupplier As List(Of RoleSupplier) = Nothing
        Private _LoginRoleSupplierType As List(Of RoleSupplierType) = Nothing
        Private _LoginRoleProduct As List(Of RoleProduct) = Nothing
        Private _LoginRoleCategory As List(Of RoleCategory) = Nothing
        Private _LoginRoleChat As List(Of RoleChat) = Nothing
        Private _LoginAdvanceReport As List(Of RoleAdvanceReport) = Nothing
        Private _LoginRoleAccount As List(Of RoleAccount) = Nothing
        Private _LoginRoleAccountType As List(Of RoleAccountType) = Nothing
        Private _LoginRoleAccountAuithorization As List(Of RoleAccountAuthorization) = Nothing
        Private _LoginRoleAccountVerification As List(Of RoleAccountVerification) = Nothing
        Private _LoginRoleKitchenCategory As List(Of RoleKitchenCategory) = Nothing
        Private _LoginRoleOtherSetting As List(Of RoleOtherSetting) = Nothing
        Private _LoginRoleReminder As List(Of RoleReminder) = Nothing
        Private _LoginBranch As List(Of RoleBranch) = Nothing
        Private _ReportIn As String = ""
        Private _ReportCategoryIn As String = ""
        Private _CustomReportIn As String = ""
        Private _SMSReportIn As String = ""
        Private _ProductIn As String = ""
        Private _CustomerIn As String = ""
        Private _SupplierIn As String = ""
        Private _CustomerTypeIn As String = ""
        Private _CustomerCustomerTypeIn As String = ""
        Private _SupplierTypeIn As String = ""
        Private _CategoryIn As String = ""
        Private _KitchenCategoryIn As String = ""
        Private _UserIn As String = ""
        Private _AccountIn As String = ""
        Private _AccountTypeIn As String = ""
        ''' <summary>
        ''' By default, cost of goods uses the AVG method under perpetual transactions.
        ''' </summary>
        Private _COGSMethod As EnumCOGSMethod = EnumCOGSMethod.AVG
        Private _TransactionType As TransactionTypes = TransactionTypes.Perpetual
        Private _RecalcOnSave As Boolean = False
        Private _DefaultPOSCustomer As String = ""
        Private _DefaultPOSWarehouse As String = ""
        Private _DefaultAreaNo As Byte = 0
        Private _AllowMultipNumberSave As Boolean = True
        Private _ChatServerIPAddress As String
        Private _ChatServerPort As Integer = 8080
        ''' <summary>
        ''' Created up front so the UserName getter has a log to read before any user is set.
        ''' </summary>
        Private _LogUser As New UserLog
        Private _AllAccount As List(Of Account) = Nothing
        Private _AllReport As List(Of Report) = Nothing
        Private _AllCustomReport As List(Of CustomReport) = Nothing
        Private _AllModule As List(Of [Module]) = Nothing
        Private _AllOtherModule As List(Of OtherModule) = Nothing
        Private _AllCustomModule As List(Of CustomModule) = Nothing
        Private _AllCustomOtherModule As List(Of CustomOtherModule) = Nothing
        Private _TheCompanyProfile As CompanyProfile = Nothing
        Private _AllSettings As List(Of Setting) = Nothing
        Private _AllCustomSettings As List(Of CustomSetting) = Nothing
        Private _AllInvoiceTemplate As List(Of InvoiceTemplate) = Nothing
        Private _CalculateMaterialResult As Boolean = False
        Private _AllowQtyMinus As Boolean = True
        Private _AutoCalcPoin As Boolean = True
        Private _AutoCalcVoucher As Boolean = True
        ''' <summary>
        ''' Defaults to joining an ambient transaction at the strictest isolation level,
        ''' Serializable.
        ''' </summary>
        Protected _ScopeOption As TransactionScopeOption = TransactionScopeOption.Required
        Private _UserSource As EnumUserSourceNo
        Protected _TransactionIsoLevel As System.Data.IsolationLevel = System.Data.IsolationLevel.Serializable


#Region "Properties"
        Public Property UserName() As String
            Get
                Return _LogUser.UserName
            End Get
            Set(ByVal value As String)
                Dim lsT As List(Of User)
                ' Each assignment replaces the whole log, so earlier log values do not carry over
                ' to the new name.
                LogUser = New UserLog() With {.UserName = value}

                ' The lookup filters on the user name column, and only the first row returned
                ' becomes LoginUser.
                lsT = SelectTable(Of User)(DbColumns.UserName, value, "")
                If Not lsT Is Nothing AndAlso lsT.Count > 0 Then
                    LoginUser = lsT(0)
                End If
            End Set
        End Property
#End Region

#Region "Constructor"

        ''' <summary>
        ''' This overload neither sets AppPath nor calls ReadQueryDataset; it only creates the
        ''' engine and sets the timeout.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            _CalcEngine = New CalcEngine.CalcEngine()
            ' The timeout is in seconds, so 10 * 60 allows each command 600 seconds.
            _SQLCmd.CommandTimeout = 10 * 60
        End Sub

        Public Sub New(ByVal Path As String)
            MyBase.New()
            Me.AppPath = Path
            ' ReadQueryDataset runs after AppPath is set and before the calculation engine exists.
            ReadQueryDataset()
            _CalcEngine = New CalcEngine.CalcEngine()
            _SQLCmd.CommandTimeout = 10 * 60
        End Sub

        Public Sub New(ByVal ConnectionString As String, ByVal Path As String)
            ' The connection string goes to the base class; the path is stored here.
            MyBase.New(ConnectionString)
            Me.AppPath = Path
            ReadQueryDataset()
            _CalcEngine = New CalcEngine.CalcEngine()
            _SQLCmd.CommandTimeout = 10 * 60
        End Sub

        ''' <summary>
        ''' Reports the database named by the current connection object.
        ''' </summary>
        Public ReadOnly Property DbName As String
            Get
                Return _SQLCon.Database
            End Get
        End Property
#End Region

#Region "methods"
        ''' <summary>
        ''' ConnectionString for the Microsoft.Data.SqlClient connection SMO runs on: it encrypts only where the string asks
        ''' for it, as System.Data.SqlClient does for the same string (Microsoft.Data.SqlClient alone would encrypt and
        ''' check the server's certificate).
        ''' </summary>
        Public ReadOnly Property SmoConnectionString As String
            Get
                ' For example, if the string has no Encrypt keyword, System.Data.SqlClient reads
                ' it as False, so the built string carries Encrypt=False.
                Return New Microsoft.Data.SqlClient.SqlConnectionStringBuilder(ConnectionString) With {.Encrypt = New System.Data.SqlClient.SqlConnectionStringBuilder(ConnectionString).Encrypt}.ConnectionString
            End Get
        End Property

        ''' <summary>
        ''' Returns True only after a commit. Any exception is reported through OnErrorOccured with
        ''' code 1 as Critical, and the method then returns False.
        ''' </summary>
        Public Function ExecuteSQLStatement(ByVal Query As String) As Boolean
            Try

                Dim db As Microsoft.SqlServer.Management.Smo.Database
                Dim oServer As New Microsoft.SqlServer.Management.Smo.Server(New Microsoft.SqlServer.Management.Common.ServerConnection(New Microsoft.Data.SqlClient.SqlConnection(SmoConnectionString)))
                db = oServer.Databases(Database)

                Try

                    oServer.ConnectionContext.BeginTransaction()
                    ' SMO's ServerConnection accepts scripts with GO batch separators, which a
                    ' plain SqlCommand rejects, so a multi-batch script can run as one call.
                    oServer.ConnectionContext.ExecuteNonQuery(Query)
                    oServer.ConnectionContext.CommitTransaction()
                    Return True
                Catch ex2 As Exception
                    ' If the rollback itself throws, that exception escapes this handler, and the
                    ' outer handler reports its message instead.
                    oServer.ConnectionContext.RollBackTransaction()
                    OnErrorOccured(Me, New ErrorInfo(1, ex2.Message, ErrorInfo.ErrorType.Critical))
                    Return False
                End Try
            Catch ex As Exception
                ' Reached when building the server connection or looking up the database fails; no
                ' transaction has started at that point, so nothing is rolled back.
                OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
                Return False
            End Try

        End Function

#End Region

#Region "Events"
        ''' <summary>
        ''' OnErrorOccured raises this event, so callers learn of failures from it rather than from
        ''' exceptions.
        ''' </summary>
        Public Event ErrorOccured As ErrorOccurredEventHandler
        Public Event OverLossMarginWarning As OverLossMarginEventHandler
        Public Event DeleteAuthorizeNeeded As DeleteAuthorizeNeededEventHandler
        Public Event AuthorizeNeeded As AuthorizeNeededEventHandler
        Public Event BeforeSendConfirmation As BeforeSendConfirmationEventHandler
        Public Event OverLimitWarning As OverLimitWarningEventHandler

#End Region

#Region "License"
        Private TripleDesKey1 As String = "YOUR_TRIPLEDES_KEY_1"
        Private TripleDesIV1 As String = "YOUR_TRIPLEDES_IV_1"
        Private TripleDesKey2 As String = "YOUR_TRIPLEDES_KEY_2"
        Private TripleDesIV2 As String = "YOUR_TRIPLEDES_IV_2"
        Private LicenseFile As String = "bis.dat"
        Private _SerialKey As String = "SerialKey"
        Private _ActivationKey As String = "ActivationKey"
        Private _LicensePath As String = "Path"
        Private _ActivationDate As String = "ActivationDate"
        Private _ActivationDayLeft As String = "ActivationDaysLeft"
        Private _ActivationDays As String = "ActivationDays"
        Private _LastUsedDate As String = "LastUsedDate"
        ''' <summary>
        ''' Held as a number, unlike the string fields above it, and used as the activation length
        ''' in days when nothing else sets it.
        ''' </summary>
        Private _DefaultActivationDays As Integer = 90
#End Region

    End Class
End Namespace
