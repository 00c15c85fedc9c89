''' <summary>
''' Edits a single production department's name in one of three modes. Add creates a new record,
''' Edit rewrites an existing one, and View shows a read-only snapshot from a user-log entry. The
''' Status property drives the window title through the StatusFormChanged event, and Load uses the
''' mode to pick what to display and which buttons to enable. Save and Save-and-next both go through
''' Save. Closing after any successful save refreshes the category list before the form disposes
''' itself.
''' </summary>
Public Class ProductionDepartmentForm
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Public Enum StatusForm As Integer
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' Starts as None, so Save does nothing until a caller sets Status to Add or Edit.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set by a save-and-next. A later close with Cancel still triggers the refresh in FormClosing.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Property EditedUserLog As ZENTAVIO.UserLog

    Public Property EditedObject As ZENTAVIO.ProductionDepartment
    Public Property IsDialog As Boolean = False
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires only on a real change and before _state is updated, so handlers must
            ' use the passed value rather than Status. Setting Add twice sets the title once.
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
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Refreshes when the final save closed with OK, or when an earlier save-and-next stored
        ' data even though the user then pressed Close.
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshCategory()
        End If
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loading and ready status calls are skipped while the form is still initializing.
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)

        If _IsDialog Then
            NextButton.Enabled = False
        End If
        If _state = StatusForm.Edit Then
            ' Save is allowed only when the update-permission check passes, and Next also requires
            ' that the form is not a dialog.
            SaveButton.Enabled = SQL.CanUpdate(13, ZENTAVIO.AlriVio.Query.ObjectTypes.Form)
            NextButton.Enabled = SaveButton.Enabled AndAlso Not _IsDialog
            Me.ProductionDepartmentNameMultiTypeTextBox.Text = _EditedObject.ProductionDepartmentName
        ElseIf _state = StatusForm.View Then
            ' In View mode the field is filled from the log's old serialized object, not from
            ' EditedObject, which is then cleared. Both buttons stay disabled.
            If IsNothing(_EditedUserLog) = False Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim xobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(xobj)
                End If
                _EditedObject = Nothing
            End If

            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If
        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub LoadLogData(Allobj As List(Of Object))
        ' Null or empty lists, or lists with no ProductionDepartment, leave the text box
        ' unchanged. Only the first matching item is used.
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim CmpObj = Allobj.OfType(Of ZENTAVIO.ProductionDepartment).FirstOrDefault
            If CmpObj Is Nothing Then
                Return
            End If
            Me.ProductionDepartmentNameMultiTypeTextBox.Text = CmpObj.ProductionDepartmentName
        End If
    End Sub

    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Production Department [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Production Department [View]"
        Else
            ' Edit and None both show the edit title.
            Me.Text = "Production Department [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        Me.ProductionDepartmentNameMultiTypeTextBox.Clear()
        Me.ProductionDepartmentNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' View and None modes never save.
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            ' A blank or whitespace-only name is rejected before any database call.
            If Me.ProductionDepartmentNameMultiTypeTextBox.Text.Trim = "" Then
                ShowCategoryNameWarning()
                Me.ProductionDepartmentNameMultiTypeTextBox.Focus()

                Return
            End If

            '=================Save======================
            Dim ProductionDepartment As New ProductionDepartment
            If _state = StatusForm.Add Then
                ProductionDepartment.ProductionDepartmentNo = SQL.GenerateNo(ZENTAVIO.AlriVio.DbTable.ProductionDepartment, ZENTAVIO.AlriVio.DbColumns.ProductionDepartmentNo)
            Else
                ProductionDepartment.ProductionDepartmentNo = Me.EditedObject.ProductionDepartmentNo


                ' Reloads the record from the database so that fields other than the name keep
                ' their stored values. Only the name is overwritten below.
                Dim ResComp As ProductionDepartment = SQL.SelectObject(Of ProductionDepartment)(ZENTAVIO.AlriVio.DbColumns.ProductionDepartmentNo, Me.EditedObject.ProductionDepartmentNo, "")
                If ResComp Is Nothing Then
                    Dim ResultM As MsgBoxResult = ShowReSave()
                    If ResultM = MsgBoxResult.Yes Then
                        ' If the record no longer exists and the user agrees, the mode switches to
                        ' Add. The object keeps EditedObject's number, so it is then saved through
                        ' the Add branch at 141 under that old number.
                        Status = StatusForm.Add
                    Else
                        Return
                    End If
                Else
                    _EditedObject = ResComp
                    ProductionDepartment = ResComp
                End If
            End If
            ProductionDepartment.ProductionDepartmentName = Me.ProductionDepartmentNameMultiTypeTextBox.Text


            Dim ressave As Boolean = False

            Dim OldProductionDepartmentList As New List(Of ProductionDepartment)
            If _state = StatusForm.Add Then
                ressave = SQL.SaveProductionDepartment(ProductionDepartment, Nothing, True)
            Else
                ' Edit replaces the record: the old row is deleted and the new one saved, with
                ' xTrans passed to both calls.
                Dim xTrans As XElement = Nothing
                OldProductionDepartmentList.Add(Me.EditedObject)
                SQL.DeleteProductiomDepartmentWithSP(OldProductionDepartmentList, xTrans, False)
                ressave = SQL.SaveProductionDepartment(ProductionDepartment, xTrans, False)
            End If

            If ressave Then
                If IsNext Then
                    ' On Yes the form stays open in Add mode with a cleared field. On No it closes
                    ' with OK, as a plain Save does.
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                ' A failed save leaves the form open with its input intact.
                ShowSaveFailed()
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub
End Class
