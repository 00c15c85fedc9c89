' Deletes batches of categories, attributes, shipments, customer types and supplier types, each
' kind through its own stored procedure, with every method following the same sequence. A method
' checks delete authorization for its module when committing, then opens a transaction on this
' Query instance. It sends the selected keys as one comma-joined string, along with QuickCalc, the
' commit flag and the logged-in user name, and reads three output parameters back: an error text,
' an XML value handed to the caller through OldObject, and a success count. The transaction is
' committed only when IsCommit is True, and any exception rolls it back. The Boolean result
' depends only on the success count, while every message goes out through OnErrorOccured instead
' of an exception.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Linq.Expressions
Imports System.Xml
Imports VB = Microsoft.VisualBasic
Imports IxroRel.AdoNetOOP
Imports Newtonsoft.Json


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework



    Public Function DeleteCategoryWithSP(ByVal EditedCategory As List(Of Category), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean


        ' Starts as Nothing and is used only as the second argument to CheckDeleteAuthorization.
        Dim LogOnUser As User = Nothing

        ' The authorization check is gated by IsCommit, so a non-committing call reaches the
        ' procedure without it.
        If IsCommit Then
            If CheckDeleteAuthorization(Query.ModuleItemTypes.Kategori, LogOnUser) = False Then
                Return False
            End If
        End If
        Try
            ' BeginTransaction sits inside the Try, so a failure there also goes to the Catch,
            ' which calls RollBack and reports error 38.
            Me.BeginTransaction()
            Dim ObjectNo As String = ""
            '================================================
            Dim ListNo = (From det In EditedCategory Select det.CategoryNo).ToArray
            ' Each CategoryNo is joined with commas, so categories numbered 4 and 9 send "4,9"; an
            ' empty list sends "".
            ObjectNo = String.Join(",", ListNo)
            '=================================================
            Dim lstParam As New List(Of DbParameter)
            Dim ObjParam As SqlParameter
            ObjParam = New SqlParameter("@ListNo", ObjectNo)
            lstParam.Add(ObjParam)
            ' Passes this instance's current QuickCalc setting through unchanged.
            ObjParam = New SqlParameter("@QuickCalc", Me.QuickCalc)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter("@IsCommit", IsCommit)
            lstParam.Add(ObjParam)
            ' A missing LoginUser sends an empty user name rather than failing on the property
            ' access.
            Dim UserName As String = If(Me.LoginUser Is Nothing, "", Me.LoginUser.UserName)
            ObjParam = New SqlParameter("@UserName", UserName)
            lstParam.Add(ObjParam)
            ' Size -1 gives a varchar(max) output parameter, so the procedure's error text is not
            ' cut to a fixed length.
            ObjParam = New SqlParameter(Me._ErrorParamText, SqlDbType.VarChar, -1)
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me.XMLParameter, SqlDbType.Xml)
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
            ' The count output starts at 0 before the call.
            ObjParam = New SqlParameter(Me.ParamSuccessCount, SqlDbType.Int)
            ObjParam.Value = 0
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
           
            ' The array holds the same parameter objects as lstParam, so the output values written
            ' by the call can be read back from lstParam by name below.
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteCategoryWithSP, lstParam.ToArray, True)
            '
            Dim selectedParam As DbParameter = (From slct As DbParameter In lstParam Where slct.ParameterName = Me._ErrorParamText Select slct).FirstOrDefault
            Dim ErrMsg As String = ""
            ' The error parameter is found by matching ParameterName against _ErrorParamText; the
            ' other two outputs are looked up the same way.
            ErrMsg = Me.DBParameterValueToString(selectedParam)
            '
            selectedParam = (From slct As DbParameter In lstParam Where slct.ParameterName = Me.XMLParameter Select slct).FirstOrDefault
            ' OldObject is assigned whatever XML the procedure wrote, before the count is checked
            ' and whether or not the call commits.
            OldObject = DBParameterValueToXElement(selectedParam)
            '
            selectedParam = (From slct As DbParameter In lstParam Where slct.ParameterName = Me.ParamSuccessCount Select slct).FirstOrDefault
            ' This count alone decides the return value further down.
            Dim SuccessCount As Integer = DBParameterValueToInteger(selectedParam)
            '==================================================================
            If IsCommit Then
                ' Commit runs before any message is raised, so an error text from the procedure
                ' does not stop the commit.
                Me.Commit()
            End If
            '
            If ErrMsg IsNot Nothing AndAlso ErrMsg.Trim <> "" Then
                ' The procedure's error text is raised as Critical whether or not IsCommit is set,
                ' and it does not change the result: with an error text and a count of 2, a
                ' committing call raises the Critical message, then the count message, and returns
                ' True.
                OnErrorOccured(Me, New ErrorInfo(1, ErrMsg, ErrorInfo.ErrorType.Critical))
            End If
            ' A count of 0, or any negative value, takes the Else branch and returns False.
            If SuccessCount > 0 Then 'Berhasil
                If IsCommit Then
                    ' The message starts with the count, so 3 deleted rows give a message
                    ' beginning "3".
                    OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    ' Raised only on committing calls; a non-committing call that deletes nothing
                    ' returns False without a message.
                    OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' RollBack also covers an exception thrown by Commit itself.
            RollBack()
            ' No Return follows, so the function ends with the Boolean default, False, after
            ' reporting error 38.
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function '===========================================================  Query.DeleteCategoryWithSP

    ''' <summary>
    ''' Same steps as DeleteCategoryWithSP, for attributes keyed by AttributeNo and checked against
    ''' ModuleItemTypes.Attribute.
    ''' </summary>
    Public Function DeleteAttributeWithSP(ByVal EditedObject As List(Of Attribute), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean


        ' Like LogOnUser in the other methods, it is never read after the authorization call.
        Dim LogOnUser As User = Nothing

        If IsCommit Then
            ' Uses the Attribute module type, so attribute delete rights are checked separately
            ' from the other four kinds.
            If CheckDeleteAuthorization(Query.ModuleItemTypes.Attribute, LogOnUser) = False Then
                Return False
            End If
        End If
        Try
            Me.BeginTransaction()
            Dim ObjectNo As String = ""
            '================================================
            Dim ListNo = (From det In EditedObject Select det.AttributeNo).ToArray
            ' AttributeNo values are joined with commas; an empty list sends "".
            ObjectNo = String.Join(",", ListNo)
            '=================================================
            Dim lstParam As New List(Of DbParameter)
            Dim ObjParam As SqlParameter
            ObjParam = New SqlParameter("@ListNo", ObjectNo)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter("@QuickCalc", Me.QuickCalc)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter("@IsCommit", IsCommit)
            lstParam.Add(ObjParam)
            Dim UserName As String = If(Me.LoginUser Is Nothing, "", Me.LoginUser.UserName)
            ObjParam = New SqlParameter("@UserName", UserName)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me._ErrorParamText, SqlDbType.VarChar, -1)
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me.XMLParameter, SqlDbType.Xml)
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me.ParamSuccessCount, SqlDbType.Int)
            ObjParam.Value = 0
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
           
            ' Only the procedure name differs from the category version; the parameter list and
            ' its order are identical.
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteAttributeWithSP, lstParam.ToArray, True)
            '
            Dim selectedParam As DbParameter = (From slct As DbParameter In lstParam Where slct.ParameterName = Me._ErrorParamText Select slct).FirstOrDefault
            Dim ErrMsg As String = ""
            ErrMsg = Me.DBParameterValueToString(selectedParam)
            '
            selectedParam = (From slct As DbParameter In lstParam Where slct.ParameterName = Me.XMLParameter Select slct).FirstOrDefault
            ' OldObject is a ByRef argument, so the caller's variable is replaced even when the
            ' count later turns out to be 0.
            OldObject = DBParameterValueToXElement(selectedParam)
            '
            selectedParam = (From slct As DbParameter In lstParam Where slct.ParameterName = Me.ParamSuccessCount Select slct).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(selectedParam)
            '==================================================================
            If IsCommit Then
                ' Without IsCommit the method never calls Commit.
                Me.Commit()
            End If
            '
            If ErrMsg IsNot Nothing AndAlso ErrMsg.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMsg, ErrorInfo.ErrorType.Critical))
            End If
            ' A non-committing call with a positive count returns True silently, which lets a
            ' caller learn the count outcome before committing.
            If SuccessCount > 0 Then 'Berhasil
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' Any exception from building parameters, executing or reading outputs lands here and
            ' makes the method return False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function '===========================================================  Query.DeleteAttributeWithSP

    ''' <summary>
    ''' Deletes the given shipments by ShipmentNo through MultiDeleteShipmentWithSP, using the
    ''' Pengiriman module type for the authorization check; the steps, outputs and result rules are
    ''' the same as DeleteCategoryWithSP.
    ''' </summary>
    Public Function DeleteShipmentWithSP(ByVal EditedShipment As List(Of Shipment), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean


        Dim LogOnUser As User = Nothing

        If IsCommit Then
            ' Returns False before any transaction is opened, so a refused check leaves the
            ' database untouched.
            If CheckDeleteAuthorization(Query.ModuleItemTypes.Pengiriman, LogOnUser) = False Then
                Return False
            End If
        End If
        Try
            Me.BeginTransaction()
            Dim ObjectNo As String = ""
            '================================================
            Dim ListNo = (From det In EditedShipment Select det.ShipmentNo).ToArray
            ' Shipments numbered 12, 15 and 20 give "12,15,20"; the procedure receives the whole
            ' batch as one string.
            ObjectNo = String.Join(",", ListNo)
            '=================================================
            Dim lstParam As New List(Of DbParameter)
            Dim ObjParam As SqlParameter
            ObjParam = New SqlParameter("@ListNo", ObjectNo)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter("@QuickCalc", Me.QuickCalc)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter("@IsCommit", IsCommit)
            lstParam.Add(ObjParam)
            ' The user name travels with the call, so the procedure receives who asked for the
            ' delete.
            Dim UserName As String = If(Me.LoginUser Is Nothing, "", Me.LoginUser.UserName)
            ObjParam = New SqlParameter("@UserName", UserName)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me._ErrorParamText, SqlDbType.VarChar, -1)
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me.XMLParameter, SqlDbType.Xml)
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me.ParamSuccessCount, SqlDbType.Int)
            ObjParam.Value = 0
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
           
            ' Runs as a stored procedure call, with the named parameters matched by name rather
            ' than position.
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteShipmentWithSP, lstParam.ToArray, True)
            '
            Dim selectedParam As DbParameter = (From slct As DbParameter In lstParam Where slct.ParameterName = Me._ErrorParamText Select slct).FirstOrDefault
            Dim ErrMsg As String = ""
            ErrMsg = Me.DBParameterValueToString(selectedParam)
            '
            selectedParam = (From slct As DbParameter In lstParam Where slct.ParameterName = Me.XMLParameter Select slct).FirstOrDefault
            ' A null or missing XML output is turned into an XElement by
            ' DBParameterValueToXElement, whatever that helper returns for it.
            OldObject = DBParameterValueToXElement(selectedParam)
            '
            selectedParam = (From slct As DbParameter In lstParam Where slct.ParameterName = Me.ParamSuccessCount Select slct).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(selectedParam)
            '==================================================================
            If IsCommit Then
                ' Commit is tied to IsCommit alone; neither the error text nor the count is
                ' checked first.
                Me.Commit()
            End If
            '
            If ErrMsg IsNot Nothing AndAlso ErrMsg.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMsg, ErrorInfo.ErrorType.Critical))
            End If
            ' With a count of 1 on a committing call, one Information message is raised and the
            ' result is True.
            If SuccessCount > 0 Then 'Berhasil
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' Rolls back before reporting, so the failure event fires after the transaction has
            ' ended.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function '===========================================================  Query.DeleteShipmentWithSP

    ''' <summary>
    ''' Same steps as DeleteCategoryWithSP, for customer types keyed by CustomerTypeNo and checked
    ''' against ModuleItemTypes.TipePelanggan.
    ''' </summary>
    Public Function DeleteCustomerTypeWithSP(ByVal EditedCustomerType As List(Of CustomerType), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean


        Dim LogOnUser As User = Nothing

        If IsCommit Then
            ' TipePelanggan is the module type checked for customer type deletes.
            If CheckDeleteAuthorization(Query.ModuleItemTypes.TipePelanggan, LogOnUser) = False Then
                Return False
            End If
        End If
        Try
            Me.BeginTransaction()
            Dim ObjectNo As String = ""
            '================================================
            Dim ListNo = (From det In EditedCustomerType Select det.CustomerTypeNo).ToArray
            ' CustomerTypeNo values are joined with commas; an empty list sends "".
            ObjectNo = String.Join(",", ListNo)
            '=================================================
            Dim lstParam As New List(Of DbParameter)
            Dim ObjParam As SqlParameter
            ObjParam = New SqlParameter("@ListNo", ObjectNo)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter("@QuickCalc", Me.QuickCalc)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter("@IsCommit", IsCommit)
            lstParam.Add(ObjParam)
            Dim UserName As String = If(Me.LoginUser Is Nothing, "", Me.LoginUser.UserName)
            ObjParam = New SqlParameter("@UserName", UserName)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me._ErrorParamText, SqlDbType.VarChar, -1)
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me.XMLParameter, SqlDbType.Xml)
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me.ParamSuccessCount, SqlDbType.Int)
            ObjParam.Value = 0
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
           
            ' Calls MultiDeleteCustomerTypeWithSP with the same seven parameters as the other
            ' delete methods.
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteCustomerTypeWithSP, lstParam.ToArray, True)
            '
            Dim selectedParam As DbParameter = (From slct As DbParameter In lstParam Where slct.ParameterName = Me._ErrorParamText Select slct).FirstOrDefault
            Dim ErrMsg As String = ""
            ErrMsg = Me.DBParameterValueToString(selectedParam)
            '
            selectedParam = (From slct As DbParameter In lstParam Where slct.ParameterName = Me.XMLParameter Select slct).FirstOrDefault
            ' The XML output read back here is the only data returned to the caller beyond the
            ' Boolean.
            OldObject = DBParameterValueToXElement(selectedParam)
            '
            selectedParam = (From slct As DbParameter In lstParam Where slct.ParameterName = Me.ParamSuccessCount Select slct).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(selectedParam)
            '==================================================================
            If IsCommit Then
                ' The transaction opened above is committed here only on committing calls.
                Me.Commit()
            End If
            '
            If ErrMsg IsNot Nothing AndAlso ErrMsg.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMsg, ErrorInfo.ErrorType.Critical))
            End If
            ' The procedure's reported count, not the number of keys sent, decides the result:
            ' sending three numbers with a count of 1 still returns True.
            If SuccessCount > 0 Then 'Berhasil
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' RollBack runs for any exception caught in this block.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function '===========================================================  Query.DeleteCustomerTypeWithSP

    ''' <summary>
    ''' Same steps as DeleteCategoryWithSP, for supplier types keyed by SupplierTypeNo and checked
    ''' against ModuleItemTypes.TipeSupplier.
    ''' </summary>
    Public Function DeleteSupplierTypeWithSP(ByVal EditedSupplierType As List(Of SupplierType), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean


        Dim LogOnUser As User = Nothing

        If IsCommit Then
            ' TipeSupplier is the module type checked for supplier type deletes.
            If CheckDeleteAuthorization(Query.ModuleItemTypes.TipeSupplier, LogOnUser) = False Then
                Return False
            End If
        End If
        Try
            Me.BeginTransaction()
            Dim ObjectNo As String = ""
            '================================================
            Dim ListNo = (From det In EditedSupplierType Select det.SupplierTypeNo).ToArray
            ' SupplierTypeNo values are joined with commas; an empty list sends "".
            ObjectNo = String.Join(",", ListNo)
            '=================================================
            Dim lstParam As New List(Of DbParameter)
            Dim ObjParam As SqlParameter
            ObjParam = New SqlParameter("@ListNo", ObjectNo)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter("@QuickCalc", Me.QuickCalc)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter("@IsCommit", IsCommit)
            lstParam.Add(ObjParam)
            Dim UserName As String = If(Me.LoginUser Is Nothing, "", Me.LoginUser.UserName)
            ObjParam = New SqlParameter("@UserName", UserName)
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me._ErrorParamText, SqlDbType.VarChar, -1)
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me.XMLParameter, SqlDbType.Xml)
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
            ObjParam = New SqlParameter(Me.ParamSuccessCount, SqlDbType.Int)
            ObjParam.Value = 0
            ObjParam.Direction = ParameterDirection.Output
            lstParam.Add(ObjParam)
           
            ' Calls MultiDeleteSupplierTypeWithSP; the output parameter names come from
            ' _ErrorParamText, XMLParameter and ParamSuccessCount on this instance.
            Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.MultiDeleteSupplierTypeWithSP, lstParam.ToArray, True)
            '
            Dim selectedParam As DbParameter = (From slct As DbParameter In lstParam Where slct.ParameterName = Me._ErrorParamText Select slct).FirstOrDefault
            Dim ErrMsg As String = ""
            ErrMsg = Me.DBParameterValueToString(selectedParam)
            '
            selectedParam = (From slct As DbParameter In lstParam Where slct.ParameterName = Me.XMLParameter Select slct).FirstOrDefault
            ' OldObject receives the procedure's XML output here, as in the other four methods.
            OldObject = DBParameterValueToXElement(selectedParam)
            '
            selectedParam = (From slct As DbParameter In lstParam Where slct.ParameterName = Me.ParamSuccessCount Select slct).FirstOrDefault
            Dim SuccessCount As Integer = DBParameterValueToInteger(selectedParam)
            '==================================================================
            If IsCommit Then
                ' Nothing after this point touches the database; only events are raised and the
                ' result is returned.
                Me.Commit()
            End If
            '
            If ErrMsg IsNot Nothing AndAlso ErrMsg.Trim <> "" Then
                OnErrorOccured(Me, New ErrorInfo(1, ErrMsg, ErrorInfo.ErrorType.Critical))
            End If
            ' A count of 0 from the procedure gives False and, on committing calls, a Critical
            ' message.
            If SuccessCount > 0 Then 'Berhasil
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, CStr(SuccessCount) & " Data Berhasil Di Hapus", ErrorInfo.ErrorType.Information))
                End If
                Return True
            Else
                If IsCommit Then
                    OnErrorOccured(Me, New ErrorInfo(1, "Tidak Ada Data Berhasil Di Hapus", ErrorInfo.ErrorType.Critical))
                End If
                Return False
            End If
        Catch ex As Exception
            ' Rolls back the transaction opened at the start of the Try.
            RollBack()
            ' Error code 38 marks an exception, while code 1 is used for every message the
            ' procedure or the count produces.
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function '===========================================================  Query.DeleteSupplierTypeWithSP


End Class
End Namespace
