' Drives the right-click context menu of the service work order tab page and several of its
' interface members. A right-click on a grid row finds the grid and the view whose names match the
' selected status tab. It turns the focused row into a ServiceWorkOrder held in AccHis and shows
' only the menu actions that fit that status. The menu handlers here then work on AccHis: the
' comment item saves a new comment for that work order, and the SN change item opens ChangeSNForm
' over AllRowSN. gridcon, fastdatalistview1 and AccHis are shared fields, and SaveLayout and Print
' act on fastdatalistview1, which the right-click sets to the selected tab's view.
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports IxroRel

Partial Public Class ServiceWorkOrderTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface

    ''' <summary>
    ''' Only the right mouse button does anything. Tab pages, GridControls and GridViews are paired
    ''' by Name, so each status tab must share its name with a grid in statusGrids and a view in
    ''' colgridview.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim selectedTabName = XtraTabControl2.SelectedTabPage.Name
            ' ToList(0) takes the first same-named grid, so the code needs at least one match in
            ' each list for the selected tab.
            gridcon = statusGrids.Where(Function(p As GridControl) p.Name = selectedTabName).Select(Function(p As GridControl) p).ToList(0)
            fastdatalistview1 = colgridview.Where(Function(p As GridView) p.Name = selectedTabName).Select(Function(p As GridView) p).ToList(0)
            ' GetFocusedRow returns whatever the view is bound to, so the row can be a DataRow, a
            ' DataRowView or another object; each case ends up as a ServiceWorkOrder in AccHis.
            Dim dr = fastdatalistview1.GetFocusedRow
            If TypeOf dr Is DataRow Then
                Dim drv1 As DataRow = dr
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.ServiceWorkOrder)(drv1)
            ElseIf TypeOf dr Is DataRowView Then
                Dim drv1 As DataRowView = dr
                ' A DataRowView wraps a DataRow, so its underlying Row is what gets converted.
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.ServiceWorkOrder)(drv1.Row)
            Else
                ' Any other row object is assigned as it is, so a view bound to ServiceWorkOrder
                ' objects passes the object straight through; with no focused row AccHis is
                ' Nothing and no menu appears.
                AccHis = dr
            End If

            ' With no work order the menu is not shown, and item visibility keeps whatever the
            ' previous right-click left.
            If AccHis IsNot Nothing Then

                ' Each status branch below sets all thirteen action items, so the menu does not
                ' depend on the tab clicked before. A tab name that matches no branch leaves those
                ' items as they were, and only this comment item is reset.
                KomentarToolStripMenuItem.Visible = True
                ' CStr(CByte(status)) gives the status number as plain digits, as the tab pages are named,
                ' so names are compared as strings.
                If selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.baru)) Then
                    ' New orders offer only Proses and Reject, with no comment item.
                    ProsesToolStripMenuItem.Visible = True
                    RejectToolStripMenuItem.Visible = True
                    WaitingCustomerConfirmationToolStripMenuItem.Visible = False
                    CancelToolStripMenuItem.Visible = False
                    OnProgressToolStripMenuItem.Visible = False
                    FinishToolStripMenuItem.Visible = False
                    GenerateFakturToolStripMenuItem.Visible = False
                    BuatPerubahanSNToolStripMenuItem.Visible = False
                    CalledToolStripMenuItem.Visible = False
                    WastedToolStripMenuItem.Visible = False
                    IndentToolStripMenuItem.Visible = False
                    PreparingToolStripMenuItem.Visible = False
                    MutasiBarangToolStripMenuItem.Visible = False
                    ' Only this branch hides the comment item. Every other tab keeps it visible
                    ' as set above.
                    KomentarToolStripMenuItem.Visible = False

                ElseIf selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.Process)) Then
                    ' Example: right-clicking in the tab named with the Process status digits
                    ' shows Reject, Waiting customer confirmation and Komentar, and nothing else.
                    ProsesToolStripMenuItem.Visible = False
                    RejectToolStripMenuItem.Visible = True
                    WaitingCustomerConfirmationToolStripMenuItem.Visible = True
                    CancelToolStripMenuItem.Visible = False
                    OnProgressToolStripMenuItem.Visible = False
                    FinishToolStripMenuItem.Visible = False
                    BuatPerubahanSNToolStripMenuItem.Visible = False
                    GenerateFakturToolStripMenuItem.Visible = False
                    CalledToolStripMenuItem.Visible = False
                    WastedToolStripMenuItem.Visible = False
                    IndentToolStripMenuItem.Visible = False
                    PreparingToolStripMenuItem.Visible = False
                    BuatPerubahanSNToolStripMenuItem.Visible = False
                    MutasiBarangToolStripMenuItem.Visible = False

                ElseIf selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.WaitingCUstomerInformation)) Then
                    ' This status offers the widest choice: Proses, Cancel, OnProgress, Indent and
                    ' Preparing, plus Komentar.
                    ProsesToolStripMenuItem.Visible = True
                    RejectToolStripMenuItem.Visible = False
                    WaitingCustomerConfirmationToolStripMenuItem.Visible = False
                    CancelToolStripMenuItem.Visible = True
                    OnProgressToolStripMenuItem.Visible = True
                    FinishToolStripMenuItem.Visible = False
                    BuatPerubahanSNToolStripMenuItem.Visible = False
                    GenerateFakturToolStripMenuItem.Visible = False
                    CalledToolStripMenuItem.Visible = False
                    WastedToolStripMenuItem.Visible = False
                    IndentToolStripMenuItem.Visible = True
                    PreparingToolStripMenuItem.Visible = True
                    MutasiBarangToolStripMenuItem.Visible = False

                ElseIf selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.OnProgress)) Then
                    ' Finish is offered only from this tab; Proses, Waiting customer confirmation
                    ' and Cancel stay available alongside it.
                    ProsesToolStripMenuItem.Visible = True
                    RejectToolStripMenuItem.Visible = False
                    WaitingCustomerConfirmationToolStripMenuItem.Visible = True
                    CancelToolStripMenuItem.Visible = True
                    OnProgressToolStripMenuItem.Visible = False
                    FinishToolStripMenuItem.Visible = True
                    BuatPerubahanSNToolStripMenuItem.Visible = False
                    GenerateFakturToolStripMenuItem.Visible = False
                    CalledToolStripMenuItem.Visible = False
                    WastedToolStripMenuItem.Visible = False
                    IndentToolStripMenuItem.Visible = False
                    PreparingToolStripMenuItem.Visible = False
                    MutasiBarangToolStripMenuItem.Visible = False

                ElseIf selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.Cancel)) Then
                    ' The True given to the SN change item here is provisional: the check after
                    ' the chain overrides it for both Cancel and Finish.
                    ProsesToolStripMenuItem.Visible = False
                    RejectToolStripMenuItem.Visible = False
                    WaitingCustomerConfirmationToolStripMenuItem.Visible = False
                    CancelToolStripMenuItem.Visible = False
                    OnProgressToolStripMenuItem.Visible = False
                    FinishToolStripMenuItem.Visible = False
                    BuatPerubahanSNToolStripMenuItem.Visible = True
                    GenerateFakturToolStripMenuItem.Visible = True
                    CalledToolStripMenuItem.Visible = False
                    WastedToolStripMenuItem.Visible = False
                    IndentToolStripMenuItem.Visible = False
                    PreparingToolStripMenuItem.Visible = False
                    MutasiBarangToolStripMenuItem.Visible = False

                ElseIf selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.Finish)) Then
                    ' Finish shows the same actions as Cancel: the SN change and invoice
                    ' generation items.
                    ProsesToolStripMenuItem.Visible = False
                    RejectToolStripMenuItem.Visible = False
                    WaitingCustomerConfirmationToolStripMenuItem.Visible = False
                    CancelToolStripMenuItem.Visible = False
                    OnProgressToolStripMenuItem.Visible = False
                    FinishToolStripMenuItem.Visible = False
                    BuatPerubahanSNToolStripMenuItem.Visible = True
                    GenerateFakturToolStripMenuItem.Visible = True
                    CalledToolStripMenuItem.Visible = False
                    WastedToolStripMenuItem.Visible = False
                    IndentToolStripMenuItem.Visible = False
                    PreparingToolStripMenuItem.Visible = False
                    MutasiBarangToolStripMenuItem.Visible = False

                ElseIf selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.Calling)) Then
                    ' Called and Wasted are offered only from the Calling tab.
                    ProsesToolStripMenuItem.Visible = False
                    RejectToolStripMenuItem.Visible = False
                    WaitingCustomerConfirmationToolStripMenuItem.Visible = False
                    CancelToolStripMenuItem.Visible = False
                    OnProgressToolStripMenuItem.Visible = False
                    FinishToolStripMenuItem.Visible = False
                    BuatPerubahanSNToolStripMenuItem.Visible = False
                    GenerateFakturToolStripMenuItem.Visible = False
                    CalledToolStripMenuItem.Visible = True
                    WastedToolStripMenuItem.Visible = True
                    IndentToolStripMenuItem.Visible = False
                    PreparingToolStripMenuItem.Visible = False
                    MutasiBarangToolStripMenuItem.Visible = False

                ElseIf selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.Called)) Then
                    ' The Called, Wasted and Reject tabs hide every action item, so on those tabs
                    ' the menu holds only Komentar.
                    ProsesToolStripMenuItem.Visible = False
                    RejectToolStripMenuItem.Visible = False
                    WaitingCustomerConfirmationToolStripMenuItem.Visible = False
                    CancelToolStripMenuItem.Visible = False
                    OnProgressToolStripMenuItem.Visible = False
                    FinishToolStripMenuItem.Visible = False
                    BuatPerubahanSNToolStripMenuItem.Visible = False
                    GenerateFakturToolStripMenuItem.Visible = False
                    CalledToolStripMenuItem.Visible = False
                    WastedToolStripMenuItem.Visible = False
                    IndentToolStripMenuItem.Visible = False
                    PreparingToolStripMenuItem.Visible = False
                    MutasiBarangToolStripMenuItem.Visible = False

                ElseIf selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.Wasted)) Then
                    ProsesToolStripMenuItem.Visible = False
                    RejectToolStripMenuItem.Visible = False
                    WaitingCustomerConfirmationToolStripMenuItem.Visible = False
                    CancelToolStripMenuItem.Visible = False
                    OnProgressToolStripMenuItem.Visible = False
                    FinishToolStripMenuItem.Visible = False
                    BuatPerubahanSNToolStripMenuItem.Visible = False
                    GenerateFakturToolStripMenuItem.Visible = False
                    CalledToolStripMenuItem.Visible = False
                    WastedToolStripMenuItem.Visible = False
                    IndentToolStripMenuItem.Visible = False
                    PreparingToolStripMenuItem.Visible = False
                    MutasiBarangToolStripMenuItem.Visible = False

                ElseIf selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.Reject)) Then
                    ProsesToolStripMenuItem.Visible = False
                    RejectToolStripMenuItem.Visible = False
                    WaitingCustomerConfirmationToolStripMenuItem.Visible = False
                    CancelToolStripMenuItem.Visible = False
                    OnProgressToolStripMenuItem.Visible = False
                    FinishToolStripMenuItem.Visible = False
                    BuatPerubahanSNToolStripMenuItem.Visible = False
                    GenerateFakturToolStripMenuItem.Visible = False
                    CalledToolStripMenuItem.Visible = False
                    WastedToolStripMenuItem.Visible = False
                    IndentToolStripMenuItem.Visible = False
                    PreparingToolStripMenuItem.Visible = False
                    MutasiBarangToolStripMenuItem.Visible = False

                ElseIf selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.Indent)) Then
                    ' Indent and Preparing both offer OnProgress. Indent adds Preparing, and
                    ' Preparing adds MutasiBarang, which no other tab shows.
                    ProsesToolStripMenuItem.Visible = False
                    RejectToolStripMenuItem.Visible = False
                    WaitingCustomerConfirmationToolStripMenuItem.Visible = False
                    CancelToolStripMenuItem.Visible = False
                    OnProgressToolStripMenuItem.Visible = True
                    FinishToolStripMenuItem.Visible = False
                    BuatPerubahanSNToolStripMenuItem.Visible = False
                    GenerateFakturToolStripMenuItem.Visible = False
                    CalledToolStripMenuItem.Visible = False
                    WastedToolStripMenuItem.Visible = False
                    IndentToolStripMenuItem.Visible = False
                    PreparingToolStripMenuItem.Visible = True
                    MutasiBarangToolStripMenuItem.Visible = False

                ElseIf selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.Preparing)) Then
                    ProsesToolStripMenuItem.Visible = False
                    RejectToolStripMenuItem.Visible = False
                    WaitingCustomerConfirmationToolStripMenuItem.Visible = False
                    CancelToolStripMenuItem.Visible = False
                    OnProgressToolStripMenuItem.Visible = True
                    FinishToolStripMenuItem.Visible = False
                    BuatPerubahanSNToolStripMenuItem.Visible = False
                    GenerateFakturToolStripMenuItem.Visible = False
                    CalledToolStripMenuItem.Visible = False
                    WastedToolStripMenuItem.Visible = False
                    IndentToolStripMenuItem.Visible = False
                    PreparingToolStripMenuItem.Visible = False
                    MutasiBarangToolStripMenuItem.Visible = True

                End If

                ' Runs after the chain, so it decides the SN change item for Cancel and Finish.
                ' The item shows only when AllRowSN holds at least one entry, which is the same
                ' test its click handler repeats. AndAlso keeps Count from being read on Nothing.
                If selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.Cancel)) Or selectedTabName = CStr(CByte(EnumServiceWorkOrderStatus.Finish)) Then
                    If AllRowSN IsNot Nothing AndAlso AllRowSN.Count > 0 Then
                        BuatPerubahanSNToolStripMenuItem.Visible = True
                    Else
                        BuatPerubahanSNToolStripMenuItem.Visible = False
                    End If

                End If
                ' The menu opens at the click point, positioned relative to gridcon, the grid of
                ' the selected tab.
                ContextMenuStrip1.Show(gridcon, e.Location)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The interface requires this member; with an empty body no per-cell styling is applied here.
    ''' </summary>
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Saves the layout of fastdatalistview1 under LayoutName. A right-click sets that field to
        ' the selected tab's view, so the layout saved belongs to that view.
        BISGlobalFunction.SaveLayout(fastdatalistview1, LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub
    ''' <summary>
    ''' The getter has no Return, so it yields the default value of Query.ModuleItemTypes.
    ''' </summary>
    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get

        End Get
    End Property
    Public Overloads Sub Print() Implements TabPageInterface.Print
        ' Prints the same shared view and passes along whether that view allows multi-selection.
        BISGlobalFunction.Print(fastdatalistview1, fastdatalistview1.IsMultiSelect)
    End Sub
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName

    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only for grids it is attached to with AddHandler. It hands
    ''' the key event to CheckCopyGridview unchanged.
    ''' </summary>
    Private Sub GridKeyDown(sender As Object, e As KeyEventArgs)
        CheckCopyGridview(sender, e)
    End Sub
    Private Sub XtraTabControl2_Click(sender As Object, e As EventArgs) Handles XtraTabControl2.Click

    End Sub

    Private Sub ServiceWorkOrderTabPage_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

    End Sub


    ''' <summary>
    ''' Repeats the visibility test, so the form opens only with a work order selected and at least
    ''' one SN row. ChangeSNForm receives AllRowSN as LoadedDetail. The OK result is not acted on
    ''' here, and the form is disposed whichever way the dialog closes.
    ''' </summary>
    Private Sub BuatPerubahanSNToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuatPerubahanSNToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            If AllRowSN IsNot Nothing AndAlso AllRowSN.Count > 0 Then
                Dim NewChangeSNForm = New ChangeSNForm

                NewChangeSNForm.LoadedDetail = AllRowSN
                If CreateNewChangeSNDialog(NewChangeSNForm) = Windows.Forms.DialogResult.OK Then
                End If
                NewChangeSNForm.Dispose()
            End If
        End If

    End Sub

    Private Sub KomentarVDataGridView4_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles KomentarVDataGridView4.CellDoubleClick
        ' RowIndex is -1 for the header row, so header clicks are excluded, and only cells in the
        ' comment column open the viewer.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = KomentarColumn.Index Then
            Dim RemarksForm1 = New RemarksForm
            RemarksForm1.SaveButton.Enabled = True
            ' The text box is read-only, so the dialog only displays the stored comment. Its
            ' result is ignored, and the form is disposed once the modal dialog returns.
            RemarksForm1.RemarksMultiTypeTextBox.ReadOnly = True
            RemarksForm1.RemarksMultiTypeTextBox.Text = KomentarVDataGridView4.Rows(e.RowIndex).Cells(KomentarColumn.Index).Value.ToString
            RemarksForm1.ShowDialog()
            RemarksForm1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Adds a comment to the work order held in AccHis, which is the row picked by the last
    ''' right-click. Nothing is built or saved unless the dialog returns OK.
    ''' </summary>
    Private Sub KomentarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KomentarToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim RemarksForm1 = New RemarksForm
            If RemarksForm1.ShowDialog = DialogResult.OK Then
                Dim remarksText = RemarksForm1.RemarksMultiTypeTextBox.Text

                Dim newComent = New ZENTAVIO.ServiceWorkOrderComment
                ' The comment number comes from SQL.GenerateNo over the No column of the comment
                ' table. CInt needs that result to convert to an Integer.
                newComent.No = CInt(SQL.GenerateNo(DbTable.ServiceWorkOrderComment, DbColumns.No))
                newComent.ServiceWorkOrderNo = AccHis.ServiceWorkOrderNo
                ' Stores the status the work order had when it was loaded into AccHis, which ties
                ' the comment to that status.
                newComent.ServiceWorkOrderStatusNo = AccHis.ServiceWorkOrderStatusNo
                newComent.Remarks = remarksText
                newComent.CreatedBy = SQL.LoginUser.UserName
                ' Now gives the local machine time, not a server time.
                newComent.CreatedOn = Now
                SQL.saveSwoComment(newComent)

                ' callKomentar runs only after a comment has been saved; a cancelled dialog skips
                ' both the save and this call.
                callKomentar()
            End If
            ' The form is disposed in both outcomes, and only after its text has been read.
            RemarksForm1.Dispose()

        End If
    End Sub


End Class
