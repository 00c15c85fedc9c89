' Shared helpers for BISGlobalFunction that open MDI child forms and edit DevExpress grid and
' pivot columns through modal dialogs. ShowForm reads BISFramework.MySettings to decide whether a
' form opens as a child of the main window, as a screen-sized popup, or as a modal dialog. Each
' ShowView routine first searches Application.OpenForms for a form already showing the same
' UserLog and falls back to ShowForm only when none exists. The column helpers each open a small
' dialog (ChangeColumnTypeForm, RenameForm, UnboundColumnForm), use its result only when the user
' confirms with OK, and dispose the dialog afterwards. ChangeColumnTypeFunc builds an unbound copy
' of a grid column and swaps it in for the original.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPivotGrid
Imports System.Runtime.Remoting.Contexts
Imports DevExpress.Dashboard.Designer


Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Brings an existing form to the front. The ShowView routines call it after ShowForm, or after
    ''' selecting the form's tab, so that the reused or new form gets focus.
    ''' </summary>
    Public Shared Sub SelectForm(ByVal frm As Form)
        frm.Select()
    End Sub

    ''' <summary>
    ''' Opens a form according to two settings. When PopUpForm is off, the form stays an MDI child
    ''' and its first Panel is docked to fill it. When PopUpForm is on, the form is sized to the
    ''' screen's working area. It is then shown modelessly, or, when UseDialog is also on, detached
    ''' from its MDI parent and shown modally.
    ''' </summary>
    Public Shared Sub ShowForm(ByVal frm As Form, Optional ByVal Parent As Form = Nothing)
        ' The MDI parent is set first in every case. Without a caller-supplied parent the form
        ' joins MainForm, which holds the tab control the ShowView routines search.
        If Parent IsNot Nothing Then
            frm.MdiParent = Parent
        Else
            frm.MdiParent = MainForm
        End If

        If BISFramework.MySettings.PopUpForm = True Then
            frm.Size = New Size(My.Computer.Screen.WorkingArea.Width, My.Computer.Screen.WorkingArea.Height)
            ' A form cannot be shown modally while it still has an MdiParent, so the parent is
            ' cleared first. The status bar is reset beforehand because ShowDialog blocks until
            ' the dialog closes.
            If BISFramework.MySettings.UseDialog = True Then
                SetStatusReady()
                frm.MdiParent = Nothing
                frm.ShowDialog()
            Else
                frm.Show()
                frm.Select()
            End If
        Else
            ' Only the first Panel found among the form's direct controls is moved to the top and
            ' made to fill the form; any later panels and all other controls keep their layout.
            For Each ctl As System.Windows.Forms.Control In frm.Controls
                If TypeOf ctl Is System.Windows.Forms.Panel Then
                    Dim pnl As Panel = CType(ctl, Panel)
                    ctl.Top = 0
                    pnl.Dock = DockStyle.Fill
                    Exit For
                End If
            Next
            frm.Show()
        End If

    End Sub


    ''' <summary>
    ''' Asks the user for a new unbound type for a grid column, with the column's current
    ''' UnboundType preselected. It returns the chosen type on OK. It returns Nothing on cancel, and
    ''' also when the column is Nothing or has an empty field name, because the function value is
    ''' then never assigned.
    ''' </summary>
    Public Shared Function ChangeColumnTypeResult(ByVal info As GridColumn) As DevExpress.Data.UnboundColumnType?
        If info IsNot Nothing Then
            If Not IsNullOrEmptyString(info.FieldName) Then
                Dim form As New ChangeColumnTypeForm
                form.DataType = info.UnboundType
                If form.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ChangeColumnTypeResult = form.DataType
                Else
                    ChangeColumnTypeResult = Nothing
                End If
                form.Dispose()
            End If
        End If

    End Function

    ''' <summary>
    ''' Replaces a grid column, taken from the Tag of the clicked menu item, with an unbound copy of
    ''' the type the user picks. The copy carries over the original's formatting, options and
    ''' sorting, and computes its value from the original field. Nothing changes if the sender is
    ''' not a DXMenuItem, if there is no column or field name, or if the dialog is cancelled.
    ''' </summary>
    Public Shared Sub ChangeColumnTypeFunc(ByRef grid As GridView, ByVal sender As Object)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim info As GridColumn = CType(item.Tag, GridColumn)
            If info IsNot Nothing Then
                If info.FieldName IsNot Nothing AndAlso info.FieldName.Trim <> "" Then

                    Dim result As DevExpress.Data.UnboundColumnType? = ChangeColumnTypeResult(info)
                    If result.HasValue Then

                        ' The original column is looked up by field name. Its settings are then
                        ' copied before it is removed, so this lookup must happen before the
                        ' Remove call at the end.
                        Dim column As GridColumn = grid.Columns(info.FieldName)

                        Dim col As GridColumn = New GridColumn

                        ' The visible index is read from the original column so the copy takes its
                        ' place in the column order.
                        col.VisibleIndex = grid.Columns(info.FieldName).VisibleIndex
                        With col
                            .UnboundType = result.Value
                            .DisplayFormat.Format = column.DisplayFormat.Format
                            .DisplayFormat.FormatString = column.DisplayFormat.FormatString
                            .DisplayFormat.FormatType = column.DisplayFormat.FormatType
                            .AllowSummaryMenu = column.AllowSummaryMenu
                            ' When the original has no caption, the field name is used without its
                            ' "_Custom" suffix. For example, a column "Amount_Custom" with an
                            ' empty caption gets the caption "Amount".
                            .Caption = If(IsNullOrEmptyString(column.Caption), If(column.FieldName.Contains("_Custom"), column.FieldName.Replace("_Custom", ""), column.FieldName), column.Caption)
                            .ColumnEdit = column.ColumnEdit
                            .ColumnEditName = column.ColumnEditName
                            .ColumnHandle = column.ColumnHandle
                            .CustomizationCaption = column.CustomizationCaption
                            ' The suffix is added only once. "Amount" becomes "Amount_Custom", and
                            ' "Amount_Custom" stays as it is, so converting a column a second time
                            ' keeps one suffix. This also keeps the new field name apart from the
                            ' bound field the expression reads.
                            .FieldName = If(column.FieldName.Contains("_Custom"), column.FieldName, column.FieldName & "_Custom")
                            .FieldNameSortGroup = column.FieldNameSortGroup
                            .FilterInfo = column.FilterInfo
                            .FilterMode = column.FilterMode
                            .Fixed = column.Fixed
                            .GroupFormat.Format = column.GroupFormat.Format
                            .GroupFormat.FormatString = column.GroupFormat.FormatString
                            .GroupFormat.FormatType = column.GroupFormat.FormatType
                            .GroupIndex = column.GroupIndex
                            .GroupInterval = column.GroupInterval
                            .ImageAlignment = column.ImageAlignment
                            .ImageIndex = column.ImageIndex
                            .MaxWidth = column.MaxWidth
                            .MinWidth = column.MinWidth
                            ' The component name gets the same single "_Custom" suffix as the
                            ' field name.
                            .Name = If(column.Name.Contains("_Custom"), column.Name, column.Name & "_Custom")
                            .OptionsColumn.AllowEdit = column.OptionsColumn.AllowEdit
                            .OptionsColumn.AllowFocus = column.OptionsColumn.AllowFocus
                            .OptionsColumn.AllowGroup = column.OptionsColumn.AllowGroup
                            .OptionsColumn.AllowIncrementalSearch = column.OptionsColumn.AllowIncrementalSearch
                            .OptionsColumn.AllowMerge = column.OptionsColumn.AllowMerge
                            .OptionsColumn.AllowMove = column.OptionsColumn.AllowMove
                            .OptionsColumn.AllowShowHide = column.OptionsColumn.AllowShowHide
                            .OptionsColumn.AllowSize = column.OptionsColumn.AllowSize
                            .OptionsColumn.AllowSort = column.OptionsColumn.AllowSort
                            .OptionsColumn.FixedWidth = column.OptionsColumn.FixedWidth
                            .OptionsColumn.ImmediateUpdateRowPosition = column.OptionsColumn.ImmediateUpdateRowPosition
                            .OptionsColumn.Printable = column.OptionsColumn.Printable
                            .OptionsColumn.ReadOnly = column.OptionsColumn.ReadOnly
                            .OptionsColumn.ShowCaption = column.OptionsColumn.ShowCaption
                            .OptionsColumn.ShowInCustomizationForm = column.OptionsColumn.ShowInCustomizationForm
                            .OptionsColumn.ShowInExpressionEditor = column.OptionsColumn.ShowInExpressionEditor
                            .OptionsColumn.TabStop = column.OptionsColumn.TabStop
                            .OptionsEditForm.Caption = column.OptionsEditForm.Caption
                            .OptionsEditForm.CaptionLocation = column.OptionsEditForm.CaptionLocation
                            .OptionsEditForm.ColumnSpan = column.OptionsEditForm.ColumnSpan
                            .OptionsEditForm.RowSpan = column.OptionsEditForm.RowSpan
                            .OptionsEditForm.StartNewRow = column.OptionsEditForm.StartNewRow
                            .OptionsEditForm.UseEditorColRowSpan = column.OptionsEditForm.UseEditorColRowSpan
                            .OptionsEditForm.Visible = column.OptionsEditForm.Visible
                            .OptionsEditForm.VisibleIndex = column.OptionsEditForm.VisibleIndex
                            .OptionsFilter.AllowAutoFilter = column.OptionsFilter.AllowAutoFilter
                            .OptionsFilter.AllowFilter = column.OptionsFilter.AllowFilter
                            .OptionsFilter.AllowFilterModeChanging = column.OptionsFilter.AllowFilterModeChanging
                            .OptionsFilter.AutoFilterCondition = column.OptionsFilter.AutoFilterCondition
                            .OptionsFilter.FilterBySortField = column.OptionsFilter.FilterBySortField
                            .OptionsFilter.FilterPopupMode = column.OptionsFilter.FilterPopupMode
                            .OptionsFilter.ImmediateUpdateAutoFilter = column.OptionsFilter.ImmediateUpdateAutoFilter
                            .OptionsFilter.ImmediateUpdatePopupDateFilterOnCheck = column.OptionsFilter.ImmediateUpdatePopupDateFilterOnCheck
                            .OptionsFilter.ImmediateUpdatePopupDateFilterOnDateChange = column.OptionsFilter.ImmediateUpdatePopupDateFilterOnDateChange
                            .OptionsFilter.ImmediateUpdatePopupExcelFilter = column.OptionsFilter.ImmediateUpdatePopupExcelFilter
                            .OptionsFilter.PopupExcelFilterDefaultTab = column.OptionsFilter.PopupExcelFilterDefaultTab
                            .OptionsFilter.PopupExcelFilterEnumFilters = column.OptionsFilter.PopupExcelFilterEnumFilters
                            .OptionsFilter.ShowBlanksFilterItems = column.OptionsFilter.ShowBlanksFilterItems
                            .OptionsFilter.ShowEmptyDateFilter = column.OptionsFilter.ShowEmptyDateFilter
                            .ShowButtonMode = column.ShowButtonMode
                            .ShowUnboundExpressionMenu = column.ShowUnboundExpressionMenu
                            .Site = column.Site
                            .SortIndex = column.SortIndex
                            .SortMode = column.SortMode
                            .SortOrder = column.SortOrder
                            .Tag = column.Tag
                            .ToolTip = column.ToolTip
                            ' The expression always points at the base field in brackets. Both
                            ' "Amount" and "Amount_Custom" yield "[Amount]", so repeated
                            ' conversions still read the original data field.
                            .UnboundExpression = "[" & If(column.FieldName.Contains("_Custom"), column.FieldName.Replace("_Custom", ""), column.FieldName) & "]"
                            .Visible = True
                            .Width = column.Width
                        End With

                        ' The copy is added and made visible before the original is removed, so
                        ' the view always keeps a column for this data. The copy is looked up
                        ' again by its new field name.
                        grid.Columns.Add(col)

                        grid.Columns(col.FieldName).Visible = True
                        grid.Columns.Remove(column)

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the user edit the cell format string of a pivot field. It returns the edited string on
    ''' OK and Nothing on cancel. It returns an empty string when the field is Nothing or has no
    ''' field name, so callers can tell a cancelled edit from an unusable field.
    ''' </summary>
    Public Shared Function FormatColumnResult(ByVal column As DevExpress.XtraPivotGrid.PivotGridField) As String
        Dim result As String = ""
        If column IsNot Nothing Then
            If column.FieldName IsNot Nothing AndAlso column.FieldName <> "" Then

                Dim form As RenameForm = New RenameForm
                form.Type = RenameForm.RenameType.Columnformat
                form.EditedObject = column.CellFormat.FormatString

                If form.ShowDialog = Windows.Forms.DialogResult.OK Then
                    result = form.EditedObject
                Else
                    ' Unlike the grid overload, a cancelled edit here yields Nothing, not the
                    ' current format.
                    result = Nothing
                End If
                form.Dispose()

            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Grid-column version of the format editor. On cancel it returns the column's current
    ''' DisplayFormat.FormatString, so a caller that assigns the result back leaves the format
    ''' unchanged. It returns an empty string only when the column is Nothing or has no field name.
    ''' </summary>
    Public Shared Function FormatColumnResult(ByVal column As DevExpress.XtraGrid.Columns.GridColumn) As String
        Dim result As String = ""
        If column IsNot Nothing Then
            If column.FieldName IsNot Nothing AndAlso column.FieldName <> "" Then

                Dim form As RenameForm = New RenameForm
                form.Type = RenameForm.RenameType.Columnformat
                form.EditedObject = column.DisplayFormat.FormatString

                If form.ShowDialog = Windows.Forms.DialogResult.OK Then
                    result = form.EditedObject
                Else
                    result = column.DisplayFormat.FormatString
                End If
                form.Dispose()

            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Lets the user edit a grid column's caption. On OK, an emptied caption falls back to the
    ''' field name, so a column such as "Amount" with a cleared caption is titled "Amount". A
    ''' cancelled dialog, or an unusable column, returns an empty string.
    ''' </summary>
    Public Shared Function RenameColumnResult(ByVal column As DevExpress.XtraGrid.Columns.GridColumn) As String
        Dim result As String = ""
        If column IsNot Nothing Then
            If column.FieldName IsNot Nothing AndAlso column.FieldName <> "" Then

                Dim form As RenameForm = New RenameForm
                form.EditedObject = column.Caption
                If form.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If form.EditedObject <> "" Then
                        result = form.EditedObject
                    Else
                        result = column.FieldName
                    End If
                End If
                form.Dispose()

            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Opens the unbound-column dialog for the view that owns the given column. The view is handed
    ''' to the dialog only when it is a GridView; for other view types the dialog opens without a
    ''' view. The dialog is modal, so it is disposed only after the user closes it.
    ''' </summary>
    Public Shared Sub AddUnboundColumn(ByVal column As DevExpress.XtraGrid.Columns.GridColumn)
        If column IsNot Nothing Then

            Dim info As UnboundColumnForm = New UnboundColumnForm
            If TypeOf (column.View) Is GridView Then
                info.Gridview = CType(column.View, GridView)
                info.Type = UnboundColumnForm.EnumType.Gridview
            End If

            info.ShowDialog()
            info.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' The "remove column" item of the grid column menus: takes the column in the item's Tag out of
    ''' its own view, as each tab's RemoveUnboundColumn does for its grid. An item without a column does
    ''' nothing.
    ''' </summary>
    Public Shared Sub RemoveField(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            ' TryCast leaves column as Nothing when the Tag holds anything other than a
            ' GridColumn, which the next line checks before touching the view.
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = TryCast(CType(sender, DevExpress.Utils.Menu.DXMenuItem).Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' A column already detached from a view has no View and is skipped.
            If column IsNot Nothing AndAlso column.View IsNot Nothing Then column.View.Columns.Remove(column)
        End If
    End Sub

    ''' <summary>
    ''' Treats any UnboundType other than 0 (Bound) as an unbound column. A Nothing field counts as
    ''' bound.
    ''' </summary>
    Public Shared Function IsFieldUnboundExpression(ByVal field As DevExpress.XtraGrid.Columns.GridColumn) As Boolean
        If field IsNot Nothing AndAlso field.UnboundType <> 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Pivot-field version of the caption editor. It uses the Column rename mode and trims the
    ''' field name before checking it, so a field name of only spaces is rejected. On OK, an emptied
    ''' caption falls back to the field name. On cancel, it returns an empty string.
    ''' </summary>
    Public Shared Function RenameColumnResult(ByVal info As DevExpress.XtraPivotGrid.PivotGridField) As String
        Dim result As String = ""
        If info IsNot Nothing Then
            If info.FieldName IsNot Nothing AndAlso info.FieldName.Trim <> "" Then

                Dim form As RenameForm = New RenameForm
                form.Type = RenameForm.RenameType.Column
                form.EditedObject = info.Caption

                If form.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If form.EditedObject <> "" Then
                        result = form.EditedObject
                    Else
                        result = info.FieldName
                    End If
                End If
                form.Dispose()

            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Shows the sales form for a UserLog in view mode, reusing an open one when possible. An open
    ''' SalesForm matches when its EditedUserLog has the same UserLogId. If it sits in a main-window
    ''' tab, that tab is selected; otherwise the form is shown again. With no match, a new view-mode
    ''' form goes through ShowForm. The status bar reads loading for the whole call and ready at the
    ''' end, also for a Nothing log.
    ''' </summary>
    Public Shared Sub ShowViewSalesForm(obj As ZENTAVIO.UserLog)
        SetStatusLoading()
        If obj IsNot Nothing Then
            ' The query is deferred: it runs again for Count and for ToList. Only the first match
            ' is used when several forms show the same log.
            Dim listform As IEnumerable(Of SalesForm) = (From pro In Application.OpenForms.OfType(Of SalesForm)() Where pro.EditedUserLog IsNot Nothing AndAlso pro.EditedUserLog.UserLogId = obj.UserLogId Select pro)

            If listform.Count > 0 Then
                Dim form As SalesForm = listform.ToList(0)
                ' Tab pages are matched to the form by its Name, through each page's MDI child, to
                ' find whether the form currently sits in a main-window tab.
                Dim listtab = From tp As Object In MainForm.TabControl1.TabPages
                           Where CType(tp, DevExpress.XtraTabbedMdi.XtraTabPage).MdiChild.Name = form.Name
                           Select tp

                If listtab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(form)
                    BISGlobalFunction.SelectForm(form)
                Else
                    ' A matching form without a tab, for example one opened as a popup, is shown
                    ' and focused directly instead.
                    form.Show()
                    form.Select()
                End If
            Else
                ' Showing here
                Dim Form As New SalesForm
                ' Status and EditedUserLog are set before ShowForm, so the form already has its
                ' log and view mode when it is first displayed. In dialog mode ShowForm blocks,
                ' and the lines after it run only once the dialog closes.
                Form.Status = SalesForm.StatusForm.View
                Form.EditedUserLog = obj
                ShowForm(Form)
                SelectForm(Form)

            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same reuse-or-open logic as ShowViewSalesForm, for AdjustmentForm: matching is by UserLogId,
    ''' an open form's tab is selected or the form reshown, and a new form opens in view mode
    ''' through ShowForm.
    ''' </summary>
    Public Shared Sub ShowViewAdjusmentForm(obj As ZENTAVIO.UserLog)
        SetStatusLoading()
        If obj IsNot Nothing Then
            Dim listform As IEnumerable(Of AdjustmentForm) = (From pro In Application.OpenForms.OfType(Of AdjustmentForm)() Where pro.EditedUserLog IsNot Nothing AndAlso pro.EditedUserLog.UserLogId = obj.UserLogId Select pro)

            If listform.Count > 0 Then
                Dim form As AdjustmentForm = listform.ToList(0)
                Dim listtab = From tp As Object In MainForm.TabControl1.TabPages
                           Where CType(tp, DevExpress.XtraTabbedMdi.XtraTabPage).MdiChild.Name = form.Name
                           Select tp

                If listtab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(form)
                    BISGlobalFunction.SelectForm(form)
                Else
                    form.Show()
                    form.Select()
                End If
            Else
                ' Showing here
                Dim Form As New AdjustmentForm
                Form.Status = AdjustmentForm.StatusForm.View
                Form.EditedUserLog = obj
                ShowForm(Form)
                SelectForm(Form)

            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same reuse-or-open logic as ShowViewSalesForm, for PurchaseForm.
    ''' </summary>
    Public Shared Sub ShowViewPurchaseForm(obj As ZENTAVIO.UserLog)
        SetStatusLoading()
        If obj IsNot Nothing Then
            Dim listform As IEnumerable(Of PurchaseForm) = (From pro In Application.OpenForms.OfType(Of PurchaseForm)() Where pro.EditedUserLog IsNot Nothing AndAlso pro.EditedUserLog.UserLogId = obj.UserLogId Select pro)

            If listform.Count > 0 Then
                Dim form As PurchaseForm = listform.ToList(0)
                Dim listtab = From tp As Object In MainForm.TabControl1.TabPages
                           Where CType(tp, DevExpress.XtraTabbedMdi.XtraTabPage).MdiChild.Name = form.Name
                           Select tp

                If listtab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(form)
                    BISGlobalFunction.SelectForm(form)
                Else
                    form.Show()
                    form.Select()
                End If
            Else
                ' Showing here
                Dim Form As New PurchaseForm
                Form.Status = PurchaseForm.StatusForm.View
                Form.EditedUserLog = obj
                ShowForm(Form)
                SelectForm(Form)

            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same reuse-or-open logic as ShowViewSalesForm, for PurchaseReturnForm.
    ''' </summary>
    Public Shared Sub ShowViewPurchaseReturnForm(obj As ZENTAVIO.UserLog)
        SetStatusLoading()
        If obj IsNot Nothing Then
            Dim listform As IEnumerable(Of PurchaseReturnForm) = (From pro In Application.OpenForms.OfType(Of PurchaseReturnForm)() Where pro.EditedUserLog IsNot Nothing AndAlso pro.EditedUserLog.UserLogId = obj.UserLogId Select pro)

            If listform.Count > 0 Then
                Dim form As PurchaseReturnForm = listform.ToList(0)
                Dim listtab = From tp As Object In MainForm.TabControl1.TabPages
                           Where CType(tp, DevExpress.XtraTabbedMdi.XtraTabPage).MdiChild.Name = form.Name
                           Select tp

                If listtab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(form)
                    BISGlobalFunction.SelectForm(form)
                Else
                    form.Show()
                    form.Select()
                End If
            Else
                ' Showing here
                Dim Form As New PurchaseReturnForm
                Form.Status = PurchaseReturnForm.StatusForm.View
                Form.EditedUserLog = obj
                ShowForm(Form)
                SelectForm(Form)

            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same reuse-or-open logic as ShowViewSalesForm, for SalesReturnForm.
    ''' </summary>
    Public Shared Sub ShowViewSalesReturnForm(obj As ZENTAVIO.UserLog)
        SetStatusLoading()
        If obj IsNot Nothing Then
            Dim listform As IEnumerable(Of SalesReturnForm) = (From pro In Application.OpenForms.OfType(Of SalesReturnForm)() Where pro.EditedUserLog IsNot Nothing AndAlso pro.EditedUserLog.UserLogId = obj.UserLogId Select pro)

            If listform.Count > 0 Then
                Dim form As SalesReturnForm = listform.ToList(0)
                Dim listtab = From tp As Object In MainForm.TabControl1.TabPages
                           Where CType(tp, DevExpress.XtraTabbedMdi.XtraTabPage).MdiChild.Name = form.Name
                           Select tp

                If listtab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(form)
                    BISGlobalFunction.SelectForm(form)
                Else
                    form.Show()
                    form.Select()
                End If
            Else
                ' Showing here
                Dim Form As New SalesReturnForm
                Form.Status = SalesReturnForm.StatusForm.View
                Form.EditedUserLog = obj
                ShowForm(Form)
                SelectForm(Form)

            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same reuse-or-open logic as ShowViewSalesForm, for JournalVoucherForm.
    ''' </summary>
    Public Shared Sub ShowViewJournalVoucherForm(obj As ZENTAVIO.UserLog)
        SetStatusLoading()
        If obj IsNot Nothing Then
            Dim listform As IEnumerable(Of JournalVoucherForm) = (From pro In Application.OpenForms.OfType(Of JournalVoucherForm)() Where pro.EditedUserLog IsNot Nothing AndAlso pro.EditedUserLog.UserLogId = obj.UserLogId Select pro)

            If listform.Count > 0 Then
                Dim form As JournalVoucherForm = listform.ToList(0)
                Dim listtab = From tp As Object In MainForm.TabControl1.TabPages
                           Where CType(tp, DevExpress.XtraTabbedMdi.XtraTabPage).MdiChild.Name = form.Name
                           Select tp

                If listtab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(form)
                    BISGlobalFunction.SelectForm(form)
                Else
                    form.Show()
                    form.Select()
                End If
            Else
                ' Showing here
                Dim Form As New JournalVoucherForm
                Form.Status = JournalVoucherForm.StatusForm.View
                Form.EditedUserLog = obj
                ShowForm(Form)
                SelectForm(Form)

            End If
        End If
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same reuse-or-open logic as ShowViewSalesForm, for OtherPaymentForm. Matching is by
    ''' UserLogId against each open form's EditedUserLog, and forms without an EditedUserLog are
    ''' never reused.
    ''' </summary>
    Public Shared Sub ShowViewOtherPaymentForm(obj As ZENTAVIO.UserLog)
        SetStatusLoading()
        If obj IsNot Nothing Then
            Dim listform As IEnumerable(Of OtherPaymentForm) = (From pro In Application.OpenForms.OfType(Of OtherPaymentForm)() Where pro.EditedUserLog IsNot Nothing AndAlso pro.EditedUserLog.UserLogId = obj.UserLogId Select pro)

            If listform.Count > 0 Then
                Dim form As OtherPaymentForm = listform.ToList(0)
                Dim listtab = From tp As Object In MainForm.TabControl1.TabPages
                           Where CType(tp, DevExpress.XtraTabbedMdi.XtraTabPage).MdiChild.Name = form.Name
                           Select tp

                If listtab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(form)
                    BISGlobalFunction.SelectForm(form)
                Else
                    form.Show()
                    form.Select()
                End If
            Else
                ' Showing here
                Dim Form As New OtherPaymentForm
                Form.Status = OtherPaymentForm.StatusForm.View
                Form.EditedUserLog = obj
                ShowForm(Form)
                SelectForm(Form)

            End If
        End If
        ' The status is reset here even when ShowForm already did so in dialog mode, so it always
        ' ends as ready.
        SetStatusReady()
    End Sub


End Class
