' Provides a dialog for adding, editing or viewing a single sales team, where the only editable
' field is the team name. The Status property drives the mode: its change event sets the window
' title, Load fills the text box according to the mode, and Save reads the same mode to choose
' between inserting and replacing a record. The caller sets EditedObject or EditedUserLog and
' Status before showing the form. Closing refreshes the team list through RefreshSalesTeam when a
' save has happened.
Imports IxroRel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Public Class SalesTeamForm
#Region "Class Member Declarations"
    Private _EditedObject As SalesTeam
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Starts as None, which makes Save do nothing until the caller sets a mode.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only by save-and-continue, so that closing with the close button still refreshes the
    ''' list after earlier saves.
    ''' </summary>
    Private _HasSaved As Boolean = False
#End Region

#Region "Class Property Declarations"
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject() As SalesTeam
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As SalesTeam)
            _EditedObject = value
        End Set
    End Property

#End Region

#Region "Class Function"

    Sub SetbuttonBackColor()
        SaveButton.BackColor = My.Forms.MainForm.ThemeColor
        CloseButton.BackColor = My.Forms.MainForm.ThemeColor
        NextButton.BackColor = My.Forms.MainForm.ThemeColor
        ' The setting is treated as a percentage, so a value of 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100

    End Sub
#End Region

#Region "Custom Event Declarations"
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _State is updated, so handlers must read the new mode
            ' from e, not from Status. Assigning the current value again raises nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property


#End Region

#Region "Button Event Handlers"

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub SalesTeamForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub SalesTeamForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The caller's list is refreshed when a save closes with OK, or when teams were saved
        ' earlier through save-and-continue, even if the form is then closed with Tutup.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshSalesTeam()
        End If
    End Sub

    Private Sub SalesTeamForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        If _State = StatusForm.Edit Then

            ' Both buttons follow the update permission, so a user without it can open the team
            ' but cannot save it.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Team, Query.ObjectTypes.Master)
            NextButton.Enabled = SaveButton.Enabled

            If Not _EditedObject Is Nothing Then
                ' The team is re-read by its number to show current data. If the row is not found,
                ' the object passed in by the caller is kept.
                Dim LoadedObj As SalesTeam = SQL.SelectObject(Of SalesTeam)(DbColumns.SalesTeamNo, _EditedObject.SalesTeamNo, "")
                If LoadedObj IsNot Nothing Then
                    _EditedObject = LoadedObj
                End If
                Me.TeamNameMultiTypeTextBox.Text = _EditedObject.SalesTeamName
            End If

        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' The log's old object is stored as XML and rebuilt into a list, and only the
                    ' first SalesTeam in it is shown.
                    Dim AL As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(AL)
                End If

                ' Cleared so that nothing in View mode refers back to a live record.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled

        End If
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub LoadLogData(ByVal ALLobj As List(Of Object))
        If Not ALLobj Is Nothing AndAlso ALLobj.Count > 0 Then

            Dim Obj As SalesTeam = Nothing

            Obj = ALLobj.OfType(Of SalesTeam).FirstOrDefault

            If Obj Is Nothing Then
                Return
            End If

            Me.TeamNameMultiTypeTextBox.Text = Obj.SalesTeamName

        End If
    End Sub

    Private Sub SalesTeamForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Team [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Team [View]"
        Else : Me.Text = "Team [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ClearField()
        Me.TeamNameMultiTypeTextBox.Text = ""
        Me.TeamNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' View and None are read-only modes, so nothing is validated or saved in them.
        If Not _State = StatusForm.View And Not _State = StatusForm.None Then
            'validating
            If Me.TeamNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowTeamNameWarning()
                Me.TeamNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            'convert into object
            Dim Item As New SalesTeam
            If _State = StatusForm.Add Then
                ' Only a new team gets a generated number. An edited team keeps its own number.
                Item.SalesTeamNo = SQL.GenerateNo(DbTable.SalesTeam, DbColumns.SalesTeamNo)
            Else
                Item.SalesTeamNo = _EditedObject.SalesTeamNo

                ' The record is fetched again so that the save works from the latest stored values
                ' rather than those loaded when the form opened.
                Dim IT As SalesTeam = SQL.SelectObject(Of SalesTeam)(DbColumns.SalesTeamNo, _EditedObject.SalesTeamNo)
                If IT Is Nothing Then
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        ' The record has disappeared since it was loaded. If the user agrees, the
                        ' mode switches to Add but Item keeps the old number, so the team is
                        ' inserted again under that number.
                        Status = StatusForm.Add
                    Else : Exit Sub
                    End If
                Else : _EditedObject = IT
                    Item = IT
                End If
            End If

            Item.SalesTeamName = Me.TeamNameMultiTypeTextBox.Text
            ' Commission settings are reset to empty, with no formula, on every save in both
            ' modes.
            Item.Commission = ""
            Item.UseFormula = False
            Item.CommissionFormula = ""

            'save to database
            Dim Result As Boolean = False
            Dim ListSalesTeam As New List(Of SalesTeam)
            If _State = StatusForm.Add Then
                Result = SQL.SaveSalesTeam(Item, Nothing, True)
            Else : Dim Message As XElement = Nothing
                ListSalesTeam.Add(Item)
                ' An edit replaces the record by deleting it and then saving it again, passing the
                ' same Message to both calls. If the delete fails, Result stays False and the
                ' save-failed message is shown.
                If SQL.DeleteSalesTeamWithSP(ListSalesTeam, Message, False) Then
                    Result = SQL.SaveSalesTeam(Item, Message, False)
                End If
            End If

            If Result Then
                If IsNext Then
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        _HasSaved = True
                        ' Continuing resets the form to Add mode with a cleared field, so the next
                        ' save creates another team.
                        Status = StatusForm.Add
                        _EditedObject = Nothing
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
                Call MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub
#End Region

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        ' Identical to Save except that, after a successful save, the user is asked whether to
        ' keep adding teams.
        Save(True)
    End Sub
End Class
