' Provides a dialog for adding, editing or viewing a promo and its list of formula detail rows.
' The caller sets Status, and EditedObject or EditedUserLog, before showing the form, because the
' Load handler reads them. Edit mode fills the fields from the promo and the detail rows from the
' database, while View mode rebuilds both from a serialized user-log snapshot and disables saving.
' Grid rows are added or changed through PromoDetailForm dialogs, and Save turns the fields and
' every grid row into a Promo plus PromoDetail list for the SQL helper. Closing refreshes the
' promo list after a successful save.
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class PromoForm
    ''' <summary>
    ''' Log entry whose OldObject XML is deserialized and shown when the form opens in View state.
    ''' </summary>
    Private _EditedUserLog As UserLog
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    ''' <summary>
    ''' Promo being edited; Save replaces it with a fresh database copy, and save-and-continue sets
    ''' it to Nothing.
    ''' </summary>
    Private _EditedObject As Promo
    ''' <summary>
    ''' Set only in the save-and-continue Yes branch, so the closing handler still refreshes the
    ''' list even if the form is later closed with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Property EditedObject() As Promo
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Promo)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Transparancy is treated as a percentage, so a setting of 80 gives an Opacity of 0.8.
    ''' </summary>
    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        AddPromoButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
#Region "State Flag"
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Private _State As StatusForm = StatusForm.None
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires only on a real change and before _State is updated, so handlers must
            ' read the new state from the event argument rather than from Status.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Resets only the header inputs; grid rows and InfoLabel are left as they are, so the next
    ''' promo starts with the same detail rows.
    ''' </summary>
    Private Sub ClearField()
        AssetIDMultiTypeTextBox.Text = ""
        AcquisitionDateTimePicker.Value = Now
        UsageDateTimePicker.Value = Now
        DescriptionMultiTypeTextBox.Text = ""
        CheckBox1.Checked = False
        AssetIDMultiTypeTextBox.Focus()
    End Sub

    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means one instance serves a single showing.
        Me.Dispose()
    End Sub
    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The promo list refreshes when the form closes with OK, which the shown code sets only
        ' after a successful save, or when a promo was saved earlier with save and continue.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshForm()
        End If
    End Sub

    Private Sub FixedAssetForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Add and None leave the designer defaults, so a new promo starts with empty fields and
        ' today's dates.
        If _State = StatusForm.Edit Then
            LoadObject(_EditedObject)
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' ListType names the types the XML snapshot may contain; the result mixes one
                    ' Promo with its PromoDetail items.
                    Dim Allobj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(Allobj)
                End If
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        Else

        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub
    Private Sub FixedAssetTypeForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        ' Add gives "Baru", View gives "View", and every other state, None included, gives "Ubah".
        If e = StatusForm.Add Then
            Me.Text = "Promo [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Promo [View]"
        Else
            Me.Text = "Promo [Ubah]"
        End If
    End Sub

    Private Sub RefreshForm()
        RefreshPromo()
    End Sub
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub LoadObject(obj As Promo)
        ' Both save buttons are enabled only when the login user has update rights on the promo
        ' master.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Promo, Query.ObjectTypes.Master)
        NextButton.Enabled = SaveButton.Enabled

        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " + obj.CreatedBy + " On " + obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text + vbCr + "Edited By: " + obj.UpdateBy + " On " + obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

        AssetIDMultiTypeTextBox.Text = obj.PromoName
        AcquisitionDateTimePicker.Value = obj.StartDate
        UsageDateTimePicker.Value = obj.ToDate
        CheckBox1.Checked = obj.IsSuspended
        DescriptionMultiTypeTextBox.Text = obj.Description

        ' Detail rows come from the database rather than the object, filtered on this promo's
        ' number.
        Dim whereClause As String = " WHERE " & DbTable.Promo & "." & DbColumns.PromoNo & "=" & obj.PromoNo
        Dim dtPromo As DataTable = SQL.SelectInherit(EnumSelectInheritType.PromoDetailInherit, whereClause, False)

        ' Clearing first keeps reloaded rows from stacking on rows already in the grid.
        VDataGridView1.Rows.Clear()
        For i = 0 To dtPromo.Rows.Count - 1
            Dim barisX As Integer = VDataGridView1.Rows.Add
            Dim rX As DataGridViewRow = VDataGridView1.Rows(barisX)
            rX.Cells(DescriptionColumn.Index).Value = dtPromo.Rows(i)(DbColumns.Description)
            rX.Cells(FormulaColumn.Index).Value = dtPromo.Rows(i)(DbColumns.Formula)
            rX.Cells(FormulaTypeNameColumn.Index).Value = dtPromo.Rows(i)(DbColumns.FormulaTypeName)
            rX.Cells(FormulaTypeNoColumn.Index).Value = dtPromo.Rows(i)(DbColumns.FormulaTypeNo)
        Next
    End Sub
    Private Sub LoadLogData(Allobj As List(Of Object))
        ' A null or empty snapshot, or one holding no Promo, leaves the form untouched.
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim objX = Allobj.OfType(Of Promo).FirstOrDefault
            If objX Is Nothing Then Exit Sub

            InfoLabel.Visible = True
            InfoLabel.Text = "Created By: " & objX.CreatedBy & " On " & objX.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & objX.UpdateBy & " On " & objX.UpdateOn.ToString("dd-MM-yy HH:mm:ss")

            AssetIDMultiTypeTextBox.Text = objX.PromoName
            AcquisitionDateTimePicker.Value = objX.StartDate
            UsageDateTimePicker.Value = objX.ToDate
            CheckBox1.Checked = objX.IsSuspended
            DescriptionMultiTypeTextBox.Text = objX.Description

            Dim whereClause As String = " WHERE " & DbColumns.PromoNo & "=" & objX.PromoNo
            Dim AllSubDetail = Allobj.OfType(Of PromoDetail).ToList
            VDataGridView1.Rows.Clear()
            ' The whole FormulaType table is loaded once so each detail row can be matched to its
            ' type name.
            Dim formulas As List(Of FormulaType) = SQL.SelectTable(Of FormulaType)(Nothing)
            For i = 0 To AllSubDetail.Count - 1
                Dim fX = (From p As FormulaType In formulas Where p.FormulaTypeNo = AllSubDetail(i).FormulaTypeNo)
                ' A detail whose FormulaTypeNo matches no formula type is skipped, so the grid may
                ' show fewer rows than the snapshot holds.
                If fX IsNot Nothing AndAlso fX.Count > 0 Then
                    Dim f As FormulaType = fX(0)
                    Dim barisX As Integer = VDataGridView1.Rows.Add
                    Dim rX As DataGridViewRow = VDataGridView1.Rows(barisX)
                    rX.Cells(DescriptionColumn.Index).Value = AllSubDetail(i).Description
                    rX.Cells(FormulaColumn.Index).Value = AllSubDetail(i).Formula
                    rX.Cells(FormulaTypeNameColumn.Index).Value = f.FormulaTypeName
                    rX.Cells(FormulaTypeNoColumn.Index).Value = AllSubDetail(i).FormulaTypeNo
                End If
            Next
        End If
    End Sub
    Private Sub Save(ByVal Isnext As Boolean)
        ' Ending and committing the current edit pushes a half-typed cell value into the grid
        ' before the rows are read below.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' In View or None state Save does nothing.
        If _State = StatusForm.Edit Or _State = StatusForm.Add Then
            If AssetIDMultiTypeTextBox.Text.Trim = "" Then
                ShowFixedAssetNoWarning()
                AssetIDMultiTypeTextBox.Focus()
            Else
                Dim prm As Promo = New Promo
                If _State = StatusForm.Add Then

                ElseIf _State = StatusForm.Edit Then 'check ada atau tidak bila edit
                    ' Edit re-reads the promo by number so the save starts from the stored copy
                    ' and keeps its creation data.
                    Dim prmX As Promo = SQL.SelectObject(Of Promo)(DbColumns.PromoNo, _EditedObject.PromoNo, "")
                    If prmX IsNot Nothing Then
                        _EditedObject = prmX
                        prm = prmX
                    Else
                        ' If the promo has been deleted meanwhile, the user may save it as a new
                        ' promo, which gets a new number below; otherwise nothing is saved.
                        If ShowReSave() = MsgBoxResult.Yes Then
                            Status = StatusForm.Add
                        Else
                            Exit Sub
                        End If
                    End If
                End If
                ' Only new promos get a generated number and creator; edits keep the stored ones.
                If _State = StatusForm.Add Then
                    prm.PromoNo = SQL.GenerateNo(DbTable.Promo, DbColumns.PromoNo)
                    prm.CreatedBy = SQL.LoginUser.UserName
                    prm.CreatedOn = Now
                End If
                prm.PromoName = AssetIDMultiTypeTextBox.Text
                prm.StartDate = AcquisitionDateTimePicker.Value
                prm.ToDate = UsageDateTimePicker.Value
                prm.IsSuspended = CheckBox1.Checked
                prm.Description = DescriptionMultiTypeTextBox.Text
                prm.PromoName = AssetIDMultiTypeTextBox.Text
                prm.UpdateBy = SQL.LoginUser.UserName
                prm.UpdateOn = Now

                Dim promoDetailList As List(Of PromoDetail) = New List(Of PromoDetail)
                ' Every grid row becomes a detail. Description may be empty, while Formula and
                ' FormulaTypeNo are read directly from their cells.
                For i = 0 To VDataGridView1.Rows.Count - 1
                    Dim promoDetail As PromoDetail = New PromoDetail
                    Dim r As DataGridViewRow = VDataGridView1.Rows(i)
                    If Not r.Cells(DescriptionColumn.Index).Value Is Nothing Then
                        promoDetail.Description = r.Cells(DescriptionColumn.Index).Value.ToString
                    End If
                    promoDetail.Formula = r.Cells(FormulaColumn.Index).Value.ToString
                    promoDetail.FormulaTypeNo = CInt(r.Cells(FormulaTypeNoColumn.Index).Value)

                    promoDetail.PromoNo = prm.PromoNo
                    ' Detail numbers follow grid order, so promo 15 with three rows gives "15-1",
                    ' "15-2" and "15-3"; reordering rows renumbers them.
                    promoDetail.PromoDetailNo = prm.PromoNo & "-" & (r.Index + 1).ToString
                    promoDetailList.Add(promoDetail)
                Next
                Dim NoError As Boolean = False
                Dim ListOfBrdxLog As List(Of Promo) = New List(Of Promo)
                ' A new promo is saved with True, while an edit first calls DeletePromoWithSP on
                ' the stored promo and then saves with False, passing the same errMessage to both
                ' calls, so the stored details are replaced as a whole set.
                If _State = StatusForm.Add Then
                    NoError = SQL.SavePromo(prm, promoDetailList, Nothing, True)
                Else
                    Dim errMessage As XElement = Nothing
                    ListOfBrdxLog.Add(_EditedObject)
                    SQL.DeletePromoWithSP(ListOfBrdxLog, errMessage, False)
                    NoError = SQL.SavePromo(prm, promoDetailList, errMessage, False)
                End If
                If NoError Then
                    If Isnext Then
                        'Keluarkan Message Apakah Ingin menggunakan Data Master ini sebagai Template ?
                        'Bila Yes, Biarkan Form Terbuka Dan Lakukan Insert Seperti Biasa.
                        'Bila No, Tutup Form Ini.
                        If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                            _HasSaved = True
                            Status = StatusForm.Add
                            _EditedObject = Nothing
                            ClearField()
                        Else
                            DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        End If
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    ' On failure the form stays open with all input kept, so the user can retry.
                    ShowSaveFailed()
                End If
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub AddPromoButton_Click(sender As Object, e As EventArgs) Handles AddPromoButton.Click
        ' A fresh detail dialog is opened in Add state; the row is appended only when it returns
        ' OK.
        Dim FormData As New PromoDetailForm
        FormData.Status = PromoDetailForm.StatusForm.Add
        If FormData.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim barisX As Integer = VDataGridView1.Rows.Add()
            Dim rX As DataGridViewRow = VDataGridView1.Rows(barisX)

            ' The formula type number is stored as text and converted with CInt when Save reads
            ' it.
            rX.Cells(FormulaTypeNoColumn.Index).Value = FormData.FormulaTypeMultiColumnComboBox.SelectedValue.ToString
            rX.Cells(FormulaTypeNameColumn.Index).Value = FormData.FormulaTypeMultiColumnComboBox.Text
            rX.Cells(FormulaColumn.Index).Value = FormData.DiscountFormulaMultiTypeTextBox.Text
            rX.Cells(DescriptionColumn.Index).Value = FormData.DescriptionMultiTypeTextBox.Text
        End If
        ' The dialog is disposed whether it returned OK or not.
        FormData.Dispose()
    End Sub

    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick

    End Sub

    Private Sub VDataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellDoubleClick
        ' A RowIndex of -1 is a header double-click and is ignored.
        If e.RowIndex = -1 Then Exit Sub
        Dim barisX As DataGridViewRow = VDataGridView1.Rows(e.RowIndex)
        Dim FormData As New PromoDetailForm
        FormData.Status = PromoDetailForm.StatusForm.Edit
        ' A new PromoDetail built from the row's cells prefills the dialog; the row itself changes
        ' only if the dialog returns OK.
        FormData.EditedObject = New PromoDetail
        FormData.EditedObject.FormulaTypeNo = CInt(barisX.Cells(FormulaTypeNoColumn.Index).Value)
        FormData.EditedObject.Formula = barisX.Cells(FormulaColumn.Index).Value.ToString
        FormData.EditedObject.Description = barisX.Cells(DescriptionColumn.Index).Value.ToString

        If FormData.ShowDialog() = Windows.Forms.DialogResult.OK Then
            barisX.Cells(FormulaTypeNoColumn.Index).Value = FormData.FormulaTypeMultiColumnComboBox.SelectedValue.ToString
            barisX.Cells(FormulaTypeNameColumn.Index).Value = FormData.FormulaTypeMultiColumnComboBox.Text
            barisX.Cells(FormulaColumn.Index).Value = FormData.DiscountFormulaMultiTypeTextBox.Text
            barisX.Cells(DescriptionColumn.Index).Value = FormData.DescriptionMultiTypeTextBox.Text
        End If
        FormData.Dispose()
    End Sub
End Class
