' Shows report categories in one grid and the reports of the focused category in a second grid,
' both narrowed by the filter conditions attached to the logged-in role, and opens the filter or
' design form that belongs to a chosen report. Loading adds the fixed columns and fills the
' category grid through RefreshData2. Each change of the focused category raises
' FocusedRowObjectChanged, which runs RefreshData to rebuild the report table and reapply the
' quick-filter text. Every cell click on the report grid is passed to both the double-click and
' the right-click handler, and each checks the mouse state itself. A right click stores the row in
' AccHis, and the context-menu handlers work only on that stored report.
Imports IxroRel.AdoNetOOP
Imports IxroRel.Linq
Imports IxroRel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

''' <summary>
''' GridView1 is bound to a List(Of ReportCategory) and GridView2 to a DataTable of reports. Code
''' that reads focused rows therefore casts to ReportCategory for the first grid and to DataRowView
''' for the second.
''' </summary>
Public Class ReportTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Fills the category grid from two role-level condition strings, SQL.ReportCategoryIn and
    ''' SQL.ReportIn, which give four cases. With both set, the list is the categories chosen
    ''' directly by the category condition plus every category that owns at least one report allowed
    ''' by the report condition. With only the category condition, it is the direct selection. With
    ''' only the report condition, it is the subquery result. With neither, it is every category.
    ''' For example, a category condition picking category 1 and a report condition allowing only
    ''' reports in category 4 list categories 1 and 4.
    ''' </summary>
    Public Sub RefreshData2()
        ' The whole refresh is skipped until the grid control has a window handle. A call made
        ' before the page is shown does nothing, and the grid keeps whatever DataSource it had.
        Dim databind As Boolean = GridControl1.IsHandleCreated
        If databind = True Then
            Dim data As List(Of ZENTAVIO.ReportCategory)
            ' Status-bar updates are suppressed while the application is still initializing; the
            ' same flag guards the matching SetStatusReady at the end.
            If IsInitializing = False Then
                SetStatusLoading()
            End If

            ' With automatic column creation off, only the columns AddColumn put into GridView1
            ' are shown. Otherwise, binding a list of ReportCategory objects would add a column
            ' for every public property.
            GridView1.OptionsBehavior.AutoPopulateColumns = False
            ' From here on, databind holds the result of the filter tests, not the handle check.
            databind = SQL.ReportCategoryIn <> ""
            If databind = True Then
                databind = SQL.ReportIn <> ""
                If databind = True Then
                    ' Categories selected directly by the role's category condition start the
                    ' list; the report-based categories are appended to this same list object.
                    data = SQL.SelectTable(Of ReportCategory)(SQL.ReportCategoryIn, -1, "")

                    ' The subquery picks the category number of every report row that satisfies
                    ' SQL.ReportIn, and the outer query returns those categories. SQL.ReportIn is
                    ' spliced in as raw text after WHERE, so it must already be a complete boolean
                    ' condition on the report table. Table and column names come from the
                    ' BISFramework constants, not from literals.
                    data.AddRange(SQL.SelectData(Of ReportCategory)(
                                  "SELECT * FROM " & BISFramework.DbTable.ReportCategory &
                                    " WHERE " & BISFramework.DbColumns.ReportCategoryNo &
                                    " IN ( SELECT " & BISFramework.DbColumns.ReportCategoryNo & " FROM " & BISFramework.DbTable.Report & " WHERE " & SQL.ReportIn & ")"))

                    ' Distinct relies on ReportCategory's own equality. A category returned by
                    ' both queries is collapsed only when that equality treats the two separately
                    ' loaded objects as equal. ToList gives the grid a concrete list rather than a
                    ' deferred sequence.
                    GridControl1.DataSource = data.Distinct().ToList()
                Else
                    ' Only the category condition is set, so the list is the direct selection with
                    ' no union and no Distinct step.
                    GridControl1.DataSource = SQL.SelectTable(Of ReportCategory)(SQL.ReportCategoryIn, -1, "")
                End If

            Else
                ' Reached when the category condition is empty; the report condition alone then
                ' decides which categories appear.
                databind = SQL.ReportIn <> ""
                If databind = True Then
                    ' Same subquery as in the union case, used on its own, with Distinct and
                    ' ToList applied the same way.
                    GridControl1.DataSource = SQL.SelectData(Of ReportCategory)(
                                  "SELECT * FROM " & BISFramework.DbTable.ReportCategory &
                                    " WHERE " & BISFramework.DbColumns.ReportCategoryNo &
                                    " IN ( SELECT " & BISFramework.DbColumns.ReportCategoryNo & " FROM " & BISFramework.DbTable.Report & " WHERE " & SQL.ReportIn & ")").Distinct().ToList()
                Else
                    ' With both conditions empty the role has no category restriction, and the
                    ' parameterless overload loads every category.
                    GridControl1.DataSource = SQL.SelectTable(Of ReportCategory)()
                End If

            End If

            ' Column widths are fitted to the grid width after every rebind.
            GridView1.OptionsView.ColumnAutoWidth = True

            ' Paired with the SetStatusLoading call at the top, under the same initialization
            ' guard.
            If IsInitializing = False Then
                SetStatusReady()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the report table for the category focused in GridView1, choosing the query by
    ''' SQL.LoginRole.FilterReportMethodNo. NoFilter merges the category's standard and custom
    ''' reports. FilterByDetails uses the role's report condition, plus its custom-report condition
    ''' when set. FilterByCategory uses the category condition alone. Both joins the category and
    ''' report conditions with OR. Outside NoFilter, a DataView filter cuts the rows back to the
    ''' focused category, so with Both and category 3, rows matched only through the OR clause are
    ''' dropped before binding.
    ''' </summary>
    Overloads Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Same handle guard as RefreshData2: before the report grid has a handle, the call does
        ' nothing at all.
        Dim databind As Boolean = GridControl2.IsHandleCreated
        If databind = True Then
            If IsInitializing = False Then
                SetStatusLoading()
            End If
            ' Only the number and name columns added by AddColumn are visible, even though the
            ' bound table also carries the report type and file name columns read on double click.
            GridView2.OptionsBehavior.AutoPopulateColumns = False
            Dim Where As String
            ' GridView1 holds ReportCategory objects, so the focused row object can be cast
            ' directly. With an empty category list there is no focused row, and the result is
            ' Nothing.
            Dim row As ReportCategory = GridView1.GetFocusedRow
            ' Without a focused category the report grid keeps its previous contents. The status
            ' is set back to ready before leaving, so it does not stay on loading.
            If row Is Nothing Then
                If IsInitializing = False Then
                    SetStatusReady()
                End If

                Exit Sub
            End If
            ' The category number is qualified with the category table name and concatenated
            ' unquoted. For category 3 the text has the shape " WHERE table.column=3", built from
            ' the BISFramework constants.
            Where = " WHERE " & BISFramework.DbTable.ReportCategory & "." & BISFramework.DbColumns.ReportCategoryNo & "=" _
                & row.ReportCategoryNo

            ' A role with no report filtering sees every standard and custom report of the focused
            ' category, and no DataView row filter is applied in this branch.
            If SQL.LoginRole.FilterReportMethodNo = EnumFilterReportMethods.NoFilter Then
                ' Standard and custom reports come from two SelectInherit calls that receive the
                ' same WHERE text and differ only in the inherit type.
                Dim data1 As DataTable = SQL.SelectInherit(EnumSelectInheritType.ReportInherit, Where, False)
                Dim data2 As DataTable = SQL.SelectInherit(EnumSelectInheritType.CustomReportInherit, Where, False)
                ' Merge appends the custom rows to the standard table, combining rows by primary
                ' key where the tables define one. The merged table is bound directly.
                data1.Merge(data2)
                GridControl2.DataSource = data1
            Else

                ' Both tables start as Nothing so the code after the branches can tell which of
                ' the queries actually ran.
                Dim data4 As DataTable = Nothing
                Dim data5 As DataTable = Nothing
                If SQL.LoginRole.FilterReportMethodNo = EnumFilterReportMethods.FilterByDetails Then
                    ' The category condition is replaced, not extended. The report query here is
                    ' driven by the role's report condition alone, and the category restriction
                    ' returns only through the DataView filter further down.
                    Where = " WHERE " & SQL.ReportIn

                    data4 = SQL.SelectInherit(EnumSelectInheritType.ReportInherit, Where, False)

                    ' Custom reports are queried only when the role has a custom-report condition.
                    ' The WHERE text then becomes the report condition OR the custom condition,
                    ' and that combined text is what the custom query receives.
                    If SQL.CustomReportIn <> "" Then
                        Where &= " OR " & SQL.CustomReportIn
                        data5 = SQL.SelectInherit(EnumSelectInheritType.CustomReportInherit, Where, False)
                    End If

                Else
                    ' FilterByCategory keeps the focused-category WHERE unchanged, and custom
                    ' reports are not loaded in this mode.
                    If SQL.LoginRole.FilterReportMethodNo = EnumFilterReportMethods.FilterByCategory Then
                        data4 = SQL.SelectInherit(EnumSelectInheritType.ReportInherit, Where, False)

                    ElseIf SQL.LoginRole.FilterReportMethodNo = EnumFilterReportMethods.Both Then
                        Where &= " OR " & SQL.ReportIn
                        ' Both widens the category WHERE with an OR on the report condition. For
                        ' category 3 and report condition R, the text is " WHERE table.column=3 OR
                        ' R", which can return reports from other categories until the row filter
                        ' below removes them.
                        data4 = SQL.SelectInherit(EnumSelectInheritType.ReportInherit, Where, False)
                    End If
                End If


                ' When both tables exist, the custom rows are merged into the standard ones.
                If data4 IsNot Nothing AndAlso data5 IsNot Nothing Then
                    data4.Merge(data5)
                ElseIf data5 IsNot Nothing Then
                    ' When only the custom table exists, it becomes the result on its own.
                    data4 = data5
                End If

                ' data4 stays Nothing when the role's method value matches none of the handled
                ' ones. The grid is then given an empty DataTable rather than keeping the previous
                ' category's rows.
                If data4 Is Nothing Then
                    GridControl2.DataSource = New DataTable()
                Else
                    Dim dataview As DataView = data4.DefaultView
                    ' The row filter uses the bare column name, because a DataView filter works on
                    ' the table's own column names. For category 3 it reads "column=3" and keeps
                    ' only that category's rows.
                    dataview.RowFilter = BISFramework.DbColumns.ReportCategoryNo & "=" & row.ReportCategoryNo

                    ' ToTable copies only the rows passing the filter into a new table. The grid
                    ' is bound to that independent copy, so later changes to the view's filter do
                    ' not affect it.
                    Dim data0 As DataTable = dataview.ToTable
                    GridControl2.DataSource = data0
                End If
            End If

            GridView2.OptionsView.ColumnAutoWidth = True
            ' The text in FilterMultiTypeTextBox is applied to the freshly bound rows, and
            ' QuickFilter also refreshes the row count in the status bar.
            QuickFilter()
            If IsInitializing = False Then
                SetStatusReady()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The RefreshWhenQuickFilter setting chooses between reloading the report table from the
    ''' database, which ends in QuickFilter anyway, and filtering only the rows already loaded.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter = True Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    ''' <summary>
    ''' Only the report grid is filtered; the category grid is never passed to MainForm.QuickFilter.
    ''' SetInfo runs afterwards so that the count reflects the filtered result.
    ''' </summary>
    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView2, Me.FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    ''' <summary>
    ''' Clears the info label and writes the number of data rows GridView2 currently holds into the
    ''' main form's shared status labels. The figure shown belongs to whichever page last called
    ''' this.
    ''' </summary>
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView2.DataRowCount
    End Sub
    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

    End Sub
    ''' <summary>
    ''' Disposing on close releases the form and its grids; this instance cannot be shown again
    ''' afterwards.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Focus and activation both rewrite the shared status-bar labels. Switching back to this page
    ''' restores its own count over one left there by another page.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' Order matters: the fixed columns are added before RefreshData2 binds the categories, because
    ''' automatic column creation is switched off and a grid bound first would show no columns. If
    ''' binding focuses a category, FocusedRowObjectChanged runs RefreshData, which needs
    ''' GridView2's columns already in place.
    ''' </summary>
    Private Sub ReportTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetButtonBackColor()
        SetFormIcon(Me)
        ' Assignments made later in this handler, such as Editable, GroupFooterShowMode and the
        ' odd-row color, override the same options if the shared list settings also set them.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyListViewSetting(GridView2)
        ' The image list is attached only to the report grid.
        GridView2.Images = Me.ImageList1
        AddColumn(Me.GridView1)
        AddColumn(Me.GridView2)
        RefreshData2()
        RenameColumn(Me.GridView1)

        ' Both grids are read-only, so a click focuses a row instead of opening a cell editor; the
        ' report grid relies on click events to open reports and the context menu.
        GridView1.OptionsBehavior.Editable = False
        GridView2.OptionsBehavior.Editable = False


        Me.GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        ' With all column options stored, a saved layout for these views keeps every column
        ' setting rather than a reduced set.
        Me.GridView1.OptionsLayout.Columns.StoreAllOptions = True

        Me.GridView2.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        Me.GridView2.OptionsLayout.Columns.StoreAllOptions = True

        ' Both grids use the same odd-row background color.
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
        GridView2.Appearance.OddRow.BackColor = TabpageOddRowBackColor
    End Sub
 
    ''' <summary>
    ''' In Enter-to-search mode only the Enter key, character code 13, starts a search; other keys
    ''' just edit the text.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch = True Then
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When Enter-to-search is off, every text change searches at once. Combined with
    ''' RefreshWhenQuickFilter, this reloads the report table from the database on each keystroke.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub
 
    Private Sub FastDataListView2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshData()
    End Sub

#Region "Context Menu"
    ''' <summary>
    ''' Holds the report captured by the last right click on the report grid, converted from the
    ''' focused row. It stays Nothing until then, and both context-menu handlers do nothing while it
    ''' is Nothing. A grid refresh does not clear it.
    ''' </summary>
    Private AccHis As ZENTAVIO.Report = Nothing

    ''' <summary>
    ''' Renames the stored report's file through an input dialog pre-filled with the current name,
    ''' saves it with SQL.Update and reloads the report grid. A non-empty name gets ".repx" appended
    ''' unless that text already occurs anywhere in it, ignoring case. For example, "Sales" becomes
    ''' "Sales.repx", "Sales.REPX" is kept, and "old.repx.bak" is also kept because only the
    ''' presence of the text is tested.
    ''' </summary>
    Private Sub UbahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim newInputBox As New InputBoxForm
            newInputBox.Text = "Ubah Nama File Laporan"
            newInputBox.Label2.Text = "Nama File"
            newInputBox.CategoryNameMultiTypeTextBox.Text = AccHis.FileName
            If newInputBox.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim text1 As String = newInputBox.CategoryNameMultiTypeTextBox.Text.Trim
                ' A name that is blank after trimming is saved as an empty file name, and no
                ' extension is added.
                If text1 = "" Then
                    AccHis.FileName = text1.Trim
                    SQL.Update(AccHis)
                    RefreshData()
                Else
                    ' InStr with CompareMethod.Text ignores case and returns a 1-based position,
                    ' or 0 when the text is absent, so any positive value means the extension is
                    ' present.
                    If InStr(text1, ".repx", CompareMethod.Text) > 0 Then

                    Else
                        text1 &= ".repx"
                    End If
                    AccHis.FileName = text1

                    ' The update writes the whole stored object. RefreshData then rebuilds the
                    ' grid so the new name appears, and AccHis keeps pointing at the object just
                    ' saved.
                    SQL.Update(AccHis)
                    RefreshData()
                End If

            End If
            ' The dialog is disposed whether it was confirmed or cancelled.
            newInputBox.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Opens the designer for the stored report, choosing a filter form class from AccHis.ReportNo.
    ''' Each specific branch sets ReportType to the exact number and FileName to the stored name,
    ''' calls EditReport and disposes the form. Several numbers share one class, so ReportType is
    ''' what distinguishes them. Numbers without a branch reach the final Else. This table mirrors
    ''' the one in RowCellDoubleClick, and a type added to one table is not picked up by the other.
    ''' </summary>
    Private Sub EditReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditReportToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            If AccHis.ReportNo = ReportTypes.IncomeStatementByMonth Then
                ' The monthly income statement is the only type using the level filter form.
                Dim newform As New LevelFilterReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.TrialBalance2 Or AccHis.ReportNo = ReportTypes.TrialBalance3 Then
                ' TrialBalance2 and TrialBalance3 share this form, and only the ReportType value
                ' separates them. Or evaluates both comparisons, which only read ReportNo.
                Dim newform As New FilterReportKolomLainForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.PurchaseDetailByInvoice Then
                ' PurchaseDetailByInvoice, PurchaseDetailByInvoice_Details and
                ' PurchaseDetailByInvoice2 all open this purchase detail form.
                Dim newform As New MultiFilterPurchaseDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.StockProduct Then
                ' Only StockProduct uses the stock product form.
                Dim newform As New MultiFilterStockProductReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SalesDetail Or AccHis.ReportNo = ReportTypes.SalesDetailByInvoice Then
                ' SalesDetail, SalesDetailByInvoice and, further down, POSSalesByInvoice_Details
                ' all open the POS sales detail form.
                Dim newform As New MultiFilterPOSSalesDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SalesDetail3 Then
                ' SalesDetail3, SalesDetail2 and SalesDetail3Uang share the sales detail form.
                Dim newform As New MultiFilterSalesDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SalesRecap Then
                Dim newform As New MultiFilterSalesReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.POSSalesRecap Then
                ' POSSalesRecap has its own recap form, separate from the one used for SalesRecap.
                Dim newform As New MultiFilterPOSSalesReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SalesRecap Then
                Dim newform As New MultiFilterSalesReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.DeliveryOrder Then
                Dim newform As New MultiFilterDOReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.DeliveryOrderDetail Then
                ' DeliveryOrderDetail, DODetail3 and DODetailByInvoice share the delivery order
                ' detail form; DeliveryOrder above uses a different one.
                Dim newform As New MultiFilterDODetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SalesReturnDetail Then
                ' SalesReturnDetail, SalesReturnDetailForm2 and SalesReturnDetail2 share the sales
                ' return detail form.
                Dim newform As New MultiFilterSalesReturnDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SalesReturnDetailForm2 Then
                Dim newform As New MultiFilterSalesReturnDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.DODetail3 Then
                Dim newform As New MultiFilterDODetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.PurchaseReturnDetailForm2 Then
                ' PurchaseReturnDetailForm2, PurchaseReturnDetail and PurchaseReturnDetail2 share
                ' the purchase return detail form.
                Dim newform As New MultiFilterPurchaseReturnDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.PurchaseReturnDetail Then
                Dim newform As New MultiFilterPurchaseReturnDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.PurchaseRecap Then
                Dim newform As New MultiFilterPurchaseReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.PurchaseDetailByInvoice_Details Then
                Dim newform As New MultiFilterPurchaseDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.POSSalesByInvoice_Details Then
                Dim newform As New MultiFilterPOSSalesDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.POByRec Then
                Dim newform As New MultiFilterPOReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.PODetailByInvoice Then
                ' PODetailByInvoice, PODetailByRec and PODetailByRecSO share the PO detail form,
                ' while POByRec uses its own.
                Dim newform As New MultiFilterPODetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.PODetailByRec Then
                Dim newform As New MultiFilterPODetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.RIByRec Then
                Dim newform As New MultiFilterRIReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.RIDetailByInvoice Then
                ' RIDetailByInvoice, RIDetailByRec and RIDetailByInvoiceSO share the RI detail
                ' form.
                Dim newform As New MultiFilterRIDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.RIDetailByRec Then
                Dim newform As New MultiFilterRIDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SalesDetail2 Then
                Dim newform As New MultiFilterSalesDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SODetail2 Then
                ' SODetail2, SODetail2byRec and SODetailByInvoice share the SO detail form.
                Dim newform As New MultiFilterSODetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SODetail2byRec Then
                Dim newform As New MultiFilterSODetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SOByRec Then
                Dim newform As New MultiFilterSOReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SalesDetail3Uang Then
                Dim newform As New MultiFilterSalesDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SODetailByInvoice Then
                Dim newform As New MultiFilterSODetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.DODetailByInvoice Then
                Dim newform As New MultiFilterDODetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.SalesReturnDetail2 Then
                Dim newform As New MultiFilterSalesReturnDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.PODetailByRecSO Then
                Dim newform As New MultiFilterPODetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.RIDetailByInvoiceSO Then
                Dim newform As New MultiFilterRIDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.PurchaseReturnDetail2 Then
                Dim newform As New MultiFilterPurchaseReturnDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.PurchaseDetailByInvoice2 Then
                Dim newform As New MultiFilterPurchaseDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.AdjustmentRecap Then
                Dim newform As New MultiFilterAdjustmentReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.AdjustmentDetail Then
                ' AdjustmentDetail, AdjustmentDetail2 and AdjustmentDetailForm3 share the
                ' adjustment detail form.
                Dim newform As New MultiFilterAdjustmentDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.AdjustmentDetail2 Then
                Dim newform As New MultiFilterAdjustmentDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.AdjustmentDetailForm3 Then
                Dim newform As New MultiFilterAdjustmentDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.MaterialReleaseRecap Then
                Dim newform As New MultiFilterMaterialReleaseReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.MaterialReleaseDetailByMaterialRelease Then
                ' MaterialReleaseDetailByMaterialRelease, MaterialReleaseDetailByMaterial and
                ' MaterialReleaseDetailByMaterialRelease2 share the material release detail form.
                Dim newform As New MultiFilterMaterialReleaseDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.MaterialReleaseDetailByMaterial Then
                Dim newform As New MultiFilterMaterialReleaseDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.MaterialReleaseDetailByMaterialRelease2 Then
                Dim newform As New MultiFilterMaterialReleaseDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.MaterialResultRecap Then
                Dim newform As New MultiFilterMaterialResultReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.MaterialResultDetailByMaterialResult Then
                ' MaterialResultDetailByMaterialResult, its variant 2 and
                ' MaterialResultDetailByMaterialRelease share the material result detail form.
                Dim newform As New MultiFilterMaterialResultDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.MaterialResultDetailByMaterialResult2 Then
                Dim newform As New MultiFilterMaterialResultDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.MaterialResultDetailByMaterialRelease Then
                Dim newform As New MultiFilterMaterialResultDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.POSSalesDetail Then
                ' POSSalesDetail, POSSalesDetail2, POSSalesDetail3 and PODetailReportForm2 all map
                ' to MultiFilterProductionDetailReportForm.
                Dim newform As New MultiFilterProductionDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.POSSalesDetail2 Then
                Dim newform As New MultiFilterProductionDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.POSSalesDetail3 Then
                Dim newform As New MultiFilterProductionDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            ElseIf AccHis.ReportNo = ReportTypes.PODetailReportForm2 Then
                Dim newform As New MultiFilterProductionDetailReportForm
                newform.ReportType = CType(AccHis.ReportNo, ReportTypes)
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            Else
                ' The fallback reads the focused report-grid row, not AccHis, so it relies on that
                ' row still being the one right-clicked. The row is a DataRowView because
                ' RefreshData binds a DataTable.
                Dim gridView As DataRowView = GridView2.GetFocusedRow
                ' DataRowToObject maps the row's columns onto a ReportView. FilterReportForm
                ' receives that object instead of a ReportType number, while the file name still
                ' comes from AccHis. StockWarehouseDetailWIP has its own form in
                ' RowCellDoubleClick but lands here.
                Dim frm As ReportView = LinQDataset.DataRowToObject(Of ReportView)(gridView.Row)
                Dim newform As New FilterReportForm
                newform.Report = frm
                newform.FileName = AccHis.FileName
                newform.EditReport()
                newform.Dispose()
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Each change of focused category reloads the report grid from the database, including a focus
    ''' change caused by rebinding the category list.
    ''' </summary>
    Private Sub GridView1_FocusedRowObjectChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs) Handles GridView1.FocusedRowObjectChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' Adds the fixed columns for the view passed in, matched by its name in lower case. The
    ''' category view gets one category-name column, and the report view gets report number and
    ''' report name. Any other view name adds nothing. FieldName must match a ReportCategory
    ''' property or a report-table column, since both refresh methods switch automatic column
    ''' creation off.
    ''' </summary>
    Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
        If grid.Name.ToLower = "gridview1" Then
            With grid.Columns
                Dim gridColumn1 As New DevExpress.XtraGrid.Columns.GridColumn
                gridColumn1.VisibleIndex = 1
                gridColumn1.Caption = "Kategori"

                gridColumn1.FieldName = BISFramework.DbColumns.ReportCategoryName
                .Add(gridColumn1)

            End With


        ElseIf grid.Name.ToLower = "gridview2" Then
            With grid.Columns
                ' Number comes first and name second, by their VisibleIndex values 1 and 2.
                Dim gridColumn1 As New DevExpress.XtraGrid.Columns.GridColumn
                gridColumn1.VisibleIndex = 1
                gridColumn1.Caption = "No"
                gridColumn1.FieldName = BISFramework.DbColumns.ReportNo
                .Add(gridColumn1)

                Dim gridColumn2 As New DevExpress.XtraGrid.Columns.GridColumn
                gridColumn2.VisibleIndex = 2
                gridColumn2.Caption = "Nama Report"
                gridColumn2.FieldName = BISFramework.DbColumns.ReportName
                .Add(gridColumn2)
            End With

        End If

    End Sub
    ''' <summary>
    ''' Returns Nothing for any caption and column.
    ''' </summary>
    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function
    Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub
    Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub
    Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub
    ''' <summary>
    ''' Builds a popup item whose click runs FormatColumn. The target column travels in Tag, the
    ''' only link between the item and the column it formats.
    ''' </summary>
    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim StripItem As DevExpress.Utils.Menu.DXMenuItem
        StripItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        StripItem.Tag = Column
        Return StripItem
    End Function
    ''' <summary>
    ''' Reads the column from the clicked item's Tag, gets a format string from FormatColumnResult
    ''' and picks the format type from the column's data type. DateTime gives a date format;
    ''' Integer, Decimal and Byte give a numeric one; any other type, such as Double or Long, gets
    ''' none. The same string is then written to the GridView1 column with the same field name.
    ''' </summary>
    Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim StripItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(StripItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim hasil As String = FormatColumnResult(Column)
            Dim type As DevExpress.Utils.FormatType
            ' A Decimal column given a string such as "n2" becomes Numeric, so its values display
            ' as numbers with two decimals.
            If Column.ColumnType = GetType(DateTime) Then
                type = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                type = DevExpress.Utils.FormatType.Numeric
            Else
                type = DevExpress.Utils.FormatType.None
            End If
            Column.DisplayFormat.FormatType = type
            Column.DisplayFormat.FormatString = hasil
            GridView1.Columns.Item(Column.FieldName).DisplayFormat.FormatString = hasil

        End If
    End Sub
    Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

    End Sub
    ''' <summary>
    ''' Returns at once; header type changes have no effect on this page.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        Return
    End Sub
    ''' <summary>
    ''' Removes from GridView1 the column carried in the menu item's Tag. An empty Tag leaves the
    ''' grid unchanged, and a sender that is not a DXMenuItem is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim StripItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(StripItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same Tag pattern as CreateDXMenuItemFormat, wired to RemoveField.
    ''' </summary>
    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim StripItem As DevExpress.Utils.Menu.DXMenuItem
        StripItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        StripItem.Tag = Column
        Return StripItem
    End Function
    ''' <summary>
    ''' Same Tag pattern, wired to AddUnboundColumn below.
    ''' </summary>
    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim StripItem As DevExpress.Utils.Menu.DXMenuItem
        StripItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        StripItem.Tag = Column
        Return StripItem
    End Function
    ''' <summary>
    ''' Unpacks the column from the clicked item's Tag and passes it to
    ''' BISGlobalFunction.AddUnboundColumn; a sender that is not a DXMenuItem is ignored.
    ''' </summary>
    Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim StripItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(StripItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    ''' <summary>
    ''' The file name is appended with no separator, so LayoutFolder must already end in one. The
    ''' name is fixed, so every instance of this page shares one layout file.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "ReportTabPage.xml"
        End Get
    End Property
    Sub Print() Implements TabPageInterface.Print

    End Sub
    Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

    End Sub
    Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader

    End Sub
    ''' <summary>
    ''' Runs on every cell click through GridView2_RowCellClick and returns unless the left button
    ''' was used with a click count of 2, both read through MouseEventArgs. Rows whose ReportType
    ''' equals ModuleItemTypes.Query are built-in reports dispatched by ReportNo; any other type
    ''' goes to CustomFilterReportForm. A dialog confirmed with OK passes its FormResult to
    ''' ShowForm, a cancelled one shows nothing, and every dialog is disposed afterwards.
    ''' </summary>
    Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If CType(e, MouseEventArgs).Button <> MouseButtons.Left Then
            Exit Sub
        End If
        If CType(e, MouseEventArgs).Clicks = 2 Then
            ' The focused row is a DataRowView because the report grid is bound to the DataTable
            ' built in RefreshData; its Row supplies the report type, number and file name.
            Dim frm As DataRowView = GridView2.GetFocusedRow
            ' Debug output is produced only in builds where the DEBUG symbol is defined, and only
            ' for query-type rows; it does not affect which branch runs.
            Debug.WriteLineIf(CType(frm.Row.Item(DbColumns.ReportType), Integer) = ModuleItemTypes.Query, "Benar")
            If CType(frm.Row.Item(DbColumns.ReportType), Integer) = ModuleItemTypes.Query Then
                ' The list-of-accounts report opens no filter dialog. An open QueryTabPage is
                ' selected and refreshed, and a new one is added as a tab only when none exists,
                ' so this path never opens a second one while one is open.
                If CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.ListofAccount Then
                    Dim formsuda As IEnumerable(Of QueryTabPage) = My.Application.OpenForms.OfType(Of QueryTabPage)()
                    If formsuda.Count > 0 Then
                        ' With several open, the first one found in OpenForms is reused.
                        Dim ftp As QueryTabPage = formsuda.ToList()(0)
                        MainForm.TabControl1.SelectForm(ftp)
                        ftp.RefreshData()
                    Else
                        Dim qtp As New QueryTabPage
                        MainForm.TabControl1.TabPages.Add(qtp)
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.IncomeStatementByMonth Then
                    If frm IsNot Nothing Then
                        ' Same form class as the edit path for this type, but here it is shown
                        ' modally and, when confirmed, its FormResult goes to ShowForm instead of
                        ' calling EditReport.
                        Dim newfilter As New LevelFilterReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)

                        ' ToString turns a DBNull file name into an empty string rather than
                        ' throwing.
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString

                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If

                        newfilter.Dispose()
                    End If


                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.TrialBalance2 Or CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.TrialBalance3 Then
                    If frm IsNot Nothing Then
                        ' TrialBalance2 and TrialBalance3 share this form, and the exact number
                        ' read from the row is what separates them.
                        Dim newfilter As New FilterReportKolomLainForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)

                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString

                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.PurchaseDetailByInvoice Then
                    If frm IsNot Nothing Then
                        ' The three purchase-detail-by-invoice variants reach this same form class
                        ' through separate branches below.
                        Dim newfilter As New MultiFilterPurchaseDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)

                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString

                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.StockProduct Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterStockProductReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)

                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString

                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SalesDetail Or CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SalesDetailByInvoice Then
                    If frm IsNot Nothing Then
                        ' SalesDetail and SalesDetailByInvoice share this form in one branch;
                        ' POSSalesByInvoice_Details reaches it through its own branch further
                        ' down.
                        Dim newfilter As New MultiFilterPOSSalesDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)

                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString

                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SalesDetail3 Then
                    If frm IsNot Nothing Then
                        ' SalesDetail3, SalesDetail2 and SalesDetail3Uang all open this sales
                        ' detail form, each with its own number as ReportType.
                        Dim newfilter As New MultiFilterSalesDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SalesRecap Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterSalesReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.POSSalesRecap Then
                    If frm IsNot Nothing Then
                        ' POSSalesRecap opens a recap form separate from the one used for
                        ' SalesRecap.
                        Dim newfilter As New MultiFilterPOSSalesReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SalesRecap Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterSalesReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.DeliveryOrder Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterDOReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.DeliveryOrderDetail Then
                    If frm IsNot Nothing Then
                        ' DeliveryOrderDetail, DODetail3 and DODetailByInvoice all reach this
                        ' delivery order detail form.
                        Dim newfilter As New MultiFilterDODetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SalesReturnDetail Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterSalesReturnDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SalesReturnDetailForm2 Then
                    If frm IsNot Nothing Then
                        ' The sales-return-detail variants share this form; only ReportType
                        ' differs between them.
                        Dim newfilter As New MultiFilterSalesReturnDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.DODetail3 Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterDODetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.PurchaseReturnDetailForm2 Then
                    If frm IsNot Nothing Then
                        ' The purchase-return-detail variants share this form, each passing its
                        ' own number.
                        Dim newfilter As New MultiFilterPurchaseReturnDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.PurchaseReturnDetail Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterPurchaseReturnDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.PurchaseRecap Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterPurchaseReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.PurchaseDetailByInvoice_Details Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterPurchaseDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.POSSalesByInvoice_Details Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterPOSSalesDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.POByRec Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterPOReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.PODetailByInvoice Then
                    If frm IsNot Nothing Then
                        ' PODetailByInvoice, PODetailByRec and PODetailByRecSO share this PO
                        ' detail form.
                        Dim newfilter As New MultiFilterPODetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.PODetailByRec Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterPODetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.RIByRec Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterRIReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.RIDetailByInvoice Then
                    If frm IsNot Nothing Then
                        ' RIDetailByInvoice, RIDetailByRec and RIDetailByInvoiceSO share this RI
                        ' detail form.
                        Dim newfilter As New MultiFilterRIDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.RIDetailByRec Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterRIDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SalesDetail2 Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterSalesDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SODetail2 Then
                    If frm IsNot Nothing Then
                        ' SODetail2, SODetail2byRec and SODetailByInvoice share this SO detail
                        ' form.
                        Dim newfilter As New MultiFilterSODetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SODetail2byRec Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterSODetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SOByRec Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterSOReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SalesDetail3Uang Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterSalesDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SODetailByInvoice Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterSODetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.DODetailByInvoice Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterDODetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.SalesReturnDetail2 Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterSalesReturnDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.PODetailByRecSO Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterPODetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.RIDetailByInvoiceSO Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterRIDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.PurchaseReturnDetail2 Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterPurchaseReturnDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.PurchaseDetailByInvoice2 Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterPurchaseDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.AdjustmentRecap Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterAdjustmentReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.AdjustmentDetail Then
                    If frm IsNot Nothing Then
                        ' AdjustmentDetail, AdjustmentDetail2 and AdjustmentDetailForm3 share this
                        ' adjustment detail form.
                        Dim newfilter As New MultiFilterAdjustmentDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.AdjustmentDetail2 Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterAdjustmentDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.AdjustmentDetailForm3 Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterAdjustmentDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.MaterialReleaseRecap Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterMaterialReleaseReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.MaterialReleaseDetailByMaterialRelease Then
                    If frm IsNot Nothing Then
                        ' The three material-release-detail types share this form.
                        Dim newfilter As New MultiFilterMaterialReleaseDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.MaterialReleaseDetailByMaterial Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterMaterialReleaseDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.MaterialReleaseDetailByMaterialRelease2 Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterMaterialReleaseDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.MaterialResultRecap Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterMaterialResultReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.MaterialResultDetailByMaterialResult Then
                    If frm IsNot Nothing Then
                        ' The three material-result-detail types share this form.
                        Dim newfilter As New MultiFilterMaterialResultDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.MaterialResultDetailByMaterialResult2 Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterMaterialResultDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.MaterialResultDetailByMaterialRelease Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterMaterialResultDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.POSSalesDetail Then
                    If frm IsNot Nothing Then
                        ' POSSalesDetail, POSSalesDetail2, POSSalesDetail3 and PODetailReportForm2
                        ' all open MultiFilterProductionDetailReportForm on this path as well.
                        Dim newfilter As New MultiFilterProductionDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.POSSalesDetail2 Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterProductionDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.POSSalesDetail3 Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterProductionDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.PODetailReportForm2 Then
                    If frm IsNot Nothing Then
                        Dim newfilter As New MultiFilterProductionDetailReportForm
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                ElseIf CType(frm.Row.Item(DbColumns.ReportNo), Integer) = ReportTypes.StockWarehouseDetailWIP Then
                    If frm IsNot Nothing Then
                        ' StockWarehouseDetailWIP is the only built-in type sent to
                        ' FilterReportForm2, and only on this path; the edit path sends it to the
                        ' generic fallback.
                        Dim newfilter As New FilterReportForm2
                        newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), ReportTypes)
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                Else

                    If frm IsNot Nothing Then
                        Dim newfilter As New FilterReportForm
                        ' The fallback converts the whole row to a ReportView and hands that
                        ' object to FilterReportForm instead of a ReportType number.
                        Dim frms As ReportView = LinQDataset.DataRowToObject(Of ReportView)(frm.Row)
                        newfilter.Report = frms
                        newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                        If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ShowForm(newfilter.FormResult, Nothing)
                        End If
                        newfilter.Dispose()
                    End If
                End If
            Else
                If frm IsNot Nothing Then
                    ' For custom reports, ReportNo is read in the CustomQuery.CustomReportTypes
                    ' numbering rather than ReportTypes.
                    Dim newfilter As New CustomFilterReportForm
                    newfilter.ReportType = CType(frm.Row.Item(DbColumns.ReportNo), CustomQuery.CustomReportTypes)
                    newfilter.FileName = frm.Row.Item(DbColumns.FileName).ToString
                    If newfilter.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ShowForm(newfilter.FormResult, Nothing)
                    End If
                    newfilter.Dispose()
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Runs on every cell click but acts only on the right button. The focused report row becomes a
    ''' ZENTAVIO.Report whatever shape the grid hands back: a DataRow, or a DataRowView's Row, goes
    ''' through SQL.ConvertToObject, and any other object is cast directly. The result is kept in
    ''' AccHis for the menu handlers, and the menu appears at the click point over GridControl2 only
    ''' when a report was obtained.
    ''' </summary>
    Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If CType(e, MouseEventArgs).Button = MouseButtons.Right Then
            Dim rowview As Object = GridView2.GetFocusedRow
            If TypeOf rowview Is DataRow Then
                Dim row As DataRow = CType(rowview, DataRow)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.Report)(row)
            ElseIf TypeOf rowview Is DataRowView Then
                Dim rows As DataRowView = CType(rowview, DataRowView)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.Report)(rows.Row)
            Else
                ' A focused row of Nothing casts to Nothing, which leaves AccHis empty and
                ' suppresses the menu; an object of any other type makes CType throw.
                AccHis = CType(rowview, ZENTAVIO.Report)
            End If
            If AccHis IsNot Nothing Then
                Me.ContextMenuStrip1.Show(GridControl2, CType(e, MouseEventArgs).Location)
            End If

        End If
    End Sub
    Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Sub Save() Implements TabPageInterface.Save

    End Sub
    Sub SaveLayout() Implements TabPageInterface.SaveLayout

    End Sub
    Sub SelectAll() Implements TabPageInterface.SelectAll
    End Sub
    Public ReadOnly Property thisModule() As BISFramework.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get

        End Get
    End Property

    ''' <summary>
    ''' Both handlers receive every click and filter on the mouse state themselves. A left double
    ''' click launches the report, a right click opens the context menu, and a right double click
    ''' only reaches the menu.
    ''' </summary>
    Private Sub GridView2_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView2.RowCellClick
        Me.RowCellDoubleClick(e)
        Me.RowcellRightClick(e)
    End Sub
    ''' <summary>
    ''' Passes the key event to SelectCellBySpace with the category grid, which handles any
    ''' space-key selection.
    ''' </summary>
    Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Category-grid key presses go through the interface member, so the space-key handling stays
    ''' in one place.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub GridControl2_Click(sender As Object, e As EventArgs) Handles GridControl2.Click

    End Sub
End Class
