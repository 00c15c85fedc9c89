' Deletes conversion costs, bills of material, supplier down payments, purchase requisitions and
' purchase orders in bulk. For each type, the numbers are joined into one comma-separated string
' and passed to a stored procedure. Each method follows the same path: a delete-authorization
' check for committing calls, BeginTransaction, parameter building, ExecuteNonQuery, reading the
' output parameters back, then Commit and messages raised through OnErrorOccured. The procedure
' hands back an error text, an XML value returned to the caller through OldObject, and a success
' count that decides the Boolean result. The down-payment and purchase-order deletes first run a
' per-item step after BeginTransaction and before the procedure, and they roll back instead of
' committing when nothing is counted.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel.Tools

Imports System.Xml
Imports System.Xml.Serialization


Imports System.Transactions
Imports System.Data.Common

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Private Property"

#End Region

#Region "Public Methods"


    ''' <summary>
    ''' Returns True only when the procedure reports a success count above zero. Any exception rolls
    ''' back, raises error 38 and returns False. With IsCommit False, the authorization check and
    ''' all messages except procedure error text and exception errors are skipped, and no Commit or
    ''' RollBack runs on a normal return.
    ''' </summary>
    Public Function DeleteConvertionCostWithSP(EditedConvertionCost As List(Of ConvertionCost), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim authorizedUser As User = Nothing
            If IsCommit Then
                ' Only committing calls are checked. A refusal returns False before
                ' BeginTransaction, so no transaction is opened and no parameter is built.
                If CheckDeleteAuthorization(ModuleItemTypes.ConvertionCost, authorizedUser) = False Then
                    Return False
                End If
            End If

            ' Opened before the procedure call. The Commit below and the catch's RollBack are the
            ' only places in this method that close it.
            Me.BeginTransaction()

            Dim ListNo As String = ""
            ' Numbers are joined in list order with commas and no spaces, so CC01 and CC02 become
            ' "CC01,CC02". An empty list sends an empty string as @ListNo.
            Dim ListNoList = From O In EditedConvertionCost Select O.ConvertionCostNo
            ListNo = String.Join(",", ListNoList.ToArray())

            'parameter handle
            Dim arParam As New List(Of DbParameter)
            Dim prmListNo = New SqlParameter("@ListNo", ListNo)
            arParam.Add(prmListNo)

            ' QuickCalc is read from this instance and passed unchanged to every delete procedure
            ' in this file.
            Dim prmIsCalc = New SqlParameter("@QuickCalc", QuickCalc)
            arParam.Add(prmIsCalc)

            Dim prmIsCommit = New SqlParameter("@IsCommit", IsCommit)
            arParam.Add(prmIsCommit)

            ' Without a LoginUser, the procedure receives an empty @UserName rather than a null.
            Dim sUserName As String = If(Me.LoginUser IsNot Nothing, Me.LoginUser.UserName, "")
            Dim prmUserName = New SqlParameter("@UserName", sUserName)
            arParam.Add(prmUserName)

            ' Size -1 makes this a VarChar(max) output, so a long error text from the procedure is
            ' not cut short.
            Dim ErrMessage = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ErrMessage.Direction = ParameterDirection.Output
            arParam.Add(ErrMessage)

            Dim prmXMLFixedAsset = New SqlParameter(XMLParameter, SqlDbType.Xml)
            prmXMLFixedAsset.Direction = ParameterDirection.Output
            arParam.Add(prmXMLFixedAsset)

            ' Seeded with 0 before the call. DBParameterValueToInteger later turns whatever value
            ' the call leaves here into SuccessCount.
            Dim prmParamSuccessCount = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            prmParamSuccessCount.Value = 0
            prmParamSuccessCount.Direction = ParameterDirection.Output
            arParam.Add(prmParamSuccessCount)

            ' The outputs are found again by name in arParam after the call, so _ErrorParamText,
            ' XMLParameter and ParamSuccessCount must differ from each other and from the input
            ' names; FirstOrDefault takes the first match.
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteConvertionCostWithSP, arParam.ToArray, True)

            Dim DBParam As DbParameter
            DBParam = (From O As DbParameter In arParam Where O.ParameterName = _ErrorParamText).FirstOrDefault
            Dim DBErrorMessage As String = ""
            DBErrorMessage = Me.DBParameterValueToString(DBParam)

            DBParam = (From O As DbParameter In arParam Where O.ParameterName = XMLParameter).FirstOrDefault
            ' OldObject is assigned here even when nothing is deleted or IsCommit is False. If an
            ' exception occurs before this line, the caller's value is left as it was.
            OldObject = Me.DBParameterValueToXElement(DBParam)

            Dim SuccessCount As Integer

            DBParam = (From O As DbParameter In arParam Where O.ParameterName = ParamSuccessCount).FirstOrDefault
            SuccessCount = Me.DBParameterValueToInteger(DBParam)
            ' Commit comes before the error text is examined, so a procedure error message is
            ' reported for a transaction that is already committed.
            If IsCommit Then
                Me.Commit()
            End If

            ' The error text is raised as Critical whatever the count. A call with SuccessCount 2
            ' and a non-empty error text therefore raises both the error and the success message.
            If (Not IsNothing(DBErrorMessage)) AndAlso DBErrorMessage.Trim <> "" Then
                Me.OnErrorOccured(Me, New ErrorInfo(1, DBErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            ' The success message is the count followed by _SuccessDeleteMsg, for example "2" &
            ' _SuccessDeleteMsg. A non-committing call returns True or False here without raising
            ' either message.
            If SuccessCount > 0 Then
                If IsCommit Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & Me._SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If

                Return True
            Else
                If IsCommit Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1, Me._NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If

                Return False
            End If

        Catch ex As Exception
            ' Undoes what ran since BeginTransaction and reports only the exception's message as
            ' error 38; control then falls through to the final Return False.
            Me.RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Follows the conversion-cost sequence step for step, but with BillOfMaterialNo,
    ''' ModuleItemTypes.BillOfMaterial and MultiDeleteBillOfMaterialWithSP. A committing call
    ''' commits even when the success count is zero.
    ''' </summary>
    Public Function DeleteBillOfMaterialWithSP(EditedBOM As List(Of BillOfMaterial), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim authorizedUser As User = Nothing
            If IsCommit Then
                If CheckDeleteAuthorization(ModuleItemTypes.BillOfMaterial, authorizedUser) = False Then
                    Return False
                End If
            End If

            Me.BeginTransaction()

            Dim ListNo As String = ""
            ' Bill-of-material numbers are comma-joined in list order. An empty list sends an
            ' empty @ListNo.
            Dim ListNoList = From O In EditedBOM Select O.BillOfMaterialNo
            ListNo = String.Join(",", ListNoList.ToArray())

            'parameter handle
            Dim arParam As New List(Of DbParameter)
            Dim prmListNo = New SqlParameter("@ListNo", ListNo)
            arParam.Add(prmListNo)

            Dim prmIsCalc = New SqlParameter("@QuickCalc", QuickCalc)
            arParam.Add(prmIsCalc)

            Dim prmIsCommit = New SqlParameter("@IsCommit", IsCommit)
            arParam.Add(prmIsCommit)

            Dim sUserName As String = If(Me.LoginUser IsNot Nothing, Me.LoginUser.UserName, "")
            Dim prmUserName = New SqlParameter("@UserName", sUserName)
            arParam.Add(prmUserName)

            Dim ErrMessage = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ErrMessage.Direction = ParameterDirection.Output
            arParam.Add(ErrMessage)

            Dim prmXMLFixedAsset = New SqlParameter(XMLParameter, SqlDbType.Xml)
            prmXMLFixedAsset.Direction = ParameterDirection.Output
            arParam.Add(prmXMLFixedAsset)

            Dim prmParamSuccessCount = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            prmParamSuccessCount.Value = 0
            prmParamSuccessCount.Direction = ParameterDirection.Output
            arParam.Add(prmParamSuccessCount)

            ' No per-item step runs before the procedure, unlike the down-payment and
            ' purchase-order deletes.
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteBillOfMaterialWithSP, arParam.ToArray, True)

            Dim DBParam As DbParameter
            DBParam = (From O As DbParameter In arParam Where O.ParameterName = _ErrorParamText).FirstOrDefault
            Dim DBErrorMessage As String = ""
            DBErrorMessage = Me.DBParameterValueToString(DBParam)

            DBParam = (From O As DbParameter In arParam Where O.ParameterName = XMLParameter).FirstOrDefault
            OldObject = Me.DBParameterValueToXElement(DBParam)

            Dim SuccessCount As Integer

            DBParam = (From O As DbParameter In arParam Where O.ParameterName = ParamSuccessCount).FirstOrDefault
            SuccessCount = Me.DBParameterValueToInteger(DBParam)
            If IsCommit Then
                ' As in the conversion-cost delete, this commit happens before the error text or
                ' the count is looked at.
                Me.Commit()
            End If

            If (Not IsNothing(DBErrorMessage)) AndAlso DBErrorMessage.Trim <> "" Then
                Me.OnErrorOccured(Me, New ErrorInfo(1, DBErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessCount > 0 Then
                If IsCommit Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & Me._SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If

                Return True
            Else
                If IsCommit Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1, Me._NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If

                Return False
            End If

        Catch ex As Exception
            ' Any exception from parameter building, the procedure or reading its outputs ends
            ' here and yields False.
            Me.RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Differs from the conversion-cost and bill-of-material deletes in two places. Each down
    ''' payment is reloaded and posted before the procedure runs, and a committing call rolls back
    ''' when the procedure counts no deletes. Authorization uses ModuleItemTypes.DPPembelian.
    ''' </summary>
    Public Function DeleteSupplierDPWithSP(EditedDP As List(Of SupplierDownPayment), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim authorizedUser As User = Nothing
            If IsCommit Then
                If CheckDeleteAuthorization(ModuleItemTypes.DPPembelian, authorizedUser) = False Then
                    Return False
                End If
            End If

            Me.BeginTransaction()

            Dim ListNo As String = ""
            ' SupplierDownPaymentNo values are joined in list order into @ListNo, the same way the
            ' other methods join their numbers.
            Dim ListNoList = From O In EditedDP Select O.SupplierDownPaymentNo
            ListNo = String.Join(",", ListNoList.ToArray())

            'parameter handle
            Dim arParam As New List(Of DbParameter)
            Dim prmListNo = New SqlParameter("@ListNo", ListNo)
            arParam.Add(prmListNo)

            Dim prmIsCalc = New SqlParameter("@QuickCalc", QuickCalc)
            arParam.Add(prmIsCalc)

            Dim prmIsCommit = New SqlParameter("@IsCommit", IsCommit)
            arParam.Add(prmIsCommit)

            Dim sUserName As String = If(Me.LoginUser IsNot Nothing, Me.LoginUser.UserName, "")
            Dim prmUserName = New SqlParameter("@UserName", sUserName)
            arParam.Add(prmUserName)

            Dim ErrMessage = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ErrMessage.Direction = ParameterDirection.Output
            arParam.Add(ErrMessage)

            Dim prmXMLFixedAsset = New SqlParameter(XMLParameter, SqlDbType.Xml)
            prmXMLFixedAsset.Direction = ParameterDirection.Output
            arParam.Add(prmXMLFixedAsset)

            Dim prmParamSuccessCount = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            prmParamSuccessCount.Value = 0
            prmParamSuccessCount.Direction = ParameterDirection.Output
            arParam.Add(prmParamSuccessCount)

            ' Each item is re-read by SupplierDownPaymentNo through SelectObject with _XLOCK and
            ' passed to PostDownPayment with False and -1, one item at a time in list order. An
            ' exception from any item skips the remaining items and the procedure and goes to the
            ' catch's RollBack.
            EditedDP.ForEach(Sub(D) PostDownPayment(SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, D.SupplierDownPaymentNo, _XLOCK), False, -1))
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSupplierDPWithSP, arParam.ToArray, True)

            Dim DBParam As DbParameter
            DBParam = (From O As DbParameter In arParam Where O.ParameterName = _ErrorParamText).FirstOrDefault
            Dim DBErrorMessage As String = ""
            DBErrorMessage = Me.DBParameterValueToString(DBParam)

            DBParam = (From O As DbParameter In arParam Where O.ParameterName = XMLParameter).FirstOrDefault
            OldObject = Me.DBParameterValueToXElement(DBParam)

            Dim SuccessCount As Integer

            DBParam = (From O As DbParameter In arParam Where O.ParameterName = ParamSuccessCount).FirstOrDefault
            SuccessCount = Me.DBParameterValueToInteger(DBParam)
            ' Commit runs only when IsCommit is True, and before the error text is checked.
            ' A list the procedure refuses (it deletes none) takes back no posting either.
            If IsCommit Then
                If SuccessCount > 0 Then Me.Commit() Else Me.RollBack()
            End If

            ' The procedure's error text is raised whether the transaction was committed or rolled
            ' back just above.
            If (Not IsNothing(DBErrorMessage)) AndAlso DBErrorMessage.Trim <> "" Then
                Me.OnErrorOccured(Me, New ErrorInfo(1, DBErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            ' With IsCommit True, a count of zero reaches this branch only after the RollBack
            ' above, so the no-data message follows an undone transaction.
            If SuccessCount > 0 Then
                If IsCommit Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & Me._SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If

                Return True
            Else
                If IsCommit Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1, Me._NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If

                Return False
            End If

        Catch ex As Exception
            ' Also undoes the PostDownPayment calls that ran before the failure, since they ran
            ' after BeginTransaction.
            Me.RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Same sequence as the bill-of-material delete, using PurchaseRequisitionNo,
    ''' ModuleItemTypes.PermintaanPembelian and MultiDeletePurchaseRequisitionWithSP. A committing
    ''' call commits whatever the success count.
    ''' </summary>
    Public Function DeletePurchaseRequisitionWithSP(EditedPurchaseRequisition As List(Of PurchaseRequisition), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim authorizedUser As User = Nothing
            If IsCommit Then
                If CheckDeleteAuthorization(ModuleItemTypes.PermintaanPembelian, authorizedUser) = False Then
                    Return False
                End If
            End If

            Me.BeginTransaction()

            Dim ListNo As String = ""
            ' Requisition numbers are comma-joined in list order, and an empty list gives an empty
            ' @ListNo.
            Dim ListNoList = From O In EditedPurchaseRequisition Select O.PurchaseRequisitionNo
            ListNo = String.Join(",", ListNoList.ToArray())

            'parameter handle
            Dim arParam As New List(Of DbParameter)
            Dim prmListNo = New SqlParameter("@ListNo", ListNo)
            arParam.Add(prmListNo)

            Dim prmIsCalc = New SqlParameter("@QuickCalc", QuickCalc)
            arParam.Add(prmIsCalc)

            Dim prmIsCommit = New SqlParameter("@IsCommit", IsCommit)
            arParam.Add(prmIsCommit)

            Dim sUserName As String = If(Me.LoginUser IsNot Nothing, Me.LoginUser.UserName, "")
            Dim prmUserName = New SqlParameter("@UserName", sUserName)
            arParam.Add(prmUserName)

            Dim ErrMessage = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ErrMessage.Direction = ParameterDirection.Output
            arParam.Add(ErrMessage)

            Dim prmXMLFixedAsset = New SqlParameter(XMLParameter, SqlDbType.Xml)
            prmXMLFixedAsset.Direction = ParameterDirection.Output
            arParam.Add(prmXMLFixedAsset)

            Dim prmParamSuccessCount = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            prmParamSuccessCount.Value = 0
            prmParamSuccessCount.Direction = ParameterDirection.Output
            arParam.Add(prmParamSuccessCount)

            ' No per-item step precedes this call, so the procedure alone acts on the listed
            ' requisitions.
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeletePurchaseRequisitionWithSP, arParam.ToArray, True)

            Dim DBParam As DbParameter
            DBParam = (From O As DbParameter In arParam Where O.ParameterName = _ErrorParamText).FirstOrDefault
            Dim DBErrorMessage As String = ""
            DBErrorMessage = Me.DBParameterValueToString(DBParam)

            DBParam = (From O As DbParameter In arParam Where O.ParameterName = XMLParameter).FirstOrDefault
            OldObject = Me.DBParameterValueToXElement(DBParam)

            Dim SuccessCount As Integer

            DBParam = (From O As DbParameter In arParam Where O.ParameterName = ParamSuccessCount).FirstOrDefault
            SuccessCount = Me.DBParameterValueToInteger(DBParam)
            ' A committing call commits even when SuccessCount is 0, unlike the down-payment and
            ' purchase-order deletes, which roll back in that case.
            If IsCommit Then
                Me.Commit()
            End If

            If (Not IsNothing(DBErrorMessage)) AndAlso DBErrorMessage.Trim <> "" Then
                Me.OnErrorOccured(Me, New ErrorInfo(1, DBErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessCount > 0 Then
                If IsCommit Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & Me._SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If

                Return True
            Else
                If IsCommit Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1, Me._NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If

                Return False
            End If

        Catch ex As Exception
            ' Any exception rolls back, is reported as error 38, and yields False.
            Me.RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Purchase orders are checked under ModuleItemTypes.POBarang, passed one by one to
    ''' ApplyPOSources, then sent to MultiDeletePOWithSP. The same commit-or-rollback-by-count rule
    ''' applies as in the down-payment delete.
    ''' </summary>
    Public Function DeletePOWithSP(EditedPO As List(Of PurchaseOrder), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            Dim authorizedUser As User = Nothing
            If IsCommit Then
                If CheckDeleteAuthorization(ModuleItemTypes.POBarang, authorizedUser) = False Then
                    Return False
                End If
            End If

            Me.BeginTransaction()

            Dim ListNo As String = ""
            ' PurchaseOrderNo values are joined in list order, so two orders give one string with
            ' a single comma between them.
            Dim ListNoList = From O In EditedPO Select O.PurchaseOrderNo
            ListNo = String.Join(",", ListNoList.ToArray())

            'parameter handle
            Dim arParam As New List(Of DbParameter)
            Dim prmListNo = New SqlParameter("@ListNo", ListNo)
            arParam.Add(prmListNo)

            Dim prmIsCalc = New SqlParameter("@QuickCalc", QuickCalc)
            arParam.Add(prmIsCalc)

            Dim prmIsCommit = New SqlParameter("@IsCommit", IsCommit)
            arParam.Add(prmIsCommit)

            Dim sUserName As String = If(Me.LoginUser IsNot Nothing, Me.LoginUser.UserName, "")
            Dim prmUserName = New SqlParameter("@UserName", sUserName)
            arParam.Add(prmUserName)

            Dim ErrMessage = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ErrMessage.Direction = ParameterDirection.Output
            arParam.Add(ErrMessage)

            Dim prmXMLFixedAsset = New SqlParameter(XMLParameter, SqlDbType.Xml)
            prmXMLFixedAsset.Direction = ParameterDirection.Output
            arParam.Add(prmXMLFixedAsset)

            Dim prmParamSuccessCount = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            prmParamSuccessCount.Value = 0
            prmParamSuccessCount.Direction = ParameterDirection.Output
            arParam.Add(prmParamSuccessCount)

            ' ApplyPOSources receives each PurchaseOrderNo and -1 in list order, after
            ' BeginTransaction and before the procedure. If one call throws, the later orders and
            ' the procedure are skipped and the catch rolls back.
            EditedPO.ForEach(Sub(P) ApplyPOSources(P.PurchaseOrderNo, -1))
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeletePOWithSP, arParam.ToArray, True)

            Dim DBParam As DbParameter
            DBParam = (From O As DbParameter In arParam Where O.ParameterName = _ErrorParamText).FirstOrDefault
            Dim DBErrorMessage As String = ""
            DBErrorMessage = Me.DBParameterValueToString(DBParam)

            DBParam = (From O As DbParameter In arParam Where O.ParameterName = XMLParameter).FirstOrDefault
            OldObject = Me.DBParameterValueToXElement(DBParam)

            Dim SuccessCount As Integer

            DBParam = (From O As DbParameter In arParam Where O.ParameterName = ParamSuccessCount).FirstOrDefault
            SuccessCount = Me.DBParameterValueToInteger(DBParam)
            ' Commit runs only when IsCommit is True, and before the error text is checked; a list the
            ' procedure refuses (it deletes none) takes back nothing from its requisitions either.
            If IsCommit Then
                If SuccessCount > 0 Then Me.Commit() Else Me.RollBack()
            End If

            ' Raised after the commit or rollback above, so the message does not show which of the
            ' two took place.
            If (Not IsNothing(DBErrorMessage)) AndAlso DBErrorMessage.Trim <> "" Then
                Me.OnErrorOccured(Me, New ErrorInfo(1, DBErrorMessage, ErrorInfo.ErrorType.Critical))
            End If

            If SuccessCount > 0 Then
                If IsCommit Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & Me._SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If

                Return True
            Else
                If IsCommit Then
                    Me.OnErrorOccured(Me, New ErrorInfo(1, Me._NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
                End If

                Return False
            End If

        Catch ex As Exception
            ' Undoes what ran since BeginTransaction, including any ApplyPOSources calls already
            ' made, and reports the exception as error 38.
            Me.RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

        ' Reached only after the catch, since every path inside the Try returns on its own.
        Return False

    End Function
#End Region

End Class
End Namespace
