' Deletes batches of products, customers, reject reasons, prospective customers and salesman
' attendance records, each with a single stored-procedure call inside a transaction managed by the
' SQLFramework base class. Every method follows the same path. When IsCommit is True it first
' checks delete rights. It then begins a transaction and joins the record numbers into a
' comma-separated @ListNo, which it sends along with QuickCalc, IsCommit and the login user name.
' After the call it reads back three output parameters: an error text, an XML snapshot handed out
' through OldObject, and a success count that decides the Boolean result and the messages raised
' through OnErrorOccured. Any exception rolls back and makes the method yield False.
Imports System.Data.SqlClient
Imports System.Transactions
Imports System.Transactions.IsolationLevel
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports IxroRel.CalcEngine.Token
Imports IxroRel.CalcEngine
Imports ZENTAVIO.AlriVio.Base
Imports System.Web.HttpUtility
Imports System.Xml
Imports System.Data.Common
Imports ZENTAVIO.AlriVio.Classes
Imports Newtonsoft.Json

Namespace AlriVio
    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Properties"
#End Region

#Region "Functions"

        ''' <summary>
        ''' Deletes the given products in one call to the multi-delete procedure. With IsCommit
        ''' False the call is a preview: no rights check, no Commit (a RollBack when it deleted
        ''' nothing) and no count message. OldObject receives the procedure's XML output in both
        ''' modes.
        ''' </summary>
        Public Function DeleteProductWithSP(EditedProduct As List(Of Product), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            Try
                Dim IsAuthorized As Boolean
                ' LoginEmployee starts as Nothing and is handed to each CheckDeleteAuthorization
                ' call in the loop; nothing later in this method reads it.
                Dim LoginEmployee As User = Nothing


                ' Rights are checked item by item before any transaction begins, so a refusal
                ' returns False without touching the database and without raising a message from
                ' this method. An item whose ProductTypeNo matches none of the four types passes
                ' unchecked. Three inventory items trigger three identical Persediaan checks.
                If IsCommit Then
                    For Each itm In EditedProduct
                        If itm.ProductTypeNo = EnumProductType.Inventory Then

                            IsAuthorized = CheckDeleteAuthorization(ModuleItemTypes.Persediaan, LoginEmployee)
                            If Not IsAuthorized Then
                                ' Assigning to the function name and exiting returns False, so one
                                ' refused item stops the whole batch, including items that already
                                ' passed.
                                DeleteProductWithSP = False
                                Exit Function
                            End If
                        ElseIf itm.ProductTypeNo = EnumProductType.NonInventory Then

                            IsAuthorized = CheckDeleteAuthorization(ModuleItemTypes.NonPersediaan, LoginEmployee)
                            If Not IsAuthorized Then
                                DeleteProductWithSP = False
                                Exit Function
                            End If
                        ElseIf itm.ProductTypeNo = EnumProductType.Service Then

                            IsAuthorized = CheckDeleteAuthorization(ModuleItemTypes.Jasa, LoginEmployee)
                            If Not IsAuthorized Then
                                DeleteProductWithSP = False
                                Exit Function
                            End If
                        ElseIf itm.ProductTypeNo = EnumProductType.Group Then
                            IsAuthorized = CheckDeleteAuthorization(ModuleItemTypes.ProductGroup, LoginEmployee)
                            If Not IsAuthorized Then
                                DeleteProductWithSP = False
                                Exit Function
                            End If
                        End If

                    Next
                End If

                ' The transaction begins only after every rights check has passed; the Commit,
                ' RollBack and catch block below all act on it.
                BeginTransaction()

                Dim ListNo As String = ""
                Dim rows = From myRow As Product In EditedProduct Select myRow.ProductNo
                ' Example: products numbered 5, 12 and 40 give ListNo "5,12,40". An empty list
                ' gives an empty string, and duplicates such as "5,5" are kept, so splitting and
                ' matching the numbers is left to the procedure.
                ListNo = String.Join(",", rows.ToArray())

                Dim qparam As New List(Of DbParameter)
                Dim param As SqlParameter

                param = New SqlParameter("@ListNo", ListNo)
                qparam.Add(param)

                param = New SqlParameter("@QuickCalc", QuickCalc)
                qparam.Add(param)

                ' The procedure receives IsCommit as well, so the same call serves both a preview
                ' and a real delete.
                param = New SqlParameter("@IsCommit", IsCommit)
                qparam.Add(param)

                ' Without a logged-in user, the procedure receives an empty user name rather than
                ' a null.
                Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
                param = New SqlParameter("@UserName", UserName)
                qparam.Add(param)

                ' A size of -1 makes this varchar(max), so long error text from the procedure is
                ' not cut short.
                param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                param = New SqlParameter(XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                ' The count starts at 0. After the call it decides both the Boolean result and
                ' which message is raised.
                param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteProductWithSP, qparam.ToArray, True)

                Dim dbParam As DbParameter
                ' Output values are read back from the same parameter objects held in qparam,
                ' matched by name. FirstOrDefault yields Nothing if no name matches, and the
                ' conversion helpers receive that value as it is.
                dbParam = (From myParam As DbParameter In qparam
                               Where myParam.ParameterName = _ErrorParamText
                               Select myParam).FirstOrDefault

                Dim ErrorMsgString As String = ""
                ErrorMsgString = DBParameterValueToString(dbParam)

                dbParam = (From myParam As DbParameter In qparam
                              Where myParam.ParameterName = XMLParameter
                              Select myParam).FirstOrDefault
                ' OldObject is assigned in preview and real runs alike, before any Commit, so a
                ' caller can inspect it even when the result is False.
                OldObject = DBParameterValueToXElement(dbParam)

                dbParam = (From myParam As DbParameter In qparam
                               Where myParam.ParameterName = ParamSuccessCount
                               Select myParam).FirstOrDefault
                Dim RowEffected As Integer = DBParameterValueToInteger(dbParam)

                ' Commit is called only on a real run. A preview still returns OldObject and the
                ' count but never reaches Commit; one that deleted nothing is rolled back, as the
                ' edit that runs it goes no further.
                If IsCommit Then
                    Commit()
                ElseIf RowEffected = 0 Then
                    RollBack()
                End If

                ' Non-blank error text from the procedure is raised as Critical in preview as well
                ' as on a real run. Because this happens before the count check, one call can
                ' report an error and then a success message.
                If Not ErrorMsgString Is Nothing AndAlso Not ErrorMsgString.Trim = "" Then
                    OnErrorOccured(Me, New ErrorInfo(1, ErrorMsgString, ErrorInfo.ErrorType.Critical))
                End If

                ' Example: a real run with RowEffected 3 raises "3" followed by _SuccessDeleteMsg
                ' as Information and returns True. A preview with the same count returns True
                ' silently.
                If RowEffected > 0 Then
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, RowEffected & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                    End If
                    Return True
                Else
                    ' A count of 0 returns False in both modes, but only a real run raises
                    ' _NoDataDeletedMsg.
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                    End If
                    Return False
                End If
            Catch ex As Exception
                ' Any exception, whether from the procedure, the output conversions or Commit,
                ' rolls back and is raised as error 38. The function then ends without a Return,
                ' so it yields the Boolean default, False. OldObject keeps whatever it held when
                ' the exception struck.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Deletes customers the way DeleteProductWithSP deletes products, but with a single
        ''' Pelanggan rights check for the whole list instead of one check per item. It also passes
        ''' a contact-source number and the membership flag to the procedure.
        ''' </summary>
        Public Function DeleteCustomerWithSP(EditedCustomer As List(Of Customer), IsMembershipSystem As Boolean, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            Try
                Dim IsAuthorized As Boolean
                Dim LoginEmployee As User = Nothing


                ' The check does not depend on the list's contents, so a real run with an empty
                ' list is still refused when the user lacks Pelanggan rights.
                If IsCommit Then
                    IsAuthorized = CheckDeleteAuthorization(ModuleItemTypes.Pelanggan, LoginEmployee)
                    If Not IsAuthorized Then
                        DeleteCustomerWithSP = False
                        Exit Function
                    End If
                End If

                BeginTransaction()

                Dim ListNo As String = ""
                Dim rows = From myRow As Customer In EditedCustomer Select myRow.CustomerNo
                ' Built from CustomerNo; the list's order and any duplicates go straight into the
                ' comma-separated string.
                ListNo = String.Join(",", rows.ToArray())

                Dim qparam As New List(Of DbParameter)
                Dim param As SqlParameter

                param = New SqlParameter("@ListNo", ListNo)
                qparam.Add(param)

                param = New SqlParameter("@QuickCalc", QuickCalc)
                qparam.Add(param)

                param = New SqlParameter("@IsCommit", IsCommit)
                qparam.Add(param)
                ' CByte narrows the enum value to a Byte; a value above 255 would throw
                ' OverflowException here, and the catch block below would handle it.
                param = New SqlParameter("@ContactSourceNo", CByte(EnumContactSource.Customer))
                qparam.Add(param)

                ' IsMembershipSystem is only forwarded to the procedure; this method never
                ' branches on it.
                param = New SqlParameter("@IsMembershipSystem", IsMembershipSystem)
                qparam.Add(param)

                Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
                param = New SqlParameter("@UserName", UserName)
                qparam.Add(param)

                param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                param = New SqlParameter(XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteCustomerWithSP, qparam.ToArray, True)

                Dim dbParam As DbParameter
                dbParam = (From myParam As DbParameter In qparam
                               Where myParam.ParameterName = _ErrorParamText
                               Select myParam).FirstOrDefault

                Dim ErrorMsgString As String = ""
                ErrorMsgString = DBParameterValueToString(dbParam)

                dbParam = (From myParam As DbParameter In qparam
                              Where myParam.ParameterName = XMLParameter
                              Select myParam).FirstOrDefault
                ' As with products, the XML output reaches the caller whether or not anything is
                ' committed.
                OldObject = DBParameterValueToXElement(dbParam)

                dbParam = (From myParam As DbParameter In qparam
                               Where myParam.ParameterName = ParamSuccessCount
                               Select myParam).FirstOrDefault
                Dim RowEffected As Integer = DBParameterValueToInteger(dbParam)

                ' Only a real run commits. Unlike DeleteProductWithSP, this method calls neither
                ' Commit nor RollBack on any preview, including one that deleted nothing.
                If IsCommit Then
                    Commit()
                End If

                If Not ErrorMsgString Is Nothing AndAlso Not ErrorMsgString.Trim = "" Then
                    OnErrorOccured(Me, New ErrorInfo(1, ErrorMsgString, ErrorInfo.ErrorType.Critical))
                End If

                ' The result rests only on the procedure's count, not on the error text, so True
                ' can come back alongside a Critical error message.
                If RowEffected > 0 Then
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, RowEffected & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                    End If
                    Return True
                Else
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                    End If
                    Return False
                End If
            Catch ex As Exception
                ' Same recovery as the product delete: roll back, raise error 38, and return the
                ' implicit False.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Deletes reject reasons by RejectReasonNo after one RejectReason rights check. It sends
        ''' no contact-source or membership parameter and otherwise follows the customer delete step
        ''' for step.
        ''' </summary>
        Public Function DeleteRejectReasonWithSP(EditedRejcetReason As List(Of RejectReason), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            Try
                Dim IsAuthorized As Boolean
                Dim LoginEmployee As User = Nothing


                If IsCommit Then
                    IsAuthorized = CheckDeleteAuthorization(ModuleItemTypes.RejectReason, LoginEmployee)
                    If Not IsAuthorized Then
                        DeleteRejectReasonWithSP = False
                        Exit Function
                    End If
                End If

                BeginTransaction()

                Dim ListNo As String = ""
                Dim rows = From myRow As RejectReason In EditedRejcetReason Select myRow.RejectReasonNo
                ' Example: reject reasons 2 and 7 give "2,7"; nothing is validated before the
                ' call.
                ListNo = String.Join(",", rows.ToArray())

                Dim qparam As New List(Of DbParameter)
                Dim param As SqlParameter

                param = New SqlParameter("@ListNo", ListNo)
                qparam.Add(param)

                param = New SqlParameter("@QuickCalc", QuickCalc)
                qparam.Add(param)

                param = New SqlParameter("@IsCommit", IsCommit)
                qparam.Add(param)

                Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
                param = New SqlParameter("@UserName", UserName)
                qparam.Add(param)

                param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                param = New SqlParameter(XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                ' The procedure decides which of the listed numbers it actually deletes; only its
                ' success count comes back as a number.
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteRejectReasonWithSP, qparam.ToArray, True)

                Dim dbParam As DbParameter
                dbParam = (From myParam As DbParameter In qparam
                               Where myParam.ParameterName = _ErrorParamText
                               Select myParam).FirstOrDefault

                Dim ErrorMsgString As String = ""
                ErrorMsgString = DBParameterValueToString(dbParam)

                dbParam = (From myParam As DbParameter In qparam
                              Where myParam.ParameterName = XMLParameter
                              Select myParam).FirstOrDefault
                OldObject = DBParameterValueToXElement(dbParam)

                dbParam = (From myParam As DbParameter In qparam
                               Where myParam.ParameterName = ParamSuccessCount
                               Select myParam).FirstOrDefault
                Dim RowEffected As Integer = DBParameterValueToInteger(dbParam)

                ' As in the customer delete, a preview here reaches neither Commit nor RollBack.
                If IsCommit Then
                    Commit()
                End If

                If Not ErrorMsgString Is Nothing AndAlso Not ErrorMsgString.Trim = "" Then
                    OnErrorOccured(Me, New ErrorInfo(1, ErrorMsgString, ErrorInfo.ErrorType.Critical))
                End If

                ' On a real run exactly one of two messages follows the count, a success message
                ' for a count above 0 or _NoDataDeletedMsg for 0; a preview raises neither.
                If RowEffected > 0 Then
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, RowEffected & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                    End If
                    Return True
                Else
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                    End If
                    Return False
                End If
            Catch ex As Exception
                ' The rollback here also covers a failure inside Commit.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        Public Function DeleteProspectiveCustomerWithSP(EditedCustomer As List(Of ProspectiveCustomer), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            Try
                Dim IsAuthorized As Boolean
                Dim LoginEmployee As User = Nothing


                If IsCommit Then
                    IsAuthorized = CheckDeleteAuthorization(ModuleItemTypes.ProspectiveCustomer, LoginEmployee)
                    If Not IsAuthorized Then
                        DeleteProspectiveCustomerWithSP = False
                        Exit Function
                    End If
                End If

                BeginTransaction()

                Dim ListNo As String = ""
                Dim rows = From myRow As ProspectiveCustomer In EditedCustomer Select myRow.ProspectiveCustomerNo
                ListNo = String.Join(",", rows.ToArray())

                Dim qparam As New List(Of DbParameter)
                Dim param As SqlParameter

                param = New SqlParameter("@ListNo", ListNo)
                qparam.Add(param)

                param = New SqlParameter("@QuickCalc", QuickCalc)
                qparam.Add(param)

                param = New SqlParameter("@IsCommit", IsCommit)
                qparam.Add(param)
                ' Same parameter name as in the customer delete but with the ProspectiveCustomer
                ' value, so the procedure can tell the two contact sources apart by this number
                ' alone.
                param = New SqlParameter("@ContactSourceNo", CByte(EnumContactSource.ProspectiveCustomer))
                qparam.Add(param)

                Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
                param = New SqlParameter("@UserName", UserName)
                qparam.Add(param)

                param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                param = New SqlParameter(XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteProspectiveCustomerWithSP, qparam.ToArray, True)

                Dim dbParam As DbParameter
                dbParam = (From myParam As DbParameter In qparam
                               Where myParam.ParameterName = _ErrorParamText
                               Select myParam).FirstOrDefault

                Dim ErrorMsgString As String = ""
                ErrorMsgString = DBParameterValueToString(dbParam)

                dbParam = (From myParam As DbParameter In qparam
                              Where myParam.ParameterName = XMLParameter
                              Select myParam).FirstOrDefault
                ' OldObject is set before the commit decision, so a preview still hands back the
                ' procedure's XML.
                OldObject = DBParameterValueToXElement(dbParam)

                dbParam = (From myParam As DbParameter In qparam
                               Where myParam.ParameterName = ParamSuccessCount
                               Select myParam).FirstOrDefault
                Dim RowEffected As Integer = DBParameterValueToInteger(dbParam)

                ' A preview leaves this method without Commit or RollBack, as in the customer and
                ' reject-reason deletes.
                If IsCommit Then
                    Commit()
                End If

                If Not ErrorMsgString Is Nothing AndAlso Not ErrorMsgString.Trim = "" Then
                    OnErrorOccured(Me, New ErrorInfo(1, ErrorMsgString, ErrorInfo.ErrorType.Critical))
                End If

                ' A count of 0 returns False even when the error text was empty, and on a real run
                ' _NoDataDeletedMsg is raised as Critical.
                If RowEffected > 0 Then
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, RowEffected & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                    End If
                    Return True
                Else
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                    End If
                    Return False
                End If
            Catch ex As Exception
                ' Rolls back and reports error 38, and the method then returns False by default.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Deletes salesman attendance records after one SalesmanAttendence rights check, using the
        ''' same parameter set as the reject-reason delete.
        ''' </summary>
        Public Function DeleteSalesmanAttendanceWithSP(SalesmanAttendance As List(Of SalesmanAttendence), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            Try
                Dim IsAuthorized As Boolean
                Dim LoginEmployee As User = Nothing


                If IsCommit Then
                    IsAuthorized = CheckDeleteAuthorization(ModuleItemTypes.SalesmanAttendence, LoginEmployee)
                    If Not IsAuthorized Then
                        DeleteSalesmanAttendanceWithSP = False
                        Exit Function
                    End If
                End If

                BeginTransaction()

                Dim ListNo As String = ""
                ' Attendance records are keyed by their No field; example: records 10 and 11 give
                ' "10,11".
                Dim rows = From myRow As SalesmanAttendence In SalesmanAttendance Select myRow.No
                ListNo = String.Join(",", rows.ToArray())

                Dim qparam As New List(Of DbParameter)
                Dim param As SqlParameter

                param = New SqlParameter("@ListNo", ListNo)
                qparam.Add(param)

                param = New SqlParameter("@QuickCalc", QuickCalc)
                qparam.Add(param)

                param = New SqlParameter("@IsCommit", IsCommit)
                qparam.Add(param)

                Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
                param = New SqlParameter("@UserName", UserName)
                qparam.Add(param)

                param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                param = New SqlParameter(XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                qparam.Add(param)

                ' Only the procedure name differs from the reject-reason call; every input and
                ' output parameter matches it by name.
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSalesmanAttendanceWithSP, qparam.ToArray, True)

                Dim dbParam As DbParameter
                dbParam = (From myParam As DbParameter In qparam
                               Where myParam.ParameterName = _ErrorParamText
                               Select myParam).FirstOrDefault

                Dim ErrorMsgString As String = ""
                ErrorMsgString = DBParameterValueToString(dbParam)

                dbParam = (From myParam As DbParameter In qparam
                              Where myParam.ParameterName = XMLParameter
                              Select myParam).FirstOrDefault
                OldObject = DBParameterValueToXElement(dbParam)

                dbParam = (From myParam As DbParameter In qparam
                               Where myParam.ParameterName = ParamSuccessCount
                               Select myParam).FirstOrDefault
                ' A missing or null count leaves the result to DBParameterValueToInteger, and that
                ' value alone decides True or False below.
                Dim RowEffected As Integer = DBParameterValueToInteger(dbParam)

                ' Only a real run commits; a preview here is neither committed nor rolled back by
                ' this method.
                If IsCommit Then
                    Commit()
                End If

                If Not ErrorMsgString Is Nothing AndAlso Not ErrorMsgString.Trim = "" Then
                    OnErrorOccured(Me, New ErrorInfo(1, ErrorMsgString, ErrorInfo.ErrorType.Critical))
                End If

                ' On a real run the success message puts the count before _SuccessDeleteMsg; a
                ' preview returns True or False without any message.
                If RowEffected > 0 Then
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, RowEffected & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                    End If
                    Return True
                Else
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                    End If
                    Return False
                End If
            Catch ex As Exception
                ' Rolls back and reports error 38; the method then ends with its default result,
                ' False.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function
#End Region

    End Class
End Namespace
