' Adds, edits or shows a therapist record in a dialog, choosing its behaviour from Status, which
' the caller must set (with EditedObject or EditedUserLog) before the form loads. Load binds the
' status combo box and then fills the fields either from EditedObject or from a user log's old
' object deserialized from XML. Save checks the name and status, then either inserts a Therapyst
' under a newly generated number or, when editing, re-reads the stored row, deletes it and saves
' it again. Closing with OK, or after any save-and-continue, calls RefreshTherapist.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Control

Public Class TherapystForm
    Private _EditedUserLog As UserLog
    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Private _EditedObject As Therapyst
    ''' <summary>
    ''' Set to True only when the user chooses to continue after a save, so FormClosing still
    ''' refreshes the list even if the dialog later ends with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Property EditedObject As Therapyst
        Get
            Return _EditedObject
        End Get
        Set(value As Therapyst)
            _EditedObject = value
        End Set
    End Property

    Public Sub SetbuttonBackColor()
        Me.DiscountFormulaButton.BackColor = MainForm.ThemeColor
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is divided by 100, so a value of 85 gives an opacity of 0.85.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
      
    End Sub


#Region "Status Form"
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Starts at None, in which Save does nothing and Load fills no fields.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ' Declare a StatusFormChangedEventHandler event handler type.
    Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As StatusForm)
    ' Declare a StatusFormChanged event.
    Public Event StatusFormChanged As StatusFormChangedEventHandler

    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State changes, so a handler reading Status still sees the
            ' old value and gets the new one as e. Assigning the current value raises nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
#End Region

  
    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Every status other than Add, including View and None, gets the edit title.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Therapist [Baru]"
        Else
            Me.Text = "Therapist [Ubah]"

        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ClearField()
        Me.CategoryNameMultiTypeTextBox.Text = ""
      
        Me.IsSuspendCheckBox.Checked = False
  
        Me.CategoryNameMultiTypeTextBox.Focus()
 
        ' With no status selected, the next Save stops at its status check until the user picks
        ' one again.
        Me.TherapystStatusMultiColumnComboBox.SelectedIndex = -1
    End Sub

    Private Sub Save(IsNext As Boolean)
        ' Only Add and Edit reach the save logic. View and None fall through without any message.
        If Not _State = StatusForm.View And Not _State = StatusForm.None Then
            If Me.CategoryNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowTherapistNameWarning()
                Me.CategoryNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If Me.TherapystStatusMultiColumnComboBox.SelectedIndex = -1 Then
                MessageBox.ShowTherapystStatusWarning()
                Me.TherapystStatusMultiColumnComboBox.Focus()
                Exit Sub
            End If
            
            Dim obj As New Therapyst
            If _State = StatusForm.Add Then
                obj.TherapystNo = SQL.GenerateNo(DbTable.Therapyst, DbColumns.TherapystNo)
            Else
                obj.TherapystNo = _EditedObject.TherapystNo

                ' Edit re-reads the row by its number. If no row is found, answering Yes switches
                ' to Add so the steps below insert obj, which keeps the old number. Answering No
                ' jumps to EndProc without saving.
                Dim ObjTest = SQL.SelectObject(Of Therapyst)(DbColumns.TherapystNo, _EditedObject.TherapystNo, "")
                If ObjTest Is Nothing Then
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else : GoTo EndProc
                    End If
                Else
                    ' The stored row becomes the base object, so its properties not set below keep
                    ' their stored values.
                    _EditedObject = ObjTest
                    obj = ObjTest
                End If
            End If
            obj.IsSuspend = Me.IsSuspendCheckBox.Checked
            obj.TherapystName = Me.CategoryNameMultiTypeTextBox.Text
            obj.Commission = Me.DiscountFormulaMultiTypeTextBox.Text
            ' SelectedValue is converted to Byte, the type TherapystStatusNo receives here.
            obj.TherapystStatusNo = CType(Me.TherapystStatusMultiColumnComboBox.SelectedValue, Byte)
          
            Dim Success As Boolean = False
            Dim ListObj As New List(Of Therapyst)
            If _State = StatusForm.Add Then
                Dim xmlAdd As XElement = Nothing
                Success = SQL.SaveTherapist(obj, xmlAdd, True)
            Else

                Dim xmlDel As XElement = Nothing
                ListObj.Add(obj)
                ' An edit is a delete followed by a save that share xmlDel. Because of AndAlso,
                ' the save is skipped when the delete fails, and Success stays False.
                Success = SQL.DeleteTherapistWithSP(ListObj, xmlDel, False) AndAlso
                          SQL.SaveTherapist(obj, xmlDel, False)
            End If
            If Success Then
                If IsNext Then
                    ' Answering Yes keeps the form open in Add mode with cleared fields for the
                    ' next record. Answering No closes the form with OK.
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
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
                MessageBox.ShowSaveFailed()
            End If

EndProc:

        End If
    End Sub


    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub


    Sub LoadData()
        ' Save and Next follow the update permission returned by CanUpdate. Next always mirrors
        ' Save.
        Me.SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Therapist, ObjectTypes.Warehouse)
        Me.NextButton.Enabled = SaveButton.Enabled
        Me.CategoryNameMultiTypeTextBox.Text = _EditedObject.TherapystName
 
        Me.IsSuspendCheckBox.Checked = _EditedObject.IsSuspend
        Me.DiscountFormulaMultiTypeTextBox.Text = _EditedObject.Commission

        Me.TherapystStatusMultiColumnComboBox.SelectedValue = _EditedObject.TherapystStatusNo


    End Sub
    Private Sub LoadLogData(Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' Only the first Therapyst in the list is used and other types are ignored. A null or
            ' empty list leaves the fields as they are.
            Dim obj As Therapyst = Allobj.OfType(Of Therapyst).FirstOrDefault
            If obj Is Nothing Then Exit Sub

            Me.CategoryNameMultiTypeTextBox.Text = obj.TherapystName

            Me.IsSuspendCheckBox.Checked = obj.IsSuspend
            Me.DiscountFormulaMultiTypeTextBox.Text = obj.Commission

            Me.TherapystStatusMultiColumnComboBox.SelectedValue = obj.TherapystStatusNo
        End If
    End Sub

    Private Sub WarehouseForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Loading and ready status are set only when IsInitializing is False.
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        BindTherapystStatusToComboBox(Me.TherapystStatusMultiColumnComboBox)
        ' Preselects the first status for Add. Edit and View then overwrite it through
        ' SelectedValue.
        Me.TherapystStatusMultiColumnComboBox.SelectedIndex = 0
        If _State = StatusForm.Edit Then
            LoadData()
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' The logged old object is stored as XML text and rebuilt into a list using
                    ' ListType.
                    Dim ListObj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(ListObj)
                End If
            End If

            ' View mode disables both save buttons, which makes the form read-only apart from its
            ' fields.
            Me.SaveButton.Enabled = False
            Me.NextButton.Enabled = False
        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub

    
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub WarehouseForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The therapist list is refreshed after a successful save, also when records were saved
        ' through save-and-continue before Tutup.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then RefreshTherapist()

    End Sub

    Private Sub ShowFormulaEditor(txt As MultiTypeTextBox)
        Dim frm As New FormulaEditorForm

        ' The editor's text replaces the textbox content only when the editor returns OK. The
        ' editor is disposed in either case.
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

            txt.Text = frm.RichTextBox1.Text
        End If
        frm.Dispose()

    End Sub

    Private Sub DiscountFormulaButton_Click(sender As Object, e As EventArgs) Handles DiscountFormulaButton.Click
        ShowFormulaEditor(DiscountFormulaMultiTypeTextBox)
    End Sub

    Private Sub TherapystForm_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

    End Sub
End Class
