' Sets up the role editor when it loads. Load styles the buttons, binds the lookup combo boxes,
' ties every grid column to its field name and resets the authority limits. It then fills the form
' according to the `Status` value set beforehand. `Add` gets fresh role data sources, `View`
' rebuilds the form from a user-log snapshot with saving turned off, and any other state loads the
' existing role for editing. `EditedObject` and `EditedUserLog` must be assigned before the form
' loads, since `Load` reads them only once. Closing with `DialogResult.OK` refreshes before the
' form disposes itself.
Imports System.Data.SqlClient
Imports IxroRel.Control
Imports System.Linq.Dynamic
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Partial Public Class RoleForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The form's mode, which `Load` uses to pick its branch. Because `StatusFormChanged` is raised
    ''' before `_state` is stored, a handler that reads `Status` still sees the old value. Assigning
    ''' the current value again raises nothing.
    ''' </summary>
    Public Property Status As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If

            _state = value
        End Set
    End Property

    ''' <summary>
    ''' Both buttons take `MainForm.ThemeColor`. The opacity setting is a percentage, so a
    ''' `Transparancy` of 80 gives `Opacity` 0.8.
    ''' </summary>
    Public Sub SetButtonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor

        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' The log entry shown in `View` mode. Only its `OldObject` snapshot is read, and `Load` does
    ''' nothing with it unless that snapshot is non-Nothing.
    ''' </summary>
    Public Property EditedUserLog As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property

    ''' <summary>
    ''' The role being edited. In `Add` mode, a non-Nothing value makes `Load` call `LoadData` after
    ''' the fresh data sources are bound. In `View` mode, `Load` clears it once the log data is
    ''' loaded.
    ''' </summary>
    Public Property EditedObject As ZENTAVIO.Role
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As ZENTAVIO.Role)
            _EditedObject = value
        End Set
    End Property

    Public Sub ApplyRole()
    End Sub

    ''' <summary>
    ''' `FormClosed` comes after `FormClosing`, so the refresh below has already run by the time the
    ''' form disposes itself.
    ''' </summary>
    Private Sub RoleForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub RoleForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The refresh runs only when the form closes with OK, so cancelling or closing with the
        ' window button refreshes nothing.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Call RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Loading and ready statuses are reported only outside initialization. The two checks bracket
    ''' all the setup below.
    ''' </summary>
    Private Sub UserQForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If IsInitializing = False Then
            Call SetStatusLoading()
        End If

        Call SetFormIcon(Me)

        ' Typing these columns as `Decimal` lets `DecimalFormat` apply to their cells, because a
        ' format string has no effect on values held as text.
        AmountColumn.ValueType = GetType(Decimal)
        AmountColumn.DefaultCellStyle.Format = DecimalFormat

        MaxAmountColumn.ValueType = GetType(Decimal)
        MaxAmountColumn.DefaultCellStyle.Format = DecimalFormat

        MinAmountColumn.ValueType = GetType(Decimal)
        MinAmountColumn.DefaultCellStyle.Format = DecimalFormat

        ' Theme color and opacity are applied at every load, so each new form picks up the current
        ' settings.
        SetButtonBackColor()

        ApplyRole()

        ' The supplier, customer and product filters share one binder, while the other combo boxes
        ' each use their own.
        BindFilterAccountMethodeToComboBox(FilterAccountMultiColumnComboBox)
        BindFilterMethodeToComboBox(FilterSupplierMultiColumnComboBox)
        BindFilterMethodeToComboBox(FilterCustomerMultiColumnComboBox)
        BindFilterMethodeToComboBox(FilterProdukMultiColumnComboBox)
        BindFilterReportMethodeToComboBox(ReportMultiColumnComboBox)
        BindWarehouseToComboBox(WarehouseDefaultMultiColumnComboBox)
        BindAreaToComboBox(AreaMultiColumnComboBox)
        ' The over-plafon types in number order: Add selects the first, and LoadData selects the
        ' stored number by its index (number - 1).
        OverPlafonTypeMultiColumnComboBox.ValueMember = NameOf(OverPlafonType.OverPlafonTypeNo)
        OverPlafonTypeMultiColumnComboBox.DisplayMember = NameOf(OverPlafonType.OverPlafonTypeName)
        OverPlafonTypeMultiColumnComboBox.DataSource = SQL.SelectTable(Of OverPlafonType)().OrderBy(Function(t) t.OverPlafonTypeNo).ToList
        BindFilterJVMethodeToComboBox(FilterJvMultiColumnComboBox)
        BindFilterSalesMethodeToComboBox(FilterSalesMultiColumnComboBox)

        ' Columns come only from the designer. Each column's `DataPropertyName` links it to a
        ' field of the bound rows, and with `AutoGenerateColumns` off, no extra column is added
        ' for the other fields.
        AllowedRoleVDataGridView.AutoGenerateColumns = False
        AllowedRoleCheckBoxColumn.DataPropertyName = DbColumns.IsChecked
        AllowedRoleNameColumn.DataPropertyName = DbColumns.RoleName

        VDataGridView1.AutoGenerateColumns = False
        ' Every selection check box binds to the same `IsChecked` field, so each grid's source is
        ' expected to carry that field.
        PilihCategoriColumn.DataPropertyName = DbColumns.IsChecked
        PilihSupplierColumn.DataPropertyName = DbColumns.IsChecked
        PilihSupplierTypeColumn.DataPropertyName = DbColumns.IsChecked
        PilihCustomerColumn.DataPropertyName = DbColumns.IsChecked
        PilihCustomerTypeColumn.DataPropertyName = DbColumns.IsChecked
        PilihProductColumn.DataPropertyName = DbColumns.IsChecked
        PilihColumn.DataPropertyName = DbColumns.IsChecked
        PilihModuleColumn.DataPropertyName = DbColumns.IsChecked
        PilihAkunColumn.DataPropertyName = DbColumns.IsChecked
        PilihAkunVerifikasiColumn.DataPropertyName = DbColumns.IsChecked
        PilihAkunAutorisasiColumn.DataPropertyName = DbColumns.IsChecked
        KicthenCheckBoxColumn.DataPropertyName = DbColumns.IsChecked
        ModuleNoColumn.DataPropertyName = DbColumns.ModuleNo
        ModuleNameColumn.DataPropertyName = DbColumns.ModuleName
        ' Each module row carries separate insert, update, delete and view permission fields.
        InsertColumn.DataPropertyName = DbColumns.IsInsertAllowed
        UpdateColumn.DataPropertyName = DbColumns.IsUpdateAllowed
        DeleteColumn.DataPropertyName = DbColumns.IsDeleteAllowed
        ViewColumn.DataPropertyName = DbColumns.IsViewAllowed
        ReportNameColumn.DataPropertyName = DbColumns.ReportName
        ReportCategoryNameColumn.DataPropertyName = DbColumns.ReportCategoryName

        VDataGridView2.AutoGenerateColumns = False
        PilihOtherModuleColumn.DataPropertyName = DbColumns.IsChecked
        OtherModuleNameColumn.DataPropertyName = DbColumns.OtherModuleName

        VDataGridView3.AutoGenerateColumns = False
        SupplierNameColumn.DataPropertyName = DbColumns.SupplierName
        SupplierIdColumn.DataPropertyName = DbColumns.SupplierID
        CustomerIdColumn.DataPropertyName = DbColumns.CustomerID
        CustomerNameColumn.DataPropertyName = DbColumns.CustomerName
        KategoriPelangganColumn.DataPropertyName = DbColumns.CustomerTypeName
        KatagoriPemasokColumn.DataPropertyName = DbColumns.SupplierTypeName
        CategoryNameColumn.DataPropertyName = DbColumns.CategoryName
        NamaProdukColumn.DataPropertyName = DbColumns.ProductName
        ProductIdColumn.DataPropertyName = DbColumns.ProductID
        UserNameColumn.DataPropertyName = DbColumns.UserName

        PilihUserColumn.DataPropertyName = DbColumns.IsChecked
        IDAkunColumn.DataPropertyName = DbColumns.AccountID
        IDAkunAutorisasiColumn.DataPropertyName = DbColumns.AccountID
        IDAkunVerifikasiColumn.DataPropertyName = DbColumns.AccountID

        NamaAkunColumn.DataPropertyName = DbColumns.AccountName
        NamaAkunVerifikasiColumn.DataPropertyName = DbColumns.AccountName
        NamaAkunAutorisasiColumn.DataPropertyName = DbColumns.AccountName
        AmountColumn.DataPropertyName = DbColumns.Amount
        MinAmountColumn.DataPropertyName = DbColumns.MinAmount
        MaxAmountColumn.DataPropertyName = DbColumns.MaxAmount
        NamaKategoriLaporanDataGridViewTextBoxColumn.DataPropertyName = DbColumns.ReportCategoryName
        KichenCategoryColumn.DataPropertyName = DbColumns.CategoryName
        PilihKategoriLaporanDataGridViewCheckBoxColumn.DataPropertyName = DbColumns.IsChecked
        PilihAccountTypeCheckBoxColumn.DataPropertyName = DbColumns.IsChecked
        AccountTypeINDColumn.DataPropertyName = DbColumns.AccountTypeNameIDN
        ' This column takes its field name from `RoleAccountTypeInherit` rather than from
        ' `DbColumns`.
        AccountTypeColumn.DataPropertyName = NameOf(RoleAccountTypeInherit.AccountTypeName)

        ReminderTypeNoColumn.DataPropertyName = DbColumns.IsChecked
        ReminderTypeNameColumn.DataPropertyName = DbColumns.ReminderName
        AdvanceReportNoColumn.DataPropertyName = DbColumns.IsChecked
        AdvanceReportNameColumn.DataPropertyName = DbColumns.ReportName

        PilihBranchDataGridViewCheckBoxColumn.DataPropertyName = DbColumns.IsChecked
        BranchNameDataGridViewTextBoxColumn.DataPropertyName = DbColumns.BranchName

        ' The delete column holds a `Byte` rather than a Boolean, and a cell value of 2 shows as
        ' the indeterminate check state.
        DeleteColumn.ValueType = GetType(Byte)
        DeleteColumn.IndeterminateValue = CByte(2)

        ' All authority minimum and maximum boxes start at "0". `Add` keeps these values, while
        ' `LoadData` can overwrite them.
        AuthoritySalesReturnMinMultiTypeTextBox.Text = "0"
        AuthoritySalesReturnMaxMultiTypeTextBox.Text = "0"
        AuthoritySalesQuotationMinMultiTypeTextBox.Text = "0"
        AuthoritySalesQuotationMaxMultiTypeTextBox.Text = "0"
        AuthoritySalesOrderMinMultiTypeTextBox.Text = "0"
        AuthoritySalesOrderMaxMultiTypeTextBox.Text = "0"
        AuthoritySalesMinMultiTypeTextBox.Text = "0"
        AuthoritySalesMaxMultiTypeTextBox.Text = "0"
        AuthorityPurchaseReturnMinMultiTypeTextBox.Text = "0"
        AuthorityPurchaseReturnMaxMultiTypeTextBox.Text = "0"
        AuthorityPurchaseMinMultiTypeTextBox.Text = "0"
        AuthorityPurchaseMaxMultiTypeTextBox.Text = "0"
        AuthorityPOMinMultiTypeTextBox.Text = "0"
        AuthorityPOMaxMultiTypeTextBox.Text = "0"

        ' Generation is switched off on every remaining grid before any `DataSource` is assigned
        ' below. Otherwise the first binding would add a column for each field.
        VDataGridView10.AutoGenerateColumns = False
        VDataGridView9.AutoGenerateColumns = False
        VDataGridView8.AutoGenerateColumns = False
        VDataGridView7.AutoGenerateColumns = False
        VDataGridView6.AutoGenerateColumns = False
        VDataGridView5.AutoGenerateColumns = False
        VDataGridView4.AutoGenerateColumns = False
        VDataGridView11.AutoGenerateColumns = False
        VDataGridView12.AutoGenerateColumns = False
        VDataGridView13.AutoGenerateColumns = False
        VDataGridView14.AutoGenerateColumns = False
        VDataGridView15.AutoGenerateColumns = False
        VDataGridView16.AutoGenerateColumns = False
        ReminderTypeVDataGridView.AutoGenerateColumns = False
        AdvanceReportVDataGridView.AutoGenerateColumns = False
        BranchVDataGridView.AutoGenerateColumns = False

        ' `Add` binds one freshly created source to each grid, selects the first over-plafon type
        ' and clears the maximum plafon box. It leaves the title and the Save button unchanged.
        If _state = RoleForm.StatusForm.Add Then
            VDataGridView1.DataSource = SQL.CreateRoleModule
            VDataGridView2.DataSource = SQL.CreateRoleReport
            VDataGridView3.DataSource = SQL.CreateRoleOtherModule
            VDataGridView4.DataSource = SQL.CreateRoleSupplier
            VDataGridView5.DataSource = SQL.CreateRoleCustomer
            VDataGridView6.DataSource = SQL.CreateRoleProductCategory
            VDataGridView7.DataSource = SQL.CreateRoleProduct
            VDataGridView8.DataSource = SQL.CreateRoleSupplierType
            VDataGridView9.DataSource = SQL.CreateRoleCustomerType
            VDataGridView10.DataSource = SQL.CreateRoleChat
            VDataGridView11.DataSource = SQL.CreateRoleAccount
            VDataGridView12.DataSource = SQL.CreateRoleAccountVerification
            VDataGridView13.DataSource = SQL.CreateRoleAccountAuthorization
            VDataGridView14.DataSource = SQL.CreateRoleReportCategory
            VDataGridView15.DataSource = SQL.CreateRoleKitchenCategory
            VDataGridView16.DataSource = SQL.CreateRoleAccountType
            ReminderTypeVDataGridView.DataSource = SQL.CreateRoleReminderType
            AdvanceReportVDataGridView.DataSource = SQL.CreateRoleAdvanceReport
            BranchVDataGridView.DataSource = SQL.CreateRoleBranch
            OverPlafonTypeMultiColumnComboBox.SelectedIndex = 0
            MaximalAutorisasiPlafonMultiTypeTextBox.Text = Nothing

            AllowedRoleVDataGridView.DataSource = SQL.CreateRoleAllowedRole
            ' A role passed in while adding is loaded over the fresh sources, because `LoadData`
            ' runs after every grid is bound.
            If _EditedObject IsNot Nothing Then
                LoadData()
            End If
        ElseIf _state = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' `OldObject` is deserialized from XML into a list of objects of `ListType`,
                    ' which `LoadLogData` then spreads over the form.
                    Dim objs As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(objs)
                End If
                ' Cleared so that nothing later treats the snapshot as a role being edited.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
        Else
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Roles, ObjectTypes.Form)

            Me.Text = "Role [Edit]"

            LoadData()
        End If

        ' Paired with the loading status set at the start of `Load`, under the same condition.
        If IsInitializing = False Then
            Call SetStatusReady()
        End If
    End Sub

End Class
