' Loads the stored application settings into this class's fields, and posts depreciation journal
' entries for fixed assets that fall due in a date range. InitializationSetting reads the Setting
' rows once and copies the first match for each known name into its field. CheckFADueDate selects
' pending detail rows of assets that have not been disposed. For each row, CreateFAAccountHistory
' writes a two-line account-history pair, and the row is then marked as proceeded. The method
' either runs its own transaction or joins the caller's, depending on StartTransaction, and
' CreateRecurringAccountHistory writes the same kind of pair for a recurring entry.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports System.Data.Linq
Imports IxroRel
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports ZENTAVIO.AlriVio.Chat
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "New - SQLFramework"
#Region "Public Property"
#End Region
    Public Function InitializationSetting() As Boolean
        ' Every lookup below filters this one in-memory list, so the Setting table is queried only
        ' once per call.
        _AllSettings = SelectTable(Of Setting)(Nothing)

        ' Each block uses only the first row with the matching name. If no row matches, the field
        ' keeps whatever value it already had.
        Dim AllSettings = From All In _AllSettings Where All.SettingName = GetSettingName(EnumSettings.CogsMethod) Select All
        If AllSettings.Count > 0 Then
            _COGSMethod = AllSettings.ToList()(0).SettingValue
        End If

        AllSettings = From All In _AllSettings Where All.SettingName = GetSettingName(EnumSettings.IsPerpetual) Select All
        ' Any stored value other than 0 maps to Real, so "1" gives Real and "0" gives
        ' Automaticjurnal. A non-numeric value makes CInt throw, and the exception leaves this
        ' method.
        If AllSettings.Count > 0 Then
            ' Settings stores its combo's index: 0 Periodik, 1 Perpetual, taken as SettingForm takes it after a save.
            _TransactionType = If(CInt(AllSettings.ToList()(0).SettingValue) = 0, TransactionTypes.Automaticjurnal, TransactionTypes.Real)
        End If

        AllSettings = From All In _AllSettings Where All.SettingName = GetSettingName(EnumSettings.Recalc) Select All
        If AllSettings.Count > 0 Then
            _RecalcOnSave = AllSettings.ToList()(0).SettingValue
        End If

        AllSettings = From All In _AllSettings Where All.SettingName = GetSettingName(EnumSettings.DefaultPOSCustomer) Select All
        If AllSettings.Count > 0 Then
            _DefaultPOSCustomer = AllSettings.ToList()(0).SettingValue
        End If

        AllSettings = From All In _AllSettings Where All.SettingName = GetSettingName(EnumSettings.DefaultPOSWarehouse) Select All
        If AllSettings.Count > 0 Then
            _DefaultPOSWarehouse = AllSettings.ToList()(0).SettingValue
        End If

        AllSettings = From All In _AllSettings Where All.SettingName = GetSettingName(EnumSettings.ChatServerIPAddress) Select All
        If AllSettings.Count > 0 Then
            _ChatServerIPAddress = AllSettings.ToList()(0).SettingValue
        End If

        AllSettings = From All In _AllSettings Where All.SettingName = GetSettingName(EnumSettings.ChatServerPort) Select All
        If AllSettings.Count > 0 Then
            Dim Setting = AllSettings.ToList()(0)
            ' A null or blank port, such as "  ", is ignored so that _ChatServerPort keeps its
            ' current value.
            If Setting.SettingValue IsNot Nothing AndAlso Setting.SettingValue.Trim <> "" Then
                _ChatServerPort = AllSettings.ToList()(0).SettingValue
            End If
        End If

        AllSettings = From All In _AllSettings Where All.SettingName = GetSettingName(EnumSettings.PriorityPurchase) Select All
        If AllSettings.Count > 0 Then
            _PriorityPurchase = AllSettings.ToList()(0).SettingValue
        End If

        AllSettings = From All In _AllSettings Where All.SettingName = GetSettingName(EnumSettings.AllowQtyMinus) Select All
        If AllSettings.Count > 0 Then
            _AllowQtyMinus = AllSettings.ToList()(0).SettingValue
        End If

        AllSettings = From All In _AllSettings Where All.SettingName = GetSettingName(EnumSettings.QuickCalc) Select All
        If AllSettings.Count > 0 Then
            _QuickCalc = AllSettings.ToList()(0).SettingValue
        End If
        ' The method reports a failure only by throwing, never by returning False.
        Return True
    End Function
#End Region
#Region "Calculator"

    Public Sub CheckFADueDate(ByVal FromDate As Date, ByVal ToDate As Date, ByVal StartTransaction As Boolean)
        Dim ServerDate As Date = GetServerDateTime.Date
        'Begin Transacation
        If StartTransaction = True Then
            ' When StartTransaction is True, this method owns the transaction and commits or rolls
            ' it back itself. When it is False, the work joins the caller's open _Transac.
            BeginTransaction(_TransactionIsoLevel)
        End If
        Try
            Using LinqDB As New ZentavioDataContext(_SQLCon)
                'Set Objecttracking to false if this is select query only, to speed up
                LinqDB.ObjectTrackingEnabled = False

                'Assign transaction
                LinqDB.Transaction = _Transac
                ' Binding LinqDB to _Transac lets these reads see rows written earlier in the same
                ' transaction.
                LinqDB.CommandTimeout = _TimeOut

                'Declare variable for looping
                '------------------------------------------------------------------
                Dim FADetail = From FADet In LinqDB.FixedAssetDetails
                           Group Join FA In LinqDB.FixedAssets On FADet.FixedAssetNo Equals FA.FixedAssetNo Into App = Group
                           From Apps In App
                           Where Apps.DisposeDate Is Nothing AndAlso FADet.IsProceed = False AndAlso
                                 FADet.IsStop = False AndAlso FADet.DueDate.Date >= FromDate.Date AndAlso
                                 FADet.DueDate.Date <= ToDate.Date
                           Select FADet
                Dim i As Integer = 1
                ' ToList runs the query above once. The group join followed by From Apps In App
                ' keeps only details whose asset row exists. It drops disposed assets and rows
                ' that are already proceeded or stopped, and it compares dates without their time
                ' part, so a row due at 15:00 on ToDate is included.
                For Each eachFA In FADetail.ToList
                    Dim FA = From FHeader In LinqDB.FixedAssets Where FHeader.FixedAssetNo = eachFA.FixedAssetNo Select FHeader
                    If FA.Count > 0 Then
                        ' Object tracking is off, so this flag is never submitted through LinqDB.
                        ' The row is persisted only through the AddUpdateQuery call below.
                        eachFA.IsProceed = True

                        CreateFAAccountHistory(FA.ToList(0), eachFA, i)

                        ' Once this row is recorded as IsProceed True, later runs over the same
                        ' range skip it, because the query excludes proceeded rows.
                        AddUpdateQuery(DbTable.FixedAssetDetails, DbColumns.IsProceed, DbColumns.FixedAssetDetailNo, eachFA.FixedAssetDetailNo, True)
                    End If

                Next
                LinqDB.Dispose()
            End Using
            If StartTransaction = True Then
                ' The transaction is committed only if this method opened it.
                Commit()
            End If
        Catch ex As Exception
            If StartTransaction = True Then
                RollBack()
            End If
            ' When the caller owns the transaction, nothing is rolled back here; the error goes
            ' back to the caller, which rolls back its own transaction.
            If StartTransaction = False Then Throw
            ' When this method owns the transaction, the error is reported after the rollback with
            ' code 60 and is not rethrown, so the caller sees no exception.
            OnErrorOccured(Me, New ErrorInfo(60, ex.Message, ErrorInfo.ErrorType.Critical))

        End Try

    End Sub

    Private Sub CreateFAAccountHistory(ByVal FA As FixedAsset, ByVal FADet As FixedAssetDetail, ByRef i As Integer)
        ' Existing history for this detail is deleted first, so posting the same detail again
        ' replaces its two entries instead of duplicating them. Entry 1 on the depreciation
        ' account carries Amount then 0, and entry 2 on the accumulated account carries 0 then
        ' Amount. For an Amount of 500 the two lines balance, with 500 on each side.
        DeleteAccountHistoryByRefDetail(FADet.FixedAssetDetailNo)
        CreateAccountHistory(FA.DepreciationAccountNo, FA.FixedAssetNo, FA.FixedAssetID, FADet.DueDate, 1, Nothing,
                                            Nothing, Nothing, Nothing, EnumSource.FA_Normal, Nothing, Nothing, FA.Description, FADet.Amount, 0, 1, Nothing, FADet.FixedAssetDetailNo, Nothing)
        CreateAccountHistory(FA.AccumulateDepreciationAccountNo, FA.FixedAssetNo, FA.FixedAssetID, FADet.DueDate, 2, Nothing,
                                            Nothing, Nothing, Nothing, EnumSource.FA_Normal, Nothing, Nothing, FA.Description, 0, FADet.Amount, 1, Nothing, FADet.FixedAssetDetailNo, Nothing)
    End Sub

    ''' <summary>
    ''' The pair follows the same pattern as the fixed-asset one. DebitAccountNo takes Amount in the
    ''' first amount slot and CreditAccountNo in the second. Both lines reference RecurringDetailNo,
    ''' which is the key that the opening delete uses to clear earlier entries for the same detail.
    ''' </summary>
    Private Sub CreateRecurringAccountHistory(ByVal NewRecurring As Recurring, ByVal RecurringDetail As RecurringDetail, ByRef i As Integer)
        DeleteAccountHistoryByRefDetail(RecurringDetail.RecurringDetailNo)
        CreateAccountHistory(NewRecurring.DebitAccountNo, NewRecurring.RecurringNo, NewRecurring.RecurringID, RecurringDetail.DueDate, 1, Nothing,
                                      Nothing, Nothing, Nothing, EnumSource.Recurring, Nothing, Nothing, NewRecurring.Description, RecurringDetail.Amount, 0, 1, Nothing, RecurringDetail.RecurringDetailNo, Nothing)
        CreateAccountHistory(NewRecurring.CreditAccountNo, NewRecurring.RecurringNo, NewRecurring.RecurringID, RecurringDetail.DueDate, 2, Nothing,
                                            Nothing, Nothing, Nothing, EnumSource.Recurring, Nothing, Nothing, NewRecurring.Description, 0, RecurringDetail.Amount, 1, Nothing, RecurringDetail.RecurringDetailNo, Nothing)
    End Sub

#End Region
End Class
End Namespace
