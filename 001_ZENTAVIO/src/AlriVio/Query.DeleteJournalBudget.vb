' Deletes batches of other deposits, journal vouchers, budgets, provinces and countries, each
' through its own stored procedure, and reports how the delete went. Every method takes the same
' path. On a committing call it checks delete authorization, then begins a transaction and joins
' the record keys into one comma-separated @ListNo. It adds QuickCalc, IsCommit and the login
' user's name as inputs, and an error text, an XML value and a success count as outputs. After the
' procedure runs, the outputs are read back by parameter name and the transaction is committed
' when IsCommit is True. The outcome is then reported through OnErrorOccured, and the method
' returns whether the count came back positive.
Imports System.Data.SqlClient
Imports System.Data.Common
Imports VFramework = IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Transactions


Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework
#Region ""
    ''' <summary>
    ''' Returns True only when the procedure reports a positive deleted count. With IsCommit False,
    ''' the authorization check and the success and no-data messages are skipped, and the
    ''' transaction begun here is left open. OldObject still receives the XML output. When an
    ''' exception is caught, the function ends without a Return, so it yields False, the Boolean
    ''' default.
    ''' </summary>
    Public Function DeleteOtherDepositWithSP(ByVal EditedOD As List(Of OtherDeposit), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim AuthorizedUser As User = Nothing
        If IsCommit Then
            ' Authorization is checked only on a committing call, and a refusal returns False
            ' before any transaction is started.
            If Not CheckDeleteAuthorization(ModuleItemTypes.PenerimaanLainnya, AuthorizedUser) Then
                Return False
            End If
        End If
        Try
            ' Everything from here down sits inside the Try. A failure in BeginTransaction,
            ' DeleteAccountHistory, the procedure or Commit therefore reaches the RollBack in the
            ' Catch.
            BeginTransaction()
            Dim strItemNames = ""
            Dim items As IEnumerable(Of String) = EditedOD.[Select](Function(t) t.OtherDepositNo)
            ' An empty EditedOD yields an empty @ListNo, and the procedure is still called with
            ' it.
            strItemNames = String.Join(",", items.ToArray())
            Dim params As New List(Of DbParameter)
            Dim prmDeposit As New SqlParameter("@ListNo", strItemNames)
            params.Add(prmDeposit)
            prmDeposit = New SqlParameter("@QuickCalc", QuickCalc)
            params.Add(prmDeposit)
            prmDeposit = New SqlParameter("@IsCommit", IsCommit)
            params.Add(prmDeposit)
            ' A missing LoginUser sends an empty @UserName instead of raising an exception.
            Dim strUserName = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            prmDeposit = New SqlParameter("@UserName", strUserName)
            params.Add(prmDeposit)
            ' A size of -1 makes this an unbounded varchar output, so a long error text from the
            ' procedure is not cut short.
            prmDeposit = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            prmDeposit.Direction = ParameterDirection.Output
            params.Add(prmDeposit)
            prmDeposit = New SqlParameter(XMLParameter, SqlDbType.Xml)
            prmDeposit.Direction = ParameterDirection.Output
            params.Add(prmDeposit)
            ' The procedure reports its deleted count through this output, and both the return
            ' value and the messages below depend on it.
            prmDeposit = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            prmDeposit.Value = 0
            prmDeposit.Direction = ParameterDirection.Output
            params.Add(prmDeposit)
            ' Account history is removed for each deposit before the procedure runs. A failure
            ' here ends in RollBack, and the procedure is then never called.
            EditedOD.ForEach(Sub(D) DeleteAccountHistory(D.OtherDepositNo))
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteOtherDepositWithSP, params.ToArray, True)
            ' ADO.NET writes output values into the parameter objects that were passed in. That is
            ' why each output is found again by name in the params list, whose objects are the
            ' same ones handed over as an array.
            Dim prmErrorMessage = (From r In params Where r.ParameterName = _ErrorParamText Select r).FirstOrDefault
            Dim strErrVal As String = ""
            strErrVal = DBParameterValueToString(prmErrorMessage)
            prmErrorMessage = (From r In params Where r.ParameterName = XMLParameter Select r).FirstOrDefault
            ' OldObject is assigned before Commit, so a non-committing call gets it back as well.
            OldObject = DBParameterValueToXElement(prmErrorMessage)
            prmErrorMessage = (From r In params Where r.ParameterName = ParamSuccessCount Select r).FirstOrDefault
            Dim CountParam As Integer = DBParameterValueToInteger(prmErrorMessage)
            ' Commit comes before any message is raised, and an exception thrown by Commit still
            ' goes to the Catch and its RollBack.
            If IsCommit Then
                Commit()
            End If
            ' The error text is reported whatever the count, so a call can raise this Critical
            ' message and still return True.
            If strErrVal IsNot Nothing AndAlso strErrVal.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, strErrVal, ErrorInfo.ErrorType.Critical))
            End If
            If CountParam > 0 Then
                If IsCommit Then
                    ' For example, a count of 3 gives "3" followed directly by _SuccessDeleteMsg.
                    OnErrorOccured(Me, New ErrorInfo(1, CountParam & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            End If
            If IsCommit Then
                ' This is reached when the count is not positive. Only a committing call reports
                ' it, and False is returned either way.
                OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            End If
            Return False
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCodes.GeneralError, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
#Region "JournalVoucher"
    Public Function DeleteJournalVoucherWithSP(ByVal EditedJV As List(Of JournalVoucher), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim AuthorizedUser As User = Nothing
        If IsCommit Then
            ' A closed journal is refused as DeleteJournalVoucher refuses it; the others are deleted.
            For Each JV In EditedJV.Where(Function(J) J.IsClosed)
                OnErrorOccured(Me, New ErrorInfo(1, "Jurnal no " + JV.JournalVoucherID + " tidak bisa dihapus karena sudah terdapat di proses", ErrorInfo.ErrorType.Critical))
            Next
            ' A new list replaces only the local EditedJV, so the caller's list keeps its closed
            ' journals. If every journal is closed, the list becomes empty and the procedure is
            ' still called with an empty @ListNo.
            EditedJV = EditedJV.Where(Function(J) Not J.IsClosed).ToList
            ' Because the filter runs first, closed journals are reported even when this
            ' authorization check then fails.
            If Not CheckDeleteAuthorization(ModuleItemTypes.JurnalUmum, AuthorizedUser) Then
                Return False
            End If
        End If
        Try
            BeginTransaction()
            Dim strListNo = ""
            Dim items As IEnumerable(Of String) = EditedJV.[Select](Function(t) t.JournalVoucherNo)
            strListNo = String.Join(",", items.ToArray())
            Dim params As New List(Of DbParameter)
            Dim prmListNo As New SqlParameter("@ListNo", strListNo)
            params.Add(prmListNo)
            prmListNo = New SqlParameter("@QuickCalc", QuickCalc)
            params.Add(prmListNo)
            prmListNo = New SqlParameter("@IsCommit", IsCommit)
            params.Add(prmListNo)
            Dim strUserName = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            prmListNo = New SqlParameter("@UserName", strUserName)
            params.Add(prmListNo)
            prmListNo = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            prmListNo.Direction = ParameterDirection.Output
            params.Add(prmListNo)
            prmListNo = New SqlParameter(XMLParameter, SqlDbType.Xml)
            prmListNo.Direction = ParameterDirection.Output
            params.Add(prmListNo)
            prmListNo = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            prmListNo.Value = 0
            prmListNo.Direction = ParameterDirection.Output
            params.Add(prmListNo)
            ' History is removed only for the journals left after filtering, so on a committing
            ' call the closed ones keep theirs.
            EditedJV.ForEach(Sub(J) DeleteAccountHistory(J.JournalVoucherNo))
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteJournalVoucherWithSP, params.ToArray, True)
            Dim prmErrorMessage = (From r In params Where r.ParameterName = _ErrorParamText Select r).FirstOrDefault
            Dim strErrVal As String = ""
            strErrVal = DBParameterValueToString(prmErrorMessage)
            prmErrorMessage = (From r In params Where r.ParameterName = XMLParameter Select r).FirstOrDefault
            OldObject = DBParameterValueToXElement(prmErrorMessage)
            prmErrorMessage = (From r In params Where r.ParameterName = ParamSuccessCount Select r).FirstOrDefault
            Dim CountParam As Integer = DBParameterValueToInteger(prmErrorMessage)
            If IsCommit Then
                Commit()
            End If
            If strErrVal IsNot Nothing AndAlso strErrVal.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, strErrVal, ErrorInfo.ErrorType.Critical))
            End If
            ' A positive count means True even when the error text above was also raised.
            If CountParam > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, CountParam & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            End If
            If IsCommit Then
                OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            End If
            Return False
        Catch ex As Exception
            ' The exception is absorbed here: the caller sees only its message through
            ' OnErrorOccured and a False result.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCodes.GeneralError, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
#Region "Budget"
    ''' <summary>
    ''' Follows the same flow as the methods above, but no DeleteAccountHistory call is made, so
    ''' only the procedure removes data.
    ''' </summary>
    Public Function DeleteBudgetWithSP(ByVal EditedBudget As List(Of Budget), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim AuthorizedUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.AccountBudget, AuthorizedUser) Then
                Return False
            End If
        End If
        Try
            BeginTransaction()
            Dim strListNo = ""
            Dim items As IEnumerable(Of String) = EditedBudget.[Select](Function(t) t.BudgetNo)
            ' e.g. budget numbers B1 and B2 give "B1,B2".
            strListNo = String.Join(",", items.ToArray())
            Dim params As New List(Of DbParameter)
            Dim prmListNo As New SqlParameter("@ListNo", strListNo)
            params.Add(prmListNo)
            prmListNo = New SqlParameter("@QuickCalc", QuickCalc)
            params.Add(prmListNo)
            prmListNo = New SqlParameter("@IsCommit", IsCommit)
            params.Add(prmListNo)
            Dim strUserName = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            prmListNo = New SqlParameter("@UserName", strUserName)
            params.Add(prmListNo)
            prmListNo = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            prmListNo.Direction = ParameterDirection.Output
            params.Add(prmListNo)
            prmListNo = New SqlParameter(XMLParameter, SqlDbType.Xml)
            prmListNo.Direction = ParameterDirection.Output
            params.Add(prmListNo)
            prmListNo = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            prmListNo.Value = 0
            prmListNo.Direction = ParameterDirection.Output
            params.Add(prmListNo)
            ' The final True argument is passed the same way in every method here.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteBudgetWithSP, params.ToArray, True)
            Dim prmErrorMessage = (From r In params Where r.ParameterName = _ErrorParamText Select r).FirstOrDefault
            Dim strErrVal As String = ""
            strErrVal = DBParameterValueToString(prmErrorMessage)
            prmErrorMessage = (From r In params Where r.ParameterName = XMLParameter Select r).FirstOrDefault
            ' OldObject is filled from the XML output whether or not anything was deleted.
            OldObject = DBParameterValueToXElement(prmErrorMessage)
            prmErrorMessage = (From r In params Where r.ParameterName = ParamSuccessCount Select r).FirstOrDefault
            Dim CountParam As Integer = DBParameterValueToInteger(prmErrorMessage)
            ' When IsCommit is False, the budget transaction stays open whatever the count.
            If IsCommit Then
                Commit()
            End If
            If strErrVal IsNot Nothing AndAlso strErrVal.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, strErrVal, ErrorInfo.ErrorType.Critical))
            End If
            If CountParam > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, CountParam & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            End If
            If IsCommit Then
                OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            End If
            Return False
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCodes.GeneralError, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region
#Region "Province"
    ''' <summary>
    ''' Provinces are keyed by an Integer ProvinceNo. Unlike the other methods, a non-committing
    ''' call that deletes nothing rolls its transaction back, while one that deletes rows leaves it
    ''' open.
    ''' </summary>
    Public Function DeleteProvinceWithSP(ByVal EditedProvince As List(Of Province), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim AuthorizedUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Provinsi, AuthorizedUser) Then
                Return False
            End If
        End If
        Try
            BeginTransaction()
            Dim strListNo = ""
            Dim items As IEnumerable(Of Integer) = EditedProvince.[Select](Function(t) t.ProvinceNo)
            ' String.Join(Of Integer) writes each number with ToString, so provinces 3 and 17 give
            ' "3,17".
            strListNo = String.Join(Of Integer)(",", items.ToArray())
            Dim params As New List(Of DbParameter)
            Dim prmListNo As New SqlParameter("@ListNo", strListNo)
            params.Add(prmListNo)
            prmListNo = New SqlParameter("@QuickCalc", QuickCalc)
            params.Add(prmListNo)
            prmListNo = New SqlParameter("@IsCommit", IsCommit)
            params.Add(prmListNo)
            Dim strUserName = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            prmListNo = New SqlParameter("@UserName", strUserName)
            params.Add(prmListNo)
            prmListNo = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            prmListNo.Direction = ParameterDirection.Output
            params.Add(prmListNo)
            prmListNo = New SqlParameter(XMLParameter, SqlDbType.Xml)
            prmListNo.Direction = ParameterDirection.Output
            params.Add(prmListNo)
            prmListNo = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            prmListNo.Value = 0
            prmListNo.Direction = ParameterDirection.Output
            params.Add(prmListNo)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteProvinceWithSP, params.ToArray, True)
            Dim prmErrorMessage = (From r In params Where r.ParameterName = _ErrorParamText Select r).FirstOrDefault
            Dim strErrVal As String = ""
            strErrVal = DBParameterValueToString(prmErrorMessage)
            prmErrorMessage = (From r In params Where r.ParameterName = XMLParameter Select r).FirstOrDefault
            OldObject = DBParameterValueToXElement(prmErrorMessage)
            prmErrorMessage = (From r In params Where r.ParameterName = ParamSuccessCount Select r).FirstOrDefault
            Dim CountParam As Integer = DBParameterValueToInteger(prmErrorMessage)
            ' An edit's delete that removes nothing is rolled back: the edit goes no further.
            If IsCommit Then
                Commit()
            ElseIf CountParam = 0 Then
                RollBack()
            End If
            If strErrVal IsNot Nothing AndAlso strErrVal.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, strErrVal, ErrorInfo.ErrorType.Critical))
            End If
            ' A non-committing call with a count of 0 has already rolled back when it reaches
            ' here, and it returns False with no message.
            If CountParam > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, CountParam & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            End If
            If IsCommit Then
                OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            End If
            Return False
        Catch ex As Exception
            ' Rolls back the transaction begun above and reports the exception message as a
            ' GeneralError; the function then returns False by default.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCodes.GeneralError, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
#Region "Country"
    ''' <summary>
    ''' Countries take the same Integer-key path as provinces, but, like the first three methods,
    ''' never roll back on a zero count. Whenever IsCommit is False and no exception occurs, the
    ''' transaction is left open.
    ''' </summary>
    Public Function DeleteCountryWithSP(ByVal EditedCountry As List(Of Country), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim AuthorizedUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Negara, AuthorizedUser) Then
                Return False
            End If
        End If
        Try
            BeginTransaction()
            Dim strListNo = ""
            Dim items As IEnumerable(Of Integer) = EditedCountry.[Select](Function(t) t.CountryNo)
            ' Duplicate numbers are joined as they stand, so countries 1, 1 and 2 give "1,1,2".
            strListNo = String.Join(Of Integer)(",", items.ToArray())
            Dim params As New List(Of DbParameter)
            Dim prmListNo As New SqlParameter("@ListNo", strListNo)
            params.Add(prmListNo)
            prmListNo = New SqlParameter("@QuickCalc", QuickCalc)
            params.Add(prmListNo)
            prmListNo = New SqlParameter("@IsCommit", IsCommit)
            params.Add(prmListNo)
            Dim strUserName = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            prmListNo = New SqlParameter("@UserName", strUserName)
            params.Add(prmListNo)
            prmListNo = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            prmListNo.Direction = ParameterDirection.Output
            params.Add(prmListNo)
            prmListNo = New SqlParameter(XMLParameter, SqlDbType.Xml)
            prmListNo.Direction = ParameterDirection.Output
            params.Add(prmListNo)
            prmListNo = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            prmListNo.Value = 0
            prmListNo.Direction = ParameterDirection.Output
            params.Add(prmListNo)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteCountryWithSP, params.ToArray, True)
            Dim prmErrorMessage = (From r In params Where r.ParameterName = _ErrorParamText Select r).FirstOrDefault
            Dim strErrVal As String = ""
            strErrVal = DBParameterValueToString(prmErrorMessage)
            prmErrorMessage = (From r In params Where r.ParameterName = XMLParameter Select r).FirstOrDefault
            OldObject = DBParameterValueToXElement(prmErrorMessage)
            prmErrorMessage = (From r In params Where r.ParameterName = ParamSuccessCount Select r).FirstOrDefault
            Dim CountParam As Integer = DBParameterValueToInteger(prmErrorMessage)
            ' A committing call commits even when the procedure reported an error text or a zero
            ' count; only an exception leads to RollBack.
            If IsCommit Then
                Commit()
            End If
            If strErrVal IsNot Nothing AndAlso strErrVal.Trim() <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, strErrVal, ErrorInfo.ErrorType.Critical))
            End If
            If CountParam > 0 Then
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, CountParam & _SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                End If
                Return True
            End If
            ' The no-data message is raised only on a committing call that deleted nothing; the
            ' method then returns False.
            If IsCommit Then
                OnErrorOccured(Me, New ErrorInfo(1, _NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            End If
            Return False
        Catch ex As Exception
            ' RollBack runs before the message is raised, so the transaction is already ended when
            ' the GeneralError is reported.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCodes.GeneralError, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region
End Class
End Namespace
