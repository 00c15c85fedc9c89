' Copies the chosen sales returns and customer payments from the database the program is connected
' to (SQL) into a second target database (Sql2). The target is either the local database or one
' picked in DatabaseComboBox. Each method checks the target, then opens Sql2 with the login values
' of SQL. It loads the headers and their child rows from the source in one batched query, keyed by
' document number. It then groups the children under each header in memory and saves each document
' on Sql2 through a stored-procedure save. One successful save is enough to detach the local
' target and close the form with OK.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Copies each selected SalesReturn with its details, serial numbers and detail combinations;
    ''' any item in _SelectedObject that is not a SalesReturn is ignored.
    ''' </summary>
    Sub CopySalesReturn()

        If _SelectedObject Is Nothing Then Exit Sub

        Dim ListSR = _SelectedObject.OfType(Of SalesReturn).ToList
        If ListSR Is Nothing OrElse ListSR.Count = 0 Then Exit Sub

        Dim IsSaveSuccess As Boolean = False

        ' Only a server target needs checks: a database must be chosen, and it must not be the
        ' same server and database the program is already using, or the copy would write back into
        ' its own source.
        If LocalDBRadioButton.Checked = False Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            Else
                If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                    MessageBox.ShowImportFailedWarning()
                    Exit Sub
                End If
            End If
        End If

        Try
            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True

            If LocalDBRadioButton.Checked = False Then
                ' The target connection string comes from CS by replacing "master" with the chosen
                ' database name, so a CS naming master as its catalog now points at the selected
                ' database; every occurrence of "master" is replaced. When the local option is
                ' checked, Sql2 keeps the connection string it already has.
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            ' Sql2 takes on the login identity of the source connection, so the saves on the
            ' target run as the same user; the role setting is copied once the connection is open.
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            ' Each return number has its single quotes doubled so it can sit inside a SQL literal,
            ' and a Nothing number becomes an empty string. Joining with "','" and wrapping the
            ' result in IN('...') turns SR01 and O'X into IN('SR01','O''X').
            Dim SR_ids = ListSR.Select(Function(x) If(x.SalesReturnNo, "").Replace("'", "''"))
            Dim SR_id = String.Join("','", SR_ids.ToArray)

            Dim SRSQLstring As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.SalesReturn, DbColumns.SalesReturnNo, SR_id)
            Dim SRDSQLstring As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.SalesReturnDetail, DbColumns.SalesReturnNo, SR_id)
            Dim SRSNSQLstring As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.SalesReturnSN, DbColumns.SalesReturnNo, SR_id)
            Dim SRDCSQLstring As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.SalesReturnDetailCombination, DbColumns.SalesReturnNo, SR_id)
            ' The four SELECT statements run against the source SQL as one batch. The mixed list
            ' that comes back is split again by type with OfType.
            Dim lists As List(Of Object) = SQL.SelectTable(Of SalesReturn, SalesReturnDetail, SalesReturnSN, SalesReturnDetailCombination)(SRSQLstring & SRDSQLstring & SRSNSQLstring & SRDCSQLstring)
            Dim lstSR As List(Of SalesReturn) = lists.OfType(Of SalesReturn).ToList
            Dim lstSRD As List(Of SalesReturnDetail) = lists.OfType(Of SalesReturnDetail).ToList
            Dim lstDC As List(Of SalesReturnDetailCombination) = lists.OfType(Of SalesReturnDetailCombination).ToList
            Dim lstSN As List(Of SalesReturnSN) = lists.OfType(Of SalesReturnSN).ToList
            Dim lstPsn As New List(Of ProductSerialNumber)
            ' ProductSerialNumber rows are read only when at least one serial row exists, so
            ' lstPsn stays empty for returns without serials. The -1 and "" arguments are passed
            ' as they stand.
            If lstSN IsNot Nothing AndAlso lstSN.Count > 0 Then
                Dim psn_ids = lstSN.Select(Function(x) If(x.ProductSerialNumberNo, "").Replace("'", "''"))
                Dim psn_id = String.Join("','", psn_ids.ToArray)
                lstPsn = SQL.SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo & " IN('" & psn_id & "')", -1, "")
            End If

            For Each iSalesReturn In ListSR
                If iSalesReturn Is Nothing Then Continue For

                SetStatusLoading()

                Dim rSR As New SalesReturn
                Dim lstRSRD As New List(Of SalesReturnDetail)
                Dim lstRSRSN As New List(Of ProductSerialNumberInherit)
                Dim lstRSRDC As New List(Of SalesReturnDetailCombination)
                ' The selected return is matched to its freshly loaded header by SalesReturnID. A
                ' selection with no loaded header is skipped silently and does not count as a
                ' failure.
                Dim oSR = lstSR.Where(Function(x) x.SalesReturnID = iSalesReturn.SalesReturnID).Select(Function(sr) sr).FirstOrDefault()
                If oSR IsNot Nothing Then
                    rSR = oSR

                    ' Details belong to the header through SalesReturnNo, and serials and
                    ' combinations belong to each detail through SalesReturnDetailNo.
                    Dim SRDetails = lstSRD.Where(Function(x) x.SalesReturnNo = oSR.SalesReturnNo).Select(Function(sr) sr).ToList()
                    For Each SRD In SRDetails
                        Dim SRSNDetails = lstSN.Where(Function(x) x.SalesReturnDetailNo = SRD.SalesReturnDetailNo).Select(Function(sr) sr).ToList()
                        Dim SRDCDetails = lstDC.Where(Function(x) x.SalesReturnDetailNo = SRD.SalesReturnDetailNo).Select(Function(sr) sr).ToList()

                        If SRSNDetails IsNot Nothing AndAlso SRSNDetails.Count > 0 Then
                            For Each SRsn In SRSNDetails
                                Dim newSRSN As New BISFramework.ProductSerialNumberInherit

                                ' A serial row whose number has no ProductSerialNumber row in the
                                ' source is dropped from the copy. When there is a match, the ID
                                ' comes from the first one.
                                Dim iProductSerialNumber = lstPsn.Where(Function(x) x.ProductSerialNumberNo = SRsn.ProductSerialNumberNo).Select(Function(sr) sr)
                                If iProductSerialNumber IsNot Nothing AndAlso iProductSerialNumber.Count > 0 Then
                                    newSRSN.ProductSerialNumberID = iProductSerialNumber(0).ProductSerialNumberID
                                Else
                                    Continue For
                                End If

                                ' RefNo and DetailNo tie the new serial record to this return and
                                ' to its detail line.
                                newSRSN.RefNo = rSR.SalesReturnNo
                                newSRSN.DetailNo = SRD.SalesReturnDetailNo
                                newSRSN.ProductSerialNumberNo = SRsn.ProductSerialNumberNo
                                newSRSN.Qty = SRsn.Qty

                                lstRSRSN.Add(newSRSN)
                            Next
                        End If

                        If SRDCDetails IsNot Nothing AndAlso SRDCDetails.Count > 0 Then
                            lstRSRDC.AddRange(SRDCDetails)
                        End If

                    Next
                    ' The details are added after their serials and combinations have been
                    ' collected, so the four lists handed to the save all cover the same return.
                    lstRSRD.AddRange(SRDetails)

                    ' Each return is saved on its own. A failure shows a warning with the return's
                    ' ID and resets the wait UI, and then the loop goes on to the next return.
                    If Not Sql2.SaveSalesReturnWithSP(rSR, lstRSRD, lstRSRSN, lstRSRDC, New List(Of RefProcess), Nothing, True) Then
                        SetStatusReady()
                        MessageBox.ShowCopyFailedWarning(iSalesReturn.SalesReturnID)
                        Me.Cursor = Cursors.Default
                        PleaseWaitLabel.Visible = False
                    Else
                        ' The flag is set by any successful save, so a run where only some returns
                        ' failed still counts as success below.
                        IsSaveSuccess = True
                    End If
                End If
            Next
            Sql2.Close()

            ' On success the local target is detached and the form closes with DialogResult.OK. If
            ' nothing was saved, the form stays open for another attempt.
            If IsSaveSuccess = True Then
                DetachLocalDBTarget()
                SetStatusReady()
                MessageBox.ShowCopySuccess()
                DialogResult = DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            SetStatusReady()
        Catch ex As Exception
            ' Any exception closes Sql2, detaches the local target, restores the UI and shows the
            ' full exception text.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Copies each selected CustomerPayment with its details, down payments and discounts,
    ''' following the same steps as CopySalesReturn.
    ''' </summary>
    Sub CopyCustomerPayment()

        If _SelectedObject Is Nothing Then Exit Sub

        Dim ListCP = _SelectedObject.OfType(Of CustomerPayment).ToList
        If ListCP Is Nothing OrElse ListCP.Count = 0 Then Exit Sub

        Dim IsSaveSuccess As Boolean = False

        If LocalDBRadioButton.Checked = False Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            Else
                If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                    MessageBox.ShowImportFailedWarning()
                    Exit Sub
                End If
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

            ' Payment numbers are escaped and joined the same way as the return numbers, so the
            ' four batched queries share one IN list.
            Dim CP_ids = ListCP.Select(Function(x) If(x.CustomerPaymentNo, "").Replace("'", "''"))
            Dim CP_id = String.Join("','", CP_ids.ToArray)

            Dim CPSQLstring As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.CustomerPayment, DbColumns.CustomerPaymentNo, CP_id)
            Dim CPDSQLstring As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.CustomerPaymentDetail, DbColumns.CustomerPaymentNo, CP_id)
            Dim CPDPSQLstring As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.CustomerPaymentDP, DbColumns.CustomerPaymentNo, CP_id)
            Dim CPDiskonSQLstring As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.CustomerPaymentDiscount, DbColumns.CustomerPaymentNo, CP_id)
            Dim lists As List(Of Object) = SQL.SelectTable(Of CustomerPayment, CustomerPaymentDetail, CustomerPaymentDP, CustomerPaymentDiscount)(CPSQLstring & CPDSQLstring & CPDPSQLstring & CPDiskonSQLstring)
            Dim lstCP As List(Of CustomerPayment) = lists.OfType(Of CustomerPayment).ToList
            Dim lstCPD As List(Of CustomerPaymentDetail) = lists.OfType(Of CustomerPaymentDetail).ToList
            Dim lstCPDP As List(Of CustomerPaymentDP) = lists.OfType(Of CustomerPaymentDP).ToList
            Dim lstCPDiscount As List(Of CustomerPaymentDiscount) = lists.OfType(Of CustomerPaymentDiscount).ToList

            For Each iCustomerPayment In ListCP
                If iCustomerPayment Is Nothing Then Continue For

                SetStatusLoading()

                Dim rCP As New CustomerPayment
                Dim lstRCPD As New List(Of CustomerPaymentDetail)
                Dim lstRCPDP As New List(Of CustomerPaymentDP)
                Dim lstDiscount As New List(Of CustomerPaymentDiscount)
                ' The header is matched by CustomerPaymentID; a selected payment with no loaded
                ' header is skipped.
                Dim oCP = lstCP.Where(Function(x) x.CustomerPaymentID = iCustomerPayment.CustomerPaymentID).Select(Function(sr) sr).FirstOrDefault()
                If oCP IsNot Nothing Then
                    rCP = oCP

                    Dim CPDetails = lstCPD.Where(Function(x) x.CustomerPaymentNo = oCP.CustomerPaymentNo).Select(Function(sr) sr).ToList()
                    For Each CPD In CPDetails
                        ' Down payments and discounts are tied to a detail by the payment number
                        ' together with the detail's SalesNo, not by a detail number.
                        Dim CPDPDetails = lstCPDP.Where(Function(x) x.CustomerPaymentNo = CPD.CustomerPaymentNo AndAlso x.SalesNo = CPD.SalesNo).Select(Function(sr) sr).ToList()
                        Dim DiscountDetails = lstCPDiscount.Where(Function(x) x.CustomerPaymentNo = CPD.CustomerPaymentNo AndAlso x.SalesNo = CPD.SalesNo).Select(Function(sr) sr).ToList()
                        If CPDPDetails IsNot Nothing AndAlso CPDPDetails.Count > 0 Then
                            lstRCPDP.AddRange(CPDPDetails)
                        End If

                        If DiscountDetails IsNot Nothing AndAlso DiscountDetails.Count > 0 Then
                            lstDiscount.AddRange(DiscountDetails)
                        End If
                    Next
                    lstRCPD.AddRange(CPDetails)


                    ' Down payments whose SalesNo is Nothing belong to the payment header rather
                    ' than to a sale. They are added after the detail-level rows. The Is Nothing
                    ' test matches only a null reference, not an empty string.
                    Dim CPDPHeaderDetails = lstCPDP.Where(Function(x) x.CustomerPaymentNo = oCP.CustomerPaymentNo AndAlso x.SalesNo Is Nothing).Select(Function(sr) sr).ToList()
                    If CPDPHeaderDetails IsNot Nothing AndAlso CPDPHeaderDetails.Count > 0 Then
                        lstRCPDP.AddRange(CPDPHeaderDetails)
                    End If

                    ' The save takes the header, details, down payments and discounts. Nothing and
                    ' True are passed as they stand. A failure warns with the payment ID and the
                    ' loop continues.
                    If Not Sql2.SaveCustomerPaymentWithSP(rCP, lstRCPD, lstRCPDP, lstDiscount, Nothing, True) Then
                        SetStatusReady()
                        MessageBox.ShowCopyFailedWarning(iCustomerPayment.CustomerPaymentID)
                        Me.Cursor = Cursors.Default
                        PleaseWaitLabel.Visible = False
                    Else
                        IsSaveSuccess = True
                    End If
                End If
            Next
            Sql2.Close()

            ' As with sales returns, one successful payment is enough to report success and close
            ' the form.
            If IsSaveSuccess = True Then
                DetachLocalDBTarget()
                SetStatusReady()
                MessageBox.ShowCopySuccess()
                DialogResult = DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            SetStatusReady()
        Catch ex As Exception
            ' The cleanup here matches CopySalesReturn: the connection is closed, the local target
            ' detached and the wait indicators cleared before the error is shown.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub

End Class
