Imports ZENTAVIO.AlriVio.IDModule
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports System.Net.WebRequestMethods
Imports System.Security
Imports CalcEngine
Imports ZENTAVIO.AlriVio.ProductModule

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Autorisasi"
    Private Function CheckLimitAuthorize(ByVal obj As Object, ByRef AprovedBy As String, ByRef ValdatedBy As String) As Boolean
        Dim LimitTo As Double
        Dim LimitFrom As Double = 0

        Dim grandTotal As Decimal = 0
        Dim RoleOther As RoleOtherSetting
        Dim otherSetting As EnumOtherSetting = EnumOtherSetting.OverPlafonTypeNo
        If TypeOf obj Is Purchase Then
            otherSetting = EnumOtherSetting.AuthorityPurchase
            grandTotal = CType(obj, Purchase).GrandTotal
            RoleOther = GetLoginRoleOtherSettingValue(otherSetting)
            If RoleOther IsNot Nothing Then
                If RoleOther.SettingValue IsNot Nothing AndAlso Not RoleOther.SettingValue.Trim = "" Then
                    LimitFrom = CType(RoleOther.SettingValue, Double)
                End If
                If RoleOther.SettingValue2 IsNot Nothing AndAlso Not RoleOther.SettingValue2.Trim = "" Then
                    LimitTo = CType(RoleOther.SettingValue2, Double)
                End If
            End If

        ElseIf TypeOf obj Is PurchaseOrder Then
            otherSetting = EnumOtherSetting.AuthorityPO
            grandTotal = CType(obj, PurchaseOrder).GrandTotal
            RoleOther = GetLoginRoleOtherSettingValue(otherSetting)
            If RoleOther IsNot Nothing Then
                If RoleOther.SettingValue IsNot Nothing AndAlso Not RoleOther.SettingValue.Trim = "" Then
                    LimitFrom = CType(RoleOther.SettingValue, Double)
                End If
                If RoleOther.SettingValue2 IsNot Nothing AndAlso Not RoleOther.SettingValue2.Trim = "" Then
                    LimitTo = CType(RoleOther.SettingValue2, Double)
                End If
            End If

        ElseIf TypeOf obj Is PurchaseReturn Then
            otherSetting = EnumOtherSetting.AuthorityPurchaseReturn
            grandTotal = CType(obj, PurchaseReturn).SubTotal
            RoleOther = GetLoginRoleOtherSettingValue(otherSetting)
            If RoleOther IsNot Nothing Then
                If RoleOther.SettingValue IsNot Nothing AndAlso Not RoleOther.SettingValue.Trim = "" Then
                    LimitFrom = CType(RoleOther.SettingValue, Double)
                End If
                If RoleOther.SettingValue2 IsNot Nothing AndAlso Not RoleOther.SettingValue2.Trim = "" Then
                    LimitTo = CType(RoleOther.SettingValue2, Double)
                End If
            End If

        ElseIf TypeOf obj Is Sales Then
            otherSetting = EnumOtherSetting.AuthoritySales
            grandTotal = CType(obj, Sales).GrandTotal
            RoleOther = GetLoginRoleOtherSettingValue(otherSetting)
            If RoleOther IsNot Nothing Then
                If RoleOther.SettingValue IsNot Nothing AndAlso Not RoleOther.SettingValue.Trim = "" Then
                    LimitFrom = CType(RoleOther.SettingValue, Double)
                End If
                If RoleOther.SettingValue2 IsNot Nothing AndAlso Not RoleOther.SettingValue2.Trim = "" Then
                    LimitTo = CType(RoleOther.SettingValue2, Double)
                End If
            End If

        ElseIf TypeOf obj Is SalesQuotation Then
            otherSetting = EnumOtherSetting.AuthoritySalesQuotation
            grandTotal = CType(obj, SalesQuotation).GrandTotal
            RoleOther = GetLoginRoleOtherSettingValue(otherSetting)
            If RoleOther IsNot Nothing Then
                If RoleOther.SettingValue IsNot Nothing AndAlso Not RoleOther.SettingValue.Trim = "" Then
                    LimitFrom = CType(RoleOther.SettingValue, Double)
                End If
                If RoleOther.SettingValue2 IsNot Nothing AndAlso Not RoleOther.SettingValue2.Trim = "" Then
                    LimitTo = CType(RoleOther.SettingValue2, Double)
                End If
            End If

        ElseIf TypeOf obj Is SalesReturn Then
            otherSetting = EnumOtherSetting.AuthoritySalesReturn
            grandTotal = CType(obj, SalesReturn).SubTotal
            RoleOther = GetLoginRoleOtherSettingValue(otherSetting)
            If RoleOther IsNot Nothing Then
                If RoleOther.SettingValue IsNot Nothing AndAlso Not RoleOther.SettingValue.Trim = "" Then
                    LimitFrom = CType(RoleOther.SettingValue, Double)
                End If
                If RoleOther.SettingValue2 IsNot Nothing AndAlso Not RoleOther.SettingValue2.Trim = "" Then
                    LimitTo = CType(RoleOther.SettingValue2, Double)
                End If
            End If

        ElseIf TypeOf obj Is SalesOrder Then
            otherSetting = EnumOtherSetting.AuthoritySalesOrder
            grandTotal = CType(obj, SalesOrder).GrandTotal
            RoleOther = GetLoginRoleOtherSettingValue(otherSetting)
            If RoleOther IsNot Nothing Then
                If RoleOther.SettingValue IsNot Nothing AndAlso Not RoleOther.SettingValue.Trim = "" Then
                    LimitFrom = CType(RoleOther.SettingValue, Double)
                End If
                If RoleOther.SettingValue2 IsNot Nothing AndAlso Not RoleOther.SettingValue2.Trim = "" Then
                    LimitTo = CType(RoleOther.SettingValue2, Double)
                End If
            End If

        End If

        'tidak ada limit atas dan bawah
        If LimitFrom = 0 And LimitTo = 0 Then
            Return True
        End If

        If CType(grandTotal, Double) >= LimitFrom And CType(grandTotal, Double) <= LimitTo Then
            Return True
        End If

        Dim CountAuthor As Integer = 0

        ValdatedBy = LoginUser.UserName

        Do
            Dim arg As New AuthorizeNeededEventArgs()
            OnAuthorizeNeeded(Me, arg)
            If arg.Cancel = True Then Return False
            If arg.VerifiedUser IsNot Nothing Then

                Dim userValidate As User = Nothing
                Dim listUser As List(Of User) = Me.SelectTable(Of User)(DbColumns.UserName, arg.VerifiedUser.UserName, "")
                If listUser IsNot Nothing AndAlso listUser.Count > 0 Then
                    userValidate = listUser(0)
                End If

                If userValidate Is Nothing OrElse userValidate.Password <> arg.VerifiedUser.Password Then
                    OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))
                    Return False
                Else

                    If TypeOf obj Is Purchase Then
                        InsertLog(EnumActionType.Authorize, CType(obj, Purchase).PurchaseNo, CType(obj, Purchase).PurchaseID, EnumSource.Purchase, "Purchase", userValidate, Nothing)
                    ElseIf TypeOf obj Is PurchaseOrder Then
                        InsertLog(EnumActionType.Authorize, CType(obj, PurchaseOrder).PurchaseOrderNo, CType(obj, PurchaseOrder).PurchaseOrderID, EnumSource.PurchaseOrder, "Purchase Order", userValidate, Nothing)
                    ElseIf TypeOf obj Is PurchaseReturn Then
                        InsertLog(EnumActionType.Authorize, CType(obj, PurchaseReturn).PurchaseReturnNo, CType(obj, PurchaseReturn).PurchaseReturnID, EnumSource.PurchaseReturn, "Purchase Return", userValidate, Nothing)
                    ElseIf TypeOf obj Is Sales Then
                        InsertLog(EnumActionType.Authorize, CType(obj, Sales).SalesNo, CType(obj, Sales).SalesID, EnumSource.Sales, "Sales", userValidate, Nothing)
                    ElseIf TypeOf obj Is SalesQuotation Then
                        InsertLog(EnumActionType.Authorize, CType(obj, SalesQuotation).SalesQuotationNo, CType(obj, SalesQuotation).SalesQuotationID, EnumSource.SalesQuotation, "Sales Quotation", userValidate, Nothing)
                    ElseIf TypeOf obj Is SalesReturn Then
                        InsertLog(EnumActionType.Authorize, CType(obj, SalesReturn).SalesReturnNo, CType(obj, SalesReturn).SalesReturnID, EnumSource.SalesReturn, "Sales Return", userValidate, Nothing)
                    ElseIf TypeOf obj Is SalesOrder Then
                        InsertLog(EnumActionType.Authorize, CType(obj, SalesOrder).SalesOrderNo, CType(obj, SalesOrder).SalesOrderID, EnumSource.SalesOrder, "Sales Order", userValidate, Nothing)
                    End If
                    Dim Role As RoleOtherSetting = SelectObject(Of RoleOtherSetting)("SELECT * FROM " & DbTable.RoleOtherSetting & " WHERE " & DbColumns.RoleNo & "=" & userValidate.RoleNo & " AND " & DbColumns.OtherSettingNo & "=" & CType(otherSetting, Integer))
                    If Role IsNot Nothing Then
                        If Role.SettingValue IsNot Nothing AndAlso Not Role.SettingValue.Trim = "" AndAlso IsNumeric(Role.SettingValue) AndAlso Role.SettingValue2 IsNot Nothing AndAlso Not Role.SettingValue2.Trim = "" AndAlso IsNumeric(Role.SettingValue2) Then
                            LimitFrom = CType(Role.SettingValue, Decimal)
                            LimitTo = CType(Role.SettingValue2, Decimal)
                            If LimitFrom = 0 AndAlso LimitTo = 0 Then
                                AprovedBy = userValidate.UserName
                                Return True
                            End If
                            If CType(grandTotal, Double) > LimitTo Then
                                CountAuthor += 1
                                OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi Gagal", ErrorInfo.ErrorType.Critical))
                            ElseIf CType(grandTotal, Double) < LimitFrom Then
                                CountAuthor += 1
                                OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi Gagal", ErrorInfo.ErrorType.Critical))
                            Else
                                Dim AutorizedName As String = userValidate.UserName
                                AprovedBy = AutorizedName
                                Return True
                            End If
                        Else
                            CountAuthor += 1
                            OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))
                        End If

                    Else
                        CountAuthor += 1
                        OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))

                    End If

                End If
            Else
                CountAuthor += 1
                OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))

            End If

        Loop Until CountAuthor = MySettings.AuthorLimit

        Return False
    End Function

    Private Function CheckLimitBalance(ByVal Balance As Decimal, ByVal obj As Object, ByRef AprovedBy As String) As Boolean
        AprovedBy = Nothing
        'return True= Tidak ada batasan maksium transaksi
        'return False= Transaksi gagal Overlimit yg ditolak
        Dim OverLimitStr As String
        Dim RoleOverPlafon As RoleOtherSetting = GetLoginRoleOtherSettingValue(EnumOtherSetting.OverPlafonTypeNo)

        If RoleOverPlafon Is Nothing Then
            OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Transaksi sudah melewati batasan maksimum.", ErrorInfo.ErrorType.Critical))
            Return False
        End If

        OverLimitStr = RoleOverPlafon.SettingValue

        If OverLimitStr IsNot Nothing AndAlso OverLimitStr.Trim <> "" Then
            Dim OverLimit As Integer = CType(OverLimitStr, Integer)

            If OverLimit = EnumOverPlavonType.Warning Then
                'warning
                Dim arg As New OverLimitWarningEventArgs("")
                OnOverLimitWarning(Me, arg)
                If arg.Result = OverLimitWarningEventArgs.WarningResult.Yes Then
                    Return True
                Else
                    'Batalkan transaksi atau pilih metode pembayaran LUNAS
                    OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Transaksi sudah melewati batasan maksimum.", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            ElseIf OverLimit = EnumOverPlavonType.CannotSave Then
                'batalkan transaksi atau pilih metode pembayaran LUNAS
                OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Transaksi sudah melewati batasan maksimum.", ErrorInfo.ErrorType.Critical))
                Return False
            ElseIf OverLimit = EnumOverPlavonType.Authorization Then
                Dim AutorizedName As String = Nothing

                Dim CountAuthor As Integer = 0
                Do
                    Dim arg As New AuthorizeNeededEventArgs()
                    OnAuthorizeNeeded(Me, arg)
                    If arg.Cancel = True Then Return False
                    If arg.VerifiedUser IsNot Nothing Then

                        Dim userValidate As User = Nothing
                        Dim listUser As List(Of User) = Me.SelectTable(Of User)(DbColumns.UserName, arg.VerifiedUser.UserName, "")
                        If listUser IsNot Nothing AndAlso listUser.Count > 0 Then
                            userValidate = listUser(0)
                        End If

                        If userValidate Is Nothing OrElse userValidate.Password <> arg.VerifiedUser.Password Then
                            OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))
                            Return False
                        Else
                            InsertLog(EnumActionType.Authorize, CType(obj, Sales).SalesNo, CType(obj, Sales).SalesID, EnumSource.Sales, "Sales", userValidate, Nothing)

                            RoleOverplafon = SelectObject(Of RoleOtherSetting)("SELECT * FROM " & DbTable.RoleOtherSetting & " WHERE " & DbColumns.RoleNo & "=" & userValidate.RoleNo & " AND " & DbColumns.OtherSettingNo & "=" & EnumOtherSetting.MaxPlafonAuthentication)
                            If RoleOverplafon IsNot Nothing Then
                                Dim BalanceLimitTo As Decimal
                                If RoleOverplafon.SettingValue IsNot Nothing AndAlso Not RoleOverplafon.SettingValue.Trim = "" AndAlso IsNumeric(RoleOverplafon.SettingValue) Then
                                    BalanceLimitTo = CType(RoleOverplafon.SettingValue, Decimal)
                                    If Balance > BalanceLimitTo Then
                                        CountAuthor += 1
                                        OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi Gagal", ErrorInfo.ErrorType.Critical))
                                    Else
                                        AutorizedName = userValidate.UserName
                                        AprovedBy = AutorizedName
                                        Return True
                                    End If
                                Else
                                    CountAuthor += 1
                                    OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))
                                End If
                            Else
                                CountAuthor += 1
                                OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))
                            End If
                        End If
                    Else
                        CountAuthor += 1
                        OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))
                    End If

                Loop Until CountAuthor = MySettings.AuthorLimit

            End If

        Else
            'tidak ada batasan
            Return True
        End If

        Return False
    End Function

    Private Function CheckLOverDueSales(ByVal Balance As Decimal, ByVal obj As Object, ByRef AprovedBy As String) As Boolean
        AprovedBy = Nothing
        'return True= Tidak ada batasan maksium transaksi
        'return False= Transaksi gagal Overlimit yg ditolak
        Dim OverLimitStr As String
        Dim RoleOverPlafon As RoleOtherSetting = GetLoginRoleOtherSettingValue(EnumOtherSetting.OverPlafonTypeNo)

        If RoleOverPlafon Is Nothing Then
            OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Transaksi sudah melewati batasan maksimum.", ErrorInfo.ErrorType.Critical))
            Return False
        End If

        OverLimitStr = RoleOverPlafon.SettingValue

        If OverLimitStr IsNot Nothing AndAlso OverLimitStr.Trim <> "" Then
            Dim OverLimit As Integer = CType(OverLimitStr, Integer)

            If OverLimit = EnumOverPlavonType.Warning Then
                'warning
                Dim arg As New OverLimitWarningEventArgs("")
                OnOverLimitWarning(Me, arg)
                If arg.Result = OverLimitWarningEventArgs.WarningResult.Yes Then
                    Return True
                Else
                    'Batalkan transaksi atau pilih metode pembayaran LUNAS
                    OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Transaksi sudah melewati batasan maksimum.", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            ElseIf OverLimit = EnumOverPlavonType.CannotSave Then
                'batalkan transaksi atau pilih metode pembayaran LUNAS
                OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Transaksi sudah melewati batasan maksimum.", ErrorInfo.ErrorType.Critical))
                Return False
            ElseIf OverLimit = EnumOverPlavonType.Authorization Then

                Dim AutorizedName As String = Nothing

                Dim CountAuthor As Integer = 0

                Do
                    Dim arg As New AuthorizeNeededEventArgs()
                    OnAuthorizeNeeded(Me, arg)
                    If arg.Cancel = True Then Return False
                    If arg.VerifiedUser IsNot Nothing Then
                        Dim userValidate As User = Nothing
                        Dim listUser As List(Of User) = Me.SelectTable(Of User)(DbColumns.UserName, arg.VerifiedUser.UserName, "")
                        If listUser IsNot Nothing AndAlso listUser.Count > 0 Then
                            userValidate = listUser(0)
                        End If

                        If userValidate Is Nothing OrElse userValidate.Password <> arg.VerifiedUser.Password Then
                            OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi gagal", ErrorInfo.ErrorType.Critical))
                            Return False
                        End If

                        InsertLog(EnumActionType.Authorize, CType(obj, Sales).SalesNo, CType(obj, Sales).SalesID, EnumSource.Sales, "Sales", userValidate, Nothing)

                        RoleOverplafon = SelectObject(Of RoleOtherSetting)("SELECT * FROM " & DbTable.RoleOtherSetting & " WHERE " & DbColumns.RoleNo & "={0} AND " & DbColumns.OtherSettingNo & "={1}", New Object() {userValidate.RoleNo, 2})
                        If RoleOverplafon IsNot Nothing Then
                            Dim BalanceLimitTo As Decimal
                            If RoleOverplafon.SettingValue IsNot Nothing AndAlso Not RoleOverplafon.SettingValue.Trim = "" AndAlso IsNumeric(RoleOverplafon.SettingValue) Then
                                BalanceLimitTo = CType(RoleOverplafon.SettingValue, Decimal)
                                If Balance > BalanceLimitTo Then
                                    CountAuthor += 1
                                    OnErrorOccured(Me, New ErrorInfo(ErrorNo.RefValueNotFound, "Autorisasi Gagal", ErrorInfo.ErrorType.Critical))
                                Else
                                    AutorizedName = userValidate.UserName
                                    AprovedBy = AutorizedName
                                    Return True
                                End If
                            Else
                                CountAuthor += 1
                            End If
                        Else
                            CountAuthor += 1
                        End If
                    Else
                        CountAuthor += 1
                    End If

                Loop Until CountAuthor = MySettings.AuthorLimit

            End If

        Else
            'tidak ada batasan
            Return True
        End If

        Return False
    End Function

#End Region

End Class
End Namespace
