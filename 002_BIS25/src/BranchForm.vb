' Shows a form for adding, editing or viewing one branch record, and saves it through the shared
' SQL helper. The caller sets Status, EditedObject or EditedUserLog, and IsDialog before the form
' loads. The load handler then fills the lookup combo boxes and, depending on the status, reloads
' the branch from the database or rebuilds it from a user log entry. Save and Next both go through
' Save. In edit mode Save deletes the stored branch and then writes it again. Next can switch the
' form back to Add so another branch can be entered.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class BranchForm
    ''' <summary>
    ''' Add and Edit allow saving, View only displays data, and None blocks Save entirely.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' Raised by the Status setter before the new value is stored, so a handler must read the new
    ''' status from e, not from Status.
    ''' </summary>
    Public Event StatusFormChanged(sender As Object, e As StatusForm)
    ''' <summary>
    ''' Only read in View mode; its OldObject holds the serialized branch that gets displayed.
    ''' </summary>
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' In Edit mode only its BranchNo is needed at load; it is then replaced by the freshly loaded
    ''' row when one exists.
    ''' </summary>
    Private _EditedObject As Branch
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Must be set before Load, since Load is the only place that reads it to disable Next.
    ''' </summary>
    Private _IsDialog As Boolean = False

    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject() As Branch
        Get
            Return _EditedObject
        End Get
        Set(value As Branch)
            _EditedObject = value
        End Set
    End Property

    Public Property IsDialog As Boolean
        Get
            Return _IsDialog
        End Get
        Set(value As Boolean)
            _IsDialog = value
        End Set
    End Property

    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires only on a real change, but the field is assigned either way.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Sub SetbuttonBackColor()
        AddCountryButton.BackColor = MainForm.ThemeColor
        AddCityButton.BackColor = MainForm.ThemeColor
        AddProvinceButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        AddRegionButton.BackColor = MainForm.ThemeColor
        ' The setting is treated as a percentage, so a value of 85 gives an opacity of 0.85.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub
    Private Sub CategoryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The form disposes itself on close, so callers must read DialogResult or properties
        ' before they rely on the instance again.
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
        End If
    End Sub

    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        'BINDING
        Dim DBObject = SQL.SelectTable(Of City, Country, Province, ZENTAVIO.Region)("")
        BindCityToComboBox(CityMultiColumnComboBox, DBObject.OfType(Of City).ToList)
        BindCountryToComboBox(CountryNoMultiColumnComboBox, DBObject.OfType(Of Country).ToList)
        BindProvinceToComboBox(ProvinceMultiColumnComboBox, DBObject.OfType(Of Province).ToList)
        BindRegionToComboBox(RegionMultiColumnComboBox, DBObject.OfType(Of ZENTAVIO.Region).ToList)
        ' Index 0 is the default price level, which Save stores as 1.
        SalesPriceLevelMultiColumnComboBox.SelectedIndex = 0
        ' A dialog takes one save per opening, so Next stays off in every state.
        If IsDialog Then
            NextButton.Enabled = False
        End If

        If _state = StatusForm.Edit Then
            ' Save and Next depend on the update permission for this module, and Next also stays
            ' off for dialogs.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Cabang, ZENTAVIO.AlriVio.Query.ObjectTypes.Form)
            NextButton.Enabled = SaveButton.Enabled AndAlso Not IsDialog
            ' Rereads the branch by number so the form shows current data; if the row is gone, the
            ' object passed in by the caller is shown instead.
            Dim LoadedBranch = SQL.SelectObject(Of Branch)(ZENTAVIO.AlriVio.DbColumns.BranchNo, _EditedObject.BranchNo, "")
            If LoadedBranch IsNot Nothing Then
                _EditedObject = LoadedBranch
            End If
            BranchNameMultiTypeTextBox.Text = _EditedObject.BranchName
            CountryNoMultiColumnComboBox.SelectedValue = _EditedObject.CountryNo
            CityMultiColumnComboBox.SelectedValue = _EditedObject.CityNo
            ProvinceMultiColumnComboBox.SelectedValue = _EditedObject.ProvinceNo
            AddressMultiTypeTextBox.Text = _EditedObject.Address
            PhoneMultiTypeTextBox.Text = _EditedObject.Phone
            TelephoneMultiTypeTextBox.Text = _EditedObject.Telephone
            If _EditedObject.DefaultSalesLevelPrice IsNot Nothing Then
                ' The stored level is 1-based and the list index is 0-based, so level 3 selects
                ' index 2.
                SalesPriceLevelMultiColumnComboBox.SelectedIndex = _EditedObject.DefaultSalesLevelPrice - 1
            End If

            If _EditedObject.RegionNo IsNot Nothing Then
                ' The nullable region number is unwrapped to Integer so SelectedValue matches the
                ' bound integer values; with no region the selection is cleared to -1.
                RegionMultiColumnComboBox.SelectedValue = CType(_EditedObject.RegionNo, Integer)
            Else
                RegionMultiColumnComboBox.SelectedIndex = -1
            End If
        ElseIf _state = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' Turns the logged old state back into objects; LoadLogData then picks the
                    ' first Branch among them.
                    Dim alObj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(alObj)
                End If
                ' Clearing the edited object leaves View mode with no live record behind it.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub LoadLogData(Allobj As List(Of Object))
        ' If the list is empty, or holds no Branch, the fields keep whatever Load put in them.
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim ObjCur = Allobj.OfType(Of Branch).FirstOrDefault
            If ObjCur Is Nothing Then
                Return
            End If
            BranchNameMultiTypeTextBox.Text = ObjCur.BranchName
            CountryNoMultiColumnComboBox.SelectedValue = ObjCur.CountryNo
            CityMultiColumnComboBox.SelectedValue = ObjCur.CityNo
            ProvinceMultiColumnComboBox.SelectedValue = ObjCur.ProvinceNo
            AddressMultiTypeTextBox.Text = ObjCur.Address
            PhoneMultiTypeTextBox.Text = ObjCur.Phone
            TelephoneMultiTypeTextBox.Text = ObjCur.Telephone
            If ObjCur.DefaultSalesLevelPrice IsNot Nothing Then
                SalesPriceLevelMultiColumnComboBox.SelectedIndex = ObjCur.DefaultSalesLevelPrice - 1
            End If

            If ObjCur.RegionNo IsNot Nothing Then
                RegionMultiColumnComboBox.SelectedValue = CType(ObjCur.RegionNo, Integer)
            Else
                RegionMultiColumnComboBox.SelectedIndex = -1
            End If
        End If
    End Sub
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        ' Edit and None share the last title.
        If e = StatusForm.Add Then
            Me.Text = "Cabang [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Cabang [View]"
        Else
            Me.Text = "Cabang [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        BranchNameMultiTypeTextBox.Clear()
        ' Zero is used as the cleared value for the bound lookups, while region uses index -1 to
        ' mean no selection.
        CountryNoMultiColumnComboBox.SelectedValue = 0
        CityMultiColumnComboBox.SelectedValue = 0
        ProvinceMultiColumnComboBox.SelectedValue = 0
        SalesPriceLevelMultiColumnComboBox.SelectedIndex = 0
        RegionMultiColumnComboBox.SelectedIndex = -1
        AddressMultiTypeTextBox.Clear()
        PhoneMultiTypeTextBox.Clear()
        TelephoneMultiTypeTextBox.Clear()
        BranchNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' Only Add and Edit save; in View or None the call returns silently.
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            ' Checks run in the order name, city, country, province. The first missing one shows
            ' its warning, takes focus and stops the save. Region is not checked and may stay
            ' empty.
            If BranchNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowBranchNameWarning()
                BranchNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If CityMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowCityNameWarning()
                CityMultiColumnComboBox.Focus()
                Exit Sub
            End If
            If CountryNoMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowCountryNameWarning()
                CountryNoMultiColumnComboBox.Focus()
                Exit Sub
            End If
            If ProvinceMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowProvinceNameWarning()
                ProvinceMultiColumnComboBox.Focus()
                Exit Sub
            End If

            Dim ObjBranch As New Branch
            If _state = StatusForm.Add Then
                ObjBranch.BranchNo = SQL.GenerateNo(DbTable.Branch, DbColumns.BranchNo)
            Else
                ObjBranch.BranchNo = _EditedObject.BranchNo
                ' Edit rereads the row before writing. If it has been removed and the user agrees
                ' to re-save, the status flips to Add while ObjBranch keeps the old BranchNo, so
                ' the Add branch below inserts under that number.
                Dim BranchTemp = SQL.SelectObject(Of Branch)(DbColumns.BranchNo, _EditedObject.BranchNo, "")
                If BranchTemp Is Nothing Then
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = BranchTemp
                    ' ObjBranch becomes the loaded instance, so columns the form does not show
                    ' keep their stored values. _EditedObject is that same instance from here on.
                    ObjBranch = BranchTemp
                End If
            End If
            ObjBranch.BranchName = BranchNameMultiTypeTextBox.Text
            ObjBranch.CountryNo = CInt(CountryNoMultiColumnComboBox.SelectedValue)
            ObjBranch.CityNo = CInt(CityMultiColumnComboBox.SelectedValue)
            ObjBranch.ProvinceNo = CInt(ProvinceMultiColumnComboBox.SelectedValue)
            ObjBranch.Address = AddressMultiTypeTextBox.Text
            ObjBranch.Phone = PhoneMultiTypeTextBox.Text
            ObjBranch.Telephone = TelephoneMultiTypeTextBox.Text
            ' Converts the 0-based selection back to the stored 1-based level, so index 0 becomes
            ' 1.
            ObjBranch.DefaultSalesLevelPrice = SalesPriceLevelMultiColumnComboBox.SelectedIndex + 1
            If Not RegionMultiColumnComboBox.SelectedValue Is Nothing Then
                ObjBranch.RegionNo = RegionMultiColumnComboBox.SelectedValue
            Else
                ObjBranch.RegionNo = Nothing
            End If

            Dim isSaved As Boolean = False
            Dim BranchList As New List(Of Branch)
            If _state = StatusForm.Add Then
                isSaved = SQL.SaveBranch(ObjBranch, Nothing, True)
            Else
                Dim xel As XElement = Nothing
                BranchList.Add(_EditedObject)
                ' The edited branch, which here is the same instance already carrying the form
                ' values, is deleted first. The same xel variable is then handed to the save that
                ' writes the branch back.
                SQL.DeleteBranchWithSP(BranchList, xel, False)
                isSaved = SQL.SaveBranch(ObjBranch, xel, False)
            End If

            If isSaved Then

                ' Next asks whether to continue. Yes keeps the form open in Add mode with empty
                ' fields. No, like Save, closes with OK.
                If IsNext = True Then

                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                        Exit Sub
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

            Else
                ' On failure the form stays open with the entered values, so the user can retry.
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub AddCityButton_Click(sender As Object, e As EventArgs) Handles AddCityButton.Click
        ' After the new city dialog returns OK, the list is rebound and the last item is selected.
        ' This picks the new entry only if the rebound list ends with it.
        If CreateNewCityDialog() = DialogResult.OK Then
            BindCityToComboBox(CityMultiColumnComboBox, Nothing)
            CityMultiColumnComboBox.SelectedIndex = CityMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    Private Sub AddProvinceButton_Click(sender As Object, e As EventArgs) Handles AddProvinceButton.Click
        ' Same pattern as cities: rebind on OK and select the last province.
        If CreateNewProvinceDialog() = DialogResult.OK Then
            BindProvinceToComboBox(ProvinceMultiColumnComboBox, Nothing)
            ProvinceMultiColumnComboBox.SelectedIndex = ProvinceMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    Private Sub AddCountryButton_Click(sender As Object, e As EventArgs) Handles AddCountryButton.Click
        ' Same pattern for countries: rebind on OK and select the last entry.
        If CreateNewCountryDialog() = DialogResult.OK Then
            BindCountryToComboBox(CountryNoMultiColumnComboBox, Nothing)
            CountryNoMultiColumnComboBox.SelectedIndex = CountryNoMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub AddRegionButton_Click(sender As Object, e As EventArgs) Handles AddRegionButton.Click
        ' Same pattern for regions: the new region is selected as the last item after rebinding.
        If CreateNewRegionDialog() = DialogResult.OK Then
            BindRegionToComboBox(RegionMultiColumnComboBox, Nothing)
            RegionMultiColumnComboBox.SelectedIndex = RegionMultiColumnComboBox.Items.Count - 1
        End If
    End Sub
End Class
