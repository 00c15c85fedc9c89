' Sets up the production entry form and picks the way it opens from its status. On load it applies
' the module locks, binds production types, branches and warehouses from one combined query, and
' makes the quantity, weight and expense grid columns decimal. Edit status loads the given
' production. View status loads a logged old copy and blocks saving. Any other status gets a newly
' generated production number. Changing Status raises StatusFormChanged, which sets the window
' title, and closing refreshes the production list if anything was saved.
Imports IxroRel.Control
Imports IxroRel
Imports IxroRel.Data
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.FormUtil
Imports DevExpress.XtraPrinting
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Partial Public Class ProductionForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Applies the theme color to the action buttons and sets opacity from the transparency setting
    ''' read as a percentage, so a setting of 90 gives an opacity of 0.9.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BOMbutton.BackColor = MainForm.ThemeColor
        GetClipboardButton.BackColor = MainForm.ThemeColor
        ClearButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject As Production
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Production)
            _EditedObject = value
        End Set
    End Property
    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State is assigned, so handlers still read the old Status
            ' while it runs; setting the same value raises nothing.
            If Not value = _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If

            _State = value
        End Set
    End Property
    ''' <summary>
    ''' Resets the form for a new entry: a fresh production number, the current date, zero totals
    ''' and an empty description. Each of the three grids is emptied and then given one blank row so
    ''' editing can start at once.
    ''' </summary>
    Private Sub ClearField()

        ProductionNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Production, DbColumns.ProductionID, PrimaryColumns.StrProductionNo)
        ProductionDateTimePicker.Value = Now()
        TotalExpenseMultiTypeTextBox.Text = "0"
        TotalProductionMultiTypeTextBox.Text = "0"
        DescriptionMultiTypeTextBox.Text = ""
        VDataGridView1.Rows.Clear()
        ExpenseVDataGridView.Rows.Clear()
        VDataGridView3.Rows.Clear()

        VDataGridView1.Rows.Add()
        ExpenseVDataGridView.Rows.Add()
        VDataGridView3.Rows.Add()
        InfoLabel.Visible = False
        ProductionNoMultiTypeTextBox.Focus()

    End Sub

    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form once it has closed, so this instance is not shown again after closing.
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The production list is refreshed when a save closes with OK, or when runs were saved
        ' earlier through save-and-continue, even if CloseButton then closes with Cancel.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshProduction()
        End If

    End Sub

    Private Sub ProductionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        ' The date picker and the preview menu are disabled when their lock modules exist; print
        ' simply follows whatever preview was given.
        ProductionDateTimePicker.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockProductionDate, ObjectTypes.Form)
        PreviewToolStripMenuItem.Enabled = Not SQL.HasOtherModule(OtherModuleItemTypes.LockPreview, ObjectTypes.Form)
        PrintToolStripMenuItem.Enabled = PreviewToolStripMenuItem.Enabled
        ExpenseXtraTabPage.PageVisible = False
        AkunLainnyaXtraTabPage.PageVisible = False
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' One query returns production types and warehouses together in a single list; the OfType
        ' calls below split them by type.
        Dim list As List(Of Object) = SQL.SelectTable(Of ProductionType, Warehouse)("")

        bindProductionTypeToComboBox(ProductionTypeMultiColumnComboBox, list.OfType(Of ProductionType).ToList)

        BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)

        ' The login user's branch is preselected only for new entries.
        If _State = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = SQL.LoginUser.BranchNo
        End If

        ' Changing the branch is allowed only when the matching module is present, whatever the
        ' status.
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInProduction, ObjectTypes.Form)

        WarehouseColumn.DisplayMember = DbColumns.WarehouseName
        WarehouseColumn.ValueMember = DbColumns.WarehouseNo
        ' Each warehouse column gets its own ToList copy as its data source. The cells store the
        ' warehouse number and show its name.
        WarehouseColumn.DataSource = list.OfType(Of Warehouse).ToList

        WarehouseNoColumn1.DisplayMember = DbColumns.WarehouseName
        WarehouseNoColumn1.ValueMember = DbColumns.WarehouseNo
        WarehouseNoColumn1.DataSource = list.OfType(Of Warehouse).ToList


        TotalExpenseMultiTypeTextBox.Text = "0"
        TotalProductionMultiTypeTextBox.Text = "0"
        ' Typing these columns as Decimal makes DecimalFormat apply to their cells.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        WeightColumn.ValueType = GetType(Decimal)
        WeightColumn.DefaultCellStyle.Format = DecimalFormat

        QtyColumn1.ValueType = GetType(Decimal)
        QtyColumn1.DefaultCellStyle.Format = DecimalFormat
        WeightColumn1.ValueType = GetType(Decimal)
        WeightColumn1.DefaultCellStyle.Format = DecimalFormat
        ExpenseAmountColumn.ValueType = GetType(Decimal)
        ExpenseAmountColumn.DefaultCellStyle.Format = DecimalFormat
        VDataGridViewMultiTypeTextBoxColumn1.ValueType = GetType(Decimal)
        VDataGridViewMultiTypeTextBoxColumn1.DefaultCellStyle.Format = DecimalFormat
        If _State = StatusForm.Edit Then
            If Not _EditedObject Is Nothing Then
                LoadData(_EditedObject)
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' The logged old object is XML, deserialized with ListType before it is shown.
                    Dim listSalesLog = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)

                    LoadLogData(listSalesLog)
                End If
            End If
            ' View status is read-only, so save, save-and-continue and the split button are all
            ' disabled.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        Else
            ProductionNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Production, DbColumns.ProductionID, PrimaryColumns.StrProductionNo)
        End If

        ' Runs after the status handling, so every status gets the template menu.
        AddPreviewFileName()

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Chooses the default production template: the first one marked IsDefault, else the first in
    ''' the list. With templates A (not default) and B (default), B is chosen; if neither is marked,
    ''' A is chosen. Menu items are added only when more than one production template exists.
    ''' </summary>
    Private Sub AddPreviewFileName()
        Dim allInvoiceTemplate As List(Of InvoiceTemplate) = SQL.AllInvoiceTemplate
        ' c holds 1 or 0 and is tested as a Boolean, where 1 counts as True.
        Dim c = If(allInvoiceTemplate IsNot Nothing AndAlso allInvoiceTemplate.Count > 0, 1, 0)
        If c Then
            Dim listSalesInvoiceTemplate As List(Of InvoiceTemplate) = (From invoice As InvoiceTemplate In allInvoiceTemplate
                                          Where invoice.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Production
                                          Select invoice).ToList

            Dim d = If(listSalesInvoiceTemplate IsNot Nothing AndAlso listSalesInvoiceTemplate.Count > 0, 1, 0)
            If d Then
                DefaultProductionInvoice = (From c1 In listSalesInvoiceTemplate
                            Where c1.IsDefault = True
                           Select c1).FirstOrDefault

                If DefaultProductionInvoice Is Nothing Then
                    DefaultProductionInvoice = listSalesInvoiceTemplate(0)
                End If

                If listSalesInvoiceTemplate.Count > 1 Then
                    For Each invoiceTemplate As InvoiceTemplate In listSalesInvoiceTemplate
                        Dim item As New ToolStripMenuItem(invoiceTemplate.ReportName, Nothing, AddressOf PreviewSalesFileNameClick)
                        ' The item's Name carries the template file name that
                        ' PreviewSalesFileNameClick passes to Print.
                        item.Name = invoiceTemplate.FileName
                        item.BackColor = MainForm.ThemeColor
                        PreviewToolStripMenuItem.DropDownItems.Add(item)
                    Next
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints with the clicked template's file name, which is taken from the menu item's Name.
    ''' </summary>
    Private Sub PreviewSalesFileNameClick(sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        Print(True, Nothing, item.Name)
    End Sub

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As ProductionForm.StatusForm) Handles Me.StatusFormChanged
        ' Any status other than Add or View, Edit included, gets the "Ubah" title.
        If e = StatusForm.Add Then
            Me.Text = "Produksi [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Produksi [View]"
        Else
            Me.Text = "Produksi [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Closing with Cancel still refreshes the list in FormClosing if runs were already saved.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
