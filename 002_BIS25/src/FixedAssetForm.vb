' Provides a dialog for creating, editing and viewing a fixed asset record along with its
' depreciation schedule rows. The caller sets Status before the form loads, plus EditedObject for
' Edit or EditedUserLog for View. The Load handler then binds the combo boxes and fills the fields
' from the database record, from the log's serialized old object, or with a freshly generated ID.
' CalculateButton builds schedule rows in the grid from the total, residual value, life in months
' and chosen method. Save validates the fields and rows, maps them into a FixedAsset and a
' FixedAssetDetail list and writes them through SQL. Typing an existing asset ID switches the form
' into Edit for that record, and save-and-continue clears the form for another Add while
' remembering that a refresh is due on close.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class FixedAssetForm
    ''' <summary>
    ''' Mode of the form. Load, Save and FindData branch on it, and the Status setter raises
    ''' StatusFormChanged when it changes. None is the initial value: in None, Save does nothing and
    ''' Load only generates a new ID.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' Asset being edited. In Edit mode it must be set before Load, which uses its FixedAssetNo to
    ''' reload the current record from the database and replaces it with that copy.
    ''' </summary>
    Private _EditedObject As FixedAsset
    ''' <summary>
    ''' Log entry shown in View mode. Its OldObject holds the serialized XML that Load turns back
    ''' into the asset and its detail rows.
    ''' </summary>
    Private _EditedUserLog As UserLog
    Public Property EditedUserLog() As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject() As ZENTAVIO.FixedAsset
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As ZENTAVIO.FixedAsset)
            _EditedObject = value
        End Set
    End Property
    ''' <summary>
    ''' Applies the shared theme colour to the buttons and reads the opacity setting as a
    ''' percentage, so a Transparancy of 80 gives an Opacity of 0.8.
    ''' </summary>
    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        CalculateButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        Button1.BackColor = MainForm.ThemeColor

        Me.Opacity = MySettings.Transparancy / 100
    End Sub

#Region "Status Changed Event"
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set when save-and-continue succeeded, so that closing with Cancel afterwards still refreshes
    ''' the asset list.
    ''' </summary>
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' Raised by the Status setter only when the value actually changes, and before the new value
    ''' is stored.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State is assigned. Handlers therefore still see the old mode
            ' in _State and must read the new mode from the event argument, as the title handler
            ' does.
            If Not value = _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Resets the entry fields for another Add after save-and-continue. The grid is left with one
    ''' blank row, the year option is selected, and a new asset ID is generated last so the ID box
    ''' does not stay empty. The asset, cash/bank, depreciation and branch combo boxes are not
    ''' touched here, so their previous selections carry over into the next record.
    ''' </summary>
    Private Sub ClearField()
        AssetIDMultiTypeTextBox.Text = ""
        AssetNameMultiTypeTextBox.Text = ""
        AssetTypeNoMultiColumnComboBox.Text = ""
        AcquisitionDateTimePicker.Value = Now()
        UsageDateTimePicker.Value = Now()
        TotalMultiTypeTextBox.Text = ""
        ResidualValueMultiTypeTextBox.Text = ""
        RefNoMultiTypeTextBox.Text = ""
        DescriptionMultiTypeTextBox.Text = ""
        AccumulateAccountMultiColumnComboBox.Text = ""
        MethodMultiColumnComboBox.Text = ""
        LifeMultiTypeTextBox.Text = ""
        DisposalDateTimePicker.Value = Now()
        MonthRadioButton.Checked = False
        YearRadioButton.Checked = True
        VDataGridView1.Rows.Clear()
        VDataGridView1.Rows.Add()
        AssetIDMultiTypeTextBox.Focus()

        AssetIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.FixedAsset, DbColumns.FixedAssetID, PrimaryColumns.StrFixedAssetNo)

    End Sub


    ''' <summary>
    ''' Releases the form's resources as soon as it has closed.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' RefreshFixedAsset runs when the form closes with OK, which is set only after a
        ' successful save, or when assets were saved earlier with save-and-continue.
        If Me.DialogResult = DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshFixedAsset()
        End If
    End Sub

    ''' <summary>
    ''' Load order matters here. Every combo is bound before any SelectedValue is assigned, and the
    ''' method combo gets its default before LoadObject so that an edited record overrides it.
    ''' SetStatusLoading and SetStatusReady bracket the work unless IsInitializing is set.
    ''' </summary>
    Private Sub FixedAssetForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        BindAccountToComboBox(AssetAccountNoMultiColumnComboBox, EnumAccountType.All)
        BindAccountToComboBox(CashBankAccountMultiColumnComboBox, EnumAccountType.All)
        BindAccountToComboBox(DepreciationAccountNoMultiColumnComboBox, EnumAccountType.All)
        BindAccountToComboBox(AccumulateAccountMultiColumnComboBox, EnumAccountType.All)
        BindDepreciationMethodToComboBox(MethodMultiColumnComboBox)
        BindFixedAssetTypeToComboBox(AssetTypeNoMultiColumnComboBox)
        BindBranchToComboBox(BranchMultiColumnComboBox, Nothing)
        ' Only new records default to the login user's branch; edited records take their branch in
        ' LoadObject.
        If _State = StatusForm.Add Then
            BranchMultiColumnComboBox.SelectedValue = SQL.LoginUser.BranchNo
        End If

        ' The branch can be changed only by users who hold that privilege; otherwise the combo
        ' stays on the preselected branch.
        BranchMultiColumnComboBox.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowChangeBranchInFixedAsset, ZENTAVIO.AlriVio.Query.ObjectTypes.PrivilegeModuleUser)
        ' Typing the grid columns makes the Amount cells hold Decimal values and the due-date
        ' cells hold Date values, which Save later reads back into FixedAssetDetail.
        AmountColumn.ValueType = GetType(Decimal)
        AmountColumn.DefaultCellStyle.Format = DecimalFormat
        DueDateColumn.Format = (MySettings.DateFormat)
        DueDateColumn.ValueType = GetType(Date)
        DueDateColumn.DefaultCellStyle.Format = (MySettings.DateFormat)
        MethodMultiColumnComboBox.SelectedValue = CByte(EnumDepreciationMethod.NoDepreciation)

        If _State = StatusForm.Edit Then
            ' Reloads the record by its number so the form shows the current database state rather
            ' than the caller's copy. If no row is found, the fields are not filled.
            Dim obj As ZENTAVIO.FixedAsset = SQL.SelectObject(Of ZENTAVIO.FixedAsset)(DbColumns.FixedAssetNo, _EditedObject.FixedAssetNo, "")
            If Not obj Is Nothing Then
                _EditedObject = obj
                LoadObject(obj)
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' OldObject is deserialized into a mixed list holding the asset and its detail
                    ' rows, which LoadLogData separates by type.
                    Dim Allobj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(Allobj)
                End If
            End If
            ' A log view is read-only, so both save buttons are disabled; Save also exits without
            ' action in View.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled


        Else

            ' Add and None both start with a freshly generated asset ID.
            AssetIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.FixedAsset, DbColumns.FixedAssetID, PrimaryColumns.StrFixedAssetNo)
        End If

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Sets the title from the new mode: Baru for Add, View for View, and Ubah for every other
    ''' value, including Edit and None.
    ''' </summary>
    Private Sub FixedAssetTypeForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Asset [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Asset [View]"
        Else
            Me.Text = "Asset [Ubah]"
        End If
    End Sub
    ''' <summary>
    ''' With a Cancel result, FormClosing refreshes the list only if an earlier save-and-continue
    ''' succeeded.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the fields from a database record and reloads its schedule rows from the database.
    ''' Save stays enabled only when the user may update assets, and NextButton follows Save.
    ''' </summary>
    Private Sub LoadObject(ByVal obj As FixedAsset)
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Asset, ZENTAVIO.AlriVio.Query.ObjectTypes.PrivilegeModuleUser)
        NextButton.Enabled = SaveButton.Enabled

        'LoadUserData
        InfoLabel.Visible = True
        ' Both timestamps use a fixed dd-MM-yy HH:mm:ss pattern, independent of
        ' MySettings.DateFormat.
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        AssetIDMultiTypeTextBox.Text = obj.FixedAssetID
        AssetNameMultiTypeTextBox.Text = obj.FixedAssetName
        AssetTypeNoMultiColumnComboBox.SelectedValue = obj.FixedAssetTypeNo
        AcquisitionDateTimePicker.Value = obj.AcquisitionDate
        UsageDateTimePicker.Value = obj.UsageDate
        TotalMultiTypeTextBox.Text = obj.Total.ToString(DecimalFormat)
        ResidualValueMultiTypeTextBox.Text = obj.Residualvalue.ToString(DecimalFormat)
        LifeMultiTypeTextBox.Text = obj.EstimatedLife.ToString(DecimalFormat)
        RefNoMultiTypeTextBox.Text = obj.RefNo

        ' Account combos are assigned only when the record has a value, so a null account leaves
        ' whatever the combo already showed.
        If Not obj.CashBankAccountNo Is Nothing Then
            CashBankAccountMultiColumnComboBox.SelectedValue = obj.CashBankAccountNo
        End If
        ' A record without a branch falls back to the login user's branch.
        If obj.BranchNo IsNot Nothing Then
            BranchMultiColumnComboBox.SelectedValue = obj.BranchNo
        Else
            BranchMultiColumnComboBox.SelectedValue = SQL.LoginUser.BranchNo
        End If
        If Not obj.AssetAccountNo Is Nothing Then
            AssetAccountNoMultiColumnComboBox.SelectedValue = obj.AssetAccountNo
        End If
        If Not obj.DepreciationAccountNo Is Nothing Then
            DepreciationAccountNoMultiColumnComboBox.SelectedValue = obj.DepreciationAccountNo
        End If
        If Not obj.AccumulateDepreciationAccountNo Is Nothing Then
            AccumulateAccountMultiColumnComboBox.SelectedValue = obj.AccumulateDepreciationAccountNo
        End If
        MethodMultiColumnComboBox.SelectedValue = obj.DepreciationMethodNo
        If obj.IsMonthCalculate Then
            MonthRadioButton.Checked = True
        Else
            YearRadioButton.Checked = True
        End If
        ' The disposal picker's check box records whether a disposal date exists. Save reads
        ' Checked back to choose between the date and Nothing.
        If obj.DisposeDate IsNot Nothing Then
            DisposalDateTimePicker.Checked = True
            DisposalDateTimePicker.Value = obj.DisposeDate
        Else
            DisposalDateTimePicker.Checked = False
        End If

        DescriptionMultiTypeTextBox.Text = obj.Description
        VDataGridView1.Rows.Clear()
        ' Detail rows are read sorted by due date. Single quotes in the number are doubled so the
        ' number can be embedded as a string literal in the filter.
        Dim dt As List(Of FixedAssetDetail) = SQL.SelectTable(Of FixedAssetDetail)(DbColumns.FixedAssetNo & "='" & Replace(obj.FixedAssetNo, "'", "''") & "' ORDER BY " & DbColumns.DueDate & " asc", -1, "")
        For Each iteam As FixedAssetDetail In dt
            ' Each detail fills the same five cells (No, due date, amount, stop flag, proceeded
            ' flag) that Save reads back when it rebuilds the detail list.
            Dim i As Integer = VDataGridView1.Rows.Add()
            Dim Row As DataGridViewRow = VDataGridView1.Rows(i)
            Row.Cells(NoColumn.Index).Value = iteam.No
            Row.Cells(DueDateColumn.Index).Value = iteam.DueDate
            Row.Cells(AmountColumn.Index).Value = iteam.Amount
            Row.Cells(IsStop.Index).Value = iteam.IsStop
            Row.Cells(IsExecuteColumn.Index).Value = iteam.IsProceed
        Next

    End Sub
    ''' <summary>
    ''' Applies the same field mapping as LoadObject, but from a deserialized log snapshot. The
    ''' first FixedAsset in the list supplies the fields, and every FixedAssetDetail becomes a grid
    ''' row in list order without any detail query. A null or empty list, or one without a
    ''' FixedAsset, leaves the form untouched. Button states are not changed here; Load disables
    ''' them for View.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
            Dim obj As ZENTAVIO.FixedAsset = Allobj.OfType(Of ZENTAVIO.FixedAsset).FirstOrDefault
            If obj Is Nothing Then Exit Sub

            'LoadUserData
            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

            AssetIDMultiTypeTextBox.Text = obj.FixedAssetID
            AssetNameMultiTypeTextBox.Text = obj.FixedAssetName
            AssetTypeNoMultiColumnComboBox.SelectedValue = obj.FixedAssetTypeNo
            AcquisitionDateTimePicker.Value = obj.AcquisitionDate
            UsageDateTimePicker.Value = obj.UsageDate
            TotalMultiTypeTextBox.Text = obj.Total.ToString(DecimalFormat)
            ResidualValueMultiTypeTextBox.Text = obj.Residualvalue.ToString(DecimalFormat)
            LifeMultiTypeTextBox.Text = obj.EstimatedLife.ToString(DecimalFormat)
            RefNoMultiTypeTextBox.Text = obj.RefNo

            If Not obj.CashBankAccountNo Is Nothing Then
                CashBankAccountMultiColumnComboBox.SelectedValue = obj.CashBankAccountNo
            End If
            If obj.BranchNo IsNot Nothing Then
                BranchMultiColumnComboBox.SelectedValue = obj.BranchNo
            Else
                BranchMultiColumnComboBox.SelectedValue = SQL.LoginUser.BranchNo
            End If
            If Not obj.AssetAccountNo Is Nothing Then
                AssetAccountNoMultiColumnComboBox.SelectedValue = obj.AssetAccountNo
            End If
            If Not obj.DepreciationAccountNo Is Nothing Then
                DepreciationAccountNoMultiColumnComboBox.SelectedValue = obj.DepreciationAccountNo
            End If
            If Not obj.AccumulateDepreciationAccountNo Is Nothing Then
                AccumulateAccountMultiColumnComboBox.SelectedValue = obj.AccumulateDepreciationAccountNo
            End If
            MethodMultiColumnComboBox.SelectedValue = obj.DepreciationMethodNo
            If obj.IsMonthCalculate Then
                MonthRadioButton.Checked = True
            Else
                YearRadioButton.Checked = True
            End If
            If obj.DisposeDate IsNot Nothing Then
                DisposalDateTimePicker.Checked = True
                DisposalDateTimePicker.Value = obj.DisposeDate
            Else
                DisposalDateTimePicker.Checked = False
            End If

            DescriptionMultiTypeTextBox.Text = obj.Description
            VDataGridView1.Rows.Clear()
            Dim dt As List(Of FixedAssetDetail) = Allobj.OfType(Of FixedAssetDetail).ToList
            For Each iteam As FixedAssetDetail In dt
                Dim i As Integer = VDataGridView1.Rows.Add()
                Dim Row As DataGridViewRow = VDataGridView1.Rows(i)
                Row.Cells(NoColumn.Index).Value = iteam.No
                Row.Cells(DueDateColumn.Index).Value = iteam.DueDate
                Row.Cells(AmountColumn.Index).Value = iteam.Amount
                Row.Cells(IsStop.Index).Value = iteam.IsStop
                Row.Cells(IsExecuteColumn.Index).Value = iteam.IsProceed
            Next

        End If

    End Sub
    ''' <summary>
    ''' Validates the form, builds the asset and its detail rows, and writes them; Isnext selects
    ''' save-and-continue. Each failed check shows a warning and returns before anything is written,
    ''' so records are written only after every check has passed.
    ''' </summary>
    Private Sub Save(ByVal Isnext As Boolean)
        ' Ending and committing the current grid edit pushes a value still being typed into its
        ' cell, so the row loop below sees that value.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)

        ' View and None fall through without doing anything.
        If Not (_State = StatusForm.View Or _State = StatusForm.None) Then
            If AssetIDMultiTypeTextBox.Text.Trim = "" Then
                ShowFixedAssetNoWarning()
                AssetIDMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If AssetNameMultiTypeTextBox.Text.Trim = "" Then
                ShowFixedAssetTypeNameWarning()
                AssetNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If AssetTypeNoMultiColumnComboBox.SelectedValue Is Nothing Then
                ShowFixedAssetTypeWarning()
                AssetTypeNoMultiColumnComboBox.Focus()
                Exit Sub
            End If

            ' Whenever the grid has rows, the life in months must be filled in and non-zero.
            If LifeMultiTypeTextBox.Text.Trim = "" AndAlso VDataGridView1.Rows.Count > 0 Then
                ShowTaksiranPemakainWarning()
                Exit Sub
            End If
            If LifeMultiTypeTextBox.TextToDecimal = 0 AndAlso VDataGridView1.Rows.Count > 0 Then
                ShowTaksiranPemakainWarning()
                Exit Sub
            End If
            ' Method value 1 must have no schedule rows, and any other method must have at least
            ' one.
            If CType(MethodMultiColumnComboBox.SelectedValue, Byte) = 1 Then
                If VDataGridView1.Rows.Count > 0 Then
                    ShowMethodWarning()
                    Exit Sub
                End If
            Else
                If VDataGridView1.Rows.Count = 0 Then
                    ShowMethodNullWarning()
                    Exit Sub
                End If
            End If
            ' The asset account and the cash/bank account go together: either both are chosen or
            ' neither is. Choosing only one is rejected, and focus moves to the missing one.
            If AssetAccountNoMultiColumnComboBox.SelectedValue IsNot Nothing OrElse CashBankAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then
                If AssetAccountNoMultiColumnComboBox.SelectedValue Is Nothing Then
                    ShowAssetAccountEmpty()
                    AssetAccountNoMultiColumnComboBox.Focus()
                    Exit Sub
                ElseIf CashBankAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                    ShowCashBankAccountEmpty()
                    CashBankAccountMultiColumnComboBox.Focus()
                    Exit Sub
                End If

            End If

            Dim ho As New FixedAsset
            ' For a new record, an ID that is already taken can be replaced with a generated one
            ' if the user answers Yes. The internal FixedAssetNo is always generated here,
            ' separately from the visible ID.
            If _State = StatusForm.Add Then
                If SQL.CheckCode(DbTable.FixedAsset, DbColumns.FixedAssetID, AssetIDMultiTypeTextBox.Text) Then
                    If ShowIDHasBeenUsed() = MsgBoxResult.Yes Then
                        AssetIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.FixedAsset, DbColumns.FixedAssetID, PrimaryColumns.StrFixedAssetNo)
                    Else
                        AssetIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
                ho.FixedAssetNo = SQL.GenerateNo(DbTable.FixedAsset, DbColumns.FixedAssetNo, PrimaryColumns.StrFixedAssetNo, 10)
            ElseIf _State = StatusForm.Edit Then
                ' Edit starts from the current database copy, so fields the form does not show
                ' keep their stored values. If the record has vanished, the user may save it as
                ' new, which switches Status to Add.
                ho.FixedAssetNo = _EditedObject.FixedAssetNo
                Dim obj As ZENTAVIO.FixedAsset = SQL.SelectObject(Of ZENTAVIO.FixedAsset)(DbColumns.FixedAssetNo, _EditedObject.FixedAssetNo, "")
                If Not obj Is Nothing Then
                    _EditedObject = obj
                    ho = obj
                Else
                    If ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If
                ' A changed ID, compared case-insensitively, must not collide with another asset.
                ' An unchanged ID skips this check so the record does not clash with itself.
                If Not _EditedObject.FixedAssetID.ToUpper = AssetIDMultiTypeTextBox.Text.ToUpper Then
                    If SQL.CheckCode(DbTable.FixedAsset, DbColumns.FixedAssetID, AssetIDMultiTypeTextBox.Text) Then
                        ShowIDHasBeenUsed()
                        AssetIDMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If

            End If
            ' Creation fields are set only for new records; edits keep the values loaded from the
            ' database copy.
            If _State = StatusForm.Add Then
                ho.CreatedBy = SQL.LoginUser.UserName
                ho.CreatedOn = Now()
            End If

            ho.FixedAssetID = AssetIDMultiTypeTextBox.Text
            ho.FixedAssetName = AssetNameMultiTypeTextBox.Text
            ho.FixedAssetTypeNo = AssetTypeNoMultiColumnComboBox.SelectedValue.ToString
            ho.AcquisitionDate = AcquisitionDateTimePicker.Value
            ho.UsageDate = UsageDateTimePicker.Value
            ho.AssetAccountNo = AssetAccountNoMultiColumnComboBox.SelectedValue
            ho.CashBankAccountNo = CashBankAccountMultiColumnComboBox.SelectedValue
            ' Blank amounts are stored as zero. GrandTotal is total minus residual, so a total of
            ' 1,200 and a residual of 200 give 1,000.
            If TotalMultiTypeTextBox.Text.Trim = "" Then
                ho.Total = 0
            Else
                ho.Total = TotalMultiTypeTextBox.TextToDecimal
            End If
            If ResidualValueMultiTypeTextBox.Text.Trim = "" Then
                ho.Residualvalue = 0
            Else
                ho.Residualvalue = ResidualValueMultiTypeTextBox.TextToDecimal
            End If
            ho.GrandTotal = ho.Total - ho.Residualvalue
            ho.RefNo = RefNoMultiTypeTextBox.Text

            If Not DepreciationAccountNoMultiColumnComboBox.SelectedValue Is Nothing Then
                ho.DepreciationAccountNo = DepreciationAccountNoMultiColumnComboBox.SelectedValue
            Else
                ho.DepreciationAccountNo = Nothing
            End If
            If Not AccumulateAccountMultiColumnComboBox.SelectedValue Is Nothing Then
                ho.AccumulateDepreciationAccountNo = AccumulateAccountMultiColumnComboBox.SelectedValue
            Else
                ho.AccumulateDepreciationAccountNo = Nothing
            End If

            ho.DepreciationMethodNo = MethodMultiColumnComboBox.SelectedValue
            ' The life is stored as a whole number of months, while validation and the calculation
            ' read the same text as a decimal.
            If LifeMultiTypeTextBox.Text.Trim = "" Then
                ho.EstimatedLife = 0
            Else
                ho.EstimatedLife = LifeMultiTypeTextBox.TextToInteger
            End If
            ho.Description = DescriptionMultiTypeTextBox.Text
            If DisposalDateTimePicker.Checked Then
                ho.DisposeDate = DisposalDateTimePicker.Value
            Else
                ho.DisposeDate = Nothing
            End If
            If MonthRadioButton.Checked Then
                ho.IsMonthCalculate = True
            Else
                ho.IsMonthCalculate = False
            End If
            ho.UpdateBy = SQL.LoginUser.UserName
            ho.UpdateOn = Now()
            ho.BranchNo = CInt(BranchMultiColumnComboBox.SelectedValue)
            Dim hos As New List(Of FixedAssetDetail)
            Dim number As Integer = 0
            ' Each grid row that is not the placeholder becomes a detail. Its number is the asset
            ' number followed by a four-digit sequence, so the third row gets the asset number
            ' plus -0003. A row with an empty or zero amount, or an empty No, aborts the whole
            ' save.
            For Each iRow As DataGridViewRow In VDataGridView1.Rows
                Dim ha As New FixedAssetDetail
                With iRow
                    ' The grid's placeholder row for new entries is skipped and not counted.
                    If .IsNewRow Then

                    Else
                        If .Cells(AmountColumn.Index).Value Is Nothing Then
                            ShowAmountWarning()
                            Exit Sub
                        ElseIf .Cells(AmountColumn.Index).Value.ToString.Trim = "" Then
                            ShowAmountWarning()
                            Exit Sub
                        ElseIf CDec(.Cells(AmountColumn.Index).Value) = 0 Then
                            ShowAmountWarning()
                            Exit Sub
                        End If
                        number += 1
                        ha.FixedAssetDetailNo = ho.FixedAssetNo.ToString & "-" & number.ToString("0000")
                        ha.FixedAssetNo = ho.FixedAssetNo
                        ha.No = .Cells(NoColumn.Index).Value
                        ha.DueDate = .Cells(DueDateColumn.Index).Value
                        ha.Amount = .Cells(AmountColumn.Index).Value
                        ha.IsStop = .Cells(IsStop.Index).Value
                        ha.IsProceed = .Cells(IsExecuteColumn.Index).Value

                        If .Cells(NoColumn.Index).Value Is Nothing Then
                            ShowFixedAssetDetailNoWarning()
                            Exit Sub
                        ElseIf .Cells(NoColumn.Index).Value.ToString.Trim = "" Then
                            ShowFixedAssetDetailNoWarning()
                            Exit Sub
                        End If
                        hos.Add(ha)
                    End If
                End With
            Next
            ' Counts only the rows actually collected, which can differ from the grid row count
            ' checked earlier when the placeholder row is present.
            If hos.Count = 0 AndAlso Not CType(MethodMultiColumnComboBox.SelectedValue, Byte) = 1 Then
                ShowFixedAssetDetailWarning()
                Exit Sub
            End If

            Dim result As Boolean = False
            Dim xml As XElement
            Dim listFixedAsset As New List(Of FixedAsset)
            ' A new record is inserted directly. An edit first deletes the stored asset through
            ' DeleteFixedAssetWithSP and then saves the new values under the same FixedAssetNo.
            If _State = StatusForm.Add Then
                result = SQL.SaveFixedAsset(ho, hos, xml, True)
            Else
                listFixedAsset.Add(_EditedObject)
                SQL.DeleteFixedAssetWithSP(listFixedAsset, xml, False)
                result = SQL.SaveFixedAsset(ho, hos, xml, False)
            End If

            ' After a successful save-and-continue the user may stay: the form switches to Add,
            ' forgets the edited asset and clears the fields. Otherwise the form closes with OK,
            ' so FormClosing refreshes the list.
            If result = True Then
                If Isnext Then
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            Else
                ShowSaveFailed()
            End If
        End If
    End Sub
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        Save(False)

    End Sub

    ''' <summary>
    ''' Rebuilds the schedule grid from the total, residual value, life in months and chosen method,
    ''' replacing all existing rows. It does nothing when no method is chosen, when the life is
    ''' blank or zero, or when the method value is 1. Methods 2, 3 and 4 each have a monthly form,
    ''' with one row per month of life, and a yearly form, with one row per calendar year. Any other
    ''' method value leaves the grid as it was.
    ''' </summary>
    Private Sub CalculateButton_Click(sender As Object, e As EventArgs) Handles CalculateButton.Click
        If Not MethodMultiColumnComboBox.SelectedValue Is Nothing Then
            If LifeMultiTypeTextBox.Text.Trim = "" Then
                Exit Sub
            ElseIf LifeMultiTypeTextBox.TextToDecimal = 0 Then
                Exit Sub
            ElseIf CType(MethodMultiColumnComboBox.SelectedValue, Byte) = 1 Then
                Exit Sub
            End If

            ' A blank total or residual counts as zero. The depreciable base nilaipenyusutan is
            ' their difference, and bulandartahun is the life in years, so 30 months give 2.5.
            Dim nilaiasset As Decimal = Nothing
            Dim nilairesidu As Decimal = Nothing
            If Not TotalMultiTypeTextBox.Text.Trim = "" Then
                nilaiasset = TotalMultiTypeTextBox.TextToDecimal
            End If
            If Not ResidualValueMultiTypeTextBox.Text.Trim = "" Then
                nilairesidu = ResidualValueMultiTypeTextBox.TextToDecimal
            End If
            '----------------hitung nilai penyusutan------------------------------------------------------------------------
            Dim nilaipenyusutan As Decimal = nilaiasset - nilairesidu
            '-------------hitung tahun dari jumlah bulan---------------------------------------------------------------------
            Dim bulandartahun As Decimal = CDec(LifeMultiTypeTextBox.TextToDecimal / 12)

            ' Method 2 spreads the base evenly: penyusutan is the yearly amount, and each monthly
            ' row gets a twelfth of it. A base of 1,200 over 24 months gives 600 a year and 24
            ' rows of 50, each due on the last day of its month, starting with the usage month.
            If CType(MethodMultiColumnComboBox.SelectedValue, Byte) = 2 Then
                Dim penyusutan As Decimal = nilaipenyusutan / bulandartahun
                VDataGridView1.Rows.Clear()
                If MonthRadioButton.Checked Then
                    For tahun As Integer = 1 To LifeMultiTypeTextBox.TextToInteger
                        Dim index As Integer = VDataGridView1.Rows.Add
                        Dim i As DataGridViewRow = VDataGridView1.Rows.Item(index)
                        i.Cells(NoColumn.Index).Value = tahun
                        Dim tanggal As DateTime = UsageDateTimePicker.Value.AddMonths(tahun - 1)
                        i.Cells(DueDateColumn.Index).Value = New Date(tanggal.Year, tanggal.Month, Date.DaysInMonth(tanggal.Year, tanggal.Month))
                        i.Cells(AmountColumn.Index).Value = penyusutan / 12
                    Next
                ElseIf YearRadioButton.Checked Then
                    ' Yearly rows run from the usage year through the year in which the life ends,
                    ' and each row covers the months from its start to December. Usage in January
                    ' with 24 months and a base of 1,200 gives 600 due at the end of the first
                    ' December and 600 at the end of the second. A year that ends after the life
                    ' ends is dated at the end of the month in which the life ends.
                    Dim tglhasilpenyusutan As Date = UsageDateTimePicker.Value.AddMonths(LifeMultiTypeTextBox.TextToInteger)
                    For tahun As Integer = 1 To Convert.ToInt32(Math.Ceiling(bulandartahun))
                        Dim index As Integer = VDataGridView1.Rows.Add
                        Dim i As DataGridViewRow = VDataGridView1.Rows.Item(index)
                        i.Cells(NoColumn.Index).Value = tahun
                        Dim sdate As Date = UsageDateTimePicker.Value.AddYears(tahun - 1)
                        ' After the first year each row starts on 1 January, so only the first
                        ' year is prorated from the usage month. Usage in April gives 9 months
                        ' (April to December) and 9/12 of the yearly amount.
                        If sdate.Year <> UsageDateTimePicker.Value.Year Then
                            sdate = New Date(sdate.Year, 1, 1)
                        End If

                        Dim edate As Date = New Date(sdate.Year, 12, 31)
                        If edate.Date > tglhasilpenyusutan.Date Then
                            i.Cells(DueDateColumn.Index).Value = (New Date(tglhasilpenyusutan.Year, tglhasilpenyusutan.Month, Date.DaysInMonth(tglhasilpenyusutan.Year, tglhasilpenyusutan.Month)))
                        Else
                            i.Cells(DueDateColumn.Index).Value = edate
                        End If
                        i.Cells(AmountColumn.Index).Value = (Math.Abs(DateDiff(DateInterval.Month, sdate, edate)) + 1) / 12 * penyusutan
                    Next

                End If

            ElseIf CType(MethodMultiColumnComboBox.SelectedValue, Byte) = 4 Then '***********************************Digit Menurun*********************
                ' angkapenyusunan is the sum of the year digits, n(n+1)/2 for n years, which is 3
                ' for 2 years. Each period's share of the base is its remaining-year weight
                ' divided by this sum.
                VDataGridView1.Rows.Clear()
                Dim angkapenyusunan As Decimal = bulandartahun * (bulandartahun + 1) / 2
                If MonthRadioButton.Checked Then
                    Dim tanggalmulai As DateTime = UsageDateTimePicker.Value
                    Dim akhirtahun As Date = New Date(UsageDateTimePicker.Value.Year, 12, 31)
                    Dim tglhasilpenyusutan As Date = UsageDateTimePicker.Value.AddMonths(LifeMultiTypeTextBox.TextToInteger)
                    Dim totalppnb As Decimal = Nothing
                    Dim totalppnb1 As Decimal = Nothing
                    Dim sdate As DateTime = UsageDateTimePicker.Value
                    For tahun As Integer = 1 To LifeMultiTypeTextBox.TextToInteger
                        sdate = UsageDateTimePicker.Value.AddMonths(tahun - 1)
                        Dim index As Integer = VDataGridView1.Rows.Add
                        Dim i As DataGridViewRow = VDataGridView1.Rows.Item(index)
                        i.Cells(NoColumn.Index).Value = tahun

                        Dim tglawal As Date = UsageDateTimePicker.Value.AddYears(tahun - 1)
                        i.Cells(DueDateColumn.Index).Value = New Date(sdate.Year, sdate.Month, Date.DaysInMonth(sdate.Year, sdate.Month))
                        ' For monthly rows the weight drops by one every 12 months. With 2 years,
                        ' months 1 to 11 use weight 2 and months 12 to 23 use weight 1, so a base
                        ' of 1,200 gives 1/12*2/3*1,200 = 66.67 and then 33.33 a month. Month 24
                        ' reaches weight 0 and reuses the previous weight.
                        Dim persenppnb As Decimal = CDec(bulandartahun - Math.Floor(tahun / 12))

                        'jika sisa tahun 0 maka dipakai sisa sebelumnya
                        If persenppnb = 0 Then
                            persenppnb = totalppnb1
                        End If
                        akhirtahun = New Date(tanggalmulai.Year, 12, 31)

                        Dim persentase As Decimal = CDec(1 / 12 * persenppnb / angkapenyusunan * nilaipenyusutan)
                        totalppnb1 = persenppnb
                        i.Cells(AmountColumn.Index).Value = persentase
                    Next
                ElseIf YearRadioButton.Checked Then
                    Dim sdate As DateTime = UsageDateTimePicker.Value
                    Dim akhirtahun As Date = New Date(UsageDateTimePicker.Value.Year, 12, 31)
                    Dim tglhasilpenyusutan As Date = UsageDateTimePicker.Value.AddMonths(LifeMultiTypeTextBox.TextToInteger)
                    Dim totalppnb1 As Decimal = Nothing
                    Dim sisappnb As Decimal = Nothing
                    ' Runs one pass beyond the life. Each row's amount is the months from sdate to
                    ' December over 12, times the year's weight over the digit sum, times the
                    ' base. After the first year it also adds a carry for the months before the
                    ' usage month at the previous weight. Years with a zero amount add no row.
                    ' Usage in January, 24 months and a base of 1,200 give weights 2 and 1,
                    ' producing 800 and 400; the third pass has weight 0 and is skipped.
                    For tahun As Integer = 1 To Convert.ToInt32(Math.Ceiling(bulandartahun)) + 1
                        Dim ppnb As Decimal = 0
                        If sdate.Date > UsageDateTimePicker.Value.Date Then
                            Dim bulanlalu As Decimal = UsageDateTimePicker.Value.Month - 1
                            ppnb = ppnb + bulanlalu / 12 * sisappnb / angkapenyusunan * nilaipenyusutan
                        End If
                        Dim jumlahbulan As Decimal = Math.Abs(DateDiff(DateInterval.Month, sdate, akhirtahun)) + 1
                        ' In the last counted year the weight is the fractional part of the life
                        ' in years plus one: 1 for exactly 2 years, and 1.5 for 2.5 years.
                        If tahun = Convert.ToInt32(Math.Ceiling(bulandartahun)) Then
                            Dim persenppnb As Decimal = bulandartahun - Math.Floor(bulandartahun) + 1
                            sisappnb = persenppnb
                            ppnb = ppnb + jumlahbulan / 12 * persenppnb / angkapenyusunan * nilaipenyusutan
                        Else
                            Dim persenppnb As Decimal = bulandartahun - tahun + 1
                            sisappnb = persenppnb
                            ppnb = ppnb + jumlahbulan / 12 * persenppnb / angkapenyusunan * nilaipenyusutan
                        End If

                        If ppnb = 0 Then

                        Else
                            Dim index As Integer = VDataGridView1.Rows.Add
                            Dim i As DataGridViewRow = VDataGridView1.Rows.Item(index)
                            i.Cells(NoColumn.Index).Value = tahun
                            If akhirtahun.Date > tglhasilpenyusutan.Date Then
                                i.Cells(DueDateColumn.Index).Value = (New Date(tglhasilpenyusutan.Year, tglhasilpenyusutan.Month, Date.DaysInMonth(tglhasilpenyusutan.Year, tglhasilpenyusutan.Month)))
                            Else
                                i.Cells(DueDateColumn.Index).Value = akhirtahun
                            End If
                            i.Cells(AmountColumn.Index).Value = ppnb
                            ' sdate moves to the next anniversary of the usage date, and
                            ' akhirtahun to that year's December, only when a row was added.
                            sdate = UsageDateTimePicker.Value.AddYears(tahun)
                            akhirtahun = New Date(sdate.Year, 12, 31)
                            totalppnb1 = totalppnb1 + ppnb
                        End If
                    Next

                End If
            ElseIf CType(MethodMultiColumnComboBox.SelectedValue, Byte) = 3 Then
                ' Method 3 depreciates the remaining value. faktorpinjaman is 2 divided by the
                ' life in years, so 0.5 for 4 years. The factor is applied to the total, not to
                ' total minus residual, less what has already been scheduled.
                VDataGridView1.Rows.Clear()
                Dim tanggalmulai As DateTime = UsageDateTimePicker.Value
                Dim akhirtahun As Date = New Date(UsageDateTimePicker.Value.Year, 12, 31)
                Dim tglhasilpenyusutan As Date = UsageDateTimePicker.Value.AddMonths(LifeMultiTypeTextBox.TextToInteger)

                Dim penyusutan As Decimal = nilaipenyusutan / bulandartahun
                Dim faktorpinjaman As Decimal = CDec(100 / bulandartahun * 2 / 100)

                If MonthRadioButton.Checked Then
                    Dim tahun_yang_lalu As Decimal = nilaiasset
                    Dim saldo As Decimal = Nothing
                    Dim saldoawal As DateTime = UsageDateTimePicker.Value
                    For tahun As Integer = 1 To LifeMultiTypeTextBox.TextToInteger
                        saldoawal = UsageDateTimePicker.Value.AddMonths(tahun - 1)
                        Dim index As Integer = VDataGridView1.Rows.Add
                        Dim i As DataGridViewRow = VDataGridView1.Rows.Item(index)
                        i.Cells(NoColumn.Index).Value = tahun
                        Dim edate As Date = UsageDateTimePicker.Value.AddYears(tahun - 1)
                        i.Cells(DueDateColumn.Index).Value = New Date(saldoawal.Year, saldoawal.Month, Date.DaysInMonth(saldoawal.Year, saldoawal.Month))
                        ' The base tahun_yang_lalu is recomputed once every 12 months, when the
                        ' month reaches tanggalmulai, as the total minus all monthly amounts so
                        ' far. Each month takes a twelfth of base times factor. Once the next
                        ' recompute date falls in the calendar year in which the life ends, months
                        ' take a twelfth of the base without the factor.
                        If saldoawal.Date >= tanggalmulai.Date Then
                            tanggalmulai = UsageDateTimePicker.Value.AddYears(CInt(Math.Ceiling(tahun / 12)))
                            tahun_yang_lalu = nilaiasset - saldo
                        End If
                        akhirtahun = New Date(tanggalmulai.Year, 12, 31)

                        Dim nilai_penyusutan_perbulan As Decimal = CDec(1 / 12 * tahun_yang_lalu * faktorpinjaman)
                        If tanggalmulai.Year = tglhasilpenyusutan.Year Then
                            nilai_penyusutan_perbulan = CDec(1 / 12 * tahun_yang_lalu)
                        End If
                        i.Cells(AmountColumn.Index).Value = nilai_penyusutan_perbulan
                        saldo = saldo + nilai_penyusutan_perbulan
                    Next

                ElseIf YearRadioButton.Checked Then
                    Dim tahun_yang_lalu As Decimal = nilaiasset
                    Dim saldo As Decimal = Nothing
                    Dim sisa_penyusutan As Decimal = Nothing
                    ' Example: a total of 1,200, usage in January and 48 months (factor 0.5).
                    ' Years 1 to 4 give 600, 300, 150 and 75. The extra final pass adds a row
                    ' dated at the end of the month in which the life ends, holding the total
                    ' minus saldo plus sisa_penyusutan, which is 75.
                    For tahun As Integer = 1 To Convert.ToInt32(Math.Ceiling(bulandartahun)) + 1
                        If tahun = Convert.ToInt32(Math.Ceiling(bulandartahun)) + 1 Then
                        Else
                            tahun_yang_lalu = nilaiasset - saldo
                        End If

                        If akhirtahun > tglhasilpenyusutan Then
                            Dim index As Integer = VDataGridView1.Rows.Add
                            Dim i As DataGridViewRow = VDataGridView1.Rows.Item(index)
                            i.Cells(NoColumn.Index).Value = tahun
                            i.Cells(DueDateColumn.Index).Value = (New Date(tglhasilpenyusutan.Year, tglhasilpenyusutan.Month, Date.DaysInMonth(tglhasilpenyusutan.Year, tglhasilpenyusutan.Month)))
                            i.Cells(AmountColumn.Index).Value = nilaiasset - saldo + sisa_penyusutan
                        Else
                            Dim index As Integer = VDataGridView1.Rows.Add
                            Dim i As DataGridViewRow = VDataGridView1.Rows.Item(index)
                            i.Cells(NoColumn.Index).Value = tahun
                            Dim tanggalakhirtahun As Date = UsageDateTimePicker.Value.AddYears(tahun - 1)
                            If akhirtahun.Date > tglhasilpenyusutan.Date Then
                                i.Cells(DueDateColumn.Index).Value = (New Date(tglhasilpenyusutan.Year, tglhasilpenyusutan.Month, Date.DaysInMonth(tglhasilpenyusutan.Year, tglhasilpenyusutan.Month)))
                            Else
                                i.Cells(DueDateColumn.Index).Value = akhirtahun
                            End If
                            ' Rows are prorated by the months left in the year. The part of the
                            ' full-year amount saldo1 not yet scheduled is kept in sisa_penyusutan
                            ' and added to the next row, while saldo advances by the full-year
                            ' amount.
                            Dim jumlah_bulan_satu_tahun As Decimal = Math.Abs(DateDiff(DateInterval.Month, tanggalmulai, akhirtahun)) + 1
                            tanggalmulai = UsageDateTimePicker.Value.AddYears(tahun)
                            akhirtahun = New Date(tanggalmulai.Year, 12, 31)
                            Dim penyusutan_ppnb As Decimal = jumlah_bulan_satu_tahun / 12 * tahun_yang_lalu * faktorpinjaman
                            Dim saldo1 As Decimal = CDec(1.0 * tahun_yang_lalu * faktorpinjaman)

                            i.Cells(AmountColumn.Index).Value = sisa_penyusutan + penyusutan_ppnb
                            saldo = saldo + saldo1
                            sisa_penyusutan = saldo1 - penyusutan_ppnb
                        End If

                    Next
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Looks up an asset by the typed ID and, if one is found, switches to Edit and loads it. An
    ''' unknown ID leaves the form as it is.
    ''' </summary>
    Private Sub FindData()
        ' The lookup is skipped in Edit when the ID still matches the loaded record (trimmed,
        ' case-insensitive). It is also skipped in View whenever a log entry is shown, so a log
        ' view is never replaced by live data.
        If _State = StatusForm.Edit Then
            If _EditedObject.FixedAssetID.ToUpper.Trim = AssetIDMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                Exit Sub
            End If
        End If


        Dim obj As ZENTAVIO.FixedAsset = SQL.SelectObject(Of ZENTAVIO.FixedAsset)(DbColumns.FixedAssetID, AssetIDMultiTypeTextBox.Text, "")
        If Not obj Is Nothing Then
            Status = StatusForm.Edit
            _EditedObject = obj

            LoadObject(obj)
        End If
    End Sub

    ''' <summary>
    ''' Both pressing Enter and leaving the ID box trigger the lookup, so moving focus after typing
    ''' an existing ID also loads that record.
    ''' </summary>
    Private Sub AssetIDMultiTypeTextBox_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles AssetIDMultiTypeTextBox.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.Chr(Keys.Enter) Then
            FindData()
        End If
    End Sub

    Private Sub AssetIDMultiTypeTextBox_LostFocus(sender As System.Object, e As System.EventArgs) Handles AssetIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click

        Save(True)
    End Sub

    ''' <summary>
    ''' Has no body; the ID box reacts only through the KeyPress and LostFocus handlers.
    ''' </summary>
    Private Sub AssetIDMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles AssetIDMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' Lets the user pick an account from BrowseForm and rebinds the depreciation combo with that
    ''' account included, so it can be selected even if the initial binding did not list it. The
    ''' dialog is disposed whether or not an account was chosen.
    ''' </summary>
    Private Sub BrowseButton_Click(sender As System.Object, e As System.EventArgs) Handles BrowseButton.Click
        Dim form As New BrowseForm
        form.BrowseType = BrowseForm.BrowseTypes.AccountWithNoParent
        If form.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim obj As Account = CType(form.SelectedObject, Account)

            RebindingAccountToComboBox(obj, DepreciationAccountNoMultiColumnComboBox, EnumAccountType.All)
            DepreciationAccountNoMultiColumnComboBox.SelectedValue = obj.AccountNo
        End If
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Does the same as the browse button above, but for the accumulated depreciation account
    ''' combo.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim form As New BrowseForm
        form.BrowseType = BrowseForm.BrowseTypes.AccountWithNoParent
        If form.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim obj As Account = CType(form.SelectedObject, Account)

            RebindingAccountToComboBox(obj, AccumulateAccountMultiColumnComboBox, EnumAccountType.All)
            AccumulateAccountMultiColumnComboBox.SelectedValue = obj.AccountNo
        End If
        form.Dispose()
    End Sub

    ''' <summary>
    ''' This handler and the empty ones after it are wired to control events but have no body, so
    ''' those events change nothing on the form.
    ''' </summary>
    Private Sub Label5_Click(sender As System.Object, e As System.EventArgs) Handles Label5.Click

    End Sub

    Private Sub ResidualValueMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles ResidualValueMultiTypeTextBox.TextChanged
    End Sub

    Private Sub Label8_Click(sender As System.Object, e As System.EventArgs) Handles Label8.Click

    End Sub

    Private Sub Label12_Click(sender As System.Object, e As System.EventArgs) Handles Label12.Click

    End Sub

    Private Sub MethodMultiColumnComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles MethodMultiColumnComboBox.SelectedIndexChanged

    End Sub

    Private Sub LifeMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles LifeMultiTypeTextBox.TextChanged

    End Sub

    Private Sub Label9_Click(sender As System.Object, e As System.EventArgs) Handles Label9.Click

    End Sub

    Private Sub Label10_Click(sender As System.Object, e As System.EventArgs) Handles Label10.Click

    End Sub

    Private Sub InventoryLabel_Click(sender As System.Object, e As System.EventArgs) Handles InventoryLabel.Click, Label13.Click, Label14.Click

    End Sub

    Private Sub DepreciationAccountNoMultiColumnComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles DepreciationAccountNoMultiColumnComboBox.SelectedIndexChanged

    End Sub

    Private Sub Label26_Click(sender As System.Object, e As System.EventArgs) Handles Label26.Click

    End Sub

    Private Sub AccumulateAccountMultiColumnComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AccumulateAccountMultiColumnComboBox.SelectedIndexChanged

    End Sub


    Private Sub VDataGridView1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick

    End Sub

    Private Sub GroupBox2_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub RefNoMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles RefNoMultiTypeTextBox.TextChanged

    End Sub

    Private Sub Label11_Click(sender As System.Object, e As System.EventArgs) Handles Label11.Click

    End Sub

    Private Sub Panel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub TotalMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles TotalMultiTypeTextBox.TextChanged

    End Sub
End Class
