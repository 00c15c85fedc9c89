' Copies selected supplier payments or receivings from the current database (SQL) into a second
' database (Sql2), which is either a local database or a database picked on the server. Each copy
' method checks the target and points Sql2 at it, giving it the current login context. It then
' loads the header and child rows from the source in one batched query and groups the children by
' document number. Finally it saves each document through Sql2. If at least one save succeeds, the
' local target is detached and the form closes with OK; otherwise the form stays open for another
' try.
Imports System.Xml.Serialization
Imports ZENTAVIO.AlriVio
Imports IxroRel.LookUp
Imports IxroRel.XtraMsgBox
Imports BIS.Accounting

Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Copies only the SupplierPayment objects in _SelectedObject; if there are none, it returns
    ''' before touching any connection.
    ''' </summary>
    Public Sub CopySupplierPayment()
        If _SelectedObject Is Nothing Then Exit Sub
        Dim Areceiving = _SelectedObject.OfType(Of SupplierPayment).ToList
        If Areceiving Is Nothing OrElse Areceiving.Count = 0 Then Exit Sub

        Dim success As Boolean = False
        ' Server-mode checks only; in local-database mode no database selection is needed.
        If Not LocalDBRadioButton.Checked Then
            If DatabaseComboBox.SelectedIndex() <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If
            ' Copying is refused when the target server and database match the ones in use now,
            ' since source and target would be the same database.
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
                ' The target connection string comes from CS with every occurrence of "master"
                ' replaced by the chosen database name; in local mode Sql2 keeps whatever
                ' connection string it already has.
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            ' The target connection takes the same log and login user as the source, and after
            ' Open it also takes the role settings.
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            ' Single quotes are doubled so each number works as a SQL string literal; e.g. numbers
            ' A'1 and B2 become A''1 and B2, are joined to A''1','B2, and the query reads
            ' IN('A''1','B2').
            Dim ListNo = Areceiving.Select(Function(a) Replace(a.SupplierPaymentNo, "'", "''"))
            Dim SupplierPaymentNo = String.Join("','", ListNo.ToArray)
            Dim SQLquery = String.Format("Select * from {0} where {1} IN('{2}'); ", BISFramework.DbTable.SupplierPayment, BISFramework.DbColumns.SupplierPaymentNo, SupplierPaymentNo)
            Dim SQLquery1 = String.Format("Select * from {0} where {1} IN('{2}'); ", BISFramework.DbTable.SupplierPaymentDetail, BISFramework.DbColumns.SupplierPaymentNo, SupplierPaymentNo)
            Dim SQLquery2 = String.Format("Select * from {0} where {1} IN('{2}'); ", BISFramework.DbTable.SupplierPaymentDP, BISFramework.DbColumns.SupplierPaymentNo, SupplierPaymentNo)
            Dim SQLquery3 = String.Format("Select * from {0} where {1} IN('{2}'); ", BISFramework.DbTable.SupplierPaymentDiscount, BISFramework.DbColumns.SupplierPaymentNo, SupplierPaymentNo)
            ' All four SELECTs are sent as one batch; the result is a mixed collection that is
            ' split by type with OfType.
            Dim hasil = SQL.SelectTable(Of SupplierPayment, SupplierPaymentDetail, SupplierPaymentDP, SupplierPaymentDiscount)(SQLquery & SQLquery1 & SQLquery2 & SQLquery3)
            Dim aSupplierPayment = hasil.OfType(Of SupplierPayment).ToList

            ' Children are matched to their header by SupplierPaymentNo and saved together in one
            ' call per payment.
            For Each item In aSupplierPayment
                Dim Details = hasil.OfType(Of SupplierPaymentDetail).Where(Function(a) a.SupplierPaymentNo = item.SupplierPaymentNo).Select(Function(a) a).ToList
                Dim aDP = hasil.OfType(Of SupplierPaymentDP).Where(Function(a) a.SupplierPaymentNo = item.SupplierPaymentNo).Select(Function(a) a).ToList
                Dim aDiscount = hasil.OfType(Of SupplierPaymentDiscount).Where(Function(a) a.SupplierPaymentNo = item.SupplierPaymentNo).Select(Function(a) a).ToList
                ' A failed save shows a warning for that number but the loop goes on, so success
                ' ends up true if any one payment was copied.
                If Not Sql2.SaveSupplierPaymentWithSP(item, Details, aDP, aDiscount, Nothing, True) Then
                    SetStatusReady()
                    MessageBox.ShowCopyFailedWarning(item.SupplierPaymentNo)
                    Cursor = Cursors.Default
                    PleaseWaitLabel.Visible = False
                Else
                    success = True
                End If
            Next
            ' Sql2 is closed before the success branch detaches the local target.
            Sql2.Close()

            If success Then
                DetachLocalDBTarget()
                SetStatusReady()
                MessageBox.ShowCopySuccess()
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            Else
                Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If
            SetStatusReady()
        Catch ex As Exception
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as CopySupplierPayment, but for receivings, which also carry serial numbers that
    ''' must be resolved to existing serial-number records.
    ''' </summary>
    Public Sub CopyReceiving()
        If _SelectedObject Is Nothing Then Exit Sub
        Dim Areceiving = _SelectedObject.OfType(Of Receiving).ToList
        If Areceiving Is Nothing OrElse Areceiving.Count = 0 Then Exit Sub

        Dim success As Boolean = False
        If Not LocalDBRadioButton.Checked Then
            If DatabaseComboBox.SelectedIndex() <= -1 Then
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
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            Dim ListNo = Areceiving.Select(Function(a) Replace(a.ReceivingNo, "'", "''"))
            Dim ReceivingNo = String.Join("','", ListNo.ToArray)
            Dim SQLquery = String.Format("Select * from {0} where {1} IN('{2}'); ", BISFramework.DbTable.Receiving, BISFramework.DbColumns.ReceivingNo, ReceivingNo)
            Dim SQLquery1 = String.Format("Select * from {0} where {1} IN('{2}'); ", BISFramework.DbTable.ReceivingDetail, BISFramework.DbColumns.ReceivingNo, ReceivingNo)
            Dim SQLquery2 = String.Format("Select * from {0} where {1} IN('{2}'); ", BISFramework.DbTable.ReceivingSN, BISFramework.DbColumns.ReceivingNo, ReceivingNo)
            Dim SQLquery3 = String.Format("Select * from {0} where {1} IN('{2}'); ", BISFramework.DbTable.ReceivingDetailCombination, BISFramework.DbColumns.ReceivingNo, ReceivingNo)
            Dim hasil = SQL.SelectTable(Of Receiving, ReceivingDetail, ReceivingSN, ReceivingDetailCombination)(SQLquery & SQLquery1 & SQLquery2 & SQLquery3)
            Dim aReceivingResult = hasil.OfType(Of Receiving).ToList
            Dim aReceivingDetail = hasil.OfType(Of ReceivingDetail).ToList
            Dim aReceivingDetailCombination = hasil.OfType(Of ReceivingDetailCombination).ToList
            Dim aReceivingSN = hasil.OfType(Of ReceivingSN).ToList
            Dim bp As New List(Of ProductSerialNumber)
            ' Serial-number master rows are fetched only when the receivings have serial lines;
            ' otherwise bp stays an empty list and every serial line below is skipped.
            If aReceivingSN IsNot Nothing AndAlso aReceivingSN.Count > 0 Then
                Dim ListSN = aReceivingSN.Select(Function(a) Replace(a.ProductSerialNumberNo, "'", "''"))
                Dim SN = String.Join("','", ListSN.ToArray)
                bp = SQL.SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo & " IN('" + SN + "')", -1, "")
            End If

            ' Loops over the selected objects, not the loaded rows, so a selected receiving
            ' missing from the source database is silently skipped and does not change success.
            For Each item1 In Areceiving
                If item1 Is Nothing Then Continue For
                ' The status is set back to loading on each pass, even after a failure warning on
                ' an earlier receiving.
                SetStatusLoading()

                Dim Ar As New Receiving
                Dim bReceivingDetail As New List(Of ReceivingDetail)
                Dim bReceivingSN As New List(Of ProductSerialNumberInherit)
                Dim bReceivingDetailCombination As New List(Of ReceivingDetailCombination)

                Dim Areceiving2 As Receiving = aReceivingResult.Where(Function(a) a.ReceivingNo = item1.ReceivingNo).Select(Function(a) a).FirstOrDefault
                If Areceiving2 IsNot Nothing Then
                    Ar = Areceiving2
                    Dim aReceivingDetail2 As List(Of ReceivingDetail) = aReceivingDetail.Where(Function(a) a.ReceivingNo = item1.ReceivingNo).Select(Function(a) a).ToList
                    For Each item2 In aReceivingDetail2
                        Dim no = item2.ReceivingDetailNo.Split("-")
                        Dim kode = ""
                        If no.Length > 1 Then
                            kode = Ar.ReceivingNo & "-" & no(1)
                        End If
                        ' Serial lines and combination rows are matched to a detail by both
                        ' ReceivingNo and ReceivingDetailNo, since detail numbers alone may repeat
                        ' across receivings.
                        Dim bSN = aReceivingSN.Where(Function(a) a.ReceivingNo = item2.ReceivingNo AndAlso a.ReceivingDetailNo = item2.ReceivingDetailNo).Select(Function(a) a).ToList
                        Dim bCom = aReceivingDetailCombination.Where(Function(a) a.ReceivingNo = item2.ReceivingNo AndAlso a.ReceivingDetailNo = item2.ReceivingDetailNo).Select(Function(a) a).ToList
                        If bSN IsNot Nothing AndAlso bSN.Count > 0 Then
                            For Each x1 In bSN
                                Dim bReceivingSN1 As New ProductSerialNumberInherit
                                ' A serial line is copied only when a master serial record exists
                                ' whose RefNo equals this detail number and whose serial number
                                ' matches; its ID is carried over.
                                Dim bbp = bp.Where(Function(a) a.RefNo = item2.ReceivingDetailNo AndAlso a.ProductSerialNumberNo = x1.ProductSerialNumberNo).Select(Function(a) a)
                                If bbp IsNot Nothing AndAlso bbp.Count > 0 Then
                                    bReceivingSN1.ProductSerialNumberID = bbp(0).ProductSerialNumberID
                                Else
                                    ' Continue For here moves to the next serial line (the
                                    ' innermost loop), not to the next detail.
                                    Continue For
                                End If
                                ' RefNo of the rebuilt serial entry is set to the receiving
                                ' number, while DetailNo keeps the detail number.
                                bReceivingSN1.RefNo = Ar.ReceivingNo

                                bReceivingSN1.DetailNo = item2.ReceivingDetailNo
                                bReceivingSN1.ProductSerialNumberNo = x1.ProductSerialNumberNo
                                bReceivingSN1.Qty = x1.Qty
                                bReceivingSN.Add(bReceivingSN1)
                            Next
                        End If
                        If bCom IsNot Nothing AndAlso bCom.Count > 0 Then
                            bReceivingDetailCombination.AddRange(bCom)
                        End If
                    Next
                    ' The details are added to the save list after their serials are gathered.
                    bReceivingDetail.AddRange(aReceivingDetail2)

                    ' Each receiving is saved with its details and rebuilt serial entries; as with
                    ' payments, one failure does not stop the remaining receivings.
                    If Not Sql2.SaveReceiving(Ar, bReceivingDetail, bReceivingSN, Nothing, True) Then
                        SetStatusReady()
                        MessageBox.ShowCopyFailedWarning(item1.ReceivingNo)
                        Cursor = Cursors.Default
                        PleaseWaitLabel.Visible = False
                    Else
                        success = True
                    End If
                End If
            Next
            Sql2.Close()

            ' Success closes the dialog with OK; if nothing was copied, only the cursor and wait
            ' label are reset.
            If success Then
                DetachLocalDBTarget()
                SetStatusReady()
                MessageBox.ShowCopySuccess()
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            Else
                Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If
            SetStatusReady()
        Catch ex As Exception
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub
End Class
