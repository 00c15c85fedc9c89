Imports System.Data.Common
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region " Transaction "

#Region " Item Transfer In "

    Public Function DeleteItemTransferInWithSP(EditedItemTransferIn As List(Of ItemTransferIn), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim AuthorizedUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.BarangMasuk, AuthorizedUser) Then
                Return False
            End If
        End If
        Try

            BeginTransaction()

            'array
            Dim ListNo As String = ""
            Dim ListNoArray = From row In EditedItemTransferIn
                              Select row.ItemTransferInNo
            ListNo = String.Join(",", ListNoArray.ToArray)

            Dim ListSqlParam As New List(Of DbParameter)
            Dim Param As SqlClient.SqlParameter
            'header
            Param = New SqlClient.SqlParameter("@ListNo", ListNo) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter("@QuickCalc", QuickCalc) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter("@IsCommit", IsCommit) : ListSqlParam.Add(Param)
            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlClient.SqlParameter("@UserName", UserName) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1) : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml) : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int) : Param.Value = 0 : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)

            ' As DeleteItemTransferIn: each transfer's stock goes back into transit and its outgoing lines lose what it received.
            For Each T In EditedItemTransferIn
                TakeBackItemTransferIn(T)
            Next
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteItemTransferInWithSP, ListSqlParam.ToArray, True)

            Dim Temp As DbParameter
            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, _ErrorParamText, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault

            Dim Message As String = ""
            Message = DBParameterValueToString(Temp)

            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, XMLParameter, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault

            OldObject = DBParameterValueToXElement(Temp)

            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, ParamSuccessCount, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault
            Dim iResult As Integer
            iResult = DBParameterValueToInteger(Temp)

            ' A list the procedure deletes none of takes back no stock either.
            If IsCommit Then
                If iResult > 0 Then Commit() Else RollBack()
            End If

            If Not Message Is Nothing AndAlso Not Message.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, Message, ErrorInfo.ErrorType.Critical))
            End If

            If iResult > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, iResult & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))

                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

#Region " Printer "

    Public Function DeletePrinterWithSP(EditedPrinter As List(Of Printer), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim AuthorizedUser As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.Printer, AuthorizedUser) Then
                    Return False
                End If
            End If
            BeginTransaction()

            'array
            Dim ListNo As String = ""
            Dim ListNoArray = From row In EditedPrinter
                              Select row.PrinterNo
            ListNo = String.Join(",", ListNoArray.ToArray)

            Dim ListSqlParam As New List(Of DbParameter)
            Dim Param As SqlClient.SqlParameter
            'header
            Param = New SqlClient.SqlParameter("@ListNo", ListNo) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter("@QuickCalc", QuickCalc) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter("@IsCommit", IsCommit) : ListSqlParam.Add(Param)
            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlClient.SqlParameter("@UserName", UserName) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1) : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml) : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int) : Param.Value = 0 : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeletePrinterWithSP, ListSqlParam.ToArray, True)

            Dim Temp As DbParameter
            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, _ErrorParamText, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault

            Dim Message As String = ""
            Message = DBParameterValueToString(Temp)

            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, XMLParameter, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault

            OldObject = DBParameterValueToXElement(Temp)

            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, ParamSuccessCount, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault
            Dim iResult As Integer
            iResult = DBParameterValueToInteger(Temp)

            If IsCommit Then Commit()

            If Not Message Is Nothing AndAlso Not Message.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, Message, ErrorInfo.ErrorType.Critical))
            End If

            If iResult > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, iResult & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))

                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

#Region "Voucher"

    Public Function DeleteVoucherWithSP(EditedVoucher As List(Of Voucher), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim AuthorizedUser As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.Voucher, AuthorizedUser) Then
                    Return False
                End If
            End If
            BeginTransaction()

            'array
            Dim ListNo As String = ""
            Dim ListNoArray = From row In EditedVoucher
                              Select row.VoucherID
            ListNo = String.Join(",", ListNoArray.ToArray)

            Dim ListSqlParam As New List(Of DbParameter)
            Dim Param As SqlClient.SqlParameter
            'header
            Param = New SqlClient.SqlParameter("@ListNo", ListNo) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter("@QuickCalc", QuickCalc) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter("@IsCommit", IsCommit) : ListSqlParam.Add(Param)
            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlClient.SqlParameter("@UserName", UserName) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1) : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml) : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int) : Param.Value = 0 : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteVoucherWithSP, ListSqlParam.ToArray, True)

            Dim Temp As DbParameter
            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, _ErrorParamText, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault

            Dim Message As String = ""
            Message = DBParameterValueToString(Temp)

            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, XMLParameter, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault

            OldObject = DBParameterValueToXElement(Temp)

            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, ParamSuccessCount, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault
            Dim iResult As Integer
            iResult = DBParameterValueToInteger(Temp)

            If IsCommit Then Commit()

            If Not Message Is Nothing AndAlso Not Message.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, Message, ErrorInfo.ErrorType.Critical))
            End If

            If iResult > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, iResult & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))

                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function


#End Region

#Region " Request Info "

    Public Function DeleteRequestInfoWithSP(EditedRequestInfo As List(Of POSRequestInfo), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim AuthorizedUser As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.POSRequestInfo, AuthorizedUser) Then
                    Return False
                End If
            End If
            BeginTransaction()

            'array
            Dim ListNo As String = ""
            Dim ListNoArray = From row In EditedRequestInfo
                              Select row.POSRequestInfoNo
            ListNo = String.Join(",", ListNoArray.ToArray)

            Dim ListSqlParam As New List(Of DbParameter)
            Dim Param As SqlClient.SqlParameter
            'header
            Param = New SqlClient.SqlParameter("@ListNo", ListNo) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter("@QuickCalc", QuickCalc) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter("@IsCommit", IsCommit) : ListSqlParam.Add(Param)
            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlClient.SqlParameter("@UserName", UserName) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1) : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml) : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int) : Param.Value = 0 : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteRequestInfoWithSP, ListSqlParam.ToArray, True)

            Dim Temp As DbParameter
            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, _ErrorParamText, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault

            Dim Message As String = ""
            Message = DBParameterValueToString(Temp)

            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, XMLParameter, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault

            OldObject = DBParameterValueToXElement(Temp)

            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, ParamSuccessCount, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault
            Dim iResult As Integer
            iResult = DBParameterValueToInteger(Temp)

            If IsCommit Then Commit()

            If Not Message Is Nothing AndAlso Not Message.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, Message, ErrorInfo.ErrorType.Critical))
            End If

            If iResult > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, iResult & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))

                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function


#End Region

    Public Function DeletePurchasePriceScheduleWithSP(EditedPurchasePriceSchedule As List(Of PurchasePriceSchedule), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try

            BeginTransaction()

            'array
            Dim ListNo As String = ""
            Dim ListNoArray = From row In EditedPurchasePriceSchedule
                              Select row.No
            ListNo = String.Join(",", ListNoArray.ToArray)

            Dim ListSqlParam As New List(Of DbParameter)
            Dim Param As SqlClient.SqlParameter
            'header
            Param = New SqlClient.SqlParameter("@ListNo", ListNo) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter("@QuickCalc", QuickCalc) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter("@IsCommit", IsCommit) : ListSqlParam.Add(Param)
            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            Param = New SqlClient.SqlParameter("@UserName", UserName) : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1) : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(XMLParameter, SqlDbType.Xml) : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)
            Param = New SqlClient.SqlParameter(ParamSuccessCount, SqlDbType.Int) : Param.Value = 0 : Param.Direction = ParameterDirection.Output : ListSqlParam.Add(Param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeletePurchasePriceScheduleWithSP, ListSqlParam.ToArray, True)

            Dim Temp As DbParameter
            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, _ErrorParamText, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault

            Dim Message As String = ""
            Message = DBParameterValueToString(Temp)

            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, XMLParameter, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault

            OldObject = DBParameterValueToXElement(Temp)

            Temp = (From row In ListSqlParam
                    Where String.Equals(row.ParameterName, ParamSuccessCount, StringComparison.InvariantCultureIgnoreCase)
                    Select row).FirstOrDefault
            Dim iResult As Integer
            iResult = DBParameterValueToInteger(Temp)

            If IsCommit Then Commit()

            If Not Message Is Nothing AndAlso Not Message.Trim = "" Then
                OnErrorOccured(Me, New ErrorInfo(1, Message, ErrorInfo.ErrorType.Critical))
            End If

            If iResult > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, iResult & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))

                Return True
            Else
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                Return False
            End If

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region


End Class
End Namespace
