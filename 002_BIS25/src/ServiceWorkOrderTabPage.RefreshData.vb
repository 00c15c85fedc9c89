' Loads service work orders into this tab page's grid. The rows are filtered by a status code
' taken from a control's name, and on the finished page by radio buttons for finished, cancelled
' or both. RefreshData builds the WHERE clause, fetches rows through the shared SQL helper and
' reapplies the quick filter. Save hands the list view to a shared save routine, and focus or
' activation calls SetInfo.
Imports ZENTAVIO.AlriVio

Partial Public Class ServiceWorkOrderTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface

    Public Sub RefreshData() Implements TabPageInterface.RefreshData


        ' The status bar is left alone while IsInitializing is set, so loading and ready messages
        ' only appear for refreshes after setup.
        If Not IsInitializing Then GlobalModule.SetStatusLoading()


        ' If the finished page has none of its three radio buttons checked, ss stays empty and the
        ' query runs with no status filter.
        Dim ss As String = ""



        If fastdatalistview1.Name = EnumServiceWorkOrderStatus.Finish Then
            If BothRadioButton.Checked Then

                ss = " Where " & DbTable.ServiceWorkOrder & "." & DbColumns.ServiceWorkOrderStatusNo & " IN ('" & EnumServiceWorkOrderStatus.Finish & "','" & EnumServiceWorkOrderStatus.Cancel & "')"

            ElseIf FinishRadioButton.Checked Then

                ss = " Where " & DbTable.ServiceWorkOrder & "." & DbColumns.ServiceWorkOrderStatusNo & " = '" & EnumServiceWorkOrderStatus.Finish & "'"

            ElseIf CancelRadioButton.Checked Then

                ss = " Where " & DbTable.ServiceWorkOrder & "." & DbColumns.ServiceWorkOrderStatusNo & " = '" & EnumServiceWorkOrderStatus.Cancel & "'"

            End If

        Else


            ' Other pages hold their status code in gridcon.Name, so that name is compared with
            ' the status column.
            ss = " Where " & DbTable.ServiceWorkOrder & "." & DbColumns.ServiceWorkOrderStatusNo & " = '" & gridcon.Name & "' "

        End If

        gridcon.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.ServiceWorkOrderInherit, ss, False)
        ' QuickFilter runs after the new data source is set, so the current quick filter applies
        ' to the fresh rows.
        QuickFilter()

        If Not IsInitializing Then GlobalModule.SetStatusReady()

    End Sub

    Private Sub ClearField()


        ItemVDataGridView.Rows.Clear()
        VDataGridView3.Rows.Clear()
        AvailabilityinfoTextBox.Clear()
        RemarksVDataGridView.Rows.Clear()
        KomentarVDataGridView4.Rows.Clear()


        VDataGridView1.Rows.Clear()
        TechnicianMultiColumnComboBox.SelectedIndex = -1


    End Sub

    Public Sub Save() Implements TabPageInterface.Save

        BISGlobalFunction.Save(fastdatalistview1, fastdatalistview1.IsMultiSelect)


    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        InsertCallButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        SaveTechnicianButton.BackColor = MainForm.ThemeColor
        SWOdetailGroupBox.BackColor = MainForm.ThemeColor
        RemarksGroupBox.BackColor = MainForm.ThemeColor
        GroupBox5.BackColor = MainForm.ThemeColor
        callinfogroup.BackColor = MainForm.ThemeColor
        BrowseTechnicianButton.BackColor = MainForm.ThemeColor
        Panel4.BackColor = MainForm.ThemeColor
        Panel3.BackColor = MainForm.ThemeColor

    End Sub

    Private Sub ProductionTabPage_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub ProductionTabPage_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

End Class
