' A dialog for adding, editing or viewing one Template's message text. The Status property sets
' the mode: changing it raises StatusFormChanged, which retitles the form, and Load reads the mode
' once to enable the save buttons and fill the text box from EditedObject or from the old object
' stored in EditedUserLog. Save and Next both call Save, which checks the text, writes the record,
' then either closes with OK or resets to Add mode for another entry. Status and EditedObject must
' be set before the form loads.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Control
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Data
Imports IxroRel
Imports IxroRel.Linq
Imports IxroRel.Extensions
Imports ZENTAVIO.AlriVio.Laporan
Imports IxroRel.Control
Imports System.Xml.Linq

Public Class TemplateForm

    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Public Event StatusFormChanged(sender As Object, e As StatusForm)
    Public Property EditedUserLog As UserLog
    Public Property EditedObject As Template
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only when the user continues after a save-and-next, so closing through Cancel still
    ''' refreshes the list.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Public Property Status As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _state is updated, so handlers must read the new mode
            ' from e rather than from Status.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor

        ' Transparancy is treated as a percentage, e.g. 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The list is refreshed after a save that closes with OK, or when records were saved
        ' through save-and-continue before the Close button (which sets Cancel).
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshTemplate()
        End If
    End Sub

    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        SetbuttonBackColor()
        SetFormIcon(Me)

        ' Add mode loads nothing and leaves the buttons as designed. Edit mode enables saving only
        ' when the user has update rights on templates.
        If _state = StatusForm.Edit Then
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Template, Query.ObjectTypes.Feature)
            NextButton.Enabled = SaveButton.Enabled
            TemplateMultiTypeTextBox.Text = _EditedObject.Messages
        ElseIf _state = StatusForm.View Then
            If EditedUserLog IsNot Nothing Then
                If EditedUserLog.OldObject IsNot Nothing Then
                    ' View mode shows the logged old version, rebuilt from its serialized XML. The
                    ' form stays read-only.
                    Dim Allobj = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(Allobj)
                End If
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim Obj As Template

            ' Only the first Template in the list is used. An empty list, or one without a
            ' Template, leaves the text box unchanged.
            Obj = Allobj.OfType(Of Template).FirstOrDefault
            If Obj Is Nothing Then Exit Sub

            TemplateMultiTypeTextBox.Text = Obj.Messages
        End If
    End Sub


    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Template [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Template [View]"
        Else
            ' Edit and None both fall here and get the edit title.
            Me.Text = "Template [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        TemplateMultiTypeTextBox.Clear()
        TemplateMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' In View or None mode a click does nothing.
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            If TemplateMultiTypeTextBox.Text.Trim = "" Then
                ShowMessageWarning()
                TemplateMultiTypeTextBox.Focus()
                Exit Sub
            End If

            Dim obj As New Template
            If _state = StatusForm.Add Then
                ' The next free number is narrowed to a Byte.
                obj.TemplateID = CByte(SQL.GenerateNo(DbTable.Template, DbColumns.TemplateID))
            Else
                obj.TemplateID = EditedObject.TemplateID
                ' The stored row is re-read. If it no longer exists, the user may re-save it as a
                ' new record: Status becomes Add, but obj keeps the old ID.
                Dim Temp = SQL.SelectObject(Of Template)(DbColumns.TemplateID, EditedObject.TemplateID, "")
                If Temp Is Nothing Then
                    If ShowReSave() = vbYes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    EditedObject = Temp
                    ' The fresh copy replaces obj, so its other fields are kept and only Messages
                    ' is overwritten below.
                    obj = Temp
                End If
            End If
            obj.Messages = TemplateMultiTypeTextBox.Text

            Dim successfullysaved As Boolean = False
            Dim ListofObj As New List(Of Template)
            If _state = StatusForm.Add Then
                successfullysaved = SQL.SaveTemplate(obj, Nothing, True)
            Else
                ' Editing deletes the current record and saves the new one. The XElement from the
                ' delete call is handed on to the save call.
                Dim data As XElement = Nothing
                ListofObj.Add(EditedObject)
                SQL.DeleteTemplateWithSP(ListofObj, data, False)
                successfullysaved = SQL.SaveTemplate(obj, data, False)
            End If

            If successfullysaved Then
                If IsNext Then
                    ' Yes keeps the form open in Add mode with a cleared field. No closes it as a
                    ' normal save.
                    If ShowSaveAndContinue() = vbYes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                ShowSaveFailed()
            End If
        End If
    End Sub
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub


End Class
