' Copies the selected purchase requisitions or purchase orders, with their child rows, from the
' source connection SQL into a second connection Sql2. Sql2 points at the database picked on the
' form, or at the local DB when that option is chosen. Both methods run the same way. They check
' the selection and the target, open Sql2 with the login taken from SQL, and read headers and
' children in one batched query keyed by document number. They then group the children under each
' header and save each header through a stored-procedure call on Sql2. The form closes with OK
' once any header saves. On an exception it detaches the local DB target and shows the error.
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraEditors
Imports IxroRel

Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Private Method"
#Region "Function"
    ''' <summary>
    ''' Works only on the PurchaseRequisition items in _SelectedObject; any other object types there
    ''' are ignored.
    ''' </summary>
    Public Sub CopyPurchaseRequisition()
        If _SelectedObject Is Nothing Then Exit Sub

        Dim listPurchaseRequisition = _SelectedObject.OfType(Of PurchaseRequisition).ToList
        ' ToList never returns Nothing, so the Count check is the guard that matters: with no
        ' requisitions selected, nothing happens.
        If listPurchaseRequisition Is Nothing OrElse listPurchaseRequisition.Count = 0 Then Exit Sub

        Dim SuccessCopy As Boolean = False
        ' The target checks apply only to a server database; the local DB option skips them.
        If Not LocalDBRadioButton.Checked Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If
            ' Stops a copy whose target is the same server and database the form is already using,
            ' so the source and the target stay different.
            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()

                Exit Sub
            End If
        End If

        Try
            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True
            ' The target connection string is the CS string with the text "master" replaced by the
            ' chosen database name. With the local DB option, Sql2 keeps whatever connection
            ' string it already has.
            If Not LocalDBRadioButton.Checked Then Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            ' The user values are set before Open, and LoginRoleOtherSetting after it; keep this
            ' order when adding settings.
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting
            ' Quotes are doubled so each number can sit inside a SQL string literal; for example,
            ' AB'1 becomes AB''1.
            Dim listPurchaseRequisitionNo = listPurchaseRequisition.Select(Function(p) Replace(p.PurchaseRequisitionNo, "'", "''")).ToArray()

            ' Joining PR1 and PR2 gives PR1','PR2, and the quotes in the format string wrap it
            ' into IN('PR1','PR2').
            Dim criteria = String.Join("','", listPurchaseRequisitionNo)
            Dim queryPurchaseRequisition = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.PurchaseRequisition, DbColumns.PurchaseRequisitionNo, criteria)
            Dim queryPurchaseRequisitionDetail = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.PurchaseRequisitionDetail, DbColumns.PurchaseRequisitionNo, criteria)
            ' Both statements go as one batch to the source connection SQL, not Sql2. The mixed
            ' result is then split by type with OfType.
            Dim listObject = SQL.SelectTable(Of PurchaseRequisition, PurchaseRequisitionDetail)(queryPurchaseRequisition & queryPurchaseRequisitionDetail)
            Dim listPR = listObject.OfType(Of PurchaseRequisition).ToList
            Dim listPRDetail = listObject.OfType(Of PurchaseRequisitionDetail).ToList

            ' Headers come from this fresh read, not from the selection, so a selected number no
            ' longer found in the source is simply not copied.
            For Each prOK In listPR
                If prOK Is Nothing Then Continue For

                SetStatusLoading()
                ' The details for this header are those with the same PurchaseRequisitionNo; the
                ' Select returns each row unchanged.
                Dim listDetail = listPRDetail.Where(Function(p) p.PurchaseRequisitionNo = prOK.PurchaseRequisitionNo).Select(Function(p)
                                                                                                                                 Return p
                                                                                                                             End Function).ToList()

                ' A failed save shows a warning for that number and the loop goes on with the next
                ' header, so one failure does not stop the rest.
                If Not Sql2.SavePurchaseRequisitionWithSP(prOK, listDetail, Nothing, True) Then
                    SetStatusReady()
                    MessageBox.ShowCopyFailedWarning(prOK.PurchaseRequisitionNo)

                    Me.Cursor = Cursors.Default
                    PleaseWaitLabel.Visible = False
                Else
                    SuccessCopy = True
                End If
            Next

            Sql2.Close()

            ' Partial success counts as success: if one of three requisitions saves, the form
            ' still reports success and closes with OK.
            If SuccessCopy Then
                DetachLocalDBTarget()

                SetStatusReady()
                MessageBox.ShowCopySuccess()

                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            SetStatusReady()
        Catch ex As Exception
            ' The error path also detaches the local DB target, which the success path does only
            ' when something was copied.
            Sql2.Close()
            DetachLocalDBTarget()

            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as CopyPurchaseRequisition, adding serial-number rows and detail-combination rows
    ''' for each purchase order.
    ''' </summary>
    Public Sub CopyPurchaseOrder()
        If _SelectedObject Is Nothing Then Exit Sub

        Dim listPO = _SelectedObject.OfType(Of PurchaseOrder).ToList
        If listPO Is Nothing OrElse listPO.Count = 0 Then Exit Sub

        Dim SuccessCopy As Boolean = False
        If Not LocalDBRadioButton.Checked Then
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
            If Not LocalDBRadioButton.Checked Then Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting
            Dim listPurchaseOrderNo = listPO.Select(Function(p) Replace(p.PurchaseOrderNo, "'", "''")).ToArray()

            Dim criteria = String.Join("','", listPurchaseOrderNo)
            Dim queryPurchaseOrder = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.PurchaseOrder, DbColumns.PurchaseOrderNo, criteria)
            Dim queryPurchaseOrderDetail = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.PurchaseOrderDetail, DbColumns.PurchaseOrderNo, criteria)
            Dim queryPurchaseOrderSN = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.PurchaseOrderSN, DbColumns.PurchaseOrderNo, criteria)
            Dim queryPurchaseOrderCombination = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.PurchaseOrderDetailCombination, DbColumns.PurchaseOrderNo, criteria)
            ' Four statements in one batch; every child table is filtered by PurchaseOrderNo, not
            ' by detail number.
            Dim listObject = SQL.SelectTable(Of PurchaseOrder, PurchaseOrderDetail, PurchaseOrderSN, PurchaseOrderDetailCombination)(queryPurchaseOrder & queryPurchaseOrderDetail & queryPurchaseOrderSN & queryPurchaseOrderCombination)
            Dim listPO2 = listObject.OfType(Of PurchaseOrder).ToList
            Dim listPOdetail = listObject.OfType(Of PurchaseOrderDetail).ToList
            Dim listPOCombination = listObject.OfType(Of PurchaseOrderDetailCombination).ToList
            Dim listPOSN = listObject.OfType(Of PurchaseOrderSN).ToList

            Dim listSN As New List(Of ProductSerialNumber)

            ' Serial-number records are read only when the orders have serial rows. They are
            ' looked up by ProductSerialNumberNo with the same quote doubling, to supply each
            ' ProductSerialNumberID.
            If listPOSN IsNot Nothing AndAlso listPOSN.Count > 0 Then
                Dim listPOSNNo = listPOSN.Select(Function(p) Replace(p.ProductSerialNumberNo, "'", "''")).ToArray()

                Dim sn = String.Join("','", listPOSNNo)
                listSN = SQL.SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo & " IN('" & sn & "')", -1, "")
            End If

            For Each POok In listPO2
                If POok Is Nothing Then Continue For

                SetStatusLoading()
                ' Detail lines for this order are matched by PurchaseOrderNo; the serial and
                ' combination rows below are then matched per detail line.
                Dim listPOD = listPOdetail.Where(Function(p) p.PurchaseOrderNo = POok.PurchaseOrderNo).ToList()

                Dim listSNInherit As New List(Of ProductSerialNumberInherit)
                Dim listCombination As New List(Of PurchaseOrderDetailCombination)
                If listPOD IsNot Nothing AndAlso listPOD.Count > 0 Then
                    For Each POD In listPOD
                        Dim listPOSN2 = listPOSN.Where(Function(p) p.PurchaseOrderDetailNo = POD.PurchaseOrderDetailNo).Select(Function(p) p).ToList()
                        Dim listCombination2 = listPOCombination.Where(Function(p) p.PurchaseOrderDetailNo = POD.PurchaseOrderDetailNo).Select(Function(p) p).ToList()

                        If listPOSN2 IsNot Nothing AndAlso listPOSN2.Count > 0 Then
                            For Each POSN In listPOSN2
                                Dim pSNInherit As New ProductSerialNumberInherit
                                ' Finds the serial-number record for this serial row. If none is
                                ' found, Continue For skips the row, so the target never receives
                                ' a serial without an ID.
                                Dim s = From n In listSN
                                        Where n.ProductSerialNumberNo = POSN.ProductSerialNumberNo
                                        Select n

                                If s IsNot Nothing AndAlso s.Count > 0 Then
                                    pSNInherit.ProductSerialNumberID = s(0).ProductSerialNumberID
                                Else
                                    Continue For
                                End If

                                ' RefNo and DetailNo tie each serial entry to this order and
                                ' detail line; Qty is carried over from the source serial row.
                                pSNInherit.RefNo = POok.PurchaseOrderNo
                                pSNInherit.DetailNo = POD.PurchaseOrderDetailNo
                                pSNInherit.ProductSerialNumberNo = POSN.ProductSerialNumberNo
                                pSNInherit.Qty = POSN.Qty
                                listSNInherit.Add(pSNInherit)
                            Next
                        End If

                        If listCombination2 IsNot Nothing AndAlso listCombination2.Count > 0 Then
                            ' Combination rows from every detail line of this order are collected
                            ' into one list for a single save call.
                            listCombination.AddRange(listCombination2)
                        End If
                    Next
                End If

                ' Each order is saved with its details, serial entries and combinations together.
                ' As with requisitions, a failure warns for that order and moves on.
                If Not Sql2.SavePOWithSP(POok, listPOD, listSNInherit, listCombination, Nothing, True) Then
                    SetStatusReady()
                    MessageBox.ShowCopyFailedWarning(POok.PurchaseOrderNo)

                    Me.Cursor = Cursors.Default
                    PleaseWaitLabel.Visible = False
                Else
                    SuccessCopy = True
                End If
            Next

            Sql2.Close()

            ' True if at least one order saved; the same partial-success rule as for requisitions
            ' applies.
            If SuccessCopy Then
                DetachLocalDBTarget()

                SetStatusReady()
                MessageBox.ShowCopySuccess()

                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            SetStatusReady()
        Catch ex As Exception
            ' Closes Sql2 and detaches the local DB target, then resets the UI and shows the full
            ' exception text.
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
