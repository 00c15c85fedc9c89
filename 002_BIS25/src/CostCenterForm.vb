Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class CostCenterForm
    Dim _EditedObject As CostCenter
    Dim _EditedUserLog As UserLog

    ''' <summary>
    ''' kumpulan status yang ada pada form ini
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' A caller must set Status to Add or Edit before showing the form. In None or View, Save does
    ''' nothing.
    ''' </summary>
    Dim _State As StatusForm = StatusForm.None
    Private _HasSaved As Boolean = False

    Public Sub SetbuttonBackColor()
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Dim WarnaTheme As Color = MainForm.ThemeColor
        ' Transparancy is a percentage, so 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

#Region "For Status Form"
    ''' <summary>
    ''' status dari form
    ''' </summary>
    ''' <remarks></remarks>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    ''' <summary>
    ''' melihat status form apakah ini view atau entry atau yang lainnya
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Status() As StatusForm
        Set(ByVal value As StatusForm)
            ' The event fires before _State changes, so handlers get the new value in e while
            ' Status still returns the old one. Setting the same value raises nothing.
            If Not (value = _State) Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value

        End Set
        Get
            Return _State
        End Get
    End Property
#End Region

#Region "PROPERTIES"
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal EditedUserLog As UserLog)
            _EditedUserLog = EditedUserLog
        End Set
    End Property
    Public Property EditedObject() As CostCenter
        Get
            Return _EditedObject
        End Get
        Set(ByVal EditedObject As CostCenter)
            _EditedObject = EditedObject
        End Set
    End Property
#End Region

#Region "Form Event"

    Private Sub CostCenterForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed once it closes, so it cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub CostCenterForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' RefreshCostCenter runs after a successful save. The Close button sets Cancel, so it
        ' skips the refresh unless cost centers were saved earlier with save-and-continue.
        If DialogResult = DialogResult.OK OrElse _HasSaved Then
            RefreshCostCenter()
        End If
    End Sub

    Private Sub CostCenterForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim Allobj As List(Of Object)

        If Not IsInitializing Then SetStatusLoading()

        SetFormIcon(Me)
        SetbuttonBackColor()

        ' Edit needs _EditedObject set before Load. Next follows Save's permission.
        If _State = StatusForm.Edit Then
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.CostCenter, BISFramework.Query.ObjectTypes.DBFunction)
            NextButton.Enabled = SaveButton.Enabled

            CostCenterNameMultiTypeTextBox.Text = _EditedObject.CostCenterName

        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    Allobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(Allobj)
                End If
                ' _EditedObject is cleared in view mode only when a log is present.
                _EditedObject = Nothing
            End If

            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If

        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        Dim _object As CostCenter

        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
            ' Only the first CostCenter in the list is used. An empty list or one without a
            ' CostCenter leaves the textbox unchanged.
            _object = TryCast(Allobj.OfType(Of CostCenter).FirstOrDefault, CostCenter)

            If _object Is Nothing Then Exit Sub

            CostCenterNameMultiTypeTextBox.Text = _object.CostCenterName
        End If
    End Sub

    Private Sub CostCenterForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Cost Center [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Cost Center [View]"
        Else
            Me.Text = "Cost Center [Ubah]"
        End If
    End Sub

#End Region

#Region "Function"
    Private Sub ClearField()
        CostCenterNameMultiTypeTextBox.Clear()
        CostCenterNameMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' save variabel
    ''' </summary>
    ''' <param name="IsNext">apakah habis save langsung entry lagi</param>
    ''' <param name="navigator">apakah save ini dilakukan oleh save navigator atau bukan</param>
    ''' <remarks></remarks>
    Private Sub Save(ByVal IsNext As Boolean, Optional ByVal navigator As Boolean = False)
        Dim saveresult As Boolean
        Dim newObj As CostCenter
        Dim EditedObj As CostCenter

        If Not _State = StatusForm.View And Not _State = StatusForm.None Then
            'jika ada isian yang diwajibkan di properti isnotnullable TRUE maka:

            If CostCenterNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowCostCenterNameWarning()
                CostCenterNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            newObj = New CostCenter
            saveresult = False
            If _State = StatusForm.Add Then
                newObj.CostCenterNo = SQL.GenerateNo(DbTable.CostCenter, DbColumns.CostCenterNo)
            Else
                newObj.CostCenterNo = _EditedObject.CostCenterNo

                'check if object is already deleted by another user
                EditedObj = SQL.SelectObject(Of CostCenter)(DbColumns.CostCenterNo, _EditedObject.CostCenterNo, "")

                ' The record was deleted by another user. On Yes, the state becomes Add so the
                ' insert branch below runs, but the old CostCenterNo is kept. On No, nothing is
                ' saved.
                If EditedObj Is Nothing Then
                    If MessageBox.ShowReSave() = vbYes Then
                        Status = StatusForm.Add
                    Else : Exit Sub
                    End If
                Else

                    ' The save starts from the current database copy, so any field other than the
                    ' name comes from the database rather than from the object the form was opened
                    ' with.
                    _EditedObject = EditedObj
                    'REASSIGN OBJECT UNTUK DI EDIT TO EDITED OBJECT (DB)
                    newObj = EditedObj

                End If

            End If
            newObj.CostCenterName = CostCenterNameMultiTypeTextBox.Text
            If _State = StatusForm.Add Then
                saveresult = SQL.SaveCostCenter(newObj, Nothing, True)
            Else
                Dim olds As New List(Of CostCenter)
                Dim logXml As XElement = Nothing
                olds.Add(_EditedObject)
                ' Editing deletes the stored row and saves the new object under the same number.
                ' logXml starts as Nothing and is passed from the delete call to the save call, so
                ' these two calls must stay in this order. The save runs only when the delete
                ' succeeded, in the transaction the delete opened; a failed save rolls both back.
                saveresult = SQL.DeleteCostCenterWithSP(olds, logXml, False) AndAlso
                             SQL.SaveCostCenter(newObj, logXml, False)
            End If
            ' The Try covers only the handling of the result, not the SQL calls above.
            Try
                If saveresult Then
                    If IsNext Then
                        If MessageBox.ShowSaveAndContinue() = vbYes Then
                            _HasSaved = True
                            ' Switching to Add and clearing _EditedObject makes the next save
                            ' generate a fresh number.
                            Status = StatusForm.Add
                            _EditedObject = Nothing
                            ClearField()
                        Else : Me.DialogResult = DialogResult.OK : Me.Close()
                        End If
                    Else : Me.DialogResult = DialogResult.OK : Me.Close()
                    End If
                Else : MessageBox.ShowSaveFailed()
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
#End Region

#Region "Button Action"
    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        Save(True)

    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
#End Region

End Class
