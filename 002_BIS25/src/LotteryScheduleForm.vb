' Adds, edits or views one lottery schedule: a start date, an end date and an optional expiry
' date. The caller sets Status and, depending on it, EditedObject or EditedUserLog before the form
' loads. Load fills the pickers from the schedule in Edit, or from the old object stored in the
' user log in View, where saving is switched off. Save checks the inputs and builds the record. In
' Add it stores a newly numbered row; in Edit it deletes the stored row and saves the replacement.
' Closing refreshes the schedule list when something was saved.
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports System.Data.Linq.SqlClient
Imports System.Xml.XPath
Imports ZENTAVIO.AlriVio.Query
Imports System.Xml.Linq
Public Class LotteryScheduleForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' None is the default state; Save does nothing while the form is in View or None.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Private _EditedObject As LotterySchedule
    Private _EditedUserLog As UserLog
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set after a successful save-and-continue, so the list is still refreshed when the form is
    ''' later closed with Cancel.
    ''' </summary>
    Private _SavedBeforeContinue As Boolean = False

    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject() As LotterySchedule
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As LotterySchedule)
            _EditedObject = value
        End Set
    End Property
    Public Sub SetbuttonBackColor()
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is a percentage, so 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
#Region "Status Form"
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    ''' <summary>
    ''' The event is raised before the field changes and only when the value differs, so handlers
    ''' see the old _State while e carries the new one.
    ''' </summary>
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
#End Region
    Private Sub VoucherForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Any state other than Add or View, including None, gets the edit title.
    ''' </summary>
    Private Sub VoucherForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Jadwal Undian [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Jadwal Undian [View]"
        Else
            Me.Text = "Jadwal Undian [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LoadData(ByVal obj As LotterySchedule)
        ' Permission is applied before the null check, so the buttons reflect update rights even
        ' when no schedule is passed.
        Me.SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.JadwalUndian, ObjectTypes.Master)
        Me.NextButton.Enabled = Me.SaveButton.Enabled
        If obj Is Nothing Then Exit Sub
        StartDateTimePicker.Value = obj.FromDate.Date
        EndDateTimePicker.Value = obj.ToDate.Date
        If obj.EndOfLottery.HasValue Then
            ExpiredDateTime.Checked = True
            ExpiredDateTime.Value = obj.EndOfLottery.Value.Date
        Else
            ExpiredDateTime.Checked = False
        End If
    End Sub

    Private Sub LoadLogData(ByVal AllObj As List(Of Object))

        If AllObj IsNot Nothing AndAlso AllObj.Count > 0 Then

            Dim obj As LotterySchedule = Nothing
            ' Takes the first LotterySchedule among the deserialized objects; a null or empty
            ' list, or one with no schedule, leaves the controls unchanged.
            obj = AllObj.OfType(Of LotterySchedule).FirstOrDefault
            If obj Is Nothing Then
                Exit Sub
            End If

            StartDateTimePicker.Value = obj.FromDate.Date
            EndDateTimePicker.Value = obj.ToDate.Date
            If obj.EndOfLottery.HasValue Then
                ExpiredDateTime.Checked = True
                ExpiredDateTime.Value = obj.EndOfLottery.Value.Date
            Else
                ExpiredDateTime.Checked = False
            End If

        End If
    End Sub

    Private Sub CustomerQForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Add loads nothing, so the pickers keep their designer values.
        If _State = StatusForm.Edit Then
            LoadData(_EditedObject)
        ElseIf _State = StatusForm.View Then
            If Me._EditedUserLog IsNot Nothing Then
                If Me._EditedUserLog.OldObject IsNot Nothing Then
                    Dim AllObj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(Me._EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(AllObj)
                End If
            End If
            ' In View both buttons stay disabled whatever the user's update rights are.
            Me.SaveButton.Enabled = False
            Me.NextButton.Enabled = Me.SaveButton.Enabled
        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        Dim ls As New LotterySchedule
        Dim ls2 As LotterySchedule
        ' View and None return without a message.
        If _State <> StatusForm.View And _State <> StatusForm.None Then
            If StartDateTimePicker.Text.Trim = "" Then
                MessageBox.ShowVoucherIdWarning()
                StartDateTimePicker.Focus()
                Exit Sub
            End If
            If EndDateTimePicker.Text.Trim = "" Then
                MessageBox.ShowVoucherAmountWarning()
                EndDateTimePicker.Focus()
                Exit Sub
            End If
            If _State = StatusForm.Add Then
                ' A new number is generated only in Add; Edit keeps the existing one.
                ls.No = SQL.GenerateNo(DbTable.LotterySchedule, DbColumns.No)
            ElseIf _State = StatusForm.Edit Then
                ls.No = _EditedObject.No
                ' Re-reads the stored row by its number so the edit starts from current data.
                ls2 = SQL.SelectObject(Of LotterySchedule)(DbTable.LotterySchedule & "." & DbColumns.No, _EditedObject.No)

                If ls2 IsNot Nothing Then
                    _EditedObject = ls2
                    ' Starting from the fetched row keeps any fields the form does not show; the
                    ' form's dates overwrite it below.
                    ls = ls2
                Else
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        ' Switching to Add here keeps the old number in ls, so the row is saved
                        ' again under that number instead of a newly generated one.
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If

                End If
            End If
            If ExpiredDateTime.Checked = True Then
                ' Unlike loading, the picker values are stored as they are, without being cut to
                ' the date.
                ls.EndOfLottery = ExpiredDateTime.Value
            Else
                ls.EndOfLottery = Nothing
            End If
            ls.FromDate = StartDateTimePicker.Value
            ls.ToDate = EndDateTimePicker.Value
            Dim success As Boolean = False
            Dim d As New List(Of LotterySchedule)

            If _State = StatusForm.Add Then

                success = SQL.SaveLotterySchedule(ls, Nothing, True)
            Else
                Dim logXml As XElement = Nothing
                ' An edit replaces the row: the old one is deleted and the new one saved, with the
                ' same logXml variable passed to both. AndAlso means the save is skipped when the
                ' delete fails.
                d.Add(_EditedObject)
                success = SQL.DeleteLotteryScheduleWithSP(d, logXml, False) AndAlso
                          SQL.SaveLotterySchedule(ls, logXml, False)
            End If

            If success = True Then
                If IsNext Then

                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        ' Continuing switches to Add and clears the edited object, so the next
                        ' save gets a new number. The pickers keep their values as a starting
                        ' point for the next entry.
                        _SavedBeforeContinue = True
                        Me.Status = StatusForm.Add
                        _EditedObject = Nothing
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                ' On failure the form stays open with the user's input intact.
                MessageBox.ShowSaveFailed()
            End If

        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub


    ''' <summary>
    ''' The schedule list is refreshed only after a successful save; Cancel closes without it unless a save-and-continue saved rows earlier.
    ''' </summary>
    Private Sub CustomerForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If DialogResult = Windows.Forms.DialogResult.OK OrElse _SavedBeforeContinue Then
            BISGlobalFunction.RefreshLotterySchedule()
        End If
    End Sub
End Class
