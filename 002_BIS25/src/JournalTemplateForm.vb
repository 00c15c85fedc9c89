' Lets the user create, edit or view a journal template, which is a name plus a grid of accounts.
' The caller sets Status (and EditedObject or EditedUserLog) before the form loads, because Load
' branches on _State. In Edit mode Load fetches the stored template and LoadData fills the grid;
' in View mode the log's old XML is deserialized and LoadLogData fills the grid with saving
' disabled. Save rebuilds the template and its detail rows from the grid. It inserts them in Add
' mode, or deletes the stored record and re-inserts it in Edit mode. Closing after any successful
' save triggers RefreshJournalTemplate.
#Region "Imports"
Imports System.Data.SqlClient
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraEditors

#End Region

Public Class JournalTemplateForm
#Region "Attributes"

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Starts as None, so Save does nothing until a caller sets Add or Edit.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Public Event StatusFormChanged( _
                ByVal sender As Object, _
                ByVal e As StatusForm)

    Private _EditedObject As JournalTemplate
    Private _EditedUserLog As UserLog
    Private _HasSaved As Boolean = False
#End Region

#Region "Property"
    Public Property EditedObject() As JournalTemplate
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As JournalTemplate)
            _EditedObject = value
        End Set
    End Property
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _State changes, so handlers must read the new mode from e
            ' rather than from Status.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property


#End Region
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
#Region "Changed Status"

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        ' The title follows the new mode. Any mode other than Add or View, including None, gets
        ' the Ubah caption.
        If e = StatusForm.Add Then
            Me.Text = "Journal Template [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Journal Template [View]"
        Else
            Me.Text = "Journal Template [Ubah]"
        End If
    End Sub



#End Region

    Private Sub JournalTemplateForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        SetbuttonBackColor()
        SetFormIcon(Me)

        If _State = StatusForm.Edit Then
            If Not _EditedObject Is Nothing Then
                ' Reloads by JournalTemplateNo so the form shows the stored record rather than the
                ' caller's copy. If nothing comes back, the fields stay empty.
                _EditedObject = SQL.SelectObject(Of JournalTemplate)(DbColumns.JournalTemplateNo, _EditedObject.JournalTemplateNo, "")
                If Not _EditedObject Is Nothing Then
                    LoadData(_EditedObject)
                End If
            End If
        ElseIf _State = StatusForm.View Then

            If Not _EditedUserLog Is Nothing Then
                Dim newObjectList As List(Of Object)
                If Not _EditedUserLog.OldObject Is Nothing Then
                    newObjectList = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(newObjectList)
                End If
                ' Cleared so that nothing in View mode refers to a live record.
                _EditedObject = Nothing
            End If

            Me.SaveButton.Enabled = False
            ' The Next button always follows the Save button's enabled state, here and in
            ' LoadData.
            Me.NextButton.Enabled = Me.SaveButton.Enabled
        End If

    End Sub
    Private Sub LoadLogData(ByVal AllObj As List(Of Object))
        ' The list mixes template and detail objects. Only the first JournalTemplate is used, and
        ' its details are matched to accounts in one query.
        If AllObj Is Nothing OrElse AllObj.Count <= 0 Then Exit Sub
        Dim _obj As JournalTemplate = Nothing

        _obj = (From x In AllObj.OfType(Of JournalTemplate) Select x).FirstOrDefault
        If _obj Is Nothing Then
            Exit Sub
        End If

        Me.TemplateNameMultiTypeTextBox.Text = _obj.JournalTemplateName

        Dim journalTemplateDetailList As List(Of JournalTemplateDetail) = (From x In AllObj.OfType(Of JournalTemplateDetail) Select x).ToList
        Dim accs As List(Of Account) = Nothing
        If Not journalTemplateDetailList Is Nothing AndAlso journalTemplateDetailList.Count > 0 Then
            ' Null account numbers become empty strings, and quotes are doubled for the SQL
            ' literal. For example, details with 1-100 and O'B give IN('1-100','O''B').
            Dim accNoes = From x In journalTemplateDetailList Select If(x.AccountNo, "").Replace("'", "''")
            Dim accNo = String.Join("','", accNoes.ToArray)
            accs = SQL.SelectTable(Of Account)(DbColumns.AccountNo & " IN('" & accNo & "')", -1, "")
            If accs Is Nothing Then
                ' If the account query returns Nothing, no rows are added at all.
                Exit Sub
            End If
            For Each detail In journalTemplateDetailList
                Dim acc As Account = Nothing
                Dim users = From x In accs Where x.AccountNo = detail.AccountNo Select x

                If Not users Is Nothing AndAlso users.Count > 0 Then
                    acc = users(0)
                End If

                ' A detail whose account no longer exists gets no grid row. The first matching
                ' account is used when several share the number.
                If acc Is Nothing Then
                Else
                    Dim idx As Integer = DataGridView1.Rows.Add()
                    Dim row As DataGridViewRow = DataGridView1.Rows(idx)
                    row.Cells(AccountNoColumn.Index).Value = detail.AccountNo
                    row.Cells(AccountIdColumn.Index).Value = acc.AccountID
                    row.Cells(NamaAkunColumn.Index).Value = acc.AccountName
                End If

            Next
        End If

    End Sub

    Private Sub LoadData(ByVal Obj As JournalTemplate)
        ' Saving in Edit mode is allowed only when CanUpdate returns True for the journal-template
        ' module.
        Me.SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.JournalTemplate, ObjectTypes.JournalTemplate)
        Me.NextButton.Enabled = Me.SaveButton.Enabled
        Me.TemplateNameMultiTypeTextBox.Text = Obj.JournalTemplateName

        ' Both statements go in one batch, and the typed SelectTable returns a mixed list that is
        ' split with OfType. All accounts are loaded, not just the ones referenced.
        Dim sqlContent = String.Format("select * from {0} where {1} = {2} ; ", DbTable.JournalTemplateDetail,
                                       DbColumns.JournalTemplateNo, Obj.JournalTemplateNo)
        Dim sqlContent2 = String.Format("Select * from {0}; ", DbTable.Account)

        Dim AllObj As List(Of Object) = SQL.SelectTable(Of JournalTemplateDetail, Account)(sqlContent & sqlContent2)
        Dim journalTemplateDetailList = (From x In AllObj.OfType(Of JournalTemplateDetail) Select x).ToList
        Dim accs = (From x In AllObj.OfType(Of Account) Select x).ToList
        If accs Is Nothing Then accs = New List(Of Account)
        If journalTemplateDetailList Is Nothing OrElse journalTemplateDetailList.Count <= 0 Then Exit Sub
        For Each detail In journalTemplateDetailList


            Dim acc As Account = Nothing
            Dim users = From x In accs Where x.AccountNo = detail.AccountNo Select x

            If Not users Is Nothing AndAlso users.Count > 0 Then
                acc = users(0)
            End If

            ' Details without a matching account are skipped. Because Save rebuilds details only
            ' from the grid, saving afterwards drops them.
            If acc Is Nothing Then
            Else
                Dim idx As Integer = DataGridView1.Rows.Add()
                Dim row As DataGridViewRow = DataGridView1.Rows(idx)
                row.Cells(AccountNoColumn.Index).Value = detail.AccountNo
                row.Cells(AccountIdColumn.Index).Value = acc.AccountID
                row.Cells(NamaAkunColumn.Index).Value = acc.AccountName
            End If

        Next

    End Sub
    Sub SetbuttonBackColor()
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.TutupButton.BackColor = MainForm.ThemeColor
        ' The setting is a percentage, so a value of 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub


#Region "Save"
    Private Sub ClearField()
        Me.DataGridView1.Rows.Clear()
        Me.TemplateNameMultiTypeTextBox.Clear()
    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' _HasSaved covers a save-and-continue followed by closing with the close button, when
        ' DialogResult is not OK.
        If Me.DialogResult = DialogResult.OK OrElse _HasSaved Then
            RefreshJournalTemplate()
        End If
    End Sub
    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub Save(ByVal IsNext As Boolean)

        ' Only Add and Edit can save. View and None return silently.
        If (_State <> StatusForm.View And _State <> StatusForm.None) Then

            If Me.TemplateNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowTemplateNameEmpty()
                Me.TemplateNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim newData As New JournalTemplate

            If _State = StatusForm.Add Then
                newData.JournalTemplateNo = SQL.GenerateNo(DbTable.JournalTemplate, DbColumns.JournalTemplateNo)
            ElseIf _State = StatusForm.Edit Then

                newData.JournalTemplateNo = _EditedObject.JournalTemplateNo
                Dim temp As JournalTemplate = SQL.SelectObject(Of JournalTemplate)(DbColumns.JournalTemplateNo, _EditedObject.JournalTemplateNo, "")
                If Not temp Is Nothing Then
                    _EditedObject = temp
                    ' newData is replaced by the result of cloning the stored record, so fields
                    ' not assigned below, such as the creation fields, come from that result.
                    newData = IxroRel.Objects.Reflection.Clone(temp)
                Else

                    ' The stored record is gone. Answering Yes switches to Add, so the creation
                    ' fields are set and the record is inserted rather than replaced.
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If

            End If

            If _State = StatusForm.Add Then
                newData.CreatedBy = SQL.LoginUser.UserName
                newData.CreatedOn = Now()
            End If

            newData.UpdateBy = SQL.LoginUser.UserName
            newData.UpdateOn = Now()

            newData.JournalTemplateName = Me.TemplateNameMultiTypeTextBox.Text
            Dim detailList As New List(Of JournalTemplateDetail)
            Dim i As Integer = 1
            ' Detail numbers are sequential over the rows that have an account number, skipping
            ' the new-row placeholder. For example, template number 12 with three filled rows
            ' gives 12-0001, 12-0002 and 12-0003.
            For Each row As System.Windows.Forms.DataGridViewRow In Me.DataGridView1.Rows
                With row

                    If .IsNewRow Then Continue For
                    If .Cells(AccountNoColumn.Index).Value IsNot Nothing Then
                        Dim det As New JournalTemplateDetail
                        det.JournalTemplateDetailNo = newData.JournalTemplateNo & "-" & i.ToString("0000")
                        det.JournalTemplateNo = newData.JournalTemplateNo
                        det.AccountNo = .Cells(AccountNoColumn.Index).Value
                        detailList.Add(det)
                        i += 1
                    End If

                End With

            Next

            ' A template must have at least one account row, or nothing is saved.
            If detailList Is Nothing OrElse detailList.Count = 0 Then
                MessageBox.ShowJournalTemplateDetailWarning()
                Exit Sub
            End If

            Dim saved As Boolean = False
            Dim _objList As New List(Of JournalTemplate)

            If _State = StatusForm.Add Then
                saved = SQL.SaveJournalTemplate(newData, detailList, Nothing, True)
            ElseIf _State = StatusForm.Edit Then

                Dim ErrMsg As XElement = Nothing
                _objList.Add(_EditedObject)
                ' Edit replaces the record by deleting the stored template and then inserting
                ' newData and its rows, passing along the same ErrMsg. If the delete returns
                ' anything but True, saved stays False and the failure message is shown.
                If SQL.DeleteJournalTemplateWithSP(_objList, ErrMsg, False) = True Then
                    saved = SQL.SaveJournalTemplate(newData, detailList, ErrMsg, False)
                End If
            End If

            If saved = True Then
                If Not (IsNext) Then
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    ' Yes keeps the form open with cleared fields and records that a save
                    ' happened. Any other answer closes with OK.
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        _HasSaved = True
                        ClearField()
                    Else
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                End If

            Else
                MessageBox.ShowSaveFailed()
            End If

        End If

    End Sub

#End Region
    Private Sub DataGridView1_TextBoxButtonClicked(ByVal sender As Object, ByVal e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles DataGridView1.TextBoxButtonClicked
        ' Only the button in the account ID column opens the browser. Each chosen account is
        ' appended as a new row rather than written into the clicked row.
        If e.ColumnIndex = AccountIdColumn.Index Then
            Dim browse As New BrowseForm
            browse.BrowseType = BrowseForm.BrowseTypes.AccountWithNoParent
            If browse.ShowDialog = DialogResult.OK Then
                If Not browse.SelectedObject Is Nothing Then
                    Dim acc As Account = browse.SelectedObject

                    Dim idx As Integer = DataGridView1.Rows.Add()
                    Dim row As DataGridViewRow = DataGridView1.Rows(idx)
                    row.Cells(AccountNoColumn.Index).Value = acc.AccountNo
                    row.Cells(AccountIdColumn.Index).Value = acc.AccountID
                    row.Cells(NamaAkunColumn.Index).Value = acc.AccountName

                End If
            End If
            ' The browse dialog is disposed whether or not an account was chosen.
            browse.Dispose()
        End If
    End Sub

    Private Sub SimpanButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Save closes the form on success, while Next offers to continue with a cleared form.
        Save(False)
    End Sub
    Private Sub LanjutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub
    Private Sub TutupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutupButton.Click
        Me.Close()
    End Sub
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
