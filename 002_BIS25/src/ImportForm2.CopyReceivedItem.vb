' Copies selected material result and received item documents, with their detail, serial-number
' and combination rows, from the connection held in Sql into a target reached through Sql2. Both
' methods follow the same order. They check the target choice, point Sql2 at the chosen database
' unless the local database option is checked, then open it and copy the login settings. They read
' all related rows from Sql in one batched statement, group the rows per document in memory, and
' save each document through a stored-procedure call on Sql2. The form's _SelectedObject list
' supplies the document numbers, and both methods set and reset the same status, wait cursor and
' please-wait label.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control

Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Copies every selected MaterialResult with its details, serial numbers and combinations into
    ''' the target database chosen on the form.
    ''' </summary>
    Public Sub CopyMaterialResult()
        If _SelectedObject Is Nothing Then Exit Sub
        ' OfType drops any selected object of another type, so a selection holding no material
        ' results ends the method here without a message.
        Dim results = (From d In _SelectedObject
                       Select d).OfType(Of MaterialResult)().ToList
        If results Is Nothing OrElse results.Count() = 0 Then
            Exit Sub
        End If

        Dim IsOK As Boolean = False

        ' The database choice and same-target checks apply only to a server target; with the local
        ' database option checked, Sql2 keeps its existing connection string.
        If Not LocalDBRadioButton.Checked Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If

            ' Stops a copy whose target server and database equal the current ones, since source
            ' and target would be the same data.
            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Exit Sub
            End If
        End If

        Try

            SetStatusLoading()
            Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True

            If Not LocalDBRadioButton.Checked Then
                ' String.Replace swaps every occurrence of "master" in CS, so a connection string
                ' naming master as its catalog ends up naming the database picked in the combo
                ' box.
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            sql2.Open()
            ' This setting is copied only after Open, while the two user values are set before it.
            Sql2.LoginRoleOtherSetting = Sql.LoginRoleOtherSetting

            ' Single quotes are doubled so each number stays inside its SQL literal; numbers A1
            ' and O'B become A1 and O''B, and the join below yields A1','O''B, which the format
            ' wraps as IN('A1','O''B').
            Dim allnumbers = results.Select(Function(d As MaterialResult) Replace(d.MaterialResultNo, "'", "''"))
            Dim arraynumbers = String.Join("','", allnumbers.ToArray())
            Dim str As String
            ' The four statements share one IN list and are concatenated into a single batch that
            ' runs on Sql, the source connection, not on Sql2.
            str = String.Format("Select * from {0} where {1} IN('{2}'); ",
                               DbTable.MaterialResult,
                               DbColumns.MaterialResultNo,
                               arraynumbers)
            Dim str2 As String
            str2 = String.Format("Select * from {0} where {1} IN('{2}'); ",
                              DbTable.MaterialResultDetail,
                              DbColumns.MaterialResultNo,
                              arraynumbers)
            Dim str3 As String
            str3 = String.Format("Select * from {0} where {1} IN('{2}'); ",
                              DbTable.MaterialResultDetailCombination,
                              DbColumns.MaterialResultNo,
                              arraynumbers)
            Dim str4 As String
            str4 = String.Format("Select * from {0} where {1} IN('{2}'); ",
                              DbTable.MaterialResultSN,
                              DbColumns.MaterialResultNo,
                              arraynumbers)
            ' SelectTable with four type arguments returns one mixed list, which the OfType
            ' queries below split by row type.
            Dim list = Sql.SelectTable(Of MaterialResult, MaterialResultDetail,
                                             MaterialResultDetailCombination, MaterialResultSN)(str + str2 + str3 + str4)
            Dim materialresults = (From d In list
                       Select d).OfType(Of MaterialResult)().ToList
            Dim materialresultdetails = (From d In list
                             Select d).OfType(Of MaterialResultDetail)().ToList
            Dim materialresultdetailcombinations = (From d In list
                                   Select d).OfType(Of MaterialResultDetailCombination)().ToList
            Dim materialresultsns = (From d In list
                                    Select d).OfType(Of MaterialResultSN)().ToList
            ' The loop walks the header rows read from the source, not the selection, so a
            ' selected number with no source row is skipped without any message.
            For Each item In materialresults
                If item Is Nothing Then Continue For
                SetStatusLoading()
                Dim query2 As List(Of MaterialResultDetail) =
                          (From rid As MaterialResultDetail In materialresultdetails
                           Where rid.MaterialResultNo = item.MaterialResultNo
                           Select rid).ToList
                Dim materialresultdetailinherits As New List(Of MaterialResultDetailCombination)
                Dim productserialnumberinherits As New List(Of ProductSerialNumberInherit)
                If query2 IsNot Nothing AndAlso query2.Count > 0 Then
                    For Each d In query2
                        Dim ps As New ProductSerialNumberInherit
                        ' Only the first serial-number row of each detail is taken; a detail with
                        ' several serial rows passes just one to the save.
                        Dim pssn = (From sn As MaterialResultSN In materialresultsns
                                    Where sn.MaterialResultDetailNo = d.MaterialResultDetailNo
                                    Select sn).FirstOrDefault
                        If pssn IsNot Nothing Then
                            With ps
                                .RefNo = pssn.MaterialResultNo
                                .DetailNo = pssn.MaterialResultDetailNo
                                .ProductSerialNumberNo = pssn.ProductSerialNumberNo
                                .Qty = pssn.Qty
                            End With
                            productserialnumberinherits.Add(ps)
                        End If



                        ' Likewise, only the first combination row per detail is kept.
                        Dim mrdi As MaterialResultDetailCombination = (From rdc As MaterialResultDetailCombination In materialresultdetailcombinations
                                                                       Where rdc.MaterialResultDetailNo = d.MaterialResultDetailNo
                                                                       Select rdc).FirstOrDefault
                        If mrdi IsNot Nothing Then
                            materialresultdetailinherits.Add(mrdi)
                        End If
                    Next
                End If

                ' A failed save shows a warning naming the document and moves on to the next one;
                ' the status and cursor are reset here and set to loading again by the next pass.
                If Not sql2.SaveMaterialResultWithSP(item, query2, productserialnumberinherits,
                                            materialresultdetailinherits, New List(Of RefProcess), Nothing, True) Then
                    SetStatusReady()
                    MessageBox.ShowCopyFailedWarning(item.MaterialResultNo)

                    Cursor = Cursors.Default
                    PleaseWaitLabel.Visible = False
                    Continue For
                End If

                ' One successful save is enough to set IsOK, even when other documents fail.
                IsOK = True

            Next

            Sql2.Close()
            ' The form closes with OK if at least one record was saved, even when others failed.
            ' If none was saved, it stays open and the status and cursor are reset.
            If IsOK Then
                DetachLocalDBTarget()

                SetStatusReady()
                MessageBox.ShowCopySuccess()
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            SetStatusReady()

        Catch ex As Exception
            ' Any exception ends the whole loop; documents already saved stay saved, since this
            ' handler does nothing to undo them.
            Sql2.Close()
            DetachLocalDBTarget()

            SetStatusReady()
            Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Handle Received Item Object
    ''' </summary>
    Public Sub CopyReceivedItem()
        If _SelectedObject Is Nothing Then Exit Sub
        ' As with material results, other selected types are ignored and an empty result ends the
        ' method silently.
        Dim results = (From d In _SelectedObject
                       Select d).OfType(Of ReceivedItem)().ToList
        If results Is Nothing OrElse results.Count() = 0 Then
            Exit Sub
        End If

        Dim IsOK As Boolean = False

        ' The target checks match CopyMaterialResult: a server target needs a chosen database
        ' different from the current server and database.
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
            Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True

            If Not LocalDBRadioButton.Checked Then
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            sql2.Open()
            Sql2.LoginRoleOtherSetting = Sql.LoginRoleOtherSetting

            ' The same quote doubling as above builds the IN list from the receipt numbers.
            Dim allnumbers = results.Select(Function(d As ReceivedItem) Replace(d.ReceiptNo, "'", "''"))
            Dim arraynumbers = String.Join("','", allnumbers.ToArray())
            Dim str As String
            str = String.Format("Select * from {0} where {1} IN('{2}'); ",
                               DbTable.ReceivedItem,
                               DbColumns.ReceiptNo,
                               arraynumbers)
            Dim str2 As String
            str2 = String.Format("Select * from {0} where {1} IN('{2}'); ",
                              DbTable.ReceivedItemDetail,
                              DbColumns.ReceiptNo,
                              arraynumbers)
            Dim str3 As String
            str3 = String.Format("Select * from {0} where {1} IN('{2}'); ",
                              DbTable.ReceivedItemSN,
                              DbColumns.ReceiptNo,
                              arraynumbers)
            Dim str4 As String
            str4 = String.Format("Select * from {0} where {1} IN('{2}'); ",
                              DbTable.ReceivedItemDetailCombination,
                              DbColumns.ReceiptNo,
                              arraynumbers)

            ' All four tables are read from the source in one batch; the serial-number rows are
            ' later matched against product serial numbers by their numbers.
            Dim list = Sql.SelectTable(Of ReceivedItem, ReceivedItemDetail,
                                            ReceivedItemSN, ReceivedItemDetailCombination)(str + str2 + str3 + str4)

            Dim receiveditems = (From d In list
                                 Select d).OfType(Of ReceivedItem)().ToList
            Dim receiveditemdetails = (From d In list
                                       Select d).OfType(Of ReceivedItemDetail)().ToList
            Dim receiveditemdetailcombinations = (From d In list
                                                  Select d).OfType(Of ReceivedItemDetailCombination)().ToList
            Dim receiveditemsns = (From d In list
                                   Select d).OfType(Of ReceivedItemSN)().ToList
            ' The product serial numbers named by the serial rows are fetched in a second query on
            ' Sql; when no serial rows exist, this list stays empty.
            Dim productserialnumbers As New List(Of ProductSerialNumber)
            If receiveditemsns IsNot Nothing AndAlso receiveditemsns.Count() > 0 Then
                Dim allserials = receiveditemsns.Select(Function(d As ReceivedItemSN) Replace(d.ProductSerialNumberNo, "'", "''"))
                Dim arrayallserial = String.Join("','", allserials.ToArray())
                productserialnumbers = Sql.SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo + " IN('" +
                                                                               arrayallserial + "')", -1, "")
            End If
            ' Unlike CopyMaterialResult, this loop walks the selection and then looks up each
            ' receipt among the rows read from the source.
            For Each item As ReceivedItem In results
                If item Is Nothing Then Continue For
                SetStatusLoading()

                Dim inheritItem As New ReceivedItem
                Dim receiveditemdetailinherits As New List(Of ReceivedItemDetail)
                Dim productserialnumberinherits As New List(Of ProductSerialNumberInherit)
                Dim receiveditemdetailcombinationinherits As New List(Of ReceivedItemDetailCombination)

                Dim _inherit = (From ri In receiveditems
                                Where ri.ReceiptNo = item.ReceiptNo
                                Select ri).FirstOrDefault
                ' A selected receipt missing from the source rows is skipped without a message and
                ' does not set IsOK.
                If _inherit IsNot Nothing Then
                    inheritItem = _inherit
                    Dim query As List(Of ReceivedItemDetail) =
                           (From rid As ReceivedItemDetail In receiveditemdetails
                            Where rid.ReceiptNo = item.ReceiptNo
                            Select rid).ToList

                    For Each d In query
                        Dim strs As String() = d.ReceiptDetailNo.Split(New Char() {"-"c})
                        Dim strdetailinherit As String = ""
                        If strs.Length > 1 Then
                            strdetailinherit = inheritItem.ReceiptNo + "-" + strs(1)
                        End If
                        Dim receiveditemsnitems As List(Of ReceivedItemSN) =
                            (From ris As ReceivedItemSN In receiveditemsns
                             Where ris.ReceiptDetailNo = d.ReceiptDetailNo
                             Select ris).ToList

                        Dim receitemdetailcombinations As List(Of ReceivedItemDetailCombination) =
                            (From rc As ReceivedItemDetailCombination In receiveditemdetailcombinations
                             Where rc.ReceiptDetailNo = d.ReceiptDetailNo
                             Select rc).ToList

                        ' Every serial row of the detail is considered, not just the first.
                        If receiveditemsnitems IsNot Nothing AndAlso receiveditemsnitems.Count() > 0 Then
                            For Each ris In receiveditemsnitems
                                Dim psni As New ProductSerialNumberInherit

                                Dim ps = (From p In productserialnumbers
                                          Where p.ProductSerialNumberNo = ris.ProductSerialNumberNo
                                          Select p)

                                ' A serial row whose number has no matching ProductSerialNumber is
                                ' dropped, so only serials known in the source reach the save,
                                ' carrying their source ID.
                                If ps IsNot Nothing AndAlso ps.Count() > 0 Then
                                    psni.ProductSerialNumberID = ps(0).ProductSerialNumberID
                                Else
                                    Continue For
                                End If
                                ' RefNo takes the receipt number of the header row and DetailNo
                                ' the source detail number, so the serial link keeps the source
                                ' numbering.
                                psni.RefNo = inheritItem.ReceiptNo
                                psni.DetailNo = d.ReceiptDetailNo
                                psni.ProductSerialNumberNo = ris.ProductSerialNumberNo
                                psni.Qty = ris.Qty
                                productserialnumberinherits.Add(psni)
                            Next
                        End If

                        ' All combination rows of the detail are kept, not only the first.
                        If receitemdetailcombinations IsNot Nothing AndAlso receitemdetailcombinations.Count() > 0 Then
                            receiveditemdetailcombinationinherits.AddRange(receitemdetailcombinations)
                        End If
                    Next
                    ' The details are added after the loop, so the save gets the full detail list
                    ' in source order.
                    receiveditemdetailinherits.AddRange(query)

                    ' A failed save warns with the receipt number and continues with the next
                    ' receipt, as in CopyMaterialResult.
                    If Not Sql2.SaveRIWithSP(inheritItem, receiveditemdetailinherits, productserialnumberinherits, receiveditemdetailcombinationinherits, Nothing, True) Then
                        SetStatusReady()
                        MessageBox.ShowCopyFailedWarning(item.ReceiptNo)

                        Cursor = Cursors.Default
                        PleaseWaitLabel.Visible = False
                        Continue For
                    End If

                    IsOK = True
                End If

            Next

            Sql2.Close()
            ' Closing with OK and detaching the local target happen only when at least one receipt
            ' was saved; otherwise the form stays open with the cursor and label reset.
            If IsOK Then
                DetachLocalDBTarget()

                SetStatusReady()
                MessageBox.ShowCopySuccess()
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            SetStatusReady()

        Catch ex As Exception
            ' An exception ends the loop, closes Sql2, detaches the local target and shows the
            ' full exception text; receipts saved before it remain in the target.
            Sql2.Close()
            DetachLocalDBTarget()

            SetStatusReady()
            Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub

End Class
