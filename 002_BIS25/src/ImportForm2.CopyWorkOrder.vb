' Copies selected bill-of-material, work-order and material-release records, with their child
' rows, into a destination database picked on the form, or into a LocalDB target when that radio
' button is checked. Each copy method follows the same path. It validates the selection and
' destination, points Sql2 at the destination and opens it, then reads headers and children
' through Sql in one batched multi-statement query. It then groups the children by document number
' in memory and saves each header with its children through Sql2. The form closes with OK once at
' least one document has been saved; otherwise it stays open.
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet.Import.Xls
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Export
Imports ZENTAVIO.AlriVio.Helper
Imports DevExpress.Utils.Menu
Imports IxroRel.StringAndNumber
Imports System.Linq
Imports IxroRel.Control
Imports IxroRel

Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Copy"

    ''' <summary>
    ''' Copies each selected BillOfMaterial with its cost and detail rows; OfType drops any selected
    ''' object of another type.
    ''' </summary>
    Public Sub CopyBillOfMaterial()
        If _SelectedObject Is Nothing Then
            Exit Sub
        End If

        Dim ListData = _SelectedObject.OfType(Of BillOfMaterial).ToList

        ' ToList never returns Nothing, so in practice this exits only when the selection holds no
        ' BillOfMaterial at all.
        If ListData Is Nothing OrElse ListData.Count = 0 Then
            Exit Sub
        End If
        Dim CopySuccess As Boolean = False
        ' Destination checks apply only to a server database; with LocalDB checked, Sql2 keeps
        ' whatever connection string it already has.
        If LocalDBRadioButton.Checked = False Then
            'Check destination only if not LocalDb
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If
            ' Rejects a destination equal to the current server and database, which would make
            ' source and destination the same.
            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Exit Sub
            End If
        End If
        ' Any exception from here on lands in the catch, which closes Sql2, detaches the LocalDB
        ' target, restores the UI and shows the full exception text.
        Try
            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True
            ' Replace swaps every occurrence of the text master in CS for the selected name, e.g.
            ' choosing Sales turns Database=master into Database=Sales.
            If LocalDBRadioButton.Checked = False Then
                'Only overwrite connection string if not LocalDb
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            ' The user values are copied before Open and the role setting right after it, so Sql2
            ' carries the same login values as Sql when it saves.
            Sql2.LogUser = Sql.LogUser
            Sql2.LoginUser = Sql.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = Sql.LoginRoleOtherSetting

            'Field Name Manual agar mudah di custom
            Dim ListWONo = (From T In ListData Select T.BillOfMaterialNo)
            ' Null numbers become empty strings and each quote is doubled, then the numbers are
            ' joined with ',' so the surrounding IN('...') gets one literal per number; e.g. A1
            ' and B'2 give IN('A1','B''2').
            Dim WoNoString As String = String.Join("','", ListWONo.Select(Function(No) If(No, "").Replace("'", "''")).ToArray())
            'Buat Query String
            Dim sBillOfMaterial As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.BillOfMaterial, DbColumns.BillOfMaterialNo, WoNoString)
            ' Each statement ends in '; ' so the three can be concatenated and sent as one batch.
            Dim sBillOfMaterialCost As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.BillOfMaterialCost, DbColumns.BillOfMaterialNo, WoNoString)
            Dim sBillOfMaterialDetail As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.BillOfMaterialDetail, DbColumns.BillOfMaterialNo, WoNoString)

            'Buat List<Object> Select Table
            Dim ListObject = Sql.SelectTable(Of BillOfMaterial, BillOfMaterialCost, BillOfMaterialDetail)(sBillOfMaterial & sBillOfMaterialCost & sBillOfMaterialDetail)

            'Parse List<Object> ke List<class>
            Dim hListBillOfMaterial = (From h In ListObject.OfType(Of BillOfMaterial)() Select h).ToList()
            ' ListObject is read through Sql, the source connection, and mixes rows of all three
            ' types; OfType splits them back into typed lists that the loop filters by number.
            Dim dListBillOfMaterialCost = (From d In ListObject.OfType(Of BillOfMaterialCost)() Select d).ToList()
            Dim hListBillOfMaterialDetail = (From hd In ListObject.OfType(Of BillOfMaterialDetail)() Select hd).ToList()


            ' Children for each header come from the prefetched lists by matching
            ' BillOfMaterialNo, so the loop makes no further reads against the source.
            For Each hBillOfMaterial In hListBillOfMaterial
                If hBillOfMaterial Is Nothing Then
                    Continue For
                End If

                SetStatusLoading()
                Dim listBillOfMaterialCost = (From dc In dListBillOfMaterialCost Where dc.BillOfMaterialNo = hBillOfMaterial.BillOfMaterialNo Select dc).ToList()
                Dim listBillOfMaterialDetail = (From hd In hListBillOfMaterialDetail Where hd.BillOfMaterialNo = hBillOfMaterial.BillOfMaterialNo Select hd).ToList()

                ' A False result skips only this header: the warning is shown, the wait cursor and
                ' label are cleared, and the loop moves on, with the next iteration setting the
                ' loading status again.
                If Not Sql2.SaveBillOfMaterial(hBillOfMaterial, listBillOfMaterialCost, listBillOfMaterialDetail, Nothing, True) Then
                    SetStatusReady()

                    'BillOfMaterialNo already exist, show warning
                    MessageBox.ShowCopyFailedWarning(hBillOfMaterial.BillOfMaterialNo)
                    Me.Cursor = Cursors.Default
                    PleaseWaitLabel.Visible = False
                    Continue For
                End If

                ' One successful save is enough, so a mix of failed and saved documents still
                ' closes the form with OK.
                CopySuccess = True
            Next

            ' Sql2 is closed before branching, so the connection is released whether or not the
            ' form closes.
            Sql2.Close()

            If CopySuccess Then
                ' DetachLocalDBTarget runs here only when something was saved; if every save
                ' failed it is not called and the form stays open.
                DetachLocalDBTarget()
                SetStatusReady()

                MessageBox.ShowCopySuccess()
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            ' Reached after Close as well, so the status ends as ready on both branches.
            SetStatusReady()
        Catch ex As Exception
            ' The catch repeats the cleanup of both branches, including DetachLocalDBTarget,
            ' because the exception may come from any step from opening Sql2 through the loop.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as CopyBillOfMaterial for WorkOrder, but four tables are read: the header plus its
    ''' detail, material and cost rows, all keyed by WorkOrderNo.
    ''' </summary>
    Public Sub CopyWorkOrder()
        If _SelectedObject Is Nothing Then
            Exit Sub
        End If

        Dim ListData = _SelectedObject.OfType(Of WorkOrder).ToList

        If ListData Is Nothing OrElse ListData.Count = 0 Then
            Exit Sub
        End If
        Dim CopySuccess As Boolean = False
        If LocalDBRadioButton.Checked = False Then
            'Check destination only if not LocalDb
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If
            ' As with bills of material, copying onto the connection currently in use is refused
            ' before anything is opened.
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
                'Only overwrite connection string if not LocalDb
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            Sql2.LogUser = Sql.LogUser
            Sql2.LoginUser = Sql.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = Sql.LoginRoleOtherSetting

            'Field Name Manual agar mudah di custom
            Dim ListWONo = (From T In ListData Select T.WorkOrderNo)
            ' Same escaping and joining as above; a single number W1 yields IN('W1').
            Dim WoNoString As String = String.Join("','", ListWONo.Select(Function(No) If(No, "").Replace("'", "''")).ToArray())
            'Buat Query String
            Dim sWorkOrder As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.WorkOrder, DbColumns.WorkOrderNo, WoNoString)
            Dim sWorkOrderDetail As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.WorkOrderDetail, DbColumns.WorkOrderNo, WoNoString)
            Dim sWorkOrderMaterial As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.WorkOrderMaterial, DbColumns.WorkOrderNo, WoNoString)
            Dim sWorkOrderCost As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.WorkOrderCost, DbColumns.WorkOrderNo, WoNoString)

            'Buat List<Object> Select Table
            Dim ListObject = Sql.SelectTable(Of WorkOrder, WorkOrderDetail, WorkOrderMaterial, WorkOrderCost)(sWorkOrder & sWorkOrderDetail & sWorkOrderMaterial & sWorkOrderCost)

            'Parse List<Object> ke List<class>
            Dim ListWorkOrder = (From h In ListObject.OfType(Of WorkOrder)() Select h).ToList()
            Dim ListWorkOrderCost = (From d In ListObject.OfType(Of WorkOrderCost)() Select d).ToList()
            Dim ListWorkOrderDetail = (From hd In ListObject.OfType(Of WorkOrderDetail)() Select hd).ToList()
            Dim ListWorkOrderMaterial = (From hm In ListObject.OfType(Of WorkOrderMaterial)() Select hm).ToList()

            ' Children are filtered per header with ToList, so a header without children is saved
            ' with empty lists, not Nothing.
            For Each wo In ListWorkOrder
                If wo Is Nothing Then
                    Continue For
                End If

                SetStatusLoading()
                Dim ListStuffDetail As List(Of WorkOrderDetail) = (From sd In ListWorkOrderDetail Where sd.WorkOrderNo = wo.WorkOrderNo Select sd).ToList()
                Dim ListStuffCost As List(Of WorkOrderCost) = (From sc In ListWorkOrderCost Where sc.WorkOrderNo = wo.WorkOrderNo Select sc).ToList()
                Dim ListStuffMaterial As List(Of WorkOrderMaterial) = (From sm In ListWorkOrderMaterial Where sm.WorkOrderNo = wo.WorkOrderNo Select sm).ToList()

                ' SaveWorkOrderWithSP takes the children as detail, material, cost, which differs
                ' from the query order; keep the arguments in this order when editing.
                If Not Sql2.SaveWorkOrderWithSP(wo, ListStuffDetail, ListStuffMaterial, ListStuffCost, Nothing, True) Then
                    SetStatusReady()

                    'WorkOrderNo already exist, show warning
                    MessageBox.ShowCopyFailedWarning(wo.WorkOrderNo)
                    Me.Cursor = Cursors.Default
                    PleaseWaitLabel.Visible = False
                    Continue For
                End If

                ' As above, any single saved work order is enough to close the form with OK.
                CopySuccess = True
            Next

            Sql2.Close()

            If CopySuccess Then
                DetachLocalDBTarget()
                SetStatusReady()

                MessageBox.ShowCopySuccess()
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            SetStatusReady()
        Catch ex As Exception
            ' Same cleanup as in CopyBillOfMaterial, run whichever step threw.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Copies MaterialRelease headers with their details; serial-number and combination rows are
    ''' reduced per detail before saving rather than passed on as read.
    ''' </summary>
    Public Sub CopyMaterialRelease()
        If _SelectedObject Is Nothing Then
            Exit Sub
        End If

        Dim ListData = _SelectedObject.OfType(Of MaterialRelease).ToList

        If ListData Is Nothing OrElse ListData.Count = 0 Then
            Exit Sub
        End If
        Dim CopySuccess As Boolean = False
        If LocalDBRadioButton.Checked = False Then
            'Check destination only if not LocalDb
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If
            ' Same guard against copying onto the current server and database.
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
                'Only overwrite connection string if not LocalDb
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            Sql2.LogUser = Sql.LogUser
            Sql2.LoginUser = Sql.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = Sql.LoginRoleOtherSetting

            'Field Name Manual agar mudah di custom
            Dim ListWONo = (From T In ListData Select T.MaterialReleaseNo)
            ' Same quoting and joining of release numbers as in the other copy methods.
            Dim WoNoString As String = String.Join("','", ListWONo.Select(Function(No) If(No, "").Replace("'", "''")).ToArray())
            'Buat Query String
            Dim sMaterialRelease As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.MaterialRelease, DbColumns.MaterialReleaseNo, WoNoString)
            Dim sMaterialReleaseDetail As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.MaterialReleaseDetail, DbColumns.MaterialReleaseNo, WoNoString)
            Dim sMaterialReleaseDetailCombination As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.MaterialReleaseDetailCombination, DbColumns.MaterialReleaseNo, WoNoString)
            Dim sMaterialReleaseSN As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.MaterialReleaseSN, DbColumns.MaterialReleaseNo, WoNoString)

            'Buat List<Object> Select Table
            Dim ListObject = Sql.SelectTable(Of MaterialRelease, MaterialReleaseDetail, MaterialReleaseDetailCombination, MaterialReleaseSN)(sMaterialRelease & sMaterialReleaseDetail & sMaterialReleaseDetailCombination & sMaterialReleaseSN)

            'Parse List<Object> ke List<class>
            Dim listMaterialRelease = (From h In ListObject.OfType(Of MaterialRelease)() Select h).ToList()
            ' SN and combination rows are matched in the loop by MaterialReleaseDetailNo rather
            ' than by release number.
            Dim listMaterialReleaseDetail = (From hd In ListObject.OfType(Of MaterialReleaseDetail)() Select hd).ToList()
            Dim listMaterialReleaseCombination = (From hdc In ListObject.OfType(Of MaterialReleaseDetailCombination)() Select hdc).ToList()
            Dim listMaterialReleaseSN = (From hdsn In ListObject.OfType(Of MaterialReleaseSN)() Select hdsn).ToList()

            For Each hMaterialRelease In listMaterialRelease
                If hMaterialRelease Is Nothing Then
                    Continue For
                End If

                SetStatusLoading()
                Dim listMaterialReleaseDetailChild = (From hd In listMaterialReleaseDetail Where hd.MaterialReleaseNo = hMaterialRelease.MaterialReleaseNo Select hd).ToList()
                ' Both lists are built fresh for each header, so entries from one release never
                ' reach the next save.
                Dim listMaterialReleaseDetailCombination = New List(Of MaterialReleaseDetailCombination)
                Dim listProductSerialNumberInherit = New List(Of ProductSerialNumberInherit)

                ' With no detail rows, both lists stay empty and the header is still saved.
                If listMaterialReleaseDetailChild IsNot Nothing AndAlso listMaterialReleaseDetailChild.Count > 0 Then
                    For Each chYield In listMaterialReleaseDetailChild
                        Dim mSerial As New ProductSerialNumberInherit

                        ' Only the first SN row per detail is kept; e.g. a detail with two SN rows
                        ' contributes one ProductSerialNumberInherit, built from the first row the
                        ' query returned.
                        Dim sn = (From s In listMaterialReleaseSN Where s.MaterialReleaseDetailNo = chYield.MaterialReleaseDetailNo Select s).FirstOrDefault()
                        If sn IsNot Nothing Then
                            ' The SN row becomes a ProductSerialNumberInherit with the release
                            ' number as RefNo and the detail number as DetailNo; mSerial is
                            ' created per detail, so each list entry is a separate object.
                            mSerial.RefNo = sn.MaterialReleaseNo
                            mSerial.DetailNo = sn.MaterialReleaseDetailNo
                            mSerial.ProductSerialNumberNo = sn.ProductSerialNumberNo
                            mSerial.Qty = sn.Qty
                            listProductSerialNumberInherit.Add(mSerial)
                        End If

                        ' Likewise only the first combination row per detail is passed on, and
                        ' combination rows whose detail is not among this release's details are
                        ' dropped.
                        Dim detailCombination = (From dc In listMaterialReleaseCombination Where dc.MaterialReleaseDetailNo = chYield.MaterialReleaseDetailNo Select dc).FirstOrDefault()
                        If detailCombination IsNot Nothing Then
                            listMaterialReleaseDetailCombination.Add(detailCombination)
                        End If
                    Next
                End If

                ' RefProcess is passed as an empty list, so no process references go with the
                ' copy.
                If Not Sql2.SaveMaterialReleaseWithSP(hMaterialRelease, listMaterialReleaseDetailChild, listProductSerialNumberInherit, listMaterialReleaseDetailCombination, New List(Of RefProcess), Nothing, True) Then
                    SetStatusReady()

                    'Save failed, show warning
                    MessageBox.ShowCopyFailedWarning(hMaterialRelease.MaterialReleaseNo)
                    Me.Cursor = Cursors.Default
                    PleaseWaitLabel.Visible = False
                    Continue For
                End If

                ' As in the other methods, one saved release sets CopySuccess and leads to closing
                ' with OK.
                CopySuccess = True
            Next

            Sql2.Close()

            If CopySuccess Then
                DetachLocalDBTarget()
                SetStatusReady()

                MessageBox.ShowCopySuccess()
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            SetStatusReady()
        Catch ex As Exception
            ' Same cleanup as the other catch blocks, whichever step threw.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
        End Try
    End Sub
#End Region

End Class
