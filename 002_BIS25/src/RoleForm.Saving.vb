' Saves a role from the form: it checks the required filter combos, builds a Role from the editor
' controls, collects the ticked rows of every grid as the role's child rows, and passes them with
' the role's other settings to SQL.SaveRole. Save runs Validation first and stops there on
' failure. It then draws a new RoleNo or reuses the edited one, so every row gathered by
' CheckedRows carries the same number. The checkbox and grid handlers keep the tick columns in
' step: header boxes set a whole column, and CellContentClick handlers commit checkbox clicks at
' once so that CellValueChanged and saving see them. _state and _EditedObject are shared with the
' rest of the class and decide between adding a role and replacing one.
Partial Public Class RoleForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The checks run in a fixed order and stop at the first failure, so the user sees one message
    ''' at a time: role name first, then the report, supplier, customer, product, account, sales and
    ''' JV filters. A name of only spaces counts as empty because of Trim. It returns True only when
    ''' all eight checks pass, and Save relies on that to read SelectedValue from the seven filter
    ''' combos without a null check.
    ''' </summary>
    Private Function Validation() As Boolean
        If RoleNameMultiTypeTextBox.Text.Trim = "" Then
            ShowRoleNameWarning()
            Return False
        End If

        If ReportMultiColumnComboBox.SelectedValue Is Nothing Then
            MsgBox("Pilih Jenis Filter Laporan", MsgBoxStyle.Critical, MessageboxTitle)
            Return False
        End If
        If FilterSupplierMultiColumnComboBox.SelectedValue Is Nothing Then
            MsgBox("Pilih Jenis Filter Supplier", MsgBoxStyle.Critical, MessageboxTitle)
            Return False
        End If
        If FilterCustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            MsgBox("Pilih Jenis Filter Pelanggan", MsgBoxStyle.Critical, MessageboxTitle)
            Return False
        End If
        If FilterProdukMultiColumnComboBox.SelectedValue Is Nothing Then
            MsgBox("Pilih Jenis Filter Produk", MsgBoxStyle.Critical, MessageboxTitle)
            Return False
        End If
        If FilterAccountMultiColumnComboBox.SelectedValue Is Nothing Then
            MsgBox("Pilih Jenis Filter Account", MsgBoxStyle.Critical, MessageboxTitle)
            Return False
        End If
        If FilterSalesMultiColumnComboBox.SelectedValue Is Nothing Then
            MsgBox("Pilih Jenis Filter Sales", MsgBoxStyle.Critical, MessageboxTitle)
            Return False
        End If
        If FilterJvMultiColumnComboBox.SelectedValue Is Nothing Then
            MsgBox("Pilih Jenis Filter JV", MsgBoxStyle.Critical, MessageboxTitle)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Saves the role with the rows ticked in each grid. A new role takes the next RoleNo; an
    ''' edited one is deleted and written again in one transaction, as the other master forms do.
    ''' </summary>
    Private Sub Save(IsNext As Boolean)
        ' When validation fails nothing is read or written, and the form stays open as it was.
        If Not Validation() Then Exit Sub
        Dim NewRole As New Role
        ' Only a new role draws a number from the Roles table. An edited role keeps its own, which
        ' ties the replacement rows to the same key.
        If _state = StatusForm.Add Then
            NewRole.RoleNo = CInt(SQL.GenerateNo(DbTable.Roles, DbColumns.RoleNo))
        Else
            NewRole.RoleNo = _EditedObject.RoleNo
        End If
        NewRole.RoleName = RoleNameMultiTypeTextBox.Text.Trim
        NewRole.IsAllSMSReport = IsAllSMSReportCheckBox.Checked
        NewRole.IsChatAllUser = IsChatAllUserCheckBox.Checked
        NewRole.ShowAllAdvanceReport = ShowAllAdvanceReportCheckBox.Checked
        NewRole.IsAllRole = AllRoleCheckBox.Checked
        ' Validation has already ensured that these seven SelectedValue properties are not
        ' Nothing.
        NewRole.FilterCustomerMethodNo = FilterCustomerMultiColumnComboBox.SelectedValue
        NewRole.FilterSupplierMethodNo = FilterSupplierMultiColumnComboBox.SelectedValue
        NewRole.FilterProductMethodNo = FilterProdukMultiColumnComboBox.SelectedValue
        NewRole.FilterSalesMethodNo = FilterSalesMultiColumnComboBox.SelectedValue
        NewRole.FilterJVMethodNo = FilterJvMultiColumnComboBox.SelectedValue
        NewRole.FilterReportMethodNo = ReportMultiColumnComboBox.SelectedValue
        NewRole.FilterAccountMethodNo = FilterAccountMultiColumnComboBox.SelectedValue
        ' Warehouse and area are optional. With no selection the property keeps whatever value a
        ' fresh Role gives it. The warehouse value is converted to text, while the area value is
        ' assigned as it is.
        If WarehouseDefaultMultiColumnComboBox.SelectedValue IsNot Nothing Then NewRole.DefaultWarehouseNo = WarehouseDefaultMultiColumnComboBox.SelectedValue.ToString
        If AreaMultiColumnComboBox.SelectedValue IsNot Nothing Then NewRole.DefaultAreaNo = AreaMultiColumnComboBox.SelectedValue

        ' The module, report and other-module grids list the program's own items (ReportType 1)
        ' and the custom ones (ReportType 2), which are stored in their own tables.
        Dim Modules = CheckedRows(Of RoleModuleInherit)(VDataGridView1, NewRole.RoleNo)
        ' Rows with ReportType 2 are copied into RoleCustomModule objects that carry the four
        ' permission flags. The same rows stay in Modules but are filtered out by ReportType <> 2
        ' in the SaveRole call, so each ticked module goes to exactly one of the two lists.
        Dim CustomModules = (From m In Modules Where m.ReportType = 2 Select New RoleCustomModule With {.RoleNo = m.RoleNo, .ModuleNo = m.ModuleNo, .IsInsertAllowed = m.IsInsertAllowed, .IsUpdatedAllowed = m.IsUpdatedAllowed, .IsDeleteAllowed = m.IsDeleteAllowed, .IsViewAllowed = m.IsViewAllowed}).ToList
        Dim Reports = CheckedRows(Of RoleReportInherit)(VDataGridView2, NewRole.RoleNo)
        ' Custom reports carry only RoleNo and ReportNo; the other columns of a ticked report row
        ' are not copied.
        Dim CustomReports = (From r In Reports Where r.ReportType = 2 Select New RoleCustomReport With {.RoleNo = r.RoleNo, .ReportNo = r.ReportNo}).ToList
        ' The grid has no column of its own for IsAllowed: a ticked other module is an allowed one.
        Dim OtherModules = CheckedRows(Of RoleOtherModuleInherit)(VDataGridView3, NewRole.RoleNo)
        ' IsAllowed is set on the grid's own bound objects, because CheckedRows returns them and
        ' not copies. The standard list passed to SaveRole therefore carries True for every entry.
        For Each o In OtherModules
            o.IsAllowed = True
        Next
        Dim CustomOtherModules = (From o In OtherModules Where o.ReportType = 2 Select New RoleCustomOtherModule With {.RoleNo = o.RoleNo, .OtherModuleNo = o.OtherModuleNo, .IsAllowed = True}).ToList

        ' Settings 1 to 9 (EnumOtherSetting) as LoadData reads them back: 1 is stored 1-based from
        ' the combo index, 2 only when given, 3 to 9 as minimum and maximum.
        Dim Settings As New List(Of RoleOtherSetting)
        ' SelectedIndex is zero-based. With nothing selected it is -1, so "0" is stored. The
        ' fourth argument is Nothing because this setting has no second value.
        Settings.Add(SQL.SetRoleOtherSettingValue(EnumOtherSetting.OverPlafonTypeNo, NewRole.RoleNo, (OverPlafonTypeMultiColumnComboBox.SelectedIndex + 1).ToString, Nothing))
        ' A blank box adds no setting for this number at all, unlike the limits below, which store
        ' 0. CDec needs text that parses as a number.
        If MaximalAutorisasiPlafonMultiTypeTextBox.Text.Trim <> "" Then
            Settings.Add(SQL.SetRoleOtherSettingValue(EnumOtherSetting.MaxPlafonAuthentication, NewRole.RoleNo, CDec(MaximalAutorisasiPlafonMultiTypeTextBox.Text).ToString, Nothing))
        End If
        ' Fourteen boxes in minimum/maximum pairs, in the order PO, purchase, purchase return,
        ' sales quotation, sales order, sales and sales return. The loop below depends on this
        ' order.
        Dim Limits = {AuthorityPOMinMultiTypeTextBox, AuthorityPOMaxMultiTypeTextBox, AuthorityPurchaseMinMultiTypeTextBox, AuthorityPurchaseMaxMultiTypeTextBox,
                      AuthorityPurchaseReturnMinMultiTypeTextBox, AuthorityPurchaseReturnMaxMultiTypeTextBox, AuthoritySalesQuotationMinMultiTypeTextBox, AuthoritySalesQuotationMaxMultiTypeTextBox,
                      AuthoritySalesOrderMinMultiTypeTextBox, AuthoritySalesOrderMaxMultiTypeTextBox, AuthoritySalesMinMultiTypeTextBox, AuthoritySalesMaxMultiTypeTextBox,
                      AuthoritySalesReturnMinMultiTypeTextBox, AuthoritySalesReturnMaxMultiTypeTextBox}
        ' Pair i goes to setting number i + 3, with Limits(2 * i) as the minimum and Limits(2 * i
        ' + 1) as the maximum. For example, i = 0 gives setting 3 from the two PO boxes, and i = 6
        ' gives setting 9 from boxes 12 and 13. A blank box is stored as "0". Other text goes
        ' through CDec and back to a string, so the stored text follows the current culture's
        ' number format.
        For i = 0 To 6
            Settings.Add(SQL.SetRoleOtherSettingValue(i + 3, NewRole.RoleNo, CDec(If(Limits(2 * i).Text.Trim = "", "0", Limits(2 * i).Text)).ToString, CDec(If(Limits(2 * i + 1).Text.Trim = "", "0", Limits(2 * i + 1).Text)).ToString))
        Next

        ' Stays Nothing for a new role. For an edit it is passed to DeleteRole and then to
        ' SaveRole.
        Dim OldObject As XElement = Nothing
        ' The old role is removed before SaveRole runs. The grids still to be read are collected
        ' by CheckedRows while the argument list below is evaluated, which touches only the form's
        ' controls.
        If _state <> StatusForm.Add Then SQL.DeleteRole(_EditedObject, OldObject, False)
        ' The argument order must match SaveRole's parameters exactly. The customer grid is
        ' VDataGridView5 and the supplier grid is VDataGridView4, and several other grids are also
        ' passed out of numeric order. The last argument tells SaveRole whether this is an insert.
        Dim IsValid = SQL.SaveRole(NewRole, Modules.Where(Function(m) m.ReportType <> 2).ToList, CustomModules, Reports.Where(Function(r) r.ReportType <> 2).ToList, CustomReports,
                                   OtherModules.Where(Function(o) o.ReportType <> 2).ToList, CustomOtherModules,
                                   CheckedRows(Of RoleCustomerInherit)(VDataGridView5, NewRole.RoleNo), CheckedRows(Of RoleSupplierInherit)(VDataGridView4, NewRole.RoleNo),
                                   CheckedRows(Of RoleProductInherit)(VDataGridView7, NewRole.RoleNo), CheckedRows(Of RoleCustomerTypeInherit)(VDataGridView9, NewRole.RoleNo),
                                   CheckedRows(Of RoleSupplierTypeInherit)(VDataGridView8, NewRole.RoleNo), CheckedRows(Of RoleProductCategoryInherit)(VDataGridView6, NewRole.RoleNo),
                                   CheckedRows(Of RoleChatInherit)(VDataGridView10, NewRole.RoleNo), CheckedRows(Of RoleAccountInherit)(VDataGridView11, NewRole.RoleNo),
                                   CheckedRows(Of RoleAccountAuthorizationInherit)(VDataGridView13, NewRole.RoleNo), CheckedRows(Of RoleAccountVerificationInherit)(VDataGridView12, NewRole.RoleNo),
                                   CheckedRows(Of RoleReportCategoryInherit)(VDataGridView14, NewRole.RoleNo), CheckedRows(Of RoleKitchenCategoryinherit)(VDataGridView15, NewRole.RoleNo),
                                   Settings, CheckedRows(Of RoleAccountTypeInherit)(VDataGridView16, NewRole.RoleNo), CheckedRows(Of RoleReminderTypeInherit)(ReminderTypeVDataGridView, NewRole.RoleNo),
                                   CheckedRows(Of RoleAdvanceReportInherit)(AdvanceReportVDataGridView, NewRole.RoleNo), CheckedRows(Of RoleBranchInherit)(BranchVDataGridView, NewRole.RoleNo),
                                   CheckedRows(Of AllowedRoleInherit)(AllowedRoleVDataGridView, NewRole.RoleNo), OldObject, _state = StatusForm.Add)
        ' Only on success does the form adopt NewRole as its edited object and close with OK, so a
        ' caller checking DialogResult can read the saved role. On failure the form stays open
        ' with the user's input intact.
        If IsValid Then
            _EditedObject = NewRole
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ShowSaveFailed()
        End If
    End Sub

    ''' <summary>
    ''' The rows of a grid's list that are ticked (IsChecked), each given the role's number.
    ''' </summary>
    Private Function CheckedRows(Of T As Class)(grid As DataGridView, RoleNo As Integer) As List(Of T)
        ' EndEdit pushes a pending cell edit into the bound item, so a tick the user has just made
        ' is counted even while the cell still has focus.
        grid.EndEdit()
        Dim rows As New List(Of T)
        ' A grid with no bound list, or one bound to something that is not enumerable, yields an
        ' empty list rather than an error.
        If TypeOf grid.DataSource Is IEnumerable Then
            ' OfType(Of T) skips items of any other type. Because row is typed Object, IsChecked
            ' and RoleNo are resolved by late binding at run time. Every T passed in must expose
            ' both members, or the call fails with a missing-member exception.
            For Each row As Object In CType(grid.DataSource, IEnumerable).OfType(Of T)()
                If row.IsChecked Then
                    ' T is a class, so the item added is the grid's own object. Setting RoleNo
                    ' here changes the bound item too, and Save's later changes, such as
                    ' IsAllowed, act on those same objects.
                    row.RoleNo = RoleNo
                    rows.Add(row)
                End If
            Next
        End If
        Return rows
    End Function

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub VDataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
       Handles VDataGridView1.CellValueChanged
        ' Ticking or clearing the select column copies its state to the four permission columns of
        ' the same row. Insert, update and view receive the Boolean, while delete receives 1 or 0.
        If e.ColumnIndex = PilihModuleColumn.Index Then
            ' RowIndex is -1 for the header row, which has no cells to read or set.
            If e.RowIndex = -1 Then
                Return
            End If

            ' Assigning the cells below raises CellValueChanged again, but for other columns, so
            ' the column check above keeps the handler from looping.
            Dim PilihData As Boolean = VDataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            Dim IntChecked As Integer = 0
            If PilihData = True Then
                IntChecked = 1
            End If

            VDataGridView1.Rows(e.RowIndex).Cells(InsertColumn.Index).Value = PilihData
            VDataGridView1.Rows(e.RowIndex).Cells(UpdateColumn.Index).Value = PilihData
            VDataGridView1.Rows(e.RowIndex).Cells(DeleteColumn.Index).Value = IntChecked
            VDataGridView1.Rows(e.RowIndex).Cells(ViewColumn.Index).Value = PilihData
        End If
    End Sub

    Private Sub AllItemCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllItemCheckBox.CheckedChanged
        ' Each assignment raises VDataGridView1_CellValueChanged for that row. Ticking this box
        ' therefore also sets the insert, update, delete and view columns of every row.
        For i As Integer = 0 To VDataGridView1.Rows.Count - 1
            VDataGridView1.Rows(i).Cells(PilihModuleColumn.Index).Value = AllItemCheckBox.Checked
        Next
        ' Commits the current cell so that its edit is not left pending after the column has been
        ' set in code.
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub


    Private Sub InsertCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertCheckBox.CheckedChanged
        ' Only the insert column changes here, and unlike the select-all box, no CommitEdit
        ' follows.
        For i = 0 To VDataGridView1.Rows.Count - 1
            VDataGridView1.Rows(i).Cells(InsertColumn.Index).Value = InsertCheckBox.Checked
        Next
    End Sub

    Private Sub EditCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditCheckBox.CheckedChanged
        ' Both the checked and the unchecked branch copy Checked into the update column. An
        ' indeterminate state leaves the rows as they are.
        If EditCheckBox.CheckState = CheckState.Checked Then
            For i = 0 To VDataGridView1.Rows.Count - 1
                VDataGridView1.Rows(i).Cells(UpdateColumn.Index).Value = EditCheckBox.Checked
            Next
        ElseIf EditCheckBox.CheckState = CheckState.Unchecked Then
            For i = 0 To VDataGridView1.Rows.Count - 1
                VDataGridView1.Rows(i).Cells(UpdateColumn.Index).Value = EditCheckBox.Checked
            Next
        ElseIf EditCheckBox.CheckState = CheckState.Indeterminate Then
            'nothing
        End If
    End Sub

    ''' <summary>
    ''' The delete column is handled in DeleteCheckBox_CheckStateChanged, which sees all three check
    ''' states.
    ''' </summary>
    Private Sub DeleteCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteCheckBox.CheckedChanged
    End Sub

    Private Sub ViewCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewCheckBox.CheckedChanged
        For i = 0 To VDataGridView1.Rows.Count - 1
            VDataGridView1.Rows(i).Cells(ViewColumn.Index).Value = ViewCheckBox.Checked
        Next
    End Sub

    Private Sub RoleForm_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

    End Sub

    ''' <summary>
    ''' The window title follows the form state. Any state other than Add or View gets the edit
    ''' title.
    ''' </summary>
    Private Sub RoleForm_StatusFormChanged(sender As Object, e As RoleForm.StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Text = "Role [Baru]"
        ElseIf e = StatusForm.View Then
            Text = "Role [View]"
        Else
            Text = "Role [Ubah]"
        End If
    End Sub

    Private Sub VDataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        ' Clicks on the select, insert, update and delete columns are committed at once. A click
        ' anywhere else, the view column included, returns without committing. Without the commit,
        ' a checkbox cell holds its new value in edit mode until the cell loses focus, so
        ' CellValueChanged would not yet fire for it.
        If e.ColumnIndex = PilihModuleColumn.Index Then

        ElseIf e.ColumnIndex = InsertColumn.Index Then
        ElseIf e.ColumnIndex = UpdateColumn.Index Then
        ElseIf e.ColumnIndex = DeleteColumn.Index Then
        Else
            Return
        End If

        ' CurrentRow can be Nothing when the grid has no current cell, and then there is no edit
        ' to commit.
        If VDataGridView1.CurrentRow Is Nothing Then Return
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' The same commit-on-click pattern, limited to the select column of the report grid that Save
    ''' reads as RoleReportInherit rows.
    ''' </summary>
    Private Sub VDataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView2.CellContentClick
        If e.ColumnIndex = PilihColumn.Index Then
        Else
            Return
        End If
        If VDataGridView2.CurrentRow Is Nothing Then Return
        VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' The header box for the report grid sets the select column of every row and then commits the
    ''' current cell. The header boxes that follow use the same pattern, each on its own grid and
    ''' tick column.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        For i = 0 To VDataGridView2.Rows.Count - 1
            VDataGridView2.Rows(i).Cells(PilihColumn.Index).Value = CheckBox1.Checked
        Next
        VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' These ticks decide which other-module rows Save collects and marks with IsAllowed = True.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        For i = 0 To VDataGridView3.Rows.Count - 1
            VDataGridView3.Rows(i).Cells(PilihOtherModuleColumn.Index).Value = CheckBox2.Checked
        Next
        VDataGridView3.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        For i = 0 To VDataGridView4.Rows.Count - 1
            VDataGridView4.Rows(i).Cells(PilihSupplierColumn.Index).Value = CheckBox3.Checked
        Next
        VDataGridView4.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        For i = 0 To VDataGridView5.Rows.Count - 1
            VDataGridView5.Rows(i).Cells(PilihCustomerColumn.Index).Value = CheckBox4.Checked
        Next
        VDataGridView5.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        For i = 0 To VDataGridView6.Rows.Count - 1
            VDataGridView6.Rows(i).Cells(PilihCategoriColumn.Index).Value = CheckBox5.Checked
        Next
        VDataGridView6.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        For i = 0 To VDataGridView7.Rows.Count - 1
            VDataGridView7.Rows(i).Cells(PilihProductColumn.Index).Value = CheckBox6.Checked
        Next
        VDataGridView7.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        For i = 0 To VDataGridView8.Rows.Count - 1
            VDataGridView8.Rows(i).Cells(PilihSupplierTypeColumn.Index).Value = CheckBox7.Checked
        Next
        VDataGridView8.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        For i = 0 To VDataGridView9.Rows.Count - 1
            VDataGridView9.Rows(i).Cells(PilihCustomerTypeColumn.Index).Value = CheckBox8.Checked
        Next
        VDataGridView9.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        For i = 0 To VDataGridView10.Rows.Count - 1
            VDataGridView10.Rows(i).Cells(PilihCustomerTypeColumn.Index).Value = CheckBox9.Checked
        Next
        VDataGridView10.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Commit-on-click for the other-modules grid. The handlers below repeat it for the supplier
    ''' type, supplier, customer type, customer, product category and product grids, each limited to
    ''' its own select column.
    ''' </summary>
    Private Sub VDataGridView3_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView3.CellContentClick
        If e.ColumnIndex = PilihOtherModuleColumn.Index Then
        Else
            Return
        End If
        If VDataGridView3.CurrentRow Is Nothing Then Return
        VDataGridView3.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub VDataGridView8_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView8.CellContentClick
        If e.ColumnIndex = PilihSupplierTypeColumn.Index Then
        Else
            Return
        End If
        If VDataGridView8.CurrentRow Is Nothing Then Return
        VDataGridView8.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub VDataGridView4_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView4.CellContentClick
        If e.ColumnIndex = PilihSupplierColumn.Index Then
        Else
            Return
        End If
        If VDataGridView4.CurrentRow Is Nothing Then Return
        VDataGridView4.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub VDataGridView9_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView9.CellContentClick
        If e.ColumnIndex = PilihCustomerTypeColumn.Index Then
        Else
            Return
        End If
        If VDataGridView9.CurrentRow Is Nothing Then Return
        VDataGridView9.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub VDataGridView5_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView5.CellContentClick
        If e.ColumnIndex = PilihCustomerColumn.Index Then
        Else
            Return
        End If
        If VDataGridView5.CurrentRow Is Nothing Then Return
        VDataGridView5.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub VDataGridView6_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView6.CellContentClick
        If e.ColumnIndex = PilihCategoriColumn.Index Then
        Else
            Return
        End If
        If VDataGridView6.CurrentRow Is Nothing Then Return
        VDataGridView6.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub VDataGridView7_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView7.CellContentClick
        If e.ColumnIndex = PilihProductColumn.Index Then
        Else
            Return
        End If
        If VDataGridView7.CurrentRow Is Nothing Then Return
        VDataGridView7.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Header boxes for the account grid (VDataGridView11), the account verification grid
    ''' (VDataGridView12) and the account authorization grid (VDataGridView13), matching the lists
    ''' Save passes to SaveRole.
    ''' </summary>
    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        For i = 0 To VDataGridView11.Rows.Count - 1
            VDataGridView11.Rows(i).Cells(PilihAkunColumn.Index).Value = CheckBox10.Checked
        Next
        VDataGridView11.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub CheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        For i = 0 To VDataGridView12.Rows.Count - 1
            VDataGridView12.Rows(i).Cells(PilihAkunVerifikasiColumn.Index).Value = CheckBox11.Checked
        Next
        VDataGridView12.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        For i = 0 To VDataGridView13.Rows.Count - 1
            VDataGridView13.Rows(i).Cells(PilihAkunAutorisasiColumn.Index).Value = CheckBox12.Checked
        Next
        VDataGridView13.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub


    ''' <summary>
    ''' Handling DataError keeps the grid's default error dialog from appearing. Setting Cancel to
    ''' True cancels the operation that raised the error.
    ''' </summary>
    Private Sub VDataGridView12_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles VDataGridView12.DataError
        e.Cancel = True
    End Sub

    Private Sub VDataGridView13_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles VDataGridView13.DataError
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Sets the tick column of the report category grid, which Save reads as
    ''' RoleReportCategoryInherit rows.
    ''' </summary>
    Private Sub CheckBox13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckedChanged
        For i = 0 To VDataGridView14.Rows.Count - 1
            VDataGridView14.Rows(i).Cells(PilihColumn.Index).Value = CheckBox13.Checked
        Next
        VDataGridView14.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Unlike the other header boxes, this one handles all three check states and writes Byte
    ''' values: 1 for checked, 0 for unchecked and 2 for indeterminate. The last branch goes through
    ''' DataGridViewCheckBoxCell to assign the value.
    ''' </summary>
    Private Sub DeleteCheckBox_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteCheckBox.CheckStateChanged
        If DeleteCheckBox.CheckState = CheckState.Checked Then
            For i = 0 To VDataGridView1.Rows.Count - 1
                VDataGridView1.Rows(i).Cells(DeleteColumn.Index).Value = CByte(1)
            Next
        ElseIf DeleteCheckBox.CheckState = CheckState.Unchecked Then
            For i = 0 To VDataGridView1.Rows.Count - 1
                VDataGridView1.Rows(i).Cells(DeleteColumn.Index).Value = CByte(0)
            Next
        ElseIf DeleteCheckBox.CheckState = CheckState.Indeterminate Then
            For i = 0 To VDataGridView1.Rows.Count - 1
                Dim cell = CType(VDataGridView1.Rows(i).Cells(DeleteColumn.Index), 
                           DataGridViewCheckBoxCell)
                cell.Value = CByte(2)
            Next

        End If
        ' Refresh redraws the grid, and RefreshEdit reloads the current cell's editor from the
        ' cell value, so the new values show even in a cell that is being edited.
        VDataGridView1.Refresh()
        VDataGridView1.RefreshEdit()
    End Sub

    Private Sub VDataGridView1_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing
    End Sub

    ''' <summary>
    ''' Commit-on-click for the account type grid, limited to its select column.
    ''' </summary>
    Private Sub VDataGridView16_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView16.CellContentClick
        If e.ColumnIndex = PilihAccountTypeCheckBoxColumn.Index Then
        Else
            Return
        End If
        If VDataGridView16.CurrentRow Is Nothing Then Return
        VDataGridView16.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Header box for the account type grid, which Save reads as RoleAccountTypeInherit rows.
    ''' </summary>
    Private Sub CheckBox15_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox15.CheckedChanged
        For i = 0 To VDataGridView16.Rows.Count - 1
            VDataGridView16.Rows(i).Cells(PilihAccountTypeCheckBoxColumn.Index).Value = CheckBox15.Checked
        Next
        VDataGridView16.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Header box for the kitchen category grid (VDataGridView15), read by Save as
    ''' RoleKitchenCategoryinherit rows.
    ''' </summary>
    Private Sub CheckBox14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox14.CheckedChanged
        For i = 0 To VDataGridView15.Rows.Count - 1
            VDataGridView15.Rows(i).Cells(KicthenCheckBoxColumn.Index).Value = CheckBox14.Checked
        Next
        VDataGridView15.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Header box for the reminder type grid. Its ticked rows become the RoleReminderTypeInherit
    ''' list in Save.
    ''' </summary>
    Private Sub ReminderTypeAllCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ReminderTypeAllCheckBox.CheckedChanged
        For i = 0 To ReminderTypeVDataGridView.Rows.Count - 1
            ReminderTypeVDataGridView.Rows(i).Cells(ReminderTypeNoColumn.Index).Value = ReminderTypeAllCheckBox.Checked
        Next
        ReminderTypeVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Header box for the advance report grid, read by Save as RoleAdvanceReportInherit rows.
    ''' </summary>
    Private Sub AdvanceReportAllCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles AdvanceReportAllCheckBox.CheckedChanged
        For i = 0 To AdvanceReportVDataGridView.Rows.Count - 1
            AdvanceReportVDataGridView.Rows(i).Cells(AdvanceReportNoColumn.Index).Value = AdvanceReportAllCheckBox.Checked
        Next

        AdvanceReportVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click

    End Sub

    ''' <summary>
    ''' Header box for the branch grid, read by Save as RoleBranchInherit rows.
    ''' </summary>
    Private Sub CheckAllBranchCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckAllBranchCheckBox.CheckedChanged
        For i = 0 To BranchVDataGridView.Rows.Count - 1
            BranchVDataGridView.Rows(i).Cells(PilihBranchDataGridViewCheckBoxColumn.Index).Value = CheckAllBranchCheckBox.Checked
        Next

        BranchVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Header box for the allowed-role grid. Its ticked rows are saved as the AllowedRoleInherit
    ''' list, separately from the role's IsAllRole flag, which comes from AllRoleCheckBox.
    ''' </summary>
    Private Sub AllowedRoleCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles AllowedRoleCheckBox.CheckedChanged
        For i = 0 To AllowedRoleVDataGridView.Rows.Count - 1
            AllowedRoleVDataGridView.Rows(i).Cells(AllowedRoleCheckBoxColumn.Index).Value = AllowedRoleCheckBox.Checked

        Next

        AllowedRoleVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub
End Class
