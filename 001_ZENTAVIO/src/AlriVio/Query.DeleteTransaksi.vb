Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports IxroRel
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Member Variable"

#End Region

#Region "Function Delete Transaksi Query With SP"
    Public Function DeleteSalesWithSP(ByVal EditedSales As List(Of Sales),
                                      ByVal UpdatedDet As List(Of SalesDetail),
                                      ByRef mResult As List(Of RefProcess),
                                      ByRef OldObject As Xml.Linq.XElement,
                                      IsCommit As Boolean) As Boolean

        Dim result As Boolean

        If IsCommit AndAlso Not CheckDeleteAuthorization(ModuleItemTypes.FakturJual, Nothing) Then
            Return False
        End If

        Try
            BeginTransaction()
            Dim listStrParam As IEnumerable(Of String)
            Dim [ParamArray] As List(Of DbParameter)

            Dim strSalesNo As String = ""
            listStrParam = (From p In EditedSales Select p.SalesNo)
            strSalesNo = String.Join(",", listStrParam.ToArray)

            Dim strDetSalesNo As String = ""

            If Not UpdatedDet Is Nothing AndAlso UpdatedDet.Count > 0 Then
                listStrParam = (From p In UpdatedDet Select p.SalesDetailNo)
                If Not listStrParam Is Nothing AndAlso listStrParam.Count > 0 Then
                    strDetSalesNo = String.Join(",", listStrParam.ToArray)
                End If
            End If

            [ParamArray] = New List(Of DbParameter)
            Dim ParamValue As SqlParameter
            ParamValue = New SqlParameter("@SalesNo", strSalesNo)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@QuickCalc", Me.QuickCalc)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@IsCommit", IsCommit)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@AutoCalcPoin", Me._AutoCalcPoin)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@UpdatedDet", strDetSalesNo)
            [ParamArray].Add(ParamValue)

            Dim UserName As String = If(Me.LoginUser Is Nothing, "", Me.LoginUser.UserName)
            ParamValue = New SqlParameter("@UserName", UserName)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ParamValue.Direction = ParameterDirection.Output
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter(XMLParameter, SqlDbType.Xml)
            ParamValue.Direction = ParameterDirection.Output
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            ParamValue.Value = 0
            ParamValue.Direction = ParameterDirection.Output
            [ParamArray].Add(ParamValue)

            Dim UsedDPs As New List(Of String)
            For Each S In EditedSales
                UsedDPs.AddRange(PostSales(S.SalesNo, -1, mResult))
                ApplySalesSources(S.SalesNo, -1)
                If IsCommit Then AddUpdateQuery(DbTable.Sales, DbColumns.RecurringSalesNo, DbColumns.RecurringSalesNo, S.SalesNo, DBNull.Value)
            Next
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSales, [ParamArray].ToArray, True)
            RefreshCustomerDPs(UsedDPs)

            Dim exParam As DbParameter = (From p As DbParameter In [ParamArray]
                                          Where p.ParameterName = _ErrorParamText
                                          Select p).FirstOrDefault

            Dim ErrorText As String = ""
            ErrorText = DBParameterValueToString(exParam)

            exParam = (From p As DbParameter In [ParamArray]
                       Where p.ParameterName = XMLParameter
                       Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(exParam)

            exParam = (From p As DbParameter In [ParamArray]
                       Where p.ParameterName = ParamSuccessCount
                       Select p).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(exParam)

            ' A list the procedure refuses (it deletes none) takes back no posting either, nor does an
            ' edit's delete that removes nothing: its caller goes no further.
            If IsCommit Then
                If SuccessCount > 0 Then Commit() Else RollBack()
            ElseIf SuccessCount = 0 Then
                RollBack()
            End If

            If Not ErrorText Is Nothing AndAlso ErrorText.Trim <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            If SuccessCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                result = True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                result = False
            End If

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

        Return result
    End Function
    Public Function DeletePurchaseWithSP(ByVal EditedPI As List(Of Purchase),
                                      ByVal UpdatedDet As List(Of PurchaseDetail),
                                      ByRef mResult As List(Of RefProcess),
                                      ByRef OldObject As Xml.Linq.XElement,
                                      IsCommit As Boolean) As Boolean

        Dim result As Boolean
        Dim RetVoucher As List(Of Voucher) = Nothing
        Dim IsAuthorized As Boolean = True

        If IsCommit AndAlso Not CheckDeleteAuthorization(ModuleItemTypes.FakturBeli, Nothing) Then
            Return False
        End If

        Try
            BeginTransaction()
            Dim listStrParam As IEnumerable(Of String)
            Dim [ParamArray] As List(Of DbParameter)

            Dim strPINo As String = ""
            listStrParam = (From p In EditedPI Select p.PurchaseNo)
            strPINo = String.Join(",", listStrParam.ToArray)

            Dim strDetPINo As String = ""

            If Not UpdatedDet Is Nothing AndAlso UpdatedDet.Count > 0 Then
                listStrParam = (From p In UpdatedDet Select p.PurchaseDetailNo)
                If Not listStrParam Is Nothing AndAlso listStrParam.Count > 0 Then
                    strDetPINo = String.Join(",", listStrParam.ToArray)
                End If
            End If

            [ParamArray] = New List(Of DbParameter)
            Dim ParamValue As SqlParameter
            ParamValue = New SqlParameter("@PurchaseNo", strPINo)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@QuickCalc", Me.QuickCalc)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@IsCommit", IsCommit)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@UpdatedDet", strDetPINo)
            [ParamArray].Add(ParamValue)

            Dim UserName As String = If(Me.LoginUser Is Nothing, "", Me.LoginUser.UserName)
            ParamValue = New SqlParameter("@UserName", UserName)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ParamValue.Direction = ParameterDirection.Output
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter(XMLParameter, SqlDbType.Xml)
            ParamValue.Direction = ParameterDirection.Output
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            ParamValue.Value = 0
            ParamValue.Direction = ParameterDirection.Output
            [ParamArray].Add(ParamValue)

            Dim UsedDPs As New List(Of String)
            For Each P In EditedPI
                UsedDPs.AddRange(PostPurchase(P.PurchaseNo, -1, mResult))
                ApplyPurchaseSources(P.PurchaseNo, -1)
            Next
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeletePurchase, [ParamArray].ToArray, True)
            RefreshSupplierDPs(UsedDPs)

            Dim exParam As DbParameter = (From p As DbParameter In [ParamArray]
                                          Where p.ParameterName = _ErrorParamText
                                          Select p).FirstOrDefault

            Dim ErrorText As String = ""
            ErrorText = DBParameterValueToString(exParam)

            exParam = (From p As DbParameter In [ParamArray]
                       Where p.ParameterName = XMLParameter
                       Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(exParam)

            exParam = (From p As DbParameter In [ParamArray]
                       Where p.ParameterName = ParamSuccessCount
                       Select p).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(exParam)

            ' A list the procedure refuses (it deletes none) takes back no posting either, nor does an
            ' edit's delete that removes nothing: its caller goes no further.
            If IsCommit Then
                If SuccessCount > 0 Then Commit() Else RollBack()
            ElseIf SuccessCount = 0 Then
                RollBack()
            End If

            If Not ErrorText Is Nothing AndAlso ErrorText.Trim <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            If SuccessCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                result = True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                result = False
            End If

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(56, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

        Return result
    End Function
    Public Function DeleteAdjustmentWithSP(ByVal NewAdj As List(Of Adjustment),
                                      ByVal UpdatedDet As List(Of AdjustmentDetail),
                                      ByRef mResult As List(Of RefProcess),
                                      ByRef OldObject As Xml.Linq.XElement,
                                      IsCommit As Boolean) As Boolean

        Dim result As Boolean

        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Penyesuaian, Nothing) Then
                Return False
            End If
        End If

        Try
            BeginTransaction()
            Dim listStrParam As IEnumerable(Of String)
            Dim [ParamArray] As List(Of DbParameter)

            Dim strAdjNo As String = ""
            listStrParam = (From p In NewAdj Select p.AdjustmentNo)
            strAdjNo = String.Join(",", listStrParam.ToArray)

            Dim strDetAdjNo As String = ""

            If Not UpdatedDet Is Nothing AndAlso UpdatedDet.Count > 0 Then
                listStrParam = (From p In UpdatedDet Select p.AdjustmentDetailNo)
                If Not listStrParam Is Nothing AndAlso listStrParam.Count > 0 Then
                    strDetAdjNo = String.Join(",", listStrParam.ToArray)
                End If
            End If

            [ParamArray] = New List(Of DbParameter)
            Dim ParamValue As SqlParameter
            ParamValue = New SqlParameter("@AdjNo", strAdjNo)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@QuickCalc", Me.QuickCalc)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@IsCommit", IsCommit)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@UpdatedDetailProductNo", strDetAdjNo)
            [ParamArray].Add(ParamValue)

            Dim UserName As String = If(Me.LoginUser Is Nothing, "", Me.LoginUser.UserName)
            ParamValue = New SqlParameter("@UserName", UserName)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ParamValue.Direction = ParameterDirection.Output
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter(XMLParameter, SqlDbType.Xml)
            ParamValue.Direction = ParameterDirection.Output
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            ParamValue.Value = 0
            ParamValue.Direction = ParameterDirection.Output
            [ParamArray].Add(ParamValue)

            For Each A In NewAdj
                PostAdjustment(A.AdjustmentNo, -1, mResult)
            Next
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteAdjustment, [ParamArray].ToArray, True)

            Dim exParam As DbParameter = (From p As DbParameter In [ParamArray]
                                          Where p.ParameterName = _ErrorParamText
                                          Select p).FirstOrDefault

            Dim ErrorText As String = ""
            ErrorText = DBParameterValueToString(exParam)

            exParam = (From p As DbParameter In [ParamArray]
                       Where p.ParameterName = XMLParameter
                       Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(exParam)

            exParam = (From p As DbParameter In [ParamArray]
                       Where p.ParameterName = ParamSuccessCount
                       Select p).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(exParam)

            If IsCommit Then
                Commit()
            End If

            If Not ErrorText Is Nothing AndAlso ErrorText.Trim <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            If SuccessCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                result = True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                result = False
            End If

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(59, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

        Return result
    End Function
    Public Function DeleteProductionWithSP(ByVal EditedProduction As List(Of Production),
                                      ByVal UpdatedDet As List(Of ProductionDetail),
                                      ByVal UpdatedResult As List(Of ProductionResult),
                                      ByRef mResult As List(Of RefProcess),
                                      ByRef OldObject As Xml.Linq.XElement,
                                      IsCommit As Boolean) As Boolean

        Dim result As Boolean

        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Production, Nothing) Then
                Return False
            End If
        End If

        Try
            BeginTransaction(Me._TransactionIsoLevel)
            Dim listStrParam As IEnumerable(Of String)
            Dim [ParamArray] As List(Of DbParameter)

            Dim strProductionNo As String = ""
            listStrParam = (From p In EditedProduction Select p.ProductionNo)
            strProductionNo = String.Join(",", listStrParam.ToArray)

            Dim strDetProductionNo As String = ""

            If Not UpdatedDet Is Nothing AndAlso UpdatedDet.Count > 0 Then
                listStrParam = (From p In UpdatedDet Select p.ProductionDetailNo)
                If Not listStrParam Is Nothing AndAlso listStrParam.Count > 0 Then
                    strDetProductionNo = String.Join(",", listStrParam.ToArray)
                End If
            End If

            [ParamArray] = New List(Of DbParameter)

            Dim ParamValue As SqlParameter
            ParamValue = New SqlParameter("@ProductionNo", strProductionNo)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@QuickCalc", Me.QuickCalc)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@Iscommit", IsCommit)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter("@UpdatedDet", strDetProductionNo)
            [ParamArray].Add(ParamValue)

            Dim UserName As String = If(Me.LoginUser Is Nothing, "", Me.LoginUser.UserName)
            ParamValue = New SqlParameter("@UserName", UserName)
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ParamValue.Direction = ParameterDirection.Output
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter(XMLParameter, SqlDbType.Xml)
            ParamValue.Direction = ParameterDirection.Output
            [ParamArray].Add(ParamValue)

            ParamValue = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            ParamValue.Value = 0
            ParamValue.Direction = ParameterDirection.Output
            [ParamArray].Add(ParamValue)

            For Each P In EditedProduction
                PostProduction(P.ProductionNo, -1, mResult)
            Next
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteProduction, [ParamArray].ToArray, True)

            Dim exParam As DbParameter = (From p As DbParameter In [ParamArray]
                                          Where p.ParameterName = _ErrorParamText
                                          Select p).FirstOrDefault

            Dim ErrorText As String = ""
            ErrorText = DBParameterValueToString(exParam)

            exParam = (From p As DbParameter In [ParamArray]
                       Where p.ParameterName = XMLParameter
                       Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(exParam)

            exParam = (From p As DbParameter In [ParamArray]
                       Where p.ParameterName = ParamSuccessCount
                       Select p).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(exParam)

            If IsCommit Then
                Commit()
            End If

            If Not ErrorText Is Nothing AndAlso ErrorText.Trim <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrorText, ErrorInfo.ErrorType.Critical))
            If SuccessCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                result = True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                result = False
            End If

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(54, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

        Return result
    End Function

#End Region

End Class
End Namespace
