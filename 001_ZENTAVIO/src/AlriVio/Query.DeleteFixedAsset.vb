Imports IxroRel.AdoNetOOP
Imports System.Text.RegularExpressions
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


    Public Function DeleteTechnicianFieldReportWithSP(Data As List(Of TechnicianFieldReport), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim CheckDeleteAuth As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.TechnicianFieldReport, CheckDeleteAuth) Then Return False
            End If
            BeginTransaction()
            Dim ListNo As String = ""
            ' Join Id
            Dim IdList = From i In Data Select i.TechnicianFieldReportNo
            ' Finish Id

            ListNo = String.Join(",", IdList.ToArray())

            ' Prepare for parameter
            Dim Params As New List(Of DbParameter)
            Dim param As DbParameter

            ' a. ListNo
            param = New SqlParameter("@ListNo", ListNo)
            Params.Add(param)

            ' b. QuickCalc
            param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(param)

            ' b. IsCommit
            param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(param)

            ' b. User Name
            Dim UName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", UName)
            Params.Add(param)

            ' c. Error Param Output
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ' d. Old Object (XElement) Param Output
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ' e. Number of Success Deleted Found
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTechnicianFieldReportWithSP, Params.ToArray, True)

            Dim ErrorParam As DbParameter = (From p As DbParameter In Params
                                             Where p.ParameterName = _ErrorParamText
                                             Select p).FirstOrDefault

            Dim ErrorMsg As String = ""
            ErrorMsg = DBParameterValueToString(ErrorParam)


            Dim XMLParam As DbParameter = (From p As DbParameter In Params
                                           Where p.ParameterName = XMLParameter
                                           Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(XMLParam)

            Dim CountParam As DbParameter = (From p As DbParameter In Params
                                             Where p.ParameterName = ParamSuccessCount
                                             Select p).FirstOrDefault

            Dim SuccessCount As Integer = DBParameterValueToInteger(CountParam)
            ' An edit's delete that removes nothing is rolled back: the edit goes no further.
            If IsCommit Then
                Commit()
            ElseIf SuccessCount = 0 Then
                RollBack()
            End If
            If ErrorMsg IsNot Nothing AndAlso ErrorMsg.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMsg, ErrorInfo.ErrorType.Critical))
            End If
            If SuccessCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If

        Catch Ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, Ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    Public Function DeleteFixedAssetWithSP(EditedFA As List(Of FixedAsset), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim CheckDeleteAuth As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.Asset, CheckDeleteAuth) Then Return False
            End If
            BeginTransaction()
            Dim ListNo As String = ""
            ' Join Id
            Dim IdList = From i In EditedFA Select i.FixedAssetNo
            ' Finish Id


            ListNo = String.Join(",", IdList.ToArray())

            ' Prepare for parameter
            Dim Params As New List(Of DbParameter)
            Dim param As DbParameter

            ' a. ListNo
            param = New SqlParameter("@ListNo", ListNo)
            Params.Add(param)

            ' b. QuickCalc
            param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(param)

            ' b. IsCommit
            param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(param)

            ' b. User Name
            Dim UName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", UName)
            Params.Add(param)

            ' c. Error Param Output
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ' d. Old Object (XElement) Param Output
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ' e. Number of Success Deleted Found
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ' As DeleteFixedAsset: each asset's journal (its purchase and posted depreciation) is taken back.
            For Each FA In EditedFA
                DeleteAccountHistory(FA.FixedAssetNo)
            Next
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteFixedAssetWithSP, Params.ToArray, True)

            Dim ErrorParam As DbParameter = (From p As DbParameter In Params
                                             Where p.ParameterName = _ErrorParamText
                                             Select p).FirstOrDefault

            Dim ErrorMsg As String = ""
            ErrorMsg = DBParameterValueToString(ErrorParam)


            Dim XMLParam As DbParameter = (From p As DbParameter In Params
                                           Where p.ParameterName = XMLParameter
                                           Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(XMLParam)

            Dim CountParam As DbParameter = (From p As DbParameter In Params
                                             Where p.ParameterName = ParamSuccessCount
                                             Select p).FirstOrDefault

            Dim SuccessCount As Integer = DBParameterValueToInteger(CountParam)
            ' A list the procedure deletes none of takes back no journal either.
            If IsCommit Then
                If SuccessCount > 0 Then Commit() Else RollBack()
            End If
            If ErrorMsg IsNot Nothing AndAlso ErrorMsg.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMsg, ErrorInfo.ErrorType.Critical))
            End If
            If SuccessCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If

        Catch Ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, Ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    Public Function DeleteFixedAssetTypeWithSP(EditedFixedAssetType As List(Of FixedAssetType), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim CheckDeleteAuth As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.JenisAsset, CheckDeleteAuth) Then Return False
            End If
            BeginTransaction()
            Dim ListNo As String = ""
            ' Join Id
            Dim IdList = From i In EditedFixedAssetType Select i.FixedAssetTypeNo
            ' Finish Id

            ListNo = String.Join(",", IdList.ToArray())

            ' Prepare for parameter
            Dim Params As New List(Of DbParameter)
            Dim param As DbParameter

            ' a. ListNo
            param = New SqlParameter("@ListNo", ListNo)
            Params.Add(param)

            ' b. QuickCalc
            param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(param)

            ' b. IsCommit
            param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(param)

            ' b. User Name
            Dim UName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", UName)
            Params.Add(param)

            ' c. Error Param Output
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ' d. Old Object (XElement) Param Output
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ' e. Number of Success Deleted Found
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteFixedAssetTypeWithSP, Params.ToArray, True)

            Dim ErrorParam As DbParameter = (From p As DbParameter In Params
                                             Where p.ParameterName = _ErrorParamText
                                             Select p).FirstOrDefault

            Dim ErrorMsg As String = ""
            ErrorMsg = DBParameterValueToString(ErrorParam)


            Dim XMLParam As DbParameter = (From p As DbParameter In Params
                                           Where p.ParameterName = XMLParameter
                                           Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(XMLParam)

            Dim CountParam As DbParameter = (From p As DbParameter In Params
                                             Where p.ParameterName = ParamSuccessCount
                                             Select p).FirstOrDefault

            Dim SuccessCount As Integer = DBParameterValueToInteger(CountParam)
            If IsCommit Then
                Commit()
            End If
            If ErrorMsg IsNot Nothing AndAlso ErrorMsg.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMsg, ErrorInfo.ErrorType.Critical))
            End If
            If SuccessCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If

        Catch Ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, Ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    Public Function DeleteJobTypeWithSP(Data As List(Of JobType), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim CheckDeleteAuth As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.JobType, CheckDeleteAuth) Then Return False
            End If
            BeginTransaction()
            Dim ListNo As String = ""
            ' Join Id
            Dim IdList = From i In Data Select i.JobTypeNo
            ' Finish Id

            ListNo = String.Join(",", IdList.ToArray())

            ' Prepare for parameter
            Dim Params As New List(Of DbParameter)
            Dim param As DbParameter

            ' a. ListNo
            param = New SqlParameter("@ListNo", ListNo)
            Params.Add(param)

            ' b. QuickCalc
            param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(param)

            ' b. IsCommit
            param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(param)

            ' b. User Name
            Dim UName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", UName)
            Params.Add(param)

            ' c. Error Param Output
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            Params.Add(param)


            ' e. Number of Success Deleted Found
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteJobTypeWithSP, Params.ToArray, True)

            Dim ErrorParam As DbParameter = (From p As DbParameter In Params
                                             Where p.ParameterName = _ErrorParamText
                                             Select p).FirstOrDefault

            Dim ErrorMsg As String = ""
            ErrorMsg = DBParameterValueToString(ErrorParam)


            Dim XMLParam As DbParameter = (From p As DbParameter In Params
                                           Where p.ParameterName = XMLParameter
                                           Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(XMLParam)

            Dim CountParam As DbParameter = (From p As DbParameter In Params
                                             Where p.ParameterName = ParamSuccessCount
                                             Select p).FirstOrDefault

            Dim SuccessCount As Integer = DBParameterValueToInteger(CountParam)
            If IsCommit Then
                Commit()
            End If
            If ErrorMsg IsNot Nothing AndAlso ErrorMsg.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMsg, ErrorInfo.ErrorType.Critical))
            End If
            If SuccessCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If

        Catch Ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, Ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    Public Function DeleteGroupWithSP(EditedGroup As List(Of Group), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim CheckDeleteAuth As User = Nothing
            If IsCommit Then
                If Not CheckDeleteAuthorization(ModuleItemTypes.Group, CheckDeleteAuth) Then Return False
            End If
            BeginTransaction()
            Dim ListNo As String = ""
            ' Join Id
            Dim IdList = From i In EditedGroup Select i.GroupNo
            ' Finish Id


            ListNo = String.Join(",", IdList.ToArray())

            ' Prepare for parameter
            Dim Params As New List(Of DbParameter)
            Dim param As DbParameter

            ' a. ListNo
            param = New SqlParameter("@ListNo", ListNo)
            Params.Add(param)

            ' b. QuickCalc
            param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(param)

            ' b. IsCommit
            param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(param)

            ' b. User Name
            Dim UName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            param = New SqlParameter("@UserName", UName)
            Params.Add(param)

            ' c. Error Param Output
            param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ' d. Old Object (XElement) Param Output
            param = New SqlParameter(XMLParameter, SqlDbType.Xml)
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ' e. Number of Success Deleted Found
            param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            param.Value = 0
            param.Direction = ParameterDirection.Output
            Params.Add(param)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteGroupWithSP, Params.ToArray, True)

            Dim ErrorParam As DbParameter = (From p As DbParameter In Params
                                             Where p.ParameterName = _ErrorParamText
                                             Select p).FirstOrDefault

            Dim ErrorMsg As String = ""
            ErrorMsg = DBParameterValueToString(ErrorParam)


            Dim XMLParam As DbParameter = (From p As DbParameter In Params
                                           Where p.ParameterName = XMLParameter
                                           Select p).FirstOrDefault
            OldObject = DBParameterValueToXElement(XMLParam)

            Dim CountParam As DbParameter = (From p As DbParameter In Params
                                             Where p.ParameterName = ParamSuccessCount
                                             Select p).FirstOrDefault

            Dim SuccessCount As Integer = DBParameterValueToInteger(CountParam)
            If IsCommit Then
                Commit()
            End If
            If ErrorMsg IsNot Nothing AndAlso ErrorMsg.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrorMsg, ErrorInfo.ErrorType.Critical))
            End If
            If SuccessCount > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, SuccessCount & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch Ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, Ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

End Class
End Namespace
