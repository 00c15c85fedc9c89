Imports IxroRel.AdoNetOOP
Imports System.Data.Linq
Imports System.Xml.Serialization
Imports System.Linq
Imports System.Data.Linq.SqlClient
Imports System.Transactions
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    ' untuk query get xml master by code

    Public Function DeleteJournalTemplateWithSP(EditedObject As List(Of JournalTemplate), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim user As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(Query.ModuleItemTypes.JournalTemplate, user) Then
                Return False
            End If
        End If
        Try
            BeginTransaction()
            Dim listNo As String = ""
            Dim ids = EditedObject.Select(Function(x) x.JournalTemplateNo)
            listNo = String.Join(",", ids.ToArray())
            Dim params As New List(Of DbParameter)
            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", listNo)
            params.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            params.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            params.Add(param)
            Dim userName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", userName)
            params.Add(param)
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            params.Add(param)
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            params.Add(param)
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            params.Add(param)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteJournalTemplateWithSP, params.ToArray(), True)
            Dim outParam As DbParameter = (From p In params Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
            Dim errorText As String = ""
            errorText = DBParameterValueToString(outParam)
            outParam = (From p In params Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
            OldObject = DBParameterValueToXElement(outParam)
            outParam = (From p In params Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
            Dim successCount As Integer = DBParameterValueToInteger(outParam)
            If IsCommit Then Commit()
            If errorText IsNot Nothing AndAlso errorText.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, errorText, ErrorInfo.ErrorType.Critical))
            End If
            If successCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, CStr(successCount) & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    Public Function DeleteProductSerialNumberWithSP(NewSN As List(Of ProductSerialNumber), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim user As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(Query.ModuleItemTypes.SN, user) Then
                Return False
            End If
        End If
        Try
            BeginTransaction()
            Dim listNo As String = ""
            Dim serials = NewSN.Select(Function(x) x.ProductSerialNumberNo)
            listNo = String.Join(",", serials.ToArray())
            Dim params As New List(Of DbParameter)
            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", listNo)
            params.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            params.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            params.Add(param)
            Dim userName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", userName)
            params.Add(param)
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            params.Add(param)
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            params.Add(param)
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            params.Add(param)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteProductSerialNumberWithSP, params.ToArray(), True)
            Dim outParam As DbParameter = (From p In params Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
            Dim errorText As String = ""
            errorText = DBParameterValueToString(outParam)
            outParam = (From p In params Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
            OldObject = DBParameterValueToXElement(outParam)
            outParam = (From p In params Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
            Dim successCount As Integer = DBParameterValueToInteger(outParam)
            If IsCommit Then Commit()
            If errorText IsNot Nothing AndAlso errorText.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, errorText, ErrorInfo.ErrorType.Critical))
            End If
            If successCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, CStr(successCount) & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    Public Function DeleteSalesPriceScheduleWithSP(EditedSalesPriceSchedule As List(Of SalesPriceSchedule), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            BeginTransaction()
            Dim listNo As String = ""
            Dim ids = EditedSalesPriceSchedule.Select(Function(x) x.No)
            listNo = String.Join(",", ids.ToArray())
            Dim params As New List(Of DbParameter)
            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", listNo)
            params.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            params.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            params.Add(param)
            Dim userName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", userName)
            params.Add(param)
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            params.Add(param)
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            params.Add(param)
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            params.Add(param)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSalesPriceScheduleWithSP, params.ToArray(), True)
            Dim outParam As DbParameter = (From p In params Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
            Dim errorText As String = ""
            errorText = DBParameterValueToString(outParam)
            outParam = (From p In params Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
            OldObject = DBParameterValueToXElement(outParam)
            outParam = (From p In params Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
            Dim successCount As Integer = DBParameterValueToInteger(outParam)
            If IsCommit Then Commit()
            If errorText IsNot Nothing AndAlso errorText.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, errorText, ErrorInfo.ErrorType.Critical))
            End If
            If successCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, CStr(successCount) & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    Public Function DeletePromoWithSP(EditedPromo As List(Of Promo), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim user As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(Query.ModuleItemTypes.Promo, user) Then
                    Return False
                End If
            End If
            BeginTransaction()
            Dim listNo As String = ""
            Dim ids = EditedPromo.Select(Function(x) x.PromoNo)
            listNo = String.Join(",", ids.ToArray())
            Dim params As New List(Of DbParameter)
            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", listNo)
            params.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            params.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            params.Add(param)
            Dim userName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", userName)
            params.Add(param)
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            params.Add(param)
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            params.Add(param)
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            params.Add(param)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeletePromoWithSP, params.ToArray(), True)
            Dim outParam As DbParameter = (From p In params Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
            Dim errorText As String = ""
            errorText = DBParameterValueToString(outParam)
            outParam = (From p In params Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
            OldObject = DBParameterValueToXElement(outParam)
            outParam = (From p In params Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
            Dim successCount As Integer = DBParameterValueToInteger(outParam)
            If IsCommit Then Commit()
            If errorText IsNot Nothing AndAlso errorText.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, errorText, ErrorInfo.ErrorType.Critical))
            End If
            If successCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, CStr(successCount) & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    Public Function DeletePaymentMethodeWithSP(EditedMethode As List(Of PaymentMethod), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim user As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(Query.ModuleItemTypes.PaymentMethode, user) Then
                    Return False
                End If
            End If
            BeginTransaction()
            Dim listNo As String = ""
            Dim ids = EditedMethode.Select(Function(x) x.PaymentMethodNo)
            listNo = String.Join(",", ids.ToArray())
            Dim params As New List(Of DbParameter)
            Dim param As SqlParameter
            param = New SqlParameter("@ListNo", listNo)
            params.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            params.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            params.Add(param)
            Dim userName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", userName)
            params.Add(param)
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            params.Add(param)
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            params.Add(param)
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            params.Add(param)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeletePaymentMethodeWithSP, params.ToArray(), True)
            Dim outParam As DbParameter = (From p In params Where p.ParameterName = _ErrorParamText Select p).FirstOrDefault()
            Dim errorText As String = ""
            errorText = DBParameterValueToString(outParam)
            outParam = (From p In params Where p.ParameterName = XMLParameter Select p).FirstOrDefault()
            OldObject = DBParameterValueToXElement(outParam)
            outParam = (From p In params Where p.ParameterName = ParamSuccessCount Select p).FirstOrDefault()
            Dim successCount As Integer = DBParameterValueToInteger(outParam)
            If IsCommit Then Commit()
            If errorText IsNot Nothing AndAlso errorText.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, errorText, ErrorInfo.ErrorType.Critical))
            End If
            If successCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, CStr(successCount) & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

End Class
End Namespace
