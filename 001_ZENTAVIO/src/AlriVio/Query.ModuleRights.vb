' Works out a collector's commission from their customer payments and answers the logged-in role's
' module permission checks. CalculateCollectorCommission loads the collector's payments and
' down-payment usage, reduces them to totals, and either puts those totals into a formula or
' applies a fixed percentage through GetDiscountValue. HasModule, HasOtherModule, CanInsert,
' CanUpdate, CanDelete and CanView read in-memory module and role lists held by the class, so
' those lists must be loaded before any check runs. The PassQtyMinus overloads and the settings
' helpers read and write shared state such as _AllowQtyMinus and _AllSettings.
Imports System.Transactions
Imports ZENTAVIO.AlriVio.Helper
Imports System.Security.Cryptography
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.XMLHelper
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio.SQLHelper

Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework

#Region "Commission"
    ''' <summary>
    ''' Returns the commission for one collector, optionally limited to a date range. The payment
    ''' rows are reduced to several totals. Those totals then feed either the collector's own
    ''' formula, the default formula setting, or a plain percentage of all payments.
    ''' </summary>
    Public Function CalculateCollectorCommission(Collector As Collector, FromDate As DateTime?, ToDate As DateTime?) As Decimal
        ' Doubling single quotes keeps a collector number containing an apostrophe inside the SQL
        ' string literal. Voided cheques are excluded here, before any totals are taken.
        Dim sSQL As String = " WHERE " & DbTable.CustomerPayment & "." & DbColumns.CollectorNo & "='" & Replace(Collector.CollectorNo, "'", "''") & "' AND " & DbColumns.IsChequeVoid & "=0"
        If FromDate.HasValue Then
            ' Both bounds are inclusive and are compared as yyyy-MM-dd strings. The range is
            ' applied only when FromDate has a value, and ToDate is then read as well.
            sSQL &= " AND " & DbColumns.CustomerPaymentDate & ">='" & FromDate.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.CustomerPaymentDate & "<='" & ToDate.Value.ToString("yyyy-MM-dd") & "'"
        Else

        End If

        Dim dtCustomerPayment As DataTable = SelectInherit(EnumSelectInheritType.SelectCustomerPaymentData, sSQL, False)


        Dim CustomerPaymentNo As String = ""
        If dtCustomerPayment.Rows.Count > 0 Then
            ' Each payment number gets its quotes doubled so the list can be placed straight into
            ' an IN clause later.
            Dim CustomerPayment = From row In dtCustomerPayment
                        Select Replace(row.Field(Of String)(DbColumns.CustomerPaymentNo), "'", "''")

            ' Joining with "','" leaves out the outer quotes, which the DP condition supplies. For
            ' example, P1 and O'Neil become P1','O''Neil, and later ('P1','O''Neil').
            CustomerPaymentNo = String.Join("','", CustomerPayment.ToArray())
        End If


        Dim TotalLunas As Decimal = 0
        Dim TotalCustomerPayment As Decimal = 0
        If dtCustomerPayment IsNot Nothing AndAlso dtCustomerPayment.Rows.Count > 0 Then
            ' TotalCustomerPayment is the sum of every loaded payment. Only this total is used
            ' when the collector has no formula.
            TotalCustomerPayment = dtCustomerPayment.Compute("SUM(" & DbColumns.Amount & ")", "")
            ' TotalLunas counts only the payments whose MustPay is zero or less. Compute returns
            ' DBNull when no row matches, so the value is checked before it is assigned.
            Dim LunasSum As Object = dtCustomerPayment.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.MustPay & " <= 0 ")
            If Not IsDBNull(LunasSum) Then TotalLunas = LunasSum
        End If

        ' Picks the rows whose IsChequeVoid is False. It is used only to decide whether the
        ' reconciled totals below are worth computing.
        Dim validCustomerPayment = From row In dtCustomerPayment
                                   Where row.Field(Of Boolean) _
                                   (DbColumns.IsChequeVoid) = False
                                   Select row

        Dim TotalPembayaranSettle As Decimal = 0
        Dim TotalValidCustomerPayment As Decimal = 0
        If validCustomerPayment.Count > 0 Then

            ' TotalValidCustomerPayment adds up the payments that have a ReconciledDate. A payment
            ' without a reconciliation date counts toward TotalCustomerPayment but not toward this
            ' total.
            Dim ValidSum As Object = dtCustomerPayment.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.ReconciledDate & " IS NOT NULL")
            If Not IsDBNull(ValidSum) Then TotalValidCustomerPayment = ValidSum
            ' TotalPembayaranSettle uses the same reconciled filter and also requires IsChequeVoid
            ' to be FALSE. FALSE is the DataTable expression literal for a Boolean column.
            Dim SettleSum As Object = dtCustomerPayment.Compute("SUM(" & DbColumns.Amount & ")", DbColumns.ReconciledDate & " IS NOT NULL AND " & DbColumns.IsChequeVoid & " = FALSE ")
            If Not IsDBNull(SettleSum) Then TotalPembayaranSettle = SettleSum
        End If

        Dim JumlahDP As Decimal = 0
        Dim TotalDPSettle As Decimal = 0
        ' The down-payment query runs only when payments exist. With no rows, the IN list would be
        ' empty, so both DP totals stay at 0.
        If dtCustomerPayment.Rows.Count > 0 Then
            Dim Conditon As String = ""
            ' Starts from the stored base query for down-payment rows and appends its own WHERE
            ' clause. The XML query must therefore end where a WHERE clause can follow.
            Dim XmlQuery As String = GetXMLQuery(EnumSelectInheritType.SelectCustomerPaymentDP, False, Nothing)
            ' Only down-payment rows that belong to the loaded payments and have DPUsed above zero
            ' are considered.
            Conditon = " where " & DbTable.CustomerPaymentDP & "." & DbColumns.CustomerPaymentNo & " IN ('" & CustomerPaymentNo & "') " &
                        "AND " & DbTable.CustomerPaymentDP & "." & DbColumns.DPUsed & " > 0"

            If FromDate.HasValue Then
                ' The date filter is repeated here using MySettings.InternationalDateFormat rather
                ' than the literal yyyy-MM-dd format used for the payment query.
                Conditon &= " AND " & DbColumns.CustomerPaymentDate & " >= '" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.CustomerPaymentDate & " <=' " & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "' "
            End If

            XmlQuery &= Conditon
            Dim dtDP As DataTable = Fill(CommandType.Text, XmlQuery, Nothing, True)


            If dtDP.Rows.Count > 0 Then

                ' JumlahDP is the total DPUsed across all matching down-payment rows. It stays 0
                ' when the sum is DBNull.
                If Not IsDBNull(dtDP.Compute("SUM(" & DbColumns.DPUsed & ")", "")) Then
                    JumlahDP = dtDP.Compute("SUM(" & DbColumns.DPUsed & ")", "")
                End If

                ' TotalDPSettle counts only reconciled, non-void down-payment rows. IsChequeVoid
                ' must be present and FALSE, so rows where it is null are left out.
                If Not IsDBNull(dtDP.Compute("SUM(" & DbColumns.DPUsed & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = FALSE ")) Then
                    TotalDPSettle = dtDP.Compute("SUM(" & DbColumns.DPUsed & ")", DbColumns.ReconciledDate & " is not NULL  AND " & DbColumns.IsChequeVoid & " is not NULL  AND " & DbColumns.IsChequeVoid & " = FALSE ")
                End If
            End If


        End If


        Dim Formula As String = ""
        ' The formula is chosen in priority order: the collector's own formula first, then the
        ' default formula setting. If neither flag is set, a fixed percentage of
        ' TotalCustomerPayment is used. For example, a Commission of "5+2" on 2,000,000 gives
        ' 100,000 + 38,000 = 138,000.
        If Collector.UseFormula Then
            Formula = Collector.CommissionFormula
        ElseIf Collector.UseDefaultFormula Then
            Formula = GetSetting(EnumSettings.DefaultCollectorCommissionFormula)
        Else
            Return GetDiscountValue(Collector.Commission, TotalCustomerPayment)
        End If

        ' A formula that is blank or all spaces yields no commission. This avoids passing an empty
        ' expression to the engine.
        If Formula.Trim = "" Then Return 0


        ' Each named placeholder in the formula is replaced with its computed total. Only these
        ' six names are filled in, so any other token reaches the evaluator unchanged.
        Formula = ReplaceFormula(Formula, FormulaFunctionName.TotalValidCustomerPayment, TotalValidCustomerPayment)

        Formula = ReplaceFormula(Formula, FormulaFunctionName.TotalCustomerPayment, TotalCustomerPayment)
        Formula = ReplaceFormula(Formula, FormulaFunctionName.TotalPembayaranSettle, TotalPembayaranSettle)

        Formula = ReplaceFormula(Formula, FormulaFunctionName.TotalFakturLunas, TotalLunas)
        Formula = ReplaceFormula(Formula, FormulaFunctionName.TotalDPSettle, TotalDPSettle)

        Formula = ReplaceFormula(Formula, FormulaFunctionName.JumlahDP, JumlahDP)


        Dim retVal


        ' The substituted text is evaluated by the shared calculation engine. If the result is not
        ' numeric, 0 is returned instead of raising an error.
        retVal = _CalcEngine.Evaluate(Formula)
        If IsNumeric(retVal) Then
            Return CDec(retVal)
        End If
        Return 0
    End Function
#End Region

    ''' <summary>
    ''' Reports whether taking Qty from a product would leave its stock below zero. Only the Batch,
    ''' FullSerialNumber, NoControl and AutoFullSerialNumber control types are checked; every other
    ''' type passes.
    ''' </summary>
    Private Function PassQtyMinus(ByVal pro As Product, ByVal Qty As Decimal) As Boolean
        If pro.ProductControlTypeNo = EnumProductControlType.Batch OrElse pro.ProductControlTypeNo = EnumProductControlType.FullSerialNumber OrElse pro.ProductControlTypeNo = EnumProductControlType.NoControl OrElse pro.ProductControlTypeNo = EnumProductControlType.AutoFullSerialNumber Then
            ' Both sides are rounded to four places before they are compared. The rounded value is
            ' written back into pro.Qty, so the caller's object is changed.
            pro.Qty = RoundDecimal(pro.Qty, 4)
            If Not _AllowQtyMinus Then
                ' For example, with stock 5 and a request of 7, the result is -2, so the check
                ' fails unless _AllowQtyMinus is set.
                If pro.Qty - RoundDecimal(Qty, 4) < 0 Then
                    Return False
                End If
            End If
        End If


        Return True
    End Function

    ''' <summary>
    ''' Checks the stock of a product combination, which is loaded by its number. The lookup happens
    ''' only when negative stock is not allowed and Qty is positive, so zero or negative requests
    ''' always pass.
    ''' </summary>
    Private Function PassQtyMinus(ByVal proCombinationNo As Long, ByVal Qty As Decimal) As Boolean

        If Not _AllowQtyMinus Then
            If Qty > 0 Then
                Dim pro As ProductCombination = Me.SelectObject(Of ProductCombination)(DbColumns.CombinationNo, proCombinationNo, "")

                If Not pro Is Nothing Then
                    pro.Qty = RoundDecimal(pro.Qty, 4)
                    If pro.Qty - RoundDecimal(Qty, 4) < 0 Then
                        Return False
                    End If
                Else
                    ' A combination that cannot be found is treated as having no stock, so the
                    ' check fails.
                    Return False
                End If

            End If
        End If


        Return True
    End Function

    ''' <summary>
    ''' Checks a serial-number record with the same four-place rounding as the other overloads.
    ''' Unlike the Product overload, this one has no control-type filter.
    ''' </summary>
    Private Function PassQtyMinus(ByVal pro As ProductSerialNumber, ByVal Qty As Decimal) As Boolean
        pro.Qty = RoundDecimal(pro.Qty, 4)
        If Not _AllowQtyMinus Then
            If pro.Qty - RoundDecimal(Qty, 4) < 0 Then
                Return False
            End If
        End If



        Return True
    End Function

    ''' <summary>
    ''' Applies a chain of percentages separated by "+", each one on the amount left after the
    ''' previous step, and returns the total taken off. For example, "10+5" on 1000 gives 100 on
    ''' 1000, then 45 on 900, for 145. Parts that are not numeric are skipped.
    ''' </summary>
    Public Shared Function GetDiscountValue(ByVal txt As String, ByVal Value As Decimal) As Decimal
        Dim Result As Decimal = 0

        Dim OValue As Decimal = Value
        Dim disc() As String = Split(txt, "+")
        For i As Integer = 0 To disc.Length - 1
            If IsNumeric(disc(i)) Then
                Dim cur As Decimal = CDec(disc(i)) / 100 * OValue
                Result += cur
                OValue -= cur
            End If
        Next
        Return Result
    End Function


    ''' <summary>
    ''' Works as an upsert: it tries an update first and inserts a new Setting row only when no row
    ''' was affected. A Nothing value is stored as an empty string, and False means both the update
    ''' and the insert affected no rows.
    ''' </summary>
    Public Function SaveGlobalSettings(SettingType As EnumSettings, Value As Object) As Boolean
        If Value Is Nothing Then
            Dim retval As Integer

            retval = AddUpdateQuery(DbTable.Setting, DbColumns.SettingValue, DbColumns.SettingNo, CInt(SettingType), "")
            If retval > 0 Then
                Return True
            End If
            retval = AddInsertTransactionObject(New Setting With {.SettingNo = SettingType, .SettingName = GetSettingName(SettingType), .SettingValue = ""})
            If retval > 0 Then
                Return True
            End If
            Return False
        Else
            Dim retval As Integer
            retval = AddUpdateQuery(DbTable.Setting, DbColumns.SettingValue, DbColumns.SettingNo, CInt(SettingType), Value)
            If retval > 0 Then
                Return True
            End If
            retval = AddInsertTransactionObject(New Setting With {.SettingNo = SettingType, .SettingName = GetSettingName(SettingType), .SettingValue = Value.ToString})
            If retval > 0 Then
                Return True
            End If
            Return False
        End If
    End Function

    ''' <summary>
    ''' Saves the status template and reports any exception through OnErrorOccured instead of
    ''' throwing, returning False in that case.
    ''' </summary>
    Public Function SaveServiceWorkOrderStatusTemplate(serviceworkorderStatusdata As ServiceWorkOrderStatus) As Boolean
        Try
            AddUpdateTransactionObject(serviceworkorderStatusdata)
            Return True
        Catch ex As Exception
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads a setting value. It uses the cached _AllSettings list when it is loaded and queries
    ''' the database otherwise. A missing setting returns an empty string, and if there are
    ''' duplicate numbers the first matching cached row wins.
    ''' </summary>
    Public Function GetSetting(SettingNo As EnumSettings) As String
        If _AllSettings Is Nothing Then
            Dim setting = SelectObject(Of Setting)(DbColumns.SettingNo, CInt(SettingNo), "")
            If setting IsNot Nothing Then
                Return setting.SettingValue
            End If
        Else
            Dim setting = From row In _AllSettings
                          Where row.SettingNo = SettingNo
                          Select row

            If setting.Count > 0 Then
                Dim set1 = setting.ToList()(0)
                Return set1.SettingValue
            End If
            Return ""
        End If

        Return ""
    End Function

    ''' <summary>
    ''' A module counts as granted only if it exists in the module list for the chosen type and the
    ''' logged-in role has at least one row for it. Standard modules use _AllModule and
    ''' _LoginRoleModule; customized ones use the Custom lists.
    ''' </summary>
    Public Function HasModule(ModuleNo As Integer, Optional Type As ObjectTypes = ObjectTypes.DefaultSystem) As Boolean
        If Type = ObjectTypes.DefaultSystem Then
            Dim _Module = From row In _AllModule
                          Where row.ModuleNo = ModuleNo
                          Select row

            If _Module.Count = 0 Then
                Return False
            End If

            Dim rolemodu = (From row In _LoginRoleModule
                           Where row.ModuleNo = ModuleNo
                           Select row).ToList


            If rolemodu.Count > 0 Then
                Return True
            End If

            Return False
        ElseIf Type = ObjectTypes.Customized Then
            Dim _Module = From row In _AllCustomModule
                          Where row.ModuleNo = ModuleNo
                          Select row

            If _Module.Count = 0 Then
                Return False
            End If

            Dim rolemodu = (From row In _LoginRoleCustomModule
                           Where row.ModuleNo = ModuleNo
                           Select row).ToList


            If rolemodu.Count > 0 Then
                Return True
            End If

            Return False


        Else

        End If

    End Function

    ''' <summary>
    ''' Does the same two-step existence check as HasModule, but matches OtherModuleNo against the
    ''' "other module" lists, with separate lists for customized and standard entries.
    ''' </summary>
    Public Function HasOtherModule(ModuleNo As Integer, Optional Type As ObjectTypes = ObjectTypes.DefaultSystem) As Boolean
        If Type = ObjectTypes.Customized Then
            Dim _Module = From row In _AllCustomOtherModule
                          Where row.OtherModuleNo = ModuleNo
                          Select row

            If _Module.Count = 0 Then
                Return False
            End If

            Dim rolemodu = (From row In _LoginRoleCustomOtherModule
                           Where row.OtherModuleNo = ModuleNo
                           Select row).ToList


            If rolemodu.Count > 0 Then
                Return True
            End If

            Return False
        ElseIf Type = ObjectTypes.DefaultSystem Then
            Dim _Module = From row In _AllOtherModule
                          Where row.OtherModuleNo = ModuleNo
                          Select row

            If _Module.Count = 0 Then
                Return False
            End If

            Dim rolemodu = (From row In _LoginRoleOtherModule
                           Where row.OtherModuleNo = ModuleNo
                           Select row).ToList


            If rolemodu.Count > 0 Then
                Return True
            End If

            Return False

        Else

        End If
    End Function

    ''' <summary>
    ''' Returns the insert flag of the first role row for the module. It returns False if the module
    ''' is unknown or the role has no row for it.
    ''' </summary>
    Public Function CanInsert(ModuleNo As Integer, Optional Type As ObjectTypes = ObjectTypes.DefaultSystem) As Boolean
        If Type = ObjectTypes.DefaultSystem Then
            Dim _Module = From row In _AllModule
                          Where row.ModuleNo = ModuleNo
                          Select row

            If _Module.Count = 0 Then
                Return False
            End If

            Dim rolemodu = (From row In _LoginRoleModule
                           Where row.ModuleNo = ModuleNo
                           Select row).ToList
            If rolemodu.Count > 0 Then
                Dim role = rolemodu(0)
                Return role.IsInsertAllowed
            End If

            Return False
        ElseIf Type = ObjectTypes.Customized Then
            Dim _Module = From row In _AllCustomModule
                          Where row.ModuleNo = ModuleNo
                          Select row

            If _Module.Count = 0 Then
                Return False
            End If

            Dim rolemodu = (From row In _LoginRoleCustomModule
                           Where row.ModuleNo = ModuleNo
                           Select row).ToList

            If rolemodu.Count > 0 Then
                Dim role = rolemodu(0)
                Return role.IsInsertAllowed
            End If

            Return False
        Else

        End If

    End Function

    ''' <summary>
    ''' Returns the update flag of the first matching role row, with the same existence and role
    ''' checks as CanInsert.
    ''' </summary>
    Public Function CanUpdate(ModuleNo As Integer, Optional Type As ObjectTypes = ObjectTypes.DefaultSystem) As Boolean
        If Type = ObjectTypes.DefaultSystem Then
            Dim _Module = From row In _AllModule
                          Where row.ModuleNo = ModuleNo
                          Select row

            If _Module.Count = 0 Then
                Return False
            End If

            Dim rolemodu = (From row In _LoginRoleModule
                           Where row.ModuleNo = ModuleNo
                           Select row).ToList

            If rolemodu.Count > 0 Then
                Dim role = rolemodu(0)
                Return role.IsUpdatedAllowed
            End If

            Return False

        ElseIf Type = ObjectTypes.Customized Then

            Dim _Module = From row In _AllCustomModule
                          Where row.ModuleNo = ModuleNo
                          Select row

            If _Module.Count = 0 Then
                Return False
            End If

            Dim rolemodu = (From row In _LoginRoleCustomModule
                           Where row.ModuleNo = ModuleNo
                           Select row).ToList


            If rolemodu.Count > 0 Then
                Dim role = rolemodu(0)
                Return role.IsUpdatedAllowed
            End If

            Return False
        Else

        End If
    End Function

    ''' <summary>
    ''' Returns an AuthorizeType rather than a Boolean, so delete can carry more than allow or deny.
    ''' An unknown module, or one with no role row, yields Forbidden.
    ''' </summary>
    Public Function CanDelete(ModuleNo As Integer, Optional Type As ObjectTypes = ObjectTypes.DefaultSystem) As AuthorizeType
        If Type = ObjectTypes.DefaultSystem Then
            Dim _Module = From row In _AllModule
                          Where row.ModuleNo = ModuleNo
                          Select row

            If _Module.Count = 0 Then
                Return AuthorizeType.Forbidden
            End If

            Dim rolemodu = (From row In _LoginRoleModule
                           Where row.ModuleNo = ModuleNo
                           Select row).ToList

            If rolemodu.Count > 0 Then
                Dim role = rolemodu(0)
                Return role.IsDeleteAllowed
            End If


            Return AuthorizeType.Forbidden
        ElseIf Type = ObjectTypes.Customized Then
            Dim _Module = From row In _AllCustomModule
                          Where row.ModuleNo = ModuleNo
                          Select row

            If _Module.Count = 0 Then
                Return AuthorizeType.Forbidden
            End If

            Dim rolemodu = (From row In _LoginRoleCustomModule
                           Where row.ModuleNo = ModuleNo
                           Select row).ToList


            If rolemodu.Count > 0 Then
                Dim role = rolemodu(0)
                Return role.IsDeleteAllowed
            End If


            Return AuthorizeType.Forbidden
        Else

        End If

    End Function

    ''' <summary>
    ''' Returns the view flag of the first matching role row. Unknown or unassigned modules give
    ''' False.
    ''' </summary>
    Public Function CanView(ModuleNo As Integer, Optional Type As ObjectTypes = ObjectTypes.DefaultSystem) As Boolean
        If Type = ObjectTypes.DefaultSystem Then
            Dim _Module = From row In _AllModule
                          Where row.ModuleNo = ModuleNo
                          Select row

            If _Module.Count = 0 Then
                Return False
            End If

            Dim rolemodu = (From row In _LoginRoleModule
                           Where row.ModuleNo = ModuleNo
                           Select row).ToList

            If rolemodu.Count > 0 Then
                Dim role = rolemodu(0)
                Return role.IsViewAllowed
            End If

            Return False
        ElseIf Type = ObjectTypes.Customized Then
            Dim _Module = From row In _AllCustomModule
                          Where row.ModuleNo = ModuleNo
                          Select row

            If _Module.Count = 0 Then
                Return False
            End If

            Dim rolemodu = (From row In _LoginRoleCustomModule
                           Where row.ModuleNo = ModuleNo
                           Select row).ToList


            If rolemodu.Count > 0 Then
                Dim role = rolemodu(0)
                Return role.IsViewAllowed
            End If

            Return False
        Else

        End If

    End Function

    ''' <summary>
    ''' Checks only standard (DefaultSystem) modules and leaves delete out. With AllCRUD, view,
    ''' insert and update must all be allowed; otherwise any one of them is enough. Evaluation stops
    ''' at the first deciding result.
    ''' </summary>
    Public Function CRUDIsAllowed(ModuleNo As Integer, Optional ByVal AllCRUD As Boolean = False) As Boolean
        If AllCRUD Then
            Return CanView(ModuleNo) AndAlso CanInsert(ModuleNo) AndAlso CanUpdate(ModuleNo)
        Else
            Return CanView(ModuleNo) OrElse CanInsert(ModuleNo) OrElse CanUpdate(ModuleNo)
        End If

    End Function
End Class
End Namespace
