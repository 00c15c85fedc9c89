' Copies the chosen delivery orders or shipping records, with their detail, serial number and
' detail combination rows, into a target database reached through Sql2. The rows are read through
' the form's SQL connection. Both methods follow the same order. They check the target, open Sql2
' with the login settings taken from SQL, and read all selected records in one batched call. They
' then fetch the matching ProductSerialNumber rows once and save each record through a Sql2
' stored-procedure call. They share _SelectedObject, the Sql2 and SQL connections, and the wait
' cursor, label and status. The form closes with OK only when at least one save succeeds.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports System.Linq


Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

#Region "DeliveryOrder"
    ''' <summary>
    ''' Works on the DeliveryOrder items in _SelectedObject. Other item types are ignored, and an
    ''' empty selection returns without any message or connection.
    ''' </summary>
    Public Sub CopyDeliveryOrder()
        If _SelectedObject Is Nothing Then Return

        Dim SelectedInstance = (From p In _SelectedObject).OfType(Of DeliveryOrder)().ToList()
        If SelectedInstance Is Nothing OrElse SelectedInstance.Count = 0 Then Exit Sub

        Dim success As Boolean = False

        ' A local database target skips both checks. Another company database must be picked and
        ' must not be CurrentServer and CurrentDatabase; otherwise the method returns before any
        ' connection opens.
        If LocalDBRadioButton.Checked = False Then
            ' A SelectedIndex of -1 means no database has been picked in the combo box.
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Return
            End If

            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Return
            End If
        End If

        Try
            SetStatusLoading()
            Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True

            If LocalDBRadioButton.Checked = False Then
                ' The target connection string is CS with "master" replaced by the picked database
                ' name. With the local database option, Sql2 keeps the connection string it
                ' already has.
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            ' The user and login values are copied from SQL before Open. LoginRoleOtherSetting is
            ' copied after Open.
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            ' A Nothing number becomes an empty string, and each single quote is doubled so that
            ' every number fits inside a quoted literal. For example, DO-1 and O'K join into
            ' DO-1','O''K, which becomes IN('DO-1','O''K').
            Dim ListDONo = (From p In SelectedInstance Select If(p.DeliveryOrderNo, "").Replace("'", "''")).ToArray()
            Dim DeliveryOrderNo = String.Join("','", ListDONo)

            ' The same IN list filters all four tables. The four statements then run as one batch.
            Dim SQLStringDO As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.DeliveryOrder, DbColumns.DeliveryOrderNo, DeliveryOrderNo)
            Dim SQLStringDD As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.DeliveryOrderDetail, DbColumns.DeliveryOrderNo, DeliveryOrderNo)
            Dim SQLStringDS As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.DeliveryOrderSN, DbColumns.DeliveryOrderNo, DeliveryOrderNo)
            Dim SQLStringDDC As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.DeliveryOrderDetailCombination, DbColumns.DeliveryOrderNo, DeliveryOrderNo)

            Dim SQLString = SQLStringDO & SQLStringDD & SQLStringDS & SQLStringDDC

            ' The read goes through SQL, not Sql2. It returns one flat list that mixes the four
            ' row types.
            Dim instances As List(Of Object) = SQL.SelectTable(Of DeliveryOrder, DeliveryOrderDetail, DeliveryOrderSN, DeliveryOrderDetailCombination)(SQLString)

            Dim DOList = (From p In instances).OfType(Of DeliveryOrder)().ToList()
            Dim DDList = (From p In instances).OfType(Of DeliveryOrderDetail)().ToList()
            Dim DDCList = (From p In instances).OfType(Of DeliveryOrderDetailCombination)().ToList()
            Dim DSList = (From p In instances).OfType(Of DeliveryOrderSN)().ToList()

            ' When there are no serial number rows, ListSN stays empty, so every serial number
            ' lookup further down finds nothing.
            Dim ListSN As New List(Of ProductSerialNumber)
            If DSList IsNot Nothing AndAlso DSList.Count > 0 Then
                Dim ListSNNo = (From p In DSList Select If(p.ProductSerialNumberNo, "").Replace("'", "''")).ToArray()
                Dim SNNo = String.Join("','", ListSNNo)
                ' All needed serial numbers are fetched in a single query, not one query per line.
                ListSN = SQL.SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo + " IN('" + SNNo + "')", -1, "")
            End If

            ' Each selected order is saved on its own, so a failed save does not stop the orders
            ' after it.
            For Each [DO] In SelectedInstance
                If [DO] Is Nothing Then Continue For
                SetStatusLoading()

                Dim NewDO As New DeliveryOrder
                Dim NewDDList As New List(Of DeliveryOrderDetail)
                Dim NewSNList As New List(Of ProductSerialNumberInherit)
                Dim NewDDCList As New List(Of DeliveryOrderDetailCombination)

                ' If the batch read returned no header for this number, the order is skipped
                ' silently and counts as neither a success nor a failure.
                Dim DOs = (From p In DOList
                          Where p.DeliveryOrderNo = [DO].DeliveryOrderNo
                          Select p).FirstOrDefault()

                If DOs Is Nothing Then Continue For

                ' The newly created object is discarded. The header passed to the save is the row
                ' object loaded by the read.
                NewDO = DOs

                Dim DDs = (From p In DDList
                          Where p.DeliveryOrderNo = [DO].DeliveryOrderNo
                          Select p).ToList()

                For Each detail In DDs
                    Dim DetailArr = detail.DeliveryOrderDetailNo.Split("-"c)
                    Dim DetailNo = ""
                    If DetailArr.Length > 1 Then
                        DetailNo = NewDO.DeliveryOrderNo & "-" & DetailArr(1)
                    End If

                    ' Serial number and combination rows are attached to a detail by its
                    ' DeliveryOrderDetailNo, not by the order number.
                    Dim DSNs = (From p In DSList
                                Where p.DeliveryOrderDetailNo = detail.DeliveryOrderDetailNo
                                Select p).ToList()

                    Dim DDCs = (From p In DDCList
                                Where p.DeliveryOrderDetailNo = detail.DeliveryOrderDetailNo
                                Select p).ToList()

                    If DSNs IsNot Nothing AndAlso DSNs.Count > 0 Then
                        For Each ItemSN In DSNs
                            Dim NewPSN As New ProductSerialNumberInherit
                            ' Only the first ProductSerialNumber with a matching number supplies
                            ' the ID. A serial number line with no match is left out of NewSNList.
                            Dim SN = (From p In ListSN
                                      Where p.ProductSerialNumberNo = ItemSN.ProductSerialNumberNo
                                      Select p)

                            If SN IsNot Nothing AndAlso SN.Count > 0 Then
                                NewPSN.ProductSerialNumberID = SN(0).ProductSerialNumberID
                            Else
                                Continue For
                            End If

                            ' Each serial number entry points back to its order through RefNo and
                            ' to its detail through DetailNo.
                            NewPSN.RefNo = NewDO.DeliveryOrderNo
                            NewPSN.DetailNo = detail.DeliveryOrderDetailNo
                            NewPSN.ProductSerialNumberNo = ItemSN.ProductSerialNumberNo
                            NewPSN.Qty = ItemSN.Qty
                            NewSNList.Add(NewPSN)
                        Next
                    End If

                    If DDCs IsNot Nothing AndAlso DDCs.Count > 0 Then
                        NewDDCList.AddRange(DDCs)
                    End If
                Next

                ' Every detail row of the order is saved, including details that have no serial
                ' numbers or combinations.
                NewDDList.AddRange(DDs)

                ' On failure, the warning shows the source DeliveryOrderID and the UI is reset.
                ' The loop then moves to the next order, so later orders can still set success.
                If Sql2.SaveDOWithSP(NewDO, NewDDList, NewSNList, NewDDCList, Nothing, True) = False Then
                    SetStatusReady()
                    MessageBox.ShowCopyFailedWarning([DO].DeliveryOrderID)
                    Me.Cursor = Cursors.Default
                    PleaseWaitLabel.Visible = False
                    Continue For
                End If

                ' A single successful save among several failures is enough for the method to
                ' report success.
                success = True
            Next

            ' Sql2 is closed before any result is shown, whether or not any save succeeded.
            Sql2.Close()

            ' On success the local database target is detached and the dialog closes with OK. When
            ' every save failed, only the cursor and the wait label are reset, and the form stays
            ' open.
            If success Then
                DetachLocalDBTarget()

                SetStatusReady()
                MessageBox.ShowCopySuccess()
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            SetStatusReady()
        Catch ex As Exception
            ' Any exception closes Sql2, detaches the local database target and shows the full
            ' exception text. It does not tell which orders were already saved.
            Sql2.Close()
            DetachLocalDBTarget()

            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub
#End Region

#Region "Shipping2"
    ''' <summary>
    ''' Follows CopyDeliveryOrder step for step for Shippings2 items. It uses the shipping tables,
    ''' matches rows by ShippingNo and ShippingDetailNo, and saves through SaveShipping2WithSP.
    ''' </summary>
    Public Sub CopyShipping2()
        If _SelectedObject Is Nothing Then Return

        Dim SelectedInstance = (From p In _SelectedObject).OfType(Of Shippings2)().ToList()
        If SelectedInstance Is Nothing OrElse SelectedInstance.Count = 0 Then Exit Sub

        Dim success As Boolean = False

        If LocalDBRadioButton.Checked = False Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Return
            End If

            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Return
            End If
        End If

        Try
            SetStatusLoading()
            Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True

            If LocalDBRadioButton.Checked = False Then
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            ' Nothing becomes an empty string and single quotes are doubled before the numbers are
            ' joined into one IN list.
            Dim ListShippingNo = (From p In SelectedInstance Select If(p.ShippingNo, "").Replace("'", "''")).ToArray()
            Dim ShippingNo = String.Join("','", ListShippingNo)

            Dim SQLStringSI As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.Shipping2, DbColumns.ShippingNo, ShippingNo)
            Dim SQLStringSD As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ShippingDetail2, DbColumns.ShippingNo, ShippingNo)
            Dim SQLStringSS As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ShippingSN, DbColumns.ShippingNo, ShippingNo)
            Dim SQLStringSDC As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ShippingDetailCombination, DbColumns.ShippingNo, ShippingNo)

            Dim SQLString = SQLStringSI & SQLStringSD & SQLStringSS & SQLStringSDC

            ' As in the delivery order copy, the batched read goes through SQL and returns the
            ' four shipping row types in one list.
            Dim instances As List(Of Object) = SQL.SelectTable(Of Shippings2, ShippingDetails2, ShippingSN, ShippingDetailCombination)(SQLString)

            Dim SIList = (From p In instances).OfType(Of Shippings2)().ToList()
            Dim SDList = (From p In instances).OfType(Of ShippingDetails2)().ToList()
            Dim SDCList = (From p In instances).OfType(Of ShippingDetailCombination)().ToList()
            Dim SSList = (From p In instances).OfType(Of ShippingSN)().ToList()

            Dim ListSN As New List(Of ProductSerialNumber)
            If SSList IsNot Nothing AndAlso SSList.Count > 0 Then
                Dim ListSNNo = (From p In SSList Select If(p.ProductSerialNumberNo, "").Replace("'", "''")).ToArray()
                Dim SNNo = String.Join("','", ListSNNo)
                ListSN = SQL.SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo + " IN('" + SNNo + "')", -1, "")
            End If

            For Each SI In SelectedInstance
                If SI Is Nothing Then Continue For
                SetStatusLoading()

                Dim NewSI As New Shippings2
                Dim NewSDList As New List(Of ShippingDetails2)
                Dim NewSNList As New List(Of ProductSerialNumberInherit)
                Dim NewSDCList As New List(Of ShippingDetailCombination)

                ' A selected shipping record that the batch read did not return is skipped without
                ' a message.
                Dim SIs = (From p In SIList
                           Where p.ShippingNo = SI.ShippingNo
                           Select p).FirstOrDefault()

                If SIs Is Nothing Then Continue For

                NewSI = SIs

                Dim SDs = (From p In SDList
                           Where p.ShippingNo = SI.ShippingNo
                           Select p).ToList()

                ' Each detail collects its serial number and combination rows by ShippingDetailNo.
                ' Shipping detail numbers are not reworked here.
                For Each detail In SDs
                    Dim SSs = (From p In SSList
                               Where p.ShippingDetailNo = detail.ShippingDetailNo
                               Select p).ToList()

                    Dim SDCs = (From p In SDCList
                                Where p.ShippingDetailNo = detail.ShippingDetailNo
                                Select p).ToList()

                    If SSs IsNot Nothing AndAlso SSs.Count > 0 Then
                        For Each ItemSN In SSs
                            Dim NewPSN As New ProductSerialNumberInherit
                            ' A serial number line whose number is absent from ListSN gets no
                            ' ProductSerialNumberInherit entry.
                            Dim SN = (From p In ListSN
                                      Where p.ProductSerialNumberNo = ItemSN.ProductSerialNumberNo
                                      Select p)

                            If SN IsNot Nothing AndAlso SN.Count > 0 Then
                                NewPSN.ProductSerialNumberID = SN(0).ProductSerialNumberID
                            Else
                                Continue For
                            End If

                            NewPSN.RefNo = NewSI.ShippingNo
                            NewPSN.DetailNo = detail.ShippingDetailNo
                            NewPSN.ProductSerialNumberNo = ItemSN.ProductSerialNumberNo
                            NewPSN.Qty = ItemSN.Qty
                            NewSNList.Add(NewPSN)
                        Next
                    End If

                    If SDCs IsNot Nothing AndAlso SDCs.Count > 0 Then
                        NewSDCList.AddRange(SDCs)
                    End If
                Next

                NewSDList.AddRange(SDs)

                ' A failed save shows the ShippingID and continues with the next record. It leaves
                ' success unchanged.
                If Sql2.SaveShipping2WithSP(NewSI, NewSDList, NewSNList, NewSDCList, Nothing, True) = False Then
                    SetStatusReady()
                    MessageBox.ShowCopyFailedWarning(SI.ShippingID)
                    Me.Cursor = Cursors.Default
                    PleaseWaitLabel.Visible = False
                    Continue For
                End If

                success = True
            Next

            Sql2.Close()

            ' The form closes with OK only if at least one shipping record was saved.
            If success Then
                DetachLocalDBTarget()

                SetStatusReady()
                MessageBox.ShowCopySuccess()
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            SetStatusReady()
        Catch ex As Exception
            ' The failure path matches the delivery order copy: Sql2 is closed, the local target
            ' is detached, the UI is reset and the exception text is shown.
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
