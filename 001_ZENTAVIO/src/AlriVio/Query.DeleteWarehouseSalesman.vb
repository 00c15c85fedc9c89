' Deletes batches of warehouse, salesman, technician, collector and production-department records,
' each through its own multi-delete stored procedure, and reports the outcome through
' OnErrorOccured events on the shared Query instance. Every method follows the same sequence: it
' checks delete authorization when committing, opens a transaction, sends the record numbers as
' one comma-joined string, runs the procedure, and then reads three output parameters. Those
' outputs are an error text, an XML snapshot handed back through OldObject, and a success count
' that decides the Boolean result. The transaction is committed only when IsCommit is True. Any
' exception rolls it back and makes the method return False.
Imports IxroRel.AdoNetOOP
Imports System.Xml.Serialization
Imports IxroRel

Imports Newtonsoft.Json
Namespace AlriVio

    Partial Public Class Query
        Inherits SQLFramework

#Region "Warehouse"
        ''' <summary>
        ''' Returns True only when the procedure reports at least one deleted warehouse. With
        ''' IsCommit False, the authorization check and the success or failure messages are skipped,
        ''' but the procedure still runs inside a transaction opened on this instance.
        ''' </summary>
        Public Function DeleteWarehouseWithSP(EditedWarehouse As List(Of Warehouse), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            ' The authorization check applies only to committing calls, so a non-committing run
            ' goes straight to the procedure.
            If IsCommit Then
                Dim userauth As User = Nothing
                ' A failed check returns False before any transaction is opened, so nothing needs
                ' rolling back.
                If Not CheckDeleteAuthorization(ModuleItemTypes.Gudang, userauth) Then Return False
            End If
            Try
                ' The transaction opened here is closed below by Commit when IsCommit is True, or
                ' by RollBack on an exception.
                Me.BeginTransaction()
                Dim ListNo As String = ""
                Dim QueryResult = EditedWarehouse.Select(Function(wh) wh.WarehouseNo)
                ' Warehouse numbers 3, 7 and 12 become "3,7,12". An empty list sends an empty
                ' string, which the procedure must handle itself.
                ListNo = String.Join(",", QueryResult.ToArray)
                Dim parList As New List(Of Common.DbParameter)
                Dim param As SqlClient.SqlParameter
                'input param

                param = New SqlClient.SqlParameter("@ListNo", ListNo)
                parList.Add(param)
                param = New SqlClient.SqlParameter("@QuickCalc", Me.QuickCalc)
                parList.Add(param)
                ' IsCommit also goes to the procedure, so the database side can tell a committing
                ' run from a non-committing one.
                param = New SqlClient.SqlParameter("@IsCommit", IsCommit)
                parList.Add(param)
                ' When no user is logged in, an empty user name is sent instead of failing on a
                ' null LoginUser.
                Dim UName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
                param = New SqlClient.SqlParameter("@UserName", UName)
                parList.Add(param)
                'output param
                param = New SqlClient.SqlParameter(Me._ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                parList.Add(param)

                ' The procedure fills this XML output, which is passed back to the caller as
                ' OldObject.
                param = New SqlClient.SqlParameter(Me.XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                parList.Add(param)
                param = New SqlClient.SqlParameter(Me.ParamSuccessCount, SqlDbType.Int)
                ' The count output is seeded with 0 before the call.
                param.Value = 0
                param.Direction = ParameterDirection.Output
                parList.Add(param)
                Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteWarehouseWithSP, parList.ToArray, True)

                ' Output parameters are found by direction and by the instance's parameter name.
                ' Each name was added exactly once above, so FirstOrDefault picks that same
                ' parameter object after execution.
                Dim outputParam = (From iPar In parList
                                   Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me._ErrorParamText).FirstOrDefault
                Dim ErrorString As String = ""

                ErrorString = Me.DBParameterValueToString(outputParam)
                outputParam = (From iPar In parList
                               Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me.XMLParameter).FirstOrDefault
                ' OldObject is assigned before the commit, so the caller receives it for both
                ' committing and non-committing runs. If an exception is thrown earlier, OldObject
                ' keeps whatever value the caller passed in.
                OldObject = Me.DBParameterValueToXElement(outputParam)

                outputParam = (From iPar In parList
                               Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me.ParamSuccessCount).FirstOrDefault
                Dim DataCount As Integer = Me.DBParameterValueToInteger(outputParam)

                ' When IsCommit is False, this method neither commits nor rolls back on the normal
                ' path.
                If IsCommit Then Me.Commit()

                ' A non-blank error text is reported as Critical, but it does not change the
                ' return value. With an error text and a count of 2, the error is raised and True
                ' is still returned.
                If ErrorString IsNot Nothing AndAlso ErrorString.Trim <> "" Then
                    Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, ErrorString, ErrorInfo.ErrorType.Critical))
                End If
                ' The count alone decides the result. A count of 2 raises an Information message
                ' containing "2" and returns True, while a count of 0 raises a Critical message
                ' and returns False.
                If DataCount > 0 Then
                    If IsCommit Then Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, DataCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                    Return True
                Else
                    If IsCommit Then Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

            Catch ex As Exception
                ' RollBack undoes the procedure's work. After the Catch the Function reaches its
                ' end without a Return, so VB returns the Boolean default, False.
                Me.RollBack()
                Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.SaveDataFail, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

#End Region
#Region "Salesman"
        ''' <summary>
        ''' Follows the same sequence as the warehouse delete, using the salesman authorization type
        ''' and procedure. It also passes a contact-source number identifying salesmen.
        ''' </summary>
        Public Function DeleteSalesmanWithSP(EditedSalesman As List(Of Salesman), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            If IsCommit Then
                Dim userauth As User = Nothing
                If Not CheckDeleteAuthorization(ModuleItemTypes.Salesman, userauth) Then Return False
            End If
            Try
                Me.BeginTransaction()
                Dim ListNo As String = ""
                Dim QueryResult = EditedSalesman.Select(Function(sm) sm.SalesmanNo)
                ' The SalesmanNo values are joined with commas and no spaces, so two salesmen 5
                ' and 9 become "5,9".
                ListNo = String.Join(",", QueryResult.ToArray)
                Dim parList As New List(Of Common.DbParameter)
                Dim param As SqlClient.SqlParameter
                'input param

                param = New SqlClient.SqlParameter("@ListNo", ListNo)
                parList.Add(param)
                param = New SqlClient.SqlParameter("@QuickCalc", Me.QuickCalc)
                parList.Add(param)
                param = New SqlClient.SqlParameter("@IsCommit", IsCommit)
                parList.Add(param)
                ' CByte narrows the enum member to a byte. A member value above 255 would throw
                ' OverflowException, which the Catch turns into a rollback and a False result.
                param = New SqlClient.SqlParameter("@ContactSourceNo", CByte(EnumContactSource.Salesman))
                parList.Add(param)
                Dim UName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
                param = New SqlClient.SqlParameter("@UserName", UName)
                parList.Add(param)
                'output param
                param = New SqlClient.SqlParameter(Me._ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                parList.Add(param)

                param = New SqlClient.SqlParameter(Me.XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                parList.Add(param)
                param = New SqlClient.SqlParameter(Me.ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                parList.Add(param)
                ' All outputs are read only after this call returns, and the procedure is expected
                ' to set all three.
                Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSalesmanWithSP, parList.ToArray, True)

                Dim outputParam = (From iPar In parList
                                   Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me._ErrorParamText).FirstOrDefault
                Dim ErrorString As String = ""

                ErrorString = Me.DBParameterValueToString(outputParam)
                outputParam = (From iPar In parList
                               Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me.XMLParameter).FirstOrDefault
                ' The XML output becomes the caller's OldObject, whether or not this run commits.
                OldObject = Me.DBParameterValueToXElement(outputParam)

                outputParam = (From iPar In parList
                               Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me.ParamSuccessCount).FirstOrDefault
                Dim DataCount As Integer = Me.DBParameterValueToInteger(outputParam)

                ' The commit happens before any messages are raised, so event handlers see the
                ' data already committed.
                If IsCommit Then Me.Commit()

                If ErrorString IsNot Nothing AndAlso ErrorString.Trim <> "" Then
                    Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, ErrorString, ErrorInfo.ErrorType.Critical))
                End If
                ' A positive count returns True even if a non-blank error text was also reported
                ' just above.
                If DataCount > 0 Then
                    If IsCommit Then Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, DataCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                    Return True
                Else
                    If IsCommit Then Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

            Catch ex As Exception
                ' An exception from any step after BeginTransaction, including the CByte
                ' conversion or the procedure call, ends up here.
                Me.RollBack()
                Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.SaveDataFail, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

#End Region
#Region "Technicians"
        ''' <summary>
        ''' Deletes technicians with the shared sequence. Unlike the salesman and collector
        ''' versions, it sends no contact-source number, only the list, QuickCalc, IsCommit and the
        ''' user name.
        ''' </summary>
        Public Function DeleteTechnicianWithSP(EditedTechnician As List(Of Technician), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            If IsCommit Then
                Dim userauth As User = Nothing
                ' Without delete rights on the technician module, the method returns False at once
                ' for committing calls.
                If Not CheckDeleteAuthorization(ModuleItemTypes.Technician, userauth) Then Return False
            End If
            Try
                Me.BeginTransaction()
                Dim ListNo As String = ""
                ' Each Technician contributes its TechnicianNo, in list order, to the comma-joined
                ' string sent as @ListNo.
                Dim QueryResult = EditedTechnician.Select(Function(tech) tech.TechnicianNo)
                ListNo = String.Join(",", QueryResult.ToArray)
                Dim parList As New List(Of Common.DbParameter)
                Dim param As SqlClient.SqlParameter
                'input param

                param = New SqlClient.SqlParameter("@ListNo", ListNo)
                parList.Add(param)
                param = New SqlClient.SqlParameter("@QuickCalc", Me.QuickCalc)
                parList.Add(param)
                param = New SqlClient.SqlParameter("@IsCommit", IsCommit)
                parList.Add(param)
                Dim UName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
                param = New SqlClient.SqlParameter("@UserName", UName)
                parList.Add(param)
                'output param
                param = New SqlClient.SqlParameter(Me._ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                parList.Add(param)

                param = New SqlClient.SqlParameter(Me.XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                parList.Add(param)
                param = New SqlClient.SqlParameter(Me.ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                parList.Add(param)
                ' The technician multi-delete procedure receives four inputs and three outputs,
                ' bound by name.
                Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteTechnicianWithSP, parList.ToArray, True)

                Dim outputParam = (From iPar In parList
                                   Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me._ErrorParamText).FirstOrDefault
                Dim ErrorString As String = ""

                ErrorString = Me.DBParameterValueToString(outputParam)
                outputParam = (From iPar In parList
                               Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me.XMLParameter).FirstOrDefault
                OldObject = Me.DBParameterValueToXElement(outputParam)

                outputParam = (From iPar In parList
                               Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me.ParamSuccessCount).FirstOrDefault
                ' The count comes from the procedure's output, not from the size of
                ' EditedTechnician. Three technicians sent and one deleted gives a DataCount of 1.
                Dim DataCount As Integer = Me.DBParameterValueToInteger(outputParam)

                ' A non-committing call returns with the transaction still open on this instance.
                If IsCommit Then Me.Commit()

                If ErrorString IsNot Nothing AndAlso ErrorString.Trim <> "" Then
                    Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, ErrorString, ErrorInfo.ErrorType.Critical))
                End If
                ' Messages are raised only for committing runs, but the True or False result is
                ' returned either way.
                If DataCount > 0 Then
                    If IsCommit Then Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, DataCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                    Return True
                Else
                    If IsCommit Then Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

            Catch ex As Exception
                ' The exception message is reported under SaveDataFail, unlike the DefaultError
                ' code used for procedure-reported errors.
                Me.RollBack()
                Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.SaveDataFail, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

#End Region
#Region "Collector"
        ''' <summary>
        ''' Deletes collectors with the shared sequence, adding the collector contact-source number
        ''' the same way the salesman version does.
        ''' </summary>
        Public Function DeleteCollectorWithSP(EditedCollector As List(Of Collector), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            If IsCommit Then
                Dim userauth As User = Nothing
                ' The collector check uses ModuleItemTypes.Kolektor.
                If Not CheckDeleteAuthorization(ModuleItemTypes.Kolektor, userauth) Then Return False
            End If
            Try
                Me.BeginTransaction()
                Dim ListNo As String = ""
                Dim QueryResult = EditedCollector.Select(Function(col) col.CollectorNo)
                ' Collectors 1 and 4 produce "1,4".
                ListNo = String.Join(",", QueryResult.ToArray)
                Dim parList As New List(Of Common.DbParameter)
                Dim param As SqlClient.SqlParameter
                'input param

                param = New SqlClient.SqlParameter("@ListNo", ListNo)
                parList.Add(param)
                param = New SqlClient.SqlParameter("@QuickCalc", Me.QuickCalc)
                parList.Add(param)
                param = New SqlClient.SqlParameter("@IsCommit", IsCommit)
                parList.Add(param)
                ' The contact-source byte is the only input that differs from the salesman call,
                ' apart from the procedure name and the record numbers.
                param = New SqlClient.SqlParameter("@ContactSourceNo", CByte(EnumContactSource.Collector))
                parList.Add(param)
                Dim UName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
                param = New SqlClient.SqlParameter("@UserName", UName)
                parList.Add(param)
                'output param
                param = New SqlClient.SqlParameter(Me._ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                parList.Add(param)

                param = New SqlClient.SqlParameter(Me.XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                parList.Add(param)
                param = New SqlClient.SqlParameter(Me.ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                parList.Add(param)
                ' Errors raised inside the procedure come back in the error output, while
                ' exceptions thrown by the call go to the Catch.
                Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteCollectorWithSP, parList.ToArray, True)

                Dim outputParam = (From iPar In parList
                                   Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me._ErrorParamText).FirstOrDefault
                Dim ErrorString As String = ""

                ErrorString = Me.DBParameterValueToString(outputParam)
                outputParam = (From iPar In parList
                               Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me.XMLParameter).FirstOrDefault
                ' The XML snapshot is read even when the count is 0, so OldObject may be set on a
                ' False result.
                OldObject = Me.DBParameterValueToXElement(outputParam)

                outputParam = (From iPar In parList
                               Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me.ParamSuccessCount).FirstOrDefault
                Dim DataCount As Integer = Me.DBParameterValueToInteger(outputParam)

                If IsCommit Then Me.Commit()

                If ErrorString IsNot Nothing AndAlso ErrorString.Trim <> "" Then
                    Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, ErrorString, ErrorInfo.ErrorType.Critical))
                End If
                ' A count of 0 gives False, and for committing runs it also raises a Critical
                ' message.
                If DataCount > 0 Then
                    If IsCommit Then Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, DataCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                    Return True
                Else
                    If IsCommit Then Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

            Catch ex As Exception
                ' The rollback here also covers a failed Commit, since Commit runs inside the Try.
                Me.RollBack()
                Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.SaveDataFail, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

#End Region

#Region "ProductionDepartment"
        ''' <summary>
        ''' Deletes production departments with the shared sequence, checking the
        ''' ProductionDepartment authorization type before any database work.
        ''' </summary>
        Public Function DeleteProductiomDepartmentWithSP(EditedObj As List(Of ProductionDepartment), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            If IsCommit Then
                Dim userauth As User = Nothing
                If Not CheckDeleteAuthorization(ModuleItemTypes.ProductionDepartment, userauth) Then Return False
            End If
            Try
                Me.BeginTransaction()
                Dim ListNo As String = ""
                ' The ProductionDepartmentNo values are joined in list order, so duplicates in
                ' EditedObj are sent as duplicates.
                Dim QueryResult = EditedObj.Select(Function(dept) dept.ProductionDepartmentNo)
                ListNo = String.Join(",", QueryResult.ToArray)
                Dim parList As New List(Of Common.DbParameter)
                Dim param As SqlClient.SqlParameter
                'input param

                param = New SqlClient.SqlParameter("@ListNo", ListNo)
                parList.Add(param)
                param = New SqlClient.SqlParameter("@QuickCalc", Me.QuickCalc)
                parList.Add(param)
                param = New SqlClient.SqlParameter("@IsCommit", IsCommit)
                parList.Add(param)
                Dim UName As String = If(LoginUser IsNot Nothing, LoginUser.UserName, "")
                param = New SqlClient.SqlParameter("@UserName", UName)
                parList.Add(param)
                'output param
                param = New SqlClient.SqlParameter(Me._ErrorParamText, SqlDbType.VarChar, -1)
                param.Direction = ParameterDirection.Output
                parList.Add(param)

                param = New SqlClient.SqlParameter(Me.XMLParameter, SqlDbType.Xml)
                param.Direction = ParameterDirection.Output
                parList.Add(param)
                param = New SqlClient.SqlParameter(Me.ParamSuccessCount, SqlDbType.Int)
                param.Value = 0
                param.Direction = ParameterDirection.Output
                parList.Add(param)
                ' The procedure name is spelled to match the DBStoreProcedure member exactly.
                Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteProductiomDepartmentWithSP, parList.ToArray, True)

                Dim outputParam = (From iPar In parList
                                   Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me._ErrorParamText).FirstOrDefault
                Dim ErrorString As String = ""

                ErrorString = Me.DBParameterValueToString(outputParam)
                outputParam = (From iPar In parList
                               Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me.XMLParameter).FirstOrDefault
                ' An XML output that comes back empty is converted by DBParameterValueToXElement,
                ' and whatever that returns is what the caller receives.
                OldObject = Me.DBParameterValueToXElement(outputParam)

                outputParam = (From iPar In parList
                               Where iPar.Direction = ParameterDirection.Output AndAlso iPar.ParameterName = Me.ParamSuccessCount).FirstOrDefault
                Dim DataCount As Integer = Me.DBParameterValueToInteger(outputParam)

                ' Only committing calls end the transaction on success, and they do so before the
                ' outcome is reported.
                If IsCommit Then Me.Commit()

                If ErrorString IsNot Nothing AndAlso ErrorString.Trim <> "" Then
                    Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, ErrorString, ErrorInfo.ErrorType.Critical))
                End If
                If DataCount > 0 Then
                    If IsCommit Then Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, DataCount & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                    Return True
                Else
                    ' The zero-count message is Critical, which makes a run that deleted nothing
                    ' stand out from a partial success.
                    If IsCommit Then Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.DefaultError, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

            Catch ex As Exception
                ' SaveDataFail is raised with the exception text after the rollback, and the
                ' method then returns False.
                Me.RollBack()
                Me.OnErrorOccured(Me, New ErrorInfo(ErrorCodes.SaveDataFail, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

#End Region

    End Class
End Namespace
