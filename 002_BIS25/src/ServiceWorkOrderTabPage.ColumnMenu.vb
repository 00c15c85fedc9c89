' Handles the service work order page's user events: the technician grid and browse dialog,
' viewing remarks, switching the inner tabs, the column header menu of the DevExpress grid views,
' and opening a work order by double-click. Switching tabs finds the grid view whose Name equals
' the selected tab page's name in colgridview and stores it in fastdatalistview1. It then clears
' the detail grids, sets which controls are editable or visible by that tab name, and calls
' RefreshTab. Each column menu item carries its clicked GridColumn in Tag, and the handlers
' (RenameHeader, FormatColumn, AddUnboundColumn, RemoveField, ChangeColumnTypeHeader) read it back
' from there.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.Dashboard.Native
Imports DevExpress.Data.Extensions
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraMap
Imports IxroRel.Control

Partial Public Class ServiceWorkOrderTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface
#Region "Declaration"
#End Region

    ''' <summary>
    ''' Only the button in the technician ID column does anything. Each technician picked is
    ''' appended as a new row, with name, ID and number, rather than written into the clicked row.
    ''' Cancelling or picking nothing leaves the grid unchanged.
    ''' </summary>
    Private Sub VDataGridView1_TextBoxButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = TechnicianIDColumn.Index Then
            Dim newdialog As New BrowseForm
            newdialog.BrowseType = BrowseForm.BrowseTypes.Technician
            If newdialog.ShowDialog = DialogResult.OK Then
                If newdialog.SelectedObject IsNot Nothing Then
                    ' SelectedObject is assigned straight to a Technician, on the assumption that
                    ' a Technician browse returns Technician objects.
                    Dim sd As Technician = newdialog.SelectedObject
                    ' Rows.Add returns the new row's index, which is then used to reach its cells
                    ' by each column's Index.
                    Dim si As Integer = VDataGridView1.Rows.Add
                    Dim datarow As DataGridViewRow = VDataGridView1.Rows(si)
                    datarow.Cells(Me.TechnicianNameColumn.Index).Value = sd.TechnicianName
                    datarow.Cells(Me.TechnicianIDColumn.Index).Value = sd.TechnicianID
                    datarow.Cells(Me.TechnicianNoColumn.Index).Value = sd.TechnicianNo
                End If
            End If
        End If
    End Sub

    Private Sub SaveTechnicianButton_Click(sender As Object, e As EventArgs) Handles SaveTechnicianButton.Click
        Me.saveTechnician()
    End Sub

    ''' <summary>
    ''' The combo box is rebound with the chosen object first, so the TechnicianNo set as
    ''' SelectedValue just after is already among its items.
    ''' </summary>
    Private Sub BrowseTechnicianButton_Click(sender As Object, e As EventArgs) Handles BrowseTechnicianButton.Click
        Dim newdialog As New BrowseForm
        newdialog.BrowseType = BrowseForm.BrowseTypes.Technician
        If newdialog.ShowDialog = DialogResult.OK Then
            Binding.RebindingTechnicianComboBox(newdialog.SelectedObject, Me.TechnicianMultiColumnComboBox)
            Me.TechnicianMultiColumnComboBox.SelectedValue = CType(newdialog.SelectedObject, Technician).TechnicianNo
        End If
    End Sub

    Private Sub RemarksVDataGridView_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles RemarksVDataGridView.CellDoubleClick
        ' RowIndex -1 is the header row, so header clicks and clicks on other columns are ignored.
        ' The full remark text opens in a read-only box.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = ConfirmationRemarksColumn.Index Then
            Dim newdlg As New RemarksForm
            newdlg.SaveButton.Enabled = True
            newdlg.RemarksMultiTypeTextBox.ReadOnly = True
            newdlg.RemarksMultiTypeTextBox.Text = Me.RemarksVDataGridView.Rows(e.RowIndex).Cells(ConfirmationRemarksColumn.Index).Value.ToString
            newdlg.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both radio buttons, so a change on either reloads the tab through
    ''' RefreshTab.
    ''' </summary>
    Private Sub BothRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles FinishRadioButton.CheckedChanged, BothRadioButton.CheckedChanged
        RefreshTab()
    End Sub

    Private Sub XtraTabControl2_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles XtraTabControl2.SelectedPageChanged
        If Not XtraTabControl2.SelectedTabPage Is Nothing Then
            Dim no As String = XtraTabControl2.SelectedTabPage.Name
            ' The selected work order and every detail grid are cleared, so nothing from the
            ' previous tab's selection stays on screen.
            selectedwo = Nothing
            Me.VDataGridView1.Rows.Clear()
            Me.VDataGridView3.Rows.Clear()
            Me.ItemVDataGridView.Rows.Clear()
            Me.VDataGridView2.Rows.Clear()
            Me.RemarksVDataGridView.Rows.Clear()
            Me.KomentarVDataGridView4.Rows.Clear()
            Me.TechnicianMultiColumnComboBox.SelectedIndex = -1
            ' Takes the first view whose Name equals the tab page name. ToList()(0) throws
            ' ArgumentOutOfRangeException when none matches, so every tab page needs a same-named
            ' view in colgridview.
            fastdatalistview1 = (From cc In colgridview
                                 Where cc.Name = no
                                 Select cc).ToList()(0)
            ' On an empty view no row is selected.
            If fastdatalistview1.RowCount > 0 Then
                fastdatalistview1.SelectRow(0)
            End If

            ' Tab "1" hides the lower panel of the split container. Every other tab shows it.
            If no = "1" Then
                Me.SplitContainer1.Panel2.Visible = False
            Else
                Me.SplitContainer1.Panel2.Visible = True
            End If
            ' Only tab "2" makes the technician grid, combo box, browse button and technician save
            ' editable. Every other tab locks them and hides the serial number columns.
            If no = "2" Then
                Me.VDataGridView3.ReadOnly = False
                Me.ItemVDataGridView.ReadOnly = False
                Me.SaveButton.Enabled = True
                Me.VDataGridView1.ReadOnly = False
                Me.SaveTechnicianButton.Enabled = True
                Me.ItemVDataGridView.Columns(SerialNumberColumn.Index).Visible = True
                Me.VDataGridView1.ReadOnly = False
                Me.TechnicianMultiColumnComboBox.Enabled = True
                Me.BrowseTechnicianButton.Enabled = True
            Else
                Me.VDataGridView3.ReadOnly = True
                Me.ItemVDataGridView.ReadOnly = True
                Me.SaveButton.Enabled = False
                Me.VDataGridView1.ReadOnly = True
                Me.SaveTechnicianButton.Enabled = False
                Me.VDataGridView3.Columns(SWODetailSNColumn.Index).Visible = False
                Me.ItemVDataGridView.Columns(SerialNumberColumn.Index).Visible = False
                Me.VDataGridView1.ReadOnly = True
                Me.TechnicianMultiColumnComboBox.Enabled = False
                Me.BrowseTechnicianButton.Enabled = False
            End If
            ' Availability text is cleared on each switch and shown only for tabs "4" and "3".
            Me.AvailabilityinfoTextBox.Text = ""
            ' This block must run after the one above. For tab "4" that block first locks
            ' everything, then this re-enables the two detail grids and SaveButton, while the
            ' technician controls stay disabled.
            If no = "4" Then
                Me.VDataGridView3.ReadOnly = False
                Me.ItemVDataGridView.ReadOnly = False
                Me.AvailabilityinfoTextBox.Visible = True
                Me.SplitButton2.Visible = True
                Me.SaveButton.Enabled = True
            Else
                Me.AvailabilityinfoTextBox.Visible = False
                Me.SplitButton2.Visible = False
            End If
            ' This has to follow the "4" check, whose else branch has just hidden the box for tab
            ' "3".
            If no = "3" Then
                Me.AvailabilityinfoTextBox.Visible = True
            End If

            ' Inserting a call is possible only on tab "8".
            If no = "8" Then
                Me.InsertCallButton.Enabled = True
            Else
                Me.InsertCallButton.Enabled = False
            End If

            ' Price, subtotal and discount columns and all total labels are shown for tabs "2",
            ' "3", "6", "7" and "8". For example, tab "4" gets editable grids but no prices or
            ' totals.
            If no = "3" Or no = "7" Or no = "8" Or no = "6" Or no = "2" Then
                Me.VDataGridView3.Columns(SOWProductDetailPrice.Index).Visible = True
                Me.ItemVDataGridView.Columns(PriceColumn.Index).Visible = True
                Me.VDataGridView3.Columns(SWODetailSubTotalColumn.Index).Visible = True
                Me.ItemVDataGridView.Columns(SubtotalColumn.Index).Visible = True
                Me.VDataGridView3.Columns(SWODetailDiscountColumn.Index).Visible = True
                Me.ItemVDataGridView.Columns(DiscountColumn.Index).Visible = True
                DetailTotalValueLabel.Visible = True
                itemTotalValueLabel.Visible = True
                GrandtotalValueLabel.Visible = True
                GrandtotalLabel.Visible = True
                total1.Visible = True
                Total2.Visible = True
            Else
                Me.VDataGridView3.Columns(SOWProductDetailPrice.Index).Visible = False
                Me.ItemVDataGridView.Columns(PriceColumn.Index).Visible = False
                Me.VDataGridView3.Columns(SWODetailSubTotalColumn.Index).Visible = False
                Me.ItemVDataGridView.Columns(SubtotalColumn.Index).Visible = False
                DetailTotalValueLabel.Visible = False
                itemTotalValueLabel.Visible = False
                GrandtotalValueLabel.Visible = False
                GrandtotalLabel.Visible = False
                total1.Visible = False
                Total2.Visible = False
                Me.VDataGridView3.Columns(SWODetailDiscountColumn.Index).Visible = False
                Me.ItemVDataGridView.Columns(DiscountColumn.Index).Visible = False
            End If

            ' Runs last, so the refresh sees the new view in fastdatalistview1 and the control
            ' states just set.
            RefreshTab()
        End If
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    ''' <summary>
    ''' The column travels in Tag because RenameHeader only receives the menu item as sender.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        item.Tag = Column
        Return item
    End Function

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    ''' <summary>
    ''' Same Tag pattern as CreateDXMenuItem, wired to FormatColumn.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        item.Tag = Column
        Return item
    End Function

    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn

    End Sub

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Extra items are added only to column header menus, and only when the menu was opened
        ' over a column (not empty header space).
        If e.MenuType = GridMenuType.Column Then
            Dim menu As GridViewColumnMenu = e.Menu
            If Not menu.Column Is Nothing Then
                'Add more items
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                ' Built inline rather than through a factory, but it stores the column in Tag the
                ' same way for ChangeColumnTypeHeader.
                Dim dxchangecoltype As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf Me.ChangeColumnTypeHeader))
                dxchangecoltype.Tag = menu.Column
                menu.Items.Add(dxchangecoltype)
                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                ' The remove item appears only on unbound expression columns.
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ' Formatting is offered only for DateTime, Integer, Decimal and Byte columns.
                ' Other types, such as String, get no format item.
                If menu.Column.ColumnType = GetType(DateTime) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes the current view and the menu item, whose Tag holds the column, to
    ''' ChangeColumnTypeFunc, then reloads the data so the grid reflects the new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(fastdatalistview1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Does nothing unless the sender is a DXMenuItem whose Tag holds a column.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxitem As DXMenuItem = sender
            Dim Col As GridColumn = dxitem.Tag
            If Not Col Is Nothing Then

            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        item.Tag = Column
        Return item
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Senders other than a DXMenuItem are ignored. The column comes from the item's Tag, set in
    ''' CreateDXMenuItemAddColumn.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxitem As DXMenuItem = sender
            Dim Col As GridColumn = dxitem.Tag
            BISGlobalFunction.AddUnboundColumn(Col)
        End If
    End Sub

    ''' <summary>
    ''' Every view on this page shares one layout file name, resolved under LayoutFolder.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "ServiceWorkOrderTabPage.xml"
        End Get
    End Property

    ''' <summary>
    ''' Only sets display formats. ServiceWorkOrderDate, IndentDate and TanggalAkhirIndent each get
    ''' the configured date format, and each only when the grid has that column, so a view lacking
    ''' one is left alone.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(BISFramework.DbColumns.ServiceWorkOrderDate) Is Nothing Then
            grid.Columns(BISFramework.DbColumns.ServiceWorkOrderDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns(BISFramework.DbColumns.ServiceWorkOrderDate).DisplayFormat.FormatString = BISFramework.MySettings.DateFormat
        End If
        If Not grid.Columns(BISFramework.DbColumns.IndentDate) Is Nothing Then
            grid.Columns(BISFramework.DbColumns.IndentDate).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns(BISFramework.DbColumns.IndentDate).DisplayFormat.FormatString = BISFramework.MySettings.DateFormat
        End If
        If Not grid.Columns(BISFramework.DbColumns.TanggalAkhirIndent) Is Nothing Then
            grid.Columns(BISFramework.DbColumns.TanggalAkhirIndent).DisplayFormat.FormatType = FormatType.DateTime
            grid.Columns(BISFramework.DbColumns.TanggalAkhirIndent).DisplayFormat.FormatString = BISFramework.MySettings.DateFormat
        End If
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only result leaves the header unchanged.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxitem As DXMenuItem = sender
            Dim col As GridColumn = dxitem.Tag
            Dim Caption As String = BISGlobalFunction.RenameColumnResult(col)
            If Not Caption.Trim = "" Then
                col.Caption = Caption
                ' Also sets the caption on the column with the same FieldName in
                ' fastdatalistview1, keeping the current view in step when the clicked column
                ' object belongs to another view.
                fastdatalistview1.Columns(col.FieldName).Caption = Caption
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Reacts only to a left-button double-click.
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                ' Resolves the current view again from the selected tab, with the same lookup as
                ' the tab switch, so fastdatalistview1 matches the tab being clicked.
                Dim no As String = XtraTabControl2.SelectedTabPage.Name
                fastdatalistview1 = (From cc In colgridview
                                        Where cc.Name = no
                                        Select cc).ToList()(0)
                ' The focused row can be a DataRow, a DataRowView (its Row is used) or a
                ' ServiceWorkOrder. The first two are converted with SQL.ConvertToObject, anything
                ' else is cast.
                Dim dr = fastdatalistview1.GetFocusedRow
                If TypeOf dr Is DataRow Then
                    Dim dr1 As DataRow = CType(dr, DataRow)
                    AccHis = SQL.ConvertToObject(Of ServiceWorkOrder)(dr1)
                ElseIf TypeOf dr Is DataRowView Then
                    Dim drv1 As DataRowView = CType(dr, DataRowView)
                    AccHis = SQL.ConvertToObject(Of ServiceWorkOrder)(drv1.Row)
                Else
                    AccHis = CType(dr, ServiceWorkOrder)
                End If
                ' When there is no focused row, no dialog opens.
                If Not AccHis Is Nothing Then
                    Dim newdlg As New ServiceWorkOrderForm
                    newdlg.EditedObject = AccHis
                    ' Opened in View status, so the work order is shown for viewing only.
                    newdlg.Status = ServiceWorkOrderForm.StatusForm.View
                    newdlg.ShowDialog()

                End If
            End If
        End If
    End Sub

End Class
