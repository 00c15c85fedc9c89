' Deletes batches of received items, receivings, second-form receivings, purchase returns and
' supplier payments by handing a comma-joined list of their numbers to one stored procedure per
' kind. Every method follows the same path: an authorization check only when IsCommit is True,
' BeginTransaction, input and output parameters, optional per-record work, ExecuteNonQuery, then
' reading back an error text, an XML snapshot into the ByRef OldObject, and a deleted-row count.
' That count alone decides the Boolean result: above zero returns True, otherwise False. Whether
' Commit or RollBack runs differs between the methods. Success and no-data notices go out through
' OnErrorOccured only when IsCommit is True, while a returned error text is raised either way.
Imports System.Data.Common
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio
Imports System.Data.SqlClient

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Deletes the received items whose ReceiptNo values are in EditedRI. IsCommit True means a
    ''' standalone delete that checks rights, settles the transaction and reports to the user. False
    ''' means one step of an edit: no check, no notices, and a successful delete is neither
    ''' committed nor rolled back here.
    ''' </summary>
    Public Function DeleteRIWithSP(ByVal EditedRI As List(Of ZENTAVIO.ReceivedItem), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        ' Any exception, including one from the posting calls, lands in the Catch, which rolls
        ' back and raises error code 38. The function then ends without a Return and so yields
        ' False.
        Try
            Dim LoginAs As User = Nothing
            ' A refused committing call returns False before any transaction is opened, so there
            ' is nothing to roll back.
            If IsCommit Then
                'Check Authorization:
                If Not CheckDeleteAuthorization(ModuleItemTypes.PenerimaanBarang, LoginAs) Then
                    Return False
                End If
            End If
            ' Opened before PostRI, ApplyRISources and the procedure, so the Commit or RollBack
            ' below comes after all three have run.
            BeginTransaction()
            Dim Result As String = ""
            ' Receipt numbers R1 and R2 give "@ListNo" = "R1,R2". An empty EditedRI gives an empty
            ' string.
            Dim ArID As IEnumerable(Of String) = From i In EditedRI Select i.ReceiptNo
            Result = String.Join(",", ArID.ToArray)
            Dim Parameters As New List(Of DbParameter)
            Dim ParamX As SqlParameter
            ParamX = New SqlParameter("@ListNo", Result) : Parameters.Add(ParamX)
            ' QuickCalc is passed through as is. @UserName comes from LoginUser, not from LoginAs
            ' filled by the authorization check, and is blank when LoginUser is Nothing.
            ParamX = New SqlParameter("@QuickCalc", QuickCalc) : Parameters.Add(ParamX)
            ParamX = New SqlParameter("@IsCommit", IsCommit) : Parameters.Add(ParamX)
            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            ParamX = New SqlParameter("@UserName", UserName) : Parameters.Add(ParamX)
            ' Size -1 makes the error text an unbounded varchar output, so a long message from the
            ' procedure is not cut short.
            ParamX = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)
            ParamX = New SqlParameter(XMLParameter, SqlDbType.Xml)
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)
            ' The procedure's count of deleted rows. DeleteCount below is read from it, and it
            ' decides the return value and which transaction call runs.
            ParamX = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            ParamX.Value = 0
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)

            ' Execute the stored procedure; ignore any results (none expected).
            EditedRI.ForEach(Sub(R) PostRI(R.ReceiptNo, -1, Nothing))
            ' Both calls run once per item, in list order, each with -1 as the second argument,
            ' before the delete procedure. An exception from either skips the procedure and goes
            ' to the Catch.
            EditedRI.ForEach(Sub(R) ApplyRISources(R.ReceiptNo, -1))
            ' ToArray copies references, not parameters, so the outputs set by this call are read
            ' back from the same objects in Parameters below.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteRIWithSP, Parameters.ToArray, True)

            Dim DVParam As DbParameter
            Dim ErrMessage As String = ""
            ' Each output is found again by name with FirstOrDefault, and a helper converts its
            ' value to a string, an XElement or an Integer.
            DVParam = (From p As DbParameter In Parameters
                      Where (p.ParameterName = _ErrorParamText)
                      Select p).FirstOrDefault
            ErrMessage = ""
            ErrMessage = Me.DBParameterValueToString(DVParam)

            DVParam = (From p As DbParameter In Parameters
                      Where (p.ParameterName = XMLParameter)
                      Select p).FirstOrDefault
            ' OldObject receives the XML the procedure returned whether or not anything was
            ' deleted.
            OldObject = Me.DBParameterValueToXElement(DVParam)
            DVParam = (From p As DbParameter In Parameters
                     Where (p.ParameterName = ParamSuccessCount)
                     Select p).FirstOrDefault
            Dim DeleteCount As Integer = Me.DBParameterValueToInteger(DVParam)
            ' A list the procedure refuses (it deletes none) takes back no posting either, nor does an
            ' edit's delete that removes nothing: its caller goes no further.
            If IsCommit Then
                ' Outcomes: IsCommit with a count of 3 commits; IsCommit with 0 rolls back; not
                ' IsCommit with 0 rolls back; not IsCommit with 3 calls neither.
                If DeleteCount > 0 Then Me.Commit() Else Me.RollBack()
            ElseIf DeleteCount = 0 Then
                Me.RollBack()
            End If
            ' A non-blank error text is raised as Critical after the transaction is settled,
            ' whatever IsCommit or the count, so it can arrive alongside a success notice.
            If ErrMessage IsNot Nothing AndAlso ErrMessage.Trim <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrMessage, ErrorInfo.ErrorType.Critical))

            If DeleteCount > 0 Then
                ' The notice starts with the count. For example, 3 deleted rows give "3" followed
                ' by _SuccessDeleteMsg.
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, DeleteCount & Me._SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            ' Reached when the count is zero or below. Only a committing call tells the user that
            ' nothing was deleted.
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, Me._NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes receivings by ReceivingNo through its own procedure, with no per-record work before
    ''' it. A committing call commits whatever the count. A non-committing call neither commits nor
    ''' rolls back here, even when nothing was deleted.
    ''' </summary>
    Public Function DeleteReceivingWithSP(ByVal EditedReceiving As List(Of ZENTAVIO.Receiving), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim LoginAs As User = Nothing
            If IsCommit Then
                'Check Authorization:
                If Not CheckDeleteAuthorization(ModuleItemTypes.Receiving, LoginAs) Then
                    Return False
                End If
            End If
            BeginTransaction()
            Dim Result As String = ""
            Dim ArID As IEnumerable(Of String) = From i In EditedReceiving Select i.ReceivingNo
            Result = String.Join(",", ArID.ToArray)
            Dim Parameters As New List(Of DbParameter)
            Dim ParamX As SqlParameter
            ' Receiving numbers A and B give "A,B".
            ParamX = New SqlParameter("@ListNo", Result) : Parameters.Add(ParamX)
            ParamX = New SqlParameter("@QuickCalc", QuickCalc) : Parameters.Add(ParamX)
            ParamX = New SqlParameter("@IsCommit", IsCommit) : Parameters.Add(ParamX)
            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            ParamX = New SqlParameter("@UserName", UserName) : Parameters.Add(ParamX)
            ParamX = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)
            ParamX = New SqlParameter(XMLParameter, SqlDbType.Xml)
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)
            ParamX = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            ParamX.Value = 0
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)

            ' Execute the stored procedure; ignore any results (none expected).
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteReceivingWithSP, Parameters.ToArray, True)

            Dim DVParam As DbParameter
            Dim ErrMessage As String = ""
            DVParam = (From p As DbParameter In Parameters
                      Where (p.ParameterName = _ErrorParamText)
                      Select p).FirstOrDefault
            ErrMessage = ""
            ErrMessage = Me.DBParameterValueToString(DVParam)

            DVParam = (From p As DbParameter In Parameters
                      Where (p.ParameterName = XMLParameter)
                      Select p).FirstOrDefault
            OldObject = Me.DBParameterValueToXElement(DVParam)
            DVParam = (From p As DbParameter In Parameters
                     Where (p.ParameterName = ParamSuccessCount)
                     Select p).FirstOrDefault
            Dim DeleteCount As Integer = Me.DBParameterValueToInteger(DVParam)
            ' Commit depends only on IsCommit, so a committing call with a zero count still
            ' commits, then reports no data deleted and returns False.
            If IsCommit Then Me.Commit()
            ' Raised after the commit, so an error text from the procedure does not undo what it
            ' already did.
            If ErrMessage IsNot Nothing AndAlso ErrMessage.Trim <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrMessage, ErrorInfo.ErrorType.Critical))

            If DeleteCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, DeleteCount & Me._SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, Me._NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes Receivings2 items by ReceivingNo through a separate procedure. Its ending differs
    ''' from both methods above: a committing call always commits, and only a non-committing call
    ''' with a zero count is rolled back.
    ''' </summary>
    Public Function DeleteReceiving2WithSP(ByVal EditedReceiving As List(Of ZENTAVIO.Receivings2), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim LoginAs As User = Nothing
            If IsCommit Then
                'Check Authorization:
                If Not CheckDeleteAuthorization(ModuleItemTypes.Receiving, LoginAs) Then
                    Return False
                End If
            End If
            BeginTransaction()
            Dim Result As String = ""
            Dim ArID As IEnumerable(Of String) = From i In EditedReceiving Select i.ReceivingNo
            Result = String.Join(",", ArID.ToArray)
            Dim Parameters As New List(Of DbParameter)
            Dim ParamX As SqlParameter
            ParamX = New SqlParameter("@ListNo", Result) : Parameters.Add(ParamX)
            ParamX = New SqlParameter("@QuickCalc", QuickCalc) : Parameters.Add(ParamX)
            ParamX = New SqlParameter("@IsCommit", IsCommit) : Parameters.Add(ParamX)
            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            ParamX = New SqlParameter("@UserName", UserName) : Parameters.Add(ParamX)
            ParamX = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)
            ParamX = New SqlParameter(XMLParameter, SqlDbType.Xml)
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)
            ParamX = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            ParamX.Value = 0
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)

            ' Execute the stored procedure; ignore any results (none expected).
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteReceiving2WithSP, Parameters.ToArray, True)

            Dim DVParam As DbParameter
            Dim ErrMessage As String = ""
            DVParam = (From p As DbParameter In Parameters
                      Where (p.ParameterName = _ErrorParamText)
                      Select p).FirstOrDefault
            ErrMessage = ""
            ErrMessage = Me.DBParameterValueToString(DVParam)

            DVParam = (From p As DbParameter In Parameters
                      Where (p.ParameterName = XMLParameter)
                      Select p).FirstOrDefault
            OldObject = Me.DBParameterValueToXElement(DVParam)
            DVParam = (From p As DbParameter In Parameters
                     Where (p.ParameterName = ParamSuccessCount)
                     Select p).FirstOrDefault
            Dim DeleteCount As Integer = Me.DBParameterValueToInteger(DVParam)
            ' An edit's delete that removes nothing is rolled back: its caller goes no further.
            If IsCommit Then
                ' Commits even with a zero count. A non-committing call with rows deleted reaches
                ' neither branch and is left for its caller.
                Me.Commit()
            ElseIf DeleteCount = 0 Then
                Me.RollBack()
            End If
            If ErrMessage IsNot Nothing AndAlso ErrMessage.Trim <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrMessage, ErrorInfo.ErrorType.Critical))

            If DeleteCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, DeleteCount & Me._SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, Me._NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    Public Function DeletePurchaseReturnWithSP(ByVal EditedPR As List(Of ZENTAVIO.PurchaseReturn), _
                                               ByVal UpdatedDet As List(Of ZENTAVIO.PurchaseReturnDetail), _
                                               ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim LoginAs As User = Nothing
            If IsCommit Then
                'Check Authorization:
                If Not CheckDeleteAuthorization(ModuleItemTypes.ReturBeli, LoginAs) Then
                    Return False
                End If
            End If
            BeginTransaction()
            Dim Result As String = ""
            Dim ArID As IEnumerable(Of String) = From i In EditedPR Select i.PurchaseReturnNo
            Result = String.Join(",", ArID.ToArray)
            Dim Parameters As New List(Of DbParameter)
            Dim ParamX As SqlParameter
            ParamX = New SqlParameter("@ListNo", Result) : Parameters.Add(ParamX)
            ParamX = New SqlParameter("@QuickCalc", QuickCalc) : Parameters.Add(ParamX)
            ParamX = New SqlParameter("@IsCommit", IsCommit) : Parameters.Add(ParamX)

            Dim UpDetResult As String = ""
            ' Nothing or an empty UpdatedDet sends an empty string. Detail numbers D1 and D2 send
            ' "D1,D2".
            If UpdatedDet IsNot Nothing AndAlso UpdatedDet.Count > 0 Then
                Dim ArUpDetID As IEnumerable(Of String) = From i In UpdatedDet Select i.PurchaseReturnDetailNo
                If ArUpDetID IsNot Nothing AndAlso ArUpDetID.Count > 0 Then
                    UpDetResult = String.Join(",", ArUpDetID.ToArray)
                End If
            End If
            ' Always added, even when empty, so the parameter list sent is the same for every
            ' call.
            ParamX = New SqlParameter("@UpdatedDet", UpDetResult) : Parameters.Add(ParamX)

            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            ParamX = New SqlParameter("@UserName", UserName) : Parameters.Add(ParamX)
            ParamX = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)
            ParamX = New SqlParameter(XMLParameter, SqlDbType.Xml)
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)
            ParamX = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            ParamX.Value = 0
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)

            ' Execute the stored procedure; ignore any results (none expected).
            For Each R In EditedPR
                ' Runs once per return, in list order, before the procedure, each with -1 and the
                ' same mResult list. An exception here skips the procedure and goes to the Catch.
                PostPurchaseReturn(R.PurchaseReturnNo, -1, mResult)
            Next
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeletePurchaseReturnWithSP, Parameters.ToArray, True)

            Dim DVParam As DbParameter
            Dim ErrMessage As String = ""
            DVParam = (From p As DbParameter In Parameters
                      Where (p.ParameterName = _ErrorParamText)
                      Select p).FirstOrDefault
            ErrMessage = ""
            ErrMessage = Me.DBParameterValueToString(DVParam)

            DVParam = (From p As DbParameter In Parameters
                      Where (p.ParameterName = XMLParameter)
                      Select p).FirstOrDefault
            OldObject = Me.DBParameterValueToXElement(DVParam)
            DVParam = (From p As DbParameter In Parameters
                     Where (p.ParameterName = ParamSuccessCount)
                     Select p).FirstOrDefault
            Dim DeleteCount As Integer = Me.DBParameterValueToInteger(DVParam)
            ' A list the procedure refuses (it deletes none) takes back no posting either, nor does an
            ' edit's delete that removes nothing: its caller goes no further.
            If IsCommit Then
                ' A committing call keeps the posting and the delete only when rows were deleted.
                ' Otherwise both are rolled back together.
                If DeleteCount > 0 Then Me.Commit() Else Me.RollBack()
            ElseIf DeleteCount = 0 Then
                Me.RollBack()
            End If
            If ErrMessage IsNot Nothing AndAlso ErrMessage.Trim <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrMessage, ErrorInfo.ErrorType.Critical))

            If DeleteCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, DeleteCount & Me._SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                ' mResult keeps whatever the PostPurchaseReturn calls left in it, whichever way
                ' the transaction went.
                Return True
            End If
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, Me._NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function


    ''' <summary>
    ''' Deletes supplier payments by SupplierPaymentNo. The argument named NewPayment holds the
    ''' payments to delete. Per-payment work is split around the procedure, and the commit and
    ''' rollback outcomes match DeleteReceiving2WithSP.
    ''' </summary>
    Public Function DeleteSupplierPaymentWithSP(ByVal NewPayment As List(Of SupplierPayment), ByRef Oldobject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim LoginAs As User = Nothing
            If IsCommit Then
                'Check Authorization:
                If Not CheckDeleteAuthorization(ModuleItemTypes.Pembayaran, LoginAs) Then
                    Return False
                End If
            End If
            BeginTransaction()
            Dim Result As String = ""
            Dim ArID As IEnumerable(Of String) = From i In NewPayment Select i.SupplierPaymentNo
            Result = String.Join(",", ArID.ToArray)
            Dim Parameters As New List(Of DbParameter)
            Dim ParamX As SqlParameter
            ParamX = New SqlParameter("@ListNo", Result) : Parameters.Add(ParamX)
            ParamX = New SqlParameter("@QuickCalc", QuickCalc) : Parameters.Add(ParamX)
            ParamX = New SqlParameter("@IsCommit", IsCommit) : Parameters.Add(ParamX)
            Dim UserName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
            ParamX = New SqlParameter("@UserName", UserName) : Parameters.Add(ParamX)
            ParamX = New SqlParameter(_ErrorParamText, SqlDbType.VarChar, -1)
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)
            ParamX = New SqlParameter(XMLParameter, SqlDbType.Xml)
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)
            ParamX = New SqlParameter(ParamSuccessCount, SqlDbType.Int)
            ParamX.Value = 0
            ParamX.Direction = ParameterDirection.Output
            Parameters.Add(ParamX)

            ' Execute the stored procedure; ignore any results (none expected).
            Dim Rest As List(Of System.Action) = NewPayment.Select(Function(P) UnpostSupplierPayment(SelectObject(Of SupplierPayment)(DbColumns.SupplierPaymentNo, P.SupplierPaymentNo, _XLOCK))).ToList
            ' The delete procedure runs between the two halves of the per-payment work.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSupplierPaymentWithSP, Parameters.ToArray, True)
            ' The saved actions run after the procedure, in payment order, before any commit and
            ' before the outputs are read. An exception from one reaches the Catch's RollBack.
            Rest.ForEach(Sub(A) A())

            Dim DVParam As DbParameter
            Dim ErrMessage As String = ""
            DVParam = (From p As DbParameter In Parameters
                      Where (p.ParameterName = _ErrorParamText)
                      Select p).FirstOrDefault
            ErrMessage = ""
            ErrMessage = Me.DBParameterValueToString(DVParam)

            DVParam = (From p As DbParameter In Parameters
                      Where (p.ParameterName = XMLParameter)
                      Select p).FirstOrDefault
            ' Set only after the saved actions have run, so an exception in them leaves Oldobject
            ' unchanged.
            Oldobject = Me.DBParameterValueToXElement(DVParam)
            DVParam = (From p As DbParameter In Parameters
                     Where (p.ParameterName = ParamSuccessCount)
                     Select p).FirstOrDefault
            Dim DeleteCount As Integer = Me.DBParameterValueToInteger(DVParam)
            ' An edit's delete that removes nothing is rolled back: its caller goes no further.
            If IsCommit Then
                ' Commits even with a zero count. A non-committing call with rows deleted is
                ' neither committed nor rolled back here.
                Me.Commit()
            ElseIf DeleteCount = 0 Then
                Me.RollBack()
            End If
            If ErrMessage IsNot Nothing AndAlso ErrMessage.Trim <> "" Then OnErrorOccured(Me, New ErrorInfo(1, ErrMessage, ErrorInfo.ErrorType.Critical))

            If DeleteCount > 0 Then
                If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, DeleteCount & Me._SuccessDeleteMsg, ErrorInfo.ErrorType.Information))
                Return True
            End If
            ' Reached when the count is zero or below. Only a committing call reports it, after
            ' the commit above.
            If IsCommit Then OnErrorOccured(Me, New ErrorInfo(1, Me._NoDataDeletedMsg, ErrorInfo.ErrorType.Critical))
            Return False
        Catch ex As Exception
            RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function


End Class
End Namespace
