' Copies customer down payments, sales orders and supplier down payments chosen in _SelectedObject
' from the current database, read through SQL, into a target database written through Sql2. The
' target is either a database picked on a server or a local database. Each routine runs the same
' steps: check the target, show the busy state, point Sql2 at the target and copy the user and
' role settings from SQL, then fetch the source rows with one IN-list query. It then saves each
' row through a stored-procedure save on Sql2 and closes Sql2. If at least one save succeeds, the
' form reports success, returns DialogResult.OK and closes; any exception closes Sql2, detaches
' the local target and shows the exception text.
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control
Imports System.Linq
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.Data.Utils

Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Copy Item"

#Region "Customer Down Payment"

    ''' <summary>
    ''' The selection only supplies the down payment numbers; the objects passed to the save are the
    ''' rows re-read from the source database, not the selected ones.
    ''' </summary>
    Public Sub CopyCustomerDP()
        If _SelectedObject Is Nothing Then Exit Sub

        ' OfType drops selected items of other types, so a mixed selection copies only the
        ' customer down payments. ToList never returns Nothing, so only the count test can end the
        ' method here.
        Dim SourceData As List(Of CustomerDownPayment) = _SelectedObject.OfType(Of CustomerDownPayment).ToList

        If SourceData Is Nothing OrElse SourceData.Count = 0 Then Exit Sub

        Dim Success As Boolean = False

        ' In server mode a database must be chosen, and a target equal to the current server and
        ' database is refused because it would copy rows onto themselves. LocalDB mode skips both
        ' checks.
        If LocalDBRadioButton.Checked = False Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If

            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Exit Sub
            End If
        End If

        Try

            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True

            If LocalDBRadioButton.Checked = False Then
                ' Replace swaps every occurrence of "master" in the base connection string for the
                ' chosen database name. In LocalDB mode Sql2 keeps the connection string it
                ' already holds.
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If

            ' The log user and login user are set before Open and the role setting after it, so
            ' the target connection carries the same identity as the source connection.
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting


            ' Example: numbers A1 and O'B become A1 and O''B, join to A1','O''B, and the filter
            ' reads CustomerDownPaymentNo IN ('A1','O''B'). The whole selection is fetched in one
            ' round trip.
            Dim escapedNumbers = SourceData.Select(Function(c) Replace(c.CustomerDownPaymentNo, "'", "''"))
            Dim numberList As String = String.Join("','", escapedNumbers.ToArray)
            Dim SrcData As List(Of CustomerDownPayment) = SQL.SelectTable(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo + " IN ('" + numberList + "')")
            For Each c As CustomerDownPayment In SourceData
                If c Is Nothing Then Continue For
                SetStatusLoading()

                Dim NewData As New CustomerDownPayment
                ' Selected numbers with no row in the source are skipped without a message.
                Dim D = (From A In SrcData Where A.CustomerDownPaymentNo = c.CustomerDownPaymentNo Select A).FirstOrDefault

                If D IsNot Nothing Then
                    ' The fetched source object itself is saved, replacing the freshly constructed
                    ' one.
                    NewData = D

                    ' A failed save shows a warning with the selected item's ID and resets the
                    ' cursor, but the loop goes on with the next item.
                    If Sql2.SaveCustomerDPWithSP(NewData, Nothing, True) = False Then
                        SetStatusReady()
                        MessageBox.ShowCopyFailedWarning(c.CustomerDownPaymentID)

                        Me.Cursor = Cursors.Default
                        PleaseWaitLabel.Visible = False
                    Else
                        ' Success stays True once any save succeeds, even if later saves fail.
                        Success = True
                    End If

                End If

            Next

            Sql2.Close()

            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False

            ' With no successful save the form stays open and only the status is reset.
            If Success Then

                DetachLocalDBTarget()
                SetStatusReady()

                MessageBox.ShowCopySuccess()
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            End If

            ' This line also runs after Close on the success path.
            SetStatusReady()
            Exit Sub

        Catch ex As Exception
            ' Sql2 is closed and the local target detached no matter how far the loop got.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            ' ex.ToString shows the exception type, message and stack trace.
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub

#End Region

#Region "SO"
    ''' <summary>
    ''' Copies the selected sales orders together with their details, serial-number lines and detail
    ''' combinations, following the same target checks and connection steps as the customer down
    ''' payment copy.
    ''' </summary>
    Public Sub CopySalesOrder()

        If _SelectedObject Is Nothing Then Exit Sub

        Dim SourceData As List(Of SalesOrder) = _SelectedObject.OfType(Of SalesOrder).ToList

        If SourceData Is Nothing OrElse SourceData.Count = 0 Then Exit Sub

        Dim Success As Boolean = False


        If LocalDBRadioButton.Checked = False Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If

            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Exit Sub
            End If
        End If

        Try

            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True

            If LocalDBRadioButton.Checked = False Then
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If

            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            Dim RESO = SourceData.Select(Function(c) Replace(c.SalesOrderNo, "'", "''"))
            Dim RE As String = String.Join("','", RESO.ToArray)
            ' The four SELECTs share one escaped IN list and go out as a single batch. The typed
            ' SelectTable returns one mixed List(Of Object), which is split by type below.
            Dim qSO As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.SalesOrder, DbColumns.SalesOrderNo, RE)
            Dim qSOD As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.SalesOrderDetail, DbColumns.SalesOrderNo, RE)
            Dim qSOSN As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.SalesOrderSN, DbColumns.SalesOrderNo, RE)
            Dim qSOC As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.SalesOrderDetailCombination, DbColumns.SalesOrderNo, RE)
            Dim bSQL As List(Of Object) = SQL.SelectTable(Of SalesOrder, SalesOrderDetail, SalesOrderSN, SalesOrderDetailCombination)(qSO + qSOD + qSOSN + qSOC)

            Dim SrcH As List(Of SalesOrder) = bSQL.OfType(Of SalesOrder).ToList
            Dim SrcD As List(Of SalesOrderDetail) = bSQL.OfType(Of SalesOrderDetail).ToList
            Dim SrcC As List(Of SalesOrderDetailCombination) = bSQL.OfType(Of SalesOrderDetailCombination).ToList
            Dim SrcSN As List(Of SalesOrderSN) = bSQL.OfType(Of SalesOrderSN).ToList

            ' Serial-number master rows are fetched only when some serial line exists. Otherwise
            ' the list stays empty and every serial lookup below misses.
            Dim Sql3PSN As New List(Of ProductSerialNumber)
            If SrcSN IsNot Nothing AndAlso SrcSN.Count > 0 Then
                Dim SNs = SrcSN.Select(Function(y) Replace(y.ProductSerialNumberNo, "'", "''"))
                Dim SN As String = String.Join("','", SNs.ToArray)

                Sql3PSN = SQL.SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo + " IN('" + SN + "')")
            End If

            For Each c As SalesOrder In SourceData
                If c Is Nothing Then Continue For
                SetStatusLoading()

                Dim NewData As New SalesOrder
                Dim NewDatas As New List(Of SalesOrderDetail)
                Dim NewDataSNs As New List(Of ProductSerialNumberInherit)
                Dim NewDataCombis As New List(Of SalesOrderDetailCombination)

                Dim D = (From A In SrcH Where A.SalesOrderNo = c.SalesOrderNo Select A).FirstOrDefault

                If D IsNot Nothing Then
                    NewData = D

                    ' Details are matched by order number. Serial lines and combinations are then
                    ' matched per detail by both order number and detail number.
                    Dim SOSrcD = (From A In SrcD Where A.SalesOrderNo = D.SalesOrderNo Select A).ToList

                    For Each sod In SOSrcD
                        Dim SOSrcSNs = (From A In SrcSN Where A.SalesOrderNo = sod.SalesOrderNo AndAlso A.SalesOrderDetailNo = sod.SalesOrderDetailNo Select A).ToList

                        Dim SOSrcCombi = (From A In SrcC Where A.SalesOrderNo = sod.SalesOrderNo AndAlso A.SalesOrderDetailNo = sod.SalesOrderDetailNo Select A).ToList

                        If SOSrcSNs IsNot Nothing AndAlso SOSrcSNs.Count > 0 Then
                            For Each SN As SalesOrderSN In SOSrcSNs

                                Dim NewDataSN As New ProductSerialNumberInherit

                                ' Example: a serial line with number SN9 is copied only if a
                                ' ProductSerialNumber with SN9 was fetched. Its ID comes from the
                                ' first match, and RefNo and DetailNo point at this order and
                                ' detail.
                                Dim PSNs = (From X In Sql3PSN Where X.ProductSerialNumberNo = SN.ProductSerialNumberNo Select X)

                                If PSNs IsNot Nothing AndAlso PSNs.Count > 0 Then
                                    NewDataSN.ProductSerialNumberID = PSNs(0).ProductSerialNumberID
                                Else
                                    ' Serial lines whose number has no master row are left out of
                                    ' the copy without a message.
                                    Continue For
                                End If

                                NewDataSN.RefNo = NewData.SalesOrderNo
                                NewDataSN.DetailNo = sod.SalesOrderDetailNo
                                NewDataSN.ProductSerialNumberNo = SN.ProductSerialNumberNo
                                NewDataSN.Qty = SN.Qty

                                NewDataSNs.Add(NewDataSN)

                            Next
                        End If

                        If SOSrcCombi IsNot Nothing AndAlso SOSrcCombi.Count > 0 Then
                            ' Combinations, like the details added below, are passed on as
                            ' fetched, with no fields changed.
                            NewDataCombis.AddRange(SOSrcCombi)
                        End If
                    Next
                    NewDatas.AddRange(SOSrcD)

                    ' Header, details, serial lines and combinations go to the target in one
                    ' SaveSOWithSP call per order.
                    If Sql2.SaveSOWithSP(NewData, NewDatas, NewDataSNs, NewDataCombis, Nothing, True) = False Then
                        SetStatusReady()
                        MessageBox.ShowCopyFailedWarning(c.SalesOrderID)

                        Me.Cursor = Cursors.Default
                        PleaseWaitLabel.Visible = False
                    Else
                        Success = True
                    End If

                End If

            Next

            Sql2.Close()

            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False

            If Success Then

                DetachLocalDBTarget()
                SetStatusReady()

                MessageBox.ShowCopySuccess()
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            End If

            SetStatusReady()
            Exit Sub

        Catch ex As Exception
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub

#End Region

#Region "Supplier Down Payment"

    ''' <summary>
    ''' Unlike the other two routines, this one loops over the rows fetched from the source instead
    ''' of over the selection. A selected number missing from the source is therefore simply absent
    ''' from the loop.
    ''' </summary>
    Public Sub CopySupplierDownPayment()
        If _SelectedObject Is Nothing Then Exit Sub

        Dim SourceData As List(Of SupplierDownPayment) = _SelectedObject.OfType(Of SupplierDownPayment).ToList

        If SourceData Is Nothing OrElse SourceData.Count = 0 Then Exit Sub

        Dim Success As Boolean = False

        If LocalDBRadioButton.Checked = False Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If

            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Exit Sub
            End If
        End If

        Try

            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True

            If LocalDBRadioButton.Checked = False Then
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If

            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting


            Dim escapedNumbers = SourceData.Select(Function(c) Replace(c.SupplierDownPaymentNo, "'", "''"))
            Dim numberList As String = String.Join("','", escapedNumbers.ToArray)
            Dim ISrcData As List(Of SupplierDownPayment) = SQL.SelectTable(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo + " IN ('" + numberList + "')")

            For Each c As SupplierDownPayment In ISrcData
                If c Is Nothing Then Continue For
                SetStatusLoading()

                If Sql2.SaveSupplierDPWithSP(c, Nothing, True) = False Then
                    SetStatusReady()
                    ' The failure warning names the down payment number, where the other routines
                    ' pass the ID.
                    MessageBox.ShowCopyFailedWarning(c.SupplierDownPaymentNo)

                    Me.Cursor = Cursors.Default
                    PleaseWaitLabel.Visible = False
                Else
                    Success = True
                End If

            Next

            Sql2.Close()

            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False

            ' As in the other routines, one successful save is enough to report success and close
            ' the form.
            If Success Then

                DetachLocalDBTarget()
                SetStatusReady()

                MessageBox.ShowCopySuccess()
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            End If

            SetStatusReady()
            Exit Sub

        Catch ex As Exception
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub
#End Region


#End Region

End Class
