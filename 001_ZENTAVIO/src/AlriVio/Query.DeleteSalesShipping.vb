' Deletes batches of sales quotations, sales orders, delivery orders and two kinds of shipping
' records, each through its own stored procedure on this partial Query class. Every method follows
' the same path. When IsCommit is True it first runs a delete-authorization check, then it calls
' BeginTransaction. It sends the document numbers joined by commas, plus session values, and reads
' back three outputs: an error text, an XML value handed back through the ByRef argument, and a
' deleted-record count. The count and IsCommit decide whether to commit, roll back or leave the
' transaction open, and results are reported through OnErrorOccured. The sales-order and
' delivery-order methods also make per-document calls inside the transaction before the procedure
' runs.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP

Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework

        ''' <summary>
        ''' Deletes the given quotations in one procedure call inside a transaction. Returns True
        ''' only when the procedure reports at least one removed record. When IsCommit is False this
        ''' is the first step of an edit: no authorization check, no commit (the save that follows
        ''' commits), and no success or "nothing deleted" message; a delete that removes nothing is
        ''' rolled back, as the caller goes no further. Any exception ends in the Catch, and the
        ''' function then returns the Boolean default, False.
        ''' </summary>
        Public Function DeleteSalesQuoatationWithSP(ByVal EditedSalesQuotation As List(Of SalesQuotation), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            Try
                Dim authorizedUser As User = Nothing
                If IsCommit Then
                    ' This return happens before BeginTransaction, so there is nothing to roll
                    ' back. authorizedUser is not read again in this method.
                    If CheckDeleteAuthorization(ModuleItemTypes.SalesQuotation, authorizedUser) = False Then
                        Return False
                    End If

                End If


                ' The Catch below relies on this transaction being open when it calls RollBack.
                BeginTransaction()
                Dim soNo As String = ""
                Dim ListSo = From data As SalesQuotation In EditedSalesQuotation Select data.SalesQuotationNo
                ' The numbers are joined without spaces, so quotations "A1" and "B2" give "A1,B2".
                ' An empty list gives an empty string, which is still sent to the procedure.
                soNo = String.Join(",", ListSo.ToArray)

                Dim cmdparams As New List(Of DbParameter)
                Dim param As SqlParameter
                param = New SqlParameter("@ListNo", soNo)
                cmdparams.Add(param)
                param = New SqlParameter("@QuickCalc", Me.QuickCalc)
                cmdparams.Add(param)
                param = New SqlParameter("@IsCommit", IsCommit)
                cmdparams.Add(param)
                ' With no logged-in user, the procedure gets an empty user name instead of a null
                ' value.
                Dim UserName As String = If(Me.LoginUser IsNot Nothing, Me.LoginUser.UserName, "")
                param = New SqlParameter("@UserName", UserName)
                cmdparams.Add(param)

                ' Size -1 makes this a varchar(max) output, so a long error text from the
                ' procedure is not cut short.
                param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)
                ' After execution, the XML in this output is converted and handed to the caller
                ' through OldObject, whatever the deleted count turns out to be.
                param = New SqlParameter(XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)

                ' Only a value above 0 read back from this output counts as success.
                param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSalesQuotationWithSP, cmdparams.ToArray, True)
                ' Output values are read back from the same parameter objects that were passed in,
                ' found by name. The DBParameterValueTo helpers turn them into a string, an
                ' XElement and an Integer.
                Dim errorParam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = _ErrorParamText Select data).FirstOrDefault
                Dim message As String = ""
                message = DBParameterValueToString(errorParam)

                Dim oldparam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = XMLParameter Select data).FirstOrDefault
                OldObject = DBParameterValueToXElement(oldparam)

                Dim successparam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = ParamSuccessCount Select data).FirstOrDefault
                Dim recordDeleted As Integer = DBParameterValueToInteger(successparam)
                ' On the IsCommit path this commits even when the count is 0. With IsCommit False
                ' and a positive count, the transaction stays open.
                If IsCommit Then
                    Me.Commit()
                ElseIf recordDeleted = 0 Then
                    Me.RollBack()
                End If
                ' For a null message, message?.Trim gives Nothing, and VB compares Nothing as
                ' equal to "", so only non-blank text is raised. It is raised even when records
                ' were deleted, so a caller can get both this and the success notice.
                If message?.Trim <> "" Then
                    OnErrorOccured(Me, New ErrorInfo(1, message, ErrorInfo.ErrorType.Critical))
                End If
                If recordDeleted > 0 Then
                    If IsCommit Then
                        ' The count comes first, so 3 deleted records produce "3" followed by the
                        ' _SuccessDeleteMsg text.
                        OnErrorOccured(Me, New ErrorInfo(1, recordDeleted & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                    End If
                    Return True
                Else
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                    End If
                    Return False
                End If


            Catch ex As Exception
                ' Error code 38 marks exceptions, while messages from the procedure use code 1. No
                ' Return follows, so the function returns False.
                Me.RollBack()
                OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Same flow as the quotation delete, applied to sales orders. It calls
        ''' ApplySalesOrderSources for each order before the procedure. On the IsCommit path it
        ''' commits only when the procedure reports deleted records. A positive count returns True;
        ''' any other outcome, including an exception caught below, returns False.
        ''' </summary>
        Public Function DeleteSOWithSP(ByVal EditedSO As List(Of SalesOrder), ByRef Oldobject As XElement, IsCommit As Boolean) As Boolean
            Try
                Dim authorizedUser As User = Nothing
                If IsCommit Then
                    ' Checked against the ModuleItemTypes.SO delete right. A refusal returns
                    ' before any transaction or ApplySalesOrderSources call.
                    If CheckDeleteAuthorization(ModuleItemTypes.SO, authorizedUser) = False Then
                        Return False
                    End If

                End If


                BeginTransaction()
                Dim soNo As String = ""
                ' Only SalesOrderNo is read from each order; other fields of the passed objects
                ' are not sent.
                Dim ListSo = From data As SalesOrder In EditedSO Select data.SalesOrderNo
                soNo = String.Join(",", ListSo.ToArray)

                Dim cmdparams As New List(Of DbParameter)
                Dim param As SqlParameter
                param = New SqlParameter("@ListNo", soNo)
                cmdparams.Add(param)
                param = New SqlParameter("@QuickCalc", Me.QuickCalc)
                cmdparams.Add(param)
                param = New SqlParameter("@IsCommit", IsCommit)
                cmdparams.Add(param)
                Dim UserName As String = If(Me.LoginUser IsNot Nothing, Me.LoginUser.UserName, "")
                param = New SqlParameter("@UserName", UserName)
                cmdparams.Add(param)

                param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)
                param = New SqlParameter(XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)

                param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)
                ' Runs once per order, inside the open transaction and before the procedure, with
                ' -1 as the second argument. Because it shares the transaction, each rollback
                ' below undoes it too. An empty list makes no calls.
                EditedSO.ForEach(Sub(S) ApplySalesOrderSources(S.SalesOrderNo, -1))
                ' The procedure runs only after every ApplySalesOrderSources call has finished.
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSOWithSP, cmdparams.ToArray, True)
                Dim errorParam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = _ErrorParamText Select data).FirstOrDefault
                Dim message As String = ""
                message = DBParameterValueToString(errorParam)

                Dim oldparam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = XMLParameter Select data).FirstOrDefault
                Oldobject = DBParameterValueToXElement(oldparam)

                Dim successparam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = ParamSuccessCount Select data).FirstOrDefault
                Dim recordDeleted As Integer = DBParameterValueToInteger(successparam)
                ' A list the procedure refuses (it deletes none) takes back nothing from its quotations
                ' either; the message is reported afterwards.
                If IsCommit Then
                    If recordDeleted > 0 Then Me.Commit() Else Me.RollBack()
                ElseIf recordDeleted = 0 Then
                    ' On the edit path, a positive count leaves both the procedure's work and the
                    ' ApplySalesOrderSources calls pending for the caller's save.
                    Me.RollBack()
                End If
                ' On the IsCommit path, this is raised after the commit or rollback above, so a
                ' handler sees the transaction already settled.
                If message?.Trim <> "" Then
                    OnErrorOccured(Me, New ErrorInfo(1, message, ErrorInfo.ErrorType.Critical))
                End If
                If recordDeleted > 0 Then
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, recordDeleted & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                    End If
                    Return True
                Else
                    If IsCommit Then
                        ' On the IsCommit path, this follows the rollback just above, so the user
                        ' sees the failure after the ApplySalesOrderSources calls have been
                        ' undone.
                        OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                    End If
                    Return False
                End If


            Catch ex As Exception
                ' This also rolls back any ApplySalesOrderSources calls that finished before the
                ' exception.
                Me.RollBack()
                OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Delivery-order variant. Before the procedure it calls PostDO and then ApplyDOSources for
        ''' every order, each with -1. Like the sales-order variant, on the IsCommit path it commits
        ''' only when records were deleted. An exception returns the default False.
        ''' </summary>
        Public Function DeleteDOWithSP(ByVal EditedDO As List(Of DeliveryOrder), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            Try
                Dim authorizedUser As User = Nothing
                If IsCommit Then
                    ' Checked against the ModuleItemTypes.DOPenjualan delete right.
                    If CheckDeleteAuthorization(ModuleItemTypes.DOPenjualan, authorizedUser) = False Then
                        Return False
                    End If

                End If


                BeginTransaction()
                Dim soNo As String = ""
                Dim ListSo = From data As DeliveryOrder In EditedDO Select data.DeliveryOrderNo
                soNo = String.Join(",", ListSo.ToArray)

                Dim cmdparams As New List(Of DbParameter)
                Dim param As SqlParameter
                param = New SqlParameter("@ListNo", soNo)
                cmdparams.Add(param)
                param = New SqlParameter("@QuickCalc", Me.QuickCalc)
                cmdparams.Add(param)
                param = New SqlParameter("@IsCommit", IsCommit)
                cmdparams.Add(param)
                Dim UserName As String = If(Me.LoginUser IsNot Nothing, Me.LoginUser.UserName, "")
                param = New SqlParameter("@UserName", UserName)
                cmdparams.Add(param)

                param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)
                param = New SqlParameter(XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)

                param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)
                ' These are two separate passes, so every PostDO call finishes before any
                ' ApplyDOSources call starts. Nothing is passed as PostDO's third argument. Both
                ' passes share the transaction, so a rollback undoes them.
                EditedDO.ForEach(Sub(D) PostDO(D.DeliveryOrderNo, -1, Nothing))
                EditedDO.ForEach(Sub(D) ApplyDOSources(D.DeliveryOrderNo, -1))
                ' The procedure runs only after both per-order passes have completed.
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteDOWithSP, cmdparams.ToArray, True)
                Dim errorParam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = _ErrorParamText Select data).FirstOrDefault
                Dim message As String = ""
                message = DBParameterValueToString(errorParam)

                Dim oldparam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = XMLParameter Select data).FirstOrDefault
                OldObject = DBParameterValueToXElement(oldparam)

                Dim successparam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = ParamSuccessCount Select data).FirstOrDefault
                Dim recordDeleted As Integer = DBParameterValueToInteger(successparam)
                ' A list the procedure refuses (it deletes none) takes back no posting either.
                If IsCommit Then
                    If recordDeleted > 0 Then Me.Commit() Else Me.RollBack()
                ElseIf recordDeleted = 0 Then
                    ' On the edit path, a zero count also undoes both PostDO and ApplyDOSources
                    ' passes. A positive count leaves them pending for the following save.
                    Me.RollBack()
                End If
                ' A message from the procedure is raised before the count decides between the
                ' success and "nothing deleted" notices.
                If message?.Trim <> "" Then
                    OnErrorOccured(Me, New ErrorInfo(1, message, ErrorInfo.ErrorType.Critical))
                End If
                If recordDeleted > 0 Then
                    If IsCommit Then
                        ' Sent only on the IsCommit path, after the commit.
                        OnErrorOccured(Me, New ErrorInfo(1, recordDeleted & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                    End If
                    Return True
                Else
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                    End If
                    Return False
                End If


            Catch ex As Exception
                ' This undoes any PostDO or ApplyDOSources calls made before the exception, as
                ' well as any procedure work.
                Me.RollBack()
                OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Shipping variant with no per-document calls. Like the quotation variant, on the IsCommit
        ''' path it commits even when the procedure deleted nothing, then raises _NoDataDeletedMsg
        ''' and returns False.
        ''' </summary>
        Public Function DeleteShippingWithSP(ByVal EditedShipping As List(Of Shipping), ByRef OldOBject As XElement, IsCommit As Boolean) As Boolean
            Try
                Dim authorizedUser As User = Nothing
                If IsCommit Then
                    ' Checked against the ModuleItemTypes.Shipping delete right.
                    If CheckDeleteAuthorization(ModuleItemTypes.Shipping, authorizedUser) = False Then
                        Return False
                    End If

                End If


                BeginTransaction()
                Dim soNo As String = ""
                ' ShippingNo values are joined the same way, so two shippings "S1" and "S2" send
                ' "S1,S2".
                Dim ListSo = From data As Shipping In EditedShipping Select data.ShippingNo
                soNo = String.Join(",", ListSo.ToArray)

                Dim cmdparams As New List(Of DbParameter)
                Dim param As SqlParameter
                param = New SqlParameter("@ListNo", soNo)
                cmdparams.Add(param)
                param = New SqlParameter("@QuickCalc", Me.QuickCalc)
                cmdparams.Add(param)
                param = New SqlParameter("@IsCommit", IsCommit)
                cmdparams.Add(param)
                Dim UserName As String = If(Me.LoginUser IsNot Nothing, Me.LoginUser.UserName, "")
                param = New SqlParameter("@UserName", UserName)
                cmdparams.Add(param)

                param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)
                param = New SqlParameter(XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)

                param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)
                ' Runs MultiDeleteShippingWithSP with the same seven parameters the other methods
                ' use.
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteShippingWithSP, cmdparams.ToArray, True)
                Dim errorParam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = _ErrorParamText Select data).FirstOrDefault
                Dim message As String = ""
                message = DBParameterValueToString(errorParam)

                Dim oldparam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = XMLParameter Select data).FirstOrDefault
                OldOBject = DBParameterValueToXElement(oldparam)

                Dim successparam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = ParamSuccessCount Select data).FirstOrDefault
                Dim recordDeleted As Integer = DBParameterValueToInteger(successparam)
                ' Unlike the sales-order and delivery-order variants, this commit does not depend
                ' on recordDeleted.
                If IsCommit Then
                    Me.Commit()
                ElseIf recordDeleted = 0 Then
                    Me.RollBack()
                End If
                ' A message from the procedure is raised whether or not anything was deleted.
                If message?.Trim <> "" Then
                    OnErrorOccured(Me, New ErrorInfo(1, message, ErrorInfo.ErrorType.Critical))
                End If
                If recordDeleted > 0 Then
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, recordDeleted & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                    End If
                    Return True
                Else
                    If IsCommit Then
                        ' On the IsCommit path, this follows a commit of whatever the procedure
                        ' did.
                        OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                    End If
                    Return False
                End If


            Catch ex As Exception
                ' Error code 38 marks exceptions. The function then returns the Boolean default,
                ' False.
                Me.RollBack()
                OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Same flow as DeleteShippingWithSP, for a list of Shippings2. It sends their ShippingNo
        ''' values to MultiDeleteShipping2WithSP and checks the same ModuleItemTypes.Shipping delete
        ''' right.
        ''' </summary>
        Public Function DeleteShipping2WithSP(ByVal EditedShipping As List(Of Shippings2), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            Try
                Dim authorizedUser As User = Nothing
                If IsCommit Then
                    If CheckDeleteAuthorization(ModuleItemTypes.Shipping, authorizedUser) = False Then
                        Return False
                    End If

                End If


                BeginTransaction()
                Dim soNo As String = ""
                ' Shippings2 items also supply their number through ShippingNo.
                Dim ListSo = From data As Shippings2 In EditedShipping Select data.ShippingNo
                soNo = String.Join(",", ListSo.ToArray)

                Dim cmdparams As New List(Of DbParameter)
                Dim param As SqlParameter
                param = New SqlParameter("@ListNo", soNo)
                cmdparams.Add(param)
                param = New SqlParameter("@QuickCalc", Me.QuickCalc)
                cmdparams.Add(param)
                param = New SqlParameter("@IsCommit", IsCommit)
                cmdparams.Add(param)
                Dim UserName As String = If(Me.LoginUser IsNot Nothing, Me.LoginUser.UserName, "")
                param = New SqlParameter("@UserName", UserName)
                cmdparams.Add(param)

                param = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)
                param = New SqlParameter(XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)

                param = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                cmdparams.Add(param)
                ' The procedure is the only database work here. There are no per-document calls
                ' before it.
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteShipping2WithSP, cmdparams.ToArray, True)
                Dim errorParam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = _ErrorParamText Select data).FirstOrDefault
                Dim message As String = ""
                message = DBParameterValueToString(errorParam)

                Dim oldparam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = XMLParameter Select data).FirstOrDefault
                OldObject = DBParameterValueToXElement(oldparam)

                Dim successparam As DbParameter = (From data As DbParameter In cmdparams Where data.ParameterName = ParamSuccessCount Select data).FirstOrDefault
                Dim recordDeleted As Integer = DBParameterValueToInteger(successparam)
                ' On the IsCommit path this commits regardless of the count. On the edit path only
                ' a zero count is rolled back.
                If IsCommit Then
                    Me.Commit()
                ElseIf recordDeleted = 0 Then
                    Me.RollBack()
                End If
                If message?.Trim <> "" Then
                    OnErrorOccured(Me, New ErrorInfo(1, message, ErrorInfo.ErrorType.Critical))
                End If
                ' Success requires a count above 0. A count of 0 returns False even when the
                ' procedure sent no error message.
                If recordDeleted > 0 Then
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, recordDeleted & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                    End If
                    Return True
                Else
                    If IsCommit Then
                        OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                    End If
                    Return False
                End If


            Catch ex As Exception
                ' Any exception, including one from the procedure call, ends here, and the
                ' function returns False.
                Me.RollBack()
                OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

    End Class
End Namespace
