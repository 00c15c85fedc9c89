' Copies the selected receiving and purchase return documents, with their detail lines,
' serial-number rows and detail combinations, from the database the form reads through SQL into a
' target opened through Sql2. The target is either the local database option or a database chosen
' on a server. Both routines follow the same path. They check the target, point Sql2 at it and
' copy the login fields from SQL, and read every selected document and its child rows in one
' batched query. They then regroup those rows per document in memory and save each document
' through Sql2. A failed save is reported and skipped, and the form closes with OK only when at
' least one document was saved.
Imports IxroRel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.LinqExtension
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports DevExpress.XtraEditors
Imports LANNEVEL.Business.Logic.Shared.Enum
Imports IxroRel.Model
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPivotGrid.Customization

Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Copy Receiving2"
    ''' <summary>
    ''' Works on the Receivings2 items in _SelectedObject; other types in that selection are
    ''' ignored, and an empty result ends the method before any connection is opened.
    ''' </summary>
    Sub CopyReceiving2()
        If _SelectedObject Is Nothing Then Exit Sub
        Dim receivingList As List(Of Receivings2) = _SelectedObject.OfType(Of Receivings2).ToList
        If receivingList Is Nothing OrElse receivingList.Count = 0 Then Exit Sub

        ' Becomes True once any document saves, and decides whether the form closes with OK or
        ' stays open.
        Dim bolOK As Boolean = False

        ' The database choice is only checked when the local database option is off; in local mode
        ' Sql2 keeps the connection string it already has.
        If Not LocalDBRadioButton.Checked Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If
            ' Copying into the same server and database the form is reading from is refused before
            ' anything is read or written.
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
                ' Replace changes every occurrence of "master" in CS to the chosen database name,
                ' so the target shares the server and credentials of CS.
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            ' Login fields are taken from the source connection so saves on the target carry the
            ' same user; the role setting is copied after Open.
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            Dim obj As List(Of Object)
            ' Null numbers become empty strings and single quotes are doubled before being joined
            ' into the IN list, so numbers A1 and B'2 produce IN('A1','B''2').
            Dim receivingNos = From s In receivingList Select If(s.ReceivingNo, "").Replace("'", "''")
            Dim receivingNoString As String = String.Join("','", receivingNos.ToArray)
            Dim receivingQuery As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.Receiving2, DbColumns.ReceivingNo, receivingNoString)
            Dim receivingDetailQuery As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ReceivingDetail2, DbColumns.ReceivingNo, receivingNoString)
            Dim receivingSNQuery As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ReceivingSN, DbColumns.ReceivingNo, receivingNoString)
            Dim combinationQuery As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ReceivingDetailCombination, DbColumns.ReceivingNo, receivingNoString)
            ' All four SELECTs go to the source in one call, and SelectTable returns a single
            ' mixed list of objects that the following lines split back out by type.
            obj = SQL.SelectTable(Of Receivings2, ReceivingDetails2, ReceivingSN, ReceivingDetailCombination)(receivingQuery & receivingDetailQuery & receivingSNQuery & combinationQuery)

            ' Re-reads the headers from the source so the saved copy uses the stored rows, not the
            ' objects held in the selection.
            Dim receivingList2 As List(Of Receivings2) = obj.OfType(Of Receivings2).ToList
            Dim receivingDetailList As List(Of ReceivingDetails2) = obj.OfType(Of ReceivingDetails2).ToList
            Dim receivingDetailCombination As List(Of ReceivingDetailCombination) = obj.OfType(Of ReceivingDetailCombination).ToList
            Dim receivingSNList As List(Of ReceivingSN) = obj.OfType(Of ReceivingSN).ToList

            Dim serialnumberList As New List(Of ProductSerialNumber)
            If receivingSNList IsNot Nothing AndAlso receivingSNList.Count > 0 Then
                ' Master serial numbers are loaded only when serial rows exist, by matching
                ' ProductSerialNumberNo; the -1 and "" arguments are passed through to SelectTable
                ' unchanged.
                serialnumberList = SQL.SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo & " IN('" & String.Join("','", (From s In receivingSNList Select If(s.ProductSerialNumberNo, "").Replace("'", "''")).ToArray) & "')", -1, "")
            End If

            ' Each document is handled on its own, so one failure does not stop the others.
            For Each receiving2 As Receivings2 In receivingList
                If receiving2 Is Nothing Then Continue For
                SetStatusLoading()

                Dim receivingnotamp As New Receivings2
                Dim listDetail As New List(Of ReceivingDetails2)
                Dim listsn As New List(Of ProductSerialNumberInherit)
                Dim listcombi As New List(Of ReceivingDetailCombination)

                ' A selected document with no stored header in the source is skipped and nothing
                ' is saved for it.
                Dim recv2 = (From rec In receivingList2
                        Where rec.ReceivingNo = receiving2.ReceivingNo
                        Select rec).FirstOrDefault
                If recv2 IsNot Nothing Then
                    receivingnotamp = recv2
                    Dim listdetailamp As List(Of ReceivingDetails2) = (From det In receivingDetailList
                                                                       Where det.ReceivingNo = receiving2.ReceivingNo
                                                                       Select det).ToList
                    For Each dtl As ReceivingDetails2 In listdetailamp
                        ' Rebuilds the detail key from the header number and the part after the
                        ' first dash, so detail R001-3 of header R001 gives R001-3; serial and
                        ' combination rows are matched on that string.
                        Dim arr = dtl.ReceivingDetailNo.Split(CChar("-"))
                        Dim joinresultdtl As String = ""
                        If arr.Length > 0 Then
                            joinresultdtl = receivingnotamp.ReceivingNo & "-" & arr(1)
                        End If

                        ' Child rows are compared through ToString on their detail number, so the
                        ' match is a plain text comparison with the rebuilt key.
                        Dim listReceivingSN As List(Of ReceivingSN) = (From p In receivingSNList Where p.ReceivingDetailNo.ToString = joinresultdtl Select p).ToList
                        Dim listcombination As List(Of ReceivingDetailCombination) = (From p In receivingDetailCombination Where p.ReceivingDetailNo.ToString = joinresultdtl Select p).ToList
                        If listReceivingSN IsNot Nothing AndAlso listReceivingSN.Count > 0 Then
                            For Each sn As ReceivingSN In listReceivingSN
                                Dim copiedSerial As New ProductSerialNumberInherit
                                Dim masterSerials = From p In serialnumberList
                                            Where p.ProductSerialNumberNo = sn.ProductSerialNumberNo
                                            Select p
                                ' Serial rows whose number has no master record are dropped; when
                                ' several masters share a number, the first one's ID is used.
                                If masterSerials IsNot Nothing AndAlso masterSerials.Count > 0 Then
                                    copiedSerial.ProductSerialNumberID = masterSerials(0).ProductSerialNumberID
                                Else
                                    Continue For
                                End If
                                ' The serial copy points at the header and detail numbers of the
                                ' document being saved, not at the SN row's own fields.
                                copiedSerial.RefNo = receivingnotamp.ReceivingNo
                                copiedSerial.DetailNo = dtl.ReceivingDetailNo
                                copiedSerial.ProductSerialNumberNo = sn.ProductSerialNumberNo
                                copiedSerial.Qty = sn.Qty
                                listsn.Add(copiedSerial)
                            Next
                        End If
                        If listcombination IsNot Nothing AndAlso listcombination.Count > 0 Then
                            ' Combination rows are passed on as read from the source, without
                            ' rebuilding or filtering.
                            listcombi.AddRange(listcombination)
                        End If
                    Next
                    listDetail.AddRange(listdetailamp)
                Else
                    Continue For
                End If

                ' A False return shows a warning naming the document and moves on; the cursor and
                ' wait label are reset here but set again by SetStatusLoading for the next
                ' document only in part.
                If Not Sql2.SaveReceiving2(receivingnotamp, listDetail, listsn, listcombi, Nothing, True) Then
                    SetStatusReady()
                    MessageBox.ShowCopyFailedWarning(receiving2.ReceivingNo)
                    Me.Cursor = Cursors.Default
                    Me.PleaseWaitLabel.Visible = False
                    Continue For
                End If

                ' Only reached after a successful save, so one success is enough for the success
                ' path below.
                bolOK = True
            Next

            ' The target connection is closed before the result is shown, on both the success and
            ' no-success paths.
            Sql2.Close()
            If bolOK Then
                ' On success the local target is detached and the form closes with OK; with no
                ' success the form stays open for another try.
                DetachLocalDBTarget()
                SetStatusReady()
                MessageBox.ShowCopySuccess()

                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                Me.PleaseWaitLabel.Visible = False
            End If
            SetStatusReady()

        Catch ex As Exception
            ' Any exception also closes and detaches the target and shows the full exception text,
            ' including its stack trace.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub
#End Region

#Region "Copy Purchase Return"
    ''' <summary>
    ''' Same steps as CopyReceiving2, applied to PurchaseReturn items in the selection and their
    ''' return tables.
    ''' </summary>
    Sub CopyPurchaseReturn()
        If _SelectedObject Is Nothing Then Exit Sub
        Dim preturnList As List(Of PurchaseReturn) = _SelectedObject.OfType(Of PurchaseReturn).ToList
        If preturnList Is Nothing OrElse preturnList.Count = 0 Then Exit Sub

        Dim bolOK As Boolean = False

        ' The same target checks apply: a database must be chosen and must differ from the current
        ' server and database pair.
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
                ' Same "master" replacement in CS as for receivings.
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            Dim obj As List(Of Object)
            ' Return numbers are escaped and joined the same way, and shared by all four queries
            ' below.
            Dim preturnNos = From s In preturnList Select If(s.PurchaseReturnNo, "").Replace("'", "''")
            Dim preturnNoString As String = String.Join("','", preturnNos.ToArray)
            Dim preturnQuery As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.PurchaseReturn, DbColumns.PurchaseReturnNo, preturnNoString)
            Dim preturnDetailQuery As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.PurchaseReturnDetail, DbColumns.PurchaseReturnNo, preturnNoString)
            Dim preturnSNQuery As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.PurchaseReturnSN, DbColumns.PurchaseReturnNo, preturnNoString)
            Dim combinationQuery As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.PurchaseReturnDetailCombination, DbColumns.PurchaseReturnNo, preturnNoString)
            ' One batched read of headers, details, serial rows and combinations, split out by
            ' type afterwards.
            obj = SQL.SelectTable(Of PurchaseReturn, PurchaseReturnDetail, PurchaseReturnSN, PurchaseReturnDetailCombination)(preturnQuery & preturnDetailQuery & preturnSNQuery & combinationQuery)

            Dim preturnList2 As List(Of PurchaseReturn) = obj.OfType(Of PurchaseReturn).ToList
            Dim preturnDetailList As List(Of PurchaseReturnDetail) = obj.OfType(Of PurchaseReturnDetail).ToList
            Dim preturnDetailCombination As List(Of PurchaseReturnDetailCombination) = obj.OfType(Of PurchaseReturnDetailCombination).ToList
            Dim preturnSNList As List(Of PurchaseReturnSN) = obj.OfType(Of PurchaseReturnSN).ToList

            Dim serialnumberList As New List(Of ProductSerialNumber)
            If preturnSNList IsNot Nothing AndAlso preturnSNList.Count > 0 Then
                ' Master serial numbers are fetched once for every return in the batch, then
                ' matched per serial row in the loop.
                serialnumberList = SQL.SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo & " IN('" & String.Join("','", (From s In preturnSNList Select If(s.ProductSerialNumberNo, "").Replace("'", "''")).ToArray) & "')", -1, "")
            End If

            For Each preturn2 As PurchaseReturn In preturnList
                If preturn2 Is Nothing Then Continue For
                SetStatusLoading()

                Dim preturnnotamp As New PurchaseReturn
                Dim listDetail As New List(Of PurchaseReturnDetail)
                Dim listsn As New List(Of ProductSerialNumberInherit)
                Dim listcombi As New List(Of PurchaseReturnDetailCombination)

                Dim pr2 = (From rec In preturnList2
                        Where rec.PurchaseReturnNo = preturn2.PurchaseReturnNo
                        Select rec).FirstOrDefault
                If pr2 IsNot Nothing Then
                    ' The stored source header replaces the blank PurchaseReturn and becomes the
                    ' header that is saved.
                    preturnnotamp = pr2
                    Dim listdetailamp As List(Of PurchaseReturnDetail) = (From det In preturnDetailList
                                                                          Where det.PurchaseReturnNo = preturn2.PurchaseReturnNo
                                                                          Select det).ToList
                    For Each dtl As PurchaseReturnDetail In listdetailamp
                        ' The detail key is rebuilt from the return number and the segment after
                        ' the first dash, as for receivings.
                        Dim arr = dtl.PurchaseReturnDetailNo.Split(CChar("-"))
                        Dim joinresultdtl As String = ""
                        If arr.Length > 0 Then
                            joinresultdtl = preturnnotamp.PurchaseReturnNo & "-" & arr(1)
                        End If

                        Dim listPurchaseReturnSN As List(Of PurchaseReturnSN) = (From p In preturnSNList Where p.PurchaseReturnDetailNo.ToString = joinresultdtl Select p).ToList
                        Dim listcombination As List(Of PurchaseReturnDetailCombination) = (From p In preturnDetailCombination Where p.PurchaseReturnDetailNo.ToString = joinresultdtl Select p).ToList
                        If listPurchaseReturnSN IsNot Nothing AndAlso listPurchaseReturnSN.Count > 0 Then
                            For Each sn As PurchaseReturnSN In listPurchaseReturnSN
                                Dim copiedSerial As New ProductSerialNumberInherit
                                Dim masterSerials = From p In serialnumberList
                                            Where p.ProductSerialNumberNo = sn.ProductSerialNumberNo
                                            Select p
                                ' Serial rows without a matching master record are left out of
                                ' listsn.
                                If masterSerials IsNot Nothing AndAlso masterSerials.Count > 0 Then
                                    copiedSerial.ProductSerialNumberID = masterSerials(0).ProductSerialNumberID
                                Else
                                    Continue For
                                End If
                                copiedSerial.RefNo = preturnnotamp.PurchaseReturnNo
                                copiedSerial.DetailNo = dtl.PurchaseReturnDetailNo
                                copiedSerial.ProductSerialNumberNo = sn.ProductSerialNumberNo
                                copiedSerial.Qty = sn.Qty
                                listsn.Add(copiedSerial)
                            Next
                        End If
                        If listcombination IsNot Nothing AndAlso listcombination.Count > 0 Then
                            listcombi.AddRange(listcombination)
                        End If
                    Next
                    listDetail.AddRange(listdetailamp)
                Else
                    Continue For
                End If

                ' Saved through SavePurchaseReturnWithSP with an empty RefProcess list; a failure
                ' is reported by return number and the loop goes on.
                If Not Sql2.SavePurchaseReturnWithSP(preturnnotamp, listDetail, listsn, listcombi, New List(Of RefProcess), Nothing, True) Then
                    SetStatusReady()
                    MessageBox.ShowCopyFailedWarning(preturn2.PurchaseReturnNo)
                    Me.Cursor = Cursors.Default
                    Me.PleaseWaitLabel.Visible = False
                    Continue For
                End If

                ' Marks that at least one return reached the target.
                bolOK = True
            Next

            Sql2.Close()
            ' Any success closes the form with OK after detaching the local target; otherwise only
            ' the cursor and wait label are reset.
            If bolOK Then
                DetachLocalDBTarget()
                SetStatusReady()
                MessageBox.ShowCopySuccess()

                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                Me.PleaseWaitLabel.Visible = False
            End If
            SetStatusReady()

        Catch ex As Exception
            ' The error path detaches the target even when no save was attempted.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub
#End Region

End Class
