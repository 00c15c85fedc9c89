' A dialog for creating, editing and viewing one conversion cost record, with the path chosen by
' the Status property before the form loads. On load, Edit mode reloads the record by its number
' and fills the fields. View mode fills them from a user log entry's old-object XML and disables
' saving. Add mode proposes a generated ID. Typing or leaving the ID field looks the ID up and
' switches to Edit on a match, and Save either inserts or replaces the stored row, then closes
' with OK or clears the form for another entry.
Imports ZENTAVIO
Imports IxroRel.AdoNetOOP
Public Class ConvertionCostForm
    ''' <summary>
    ''' Add, Edit and View pick the load and save paths; None, the initial value, makes Save do
    ''' nothing.
    ''' </summary>
    Public Enum StatusForm
    Add
    Edit
    View
    None
  End Enum
  ''' <summary>
  ''' Raised by the Status setter only when the value changes, and before the new value is stored,
  ''' so handlers must use the event argument rather than reading Status.
  ''' </summary>
  Public Event StatusFormChanged(sender As Object, e As StatusForm)

  ''' <summary>
  ''' User log entry shown in View mode; it is read on load and makes FindData skip its lookup while
  ''' viewing.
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
  ''' In Edit mode only ConvertionCostNo needs to be set beforehand, because Load and Save replace
  ''' this with the stored row when one is found.
  ''' </summary>
  Private _EditedObject As ConvertionCost
  Public Property EditedObject() As ConvertionCost
    Get
      Return _EditedObject
    End Get
    Set(ByVal value As ConvertionCost)
      _EditedObject = value
    End Set
  End Property

  Private _state As StatusForm = StatusForm.None
  ''' <summary>
  ''' Set after a save-and-continue so FormClosing still refreshes the list when the dialog later
  ''' ends with Cancel.
  ''' </summary>
  Private _HasSaved As Boolean = False
  Public Property Status() As StatusForm
    Get
      Return _state
    End Get
    Set(ByVal value As StatusForm)
      If value <> _state Then
        RaiseEvent StatusFormChanged(Me, value)
      End If
      _state = value
    End Set
  End Property

  Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
    ' Cancel means the list is refreshed on closing only if _HasSaved was set.
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Public Overloads Sub SetbuttonBackColor()
    NextButton.BackColor = MainForm.ThemeColor
    SaveButton.BackColor = MainForm.ThemeColor
    CloseButton.BackColor = MainForm.ThemeColor
    ' Transparancy is taken as a percentage, for example 85 gives an opacity of 0.85.
    Me.Opacity = BISFramework.MySettings.Transparancy / 100
  End Sub

  Private Sub CategoryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    Me.Dispose()
  End Sub

  Private Sub CategoryForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' The list is refreshed after a close with OK, which only a successful save sets, or when
    ' costs were saved earlier with save-and-continue.
    If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then BISGlobalFunction.RefreshConvertionCost()
  End Sub

  Private Sub LoadData(obj As ConvertionCost)
    ' Both save buttons follow the user's update permission for this module's form.
    SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.ConvertionCost, ZENTAVIO.AlriVio.Query.ObjectTypes.Form)
    NextButton.Enabled = SaveButton.Enabled

    ConvertionCostIDMultiTypeTextBox.Text = obj.ConvertionCostID
    ConvertionCostNameMultiTypeTextBox.Text = obj.ConvertionCostName
    CostValueMultiTypeTextBox.Text = obj.CostValue.ToString(DecimalFormat)
    ExpenseAccountMultiColumnComboBox.SelectedValue = obj.ExpenseAccountNo
    IsSuspendedCheckBox.Checked = obj.IsSuspended
  End Sub

  ''' <summary>
  ''' Fills the fields from the first ConvertionCost among the deserialized log objects; null, empty
  ''' or type-less lists leave the fields untouched.
  ''' </summary>
  Private Sub LoadLogData(ByVal Allobj As List(Of Object))
    If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
      Dim obj As ConvertionCost = Allobj.OfType(Of ConvertionCost)().FirstOrDefault


      If obj Is Nothing Then Exit Sub
      ConvertionCostIDMultiTypeTextBox.Text = obj.ConvertionCostID
      ConvertionCostNameMultiTypeTextBox.Text = obj.ConvertionCostName
      CostValueMultiTypeTextBox.Text = obj.CostValue.ToString(DecimalFormat)
      ExpenseAccountMultiColumnComboBox.SelectedValue = obj.ExpenseAccountNo
      IsSuspendedCheckBox.Checked = obj.IsSuspended
    End If
  End Sub

  Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    If Not IsInitializing Then SetStatusLoading()
    SetbuttonBackColor()
    SetFormIcon(Me)

    ' The account combo is bound before any record is loaded, so SelectedValue set in LoadData has
    ' items to match.
    BIS25.Binding.BindExpenseAccountToComboBox(Me.ExpenseAccountMultiColumnComboBox, True)


    If _state = StatusForm.Edit Then
      Dim obj As ZENTAVIO.ConvertionCost
      ' Refetched by number so the form shows current data; if no row is found the fields stay
      ' empty and _EditedObject keeps the caller's object.
      obj = SQL.SelectObject(Of ZENTAVIO.ConvertionCost)(BISFramework.DbColumns.ConvertionCostNo, _EditedObject.ConvertionCostNo, "")
      If Not obj Is Nothing Then
        _EditedObject = obj
        LoadData(obj)
      End If
    ElseIf _state = StatusForm.View Then
      If Not _EditedUserLog Is Nothing Then
        If Not _EditedUserLog.OldObject Is Nothing Then
          Dim AllObject As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
          LoadLogData(AllObject)
        End If
        ' Cleared so no stored record is tied to a log view.
        _EditedObject = Nothing
      End If

      SaveButton.Enabled = False
      NextButton.Enabled = SaveButton.Enabled
    ElseIf _state = StatusForm.Add Then
      ' Proposes the next ID from the ID column and its prefix; the user may overwrite it.
      ConvertionCostIDMultiTypeTextBox.Text = SQL.GenerateID(BISFramework.DbTable.ConvertionCost, BISFramework.DbColumns.ConvertionCostID, BISFramework.PrimaryColumns.StrConvertionCost)
    End If
    If Not IsInitializing Then SetStatusReady()

  End Sub

  ''' <summary>
  ''' Edit and None both fall into the last branch and get the edit caption.
  ''' </summary>
  Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
    If e = StatusForm.Add Then
      Me.Text = "Convertion Cost [Baru]"
    ElseIf e = StatusForm.View Then
      Me.Text = "Convertion Cost [View]"
    Else
      Me.Text = "Convertion Cost [Ubah]"
    End If
  End Sub

  Private Sub ClearField()
    ' Prepares the next entry after save-and-continue, with a freshly generated ID.
    ConvertionCostIDMultiTypeTextBox.Text = SQL.GenerateID(BISFramework.DbTable.ConvertionCost, BISFramework.DbColumns.ConvertionCostID, BISFramework.PrimaryColumns.StrConvertionCost)
    ConvertionCostNameMultiTypeTextBox.Clear()
    IsSuspendedCheckBox.Checked = False
    CostValueMultiTypeTextBox.Clear()
    ExpenseAccountMultiColumnComboBox.SelectedIndex = -1

  End Sub

  Private Sub Save(IsNext As Boolean)

    If _state = StatusForm.View Or _state = StatusForm.None Then Exit Sub
    ' Fields are checked in form order; the first empty one gets its warning and focus, and
    ' nothing is saved.
    If ConvertionCostIDMultiTypeTextBox.Text.Trim = "" Then
      ShowConvertionCostIDWarning()
      ConvertionCostIDMultiTypeTextBox.Focus()
      Exit Sub
    ElseIf ConvertionCostNameMultiTypeTextBox.Text.Trim = "" Then
      ShowConvertionCostNameWarning()
      ConvertionCostNameMultiTypeTextBox.Focus()
      Exit Sub
    ElseIf CostValueMultiTypeTextBox.Text.Trim = "" Then
      ShowConvertionCostStandartCostWarning()
      CostValueMultiTypeTextBox.Focus()
      Exit Sub
    ElseIf ExpenseAccountMultiColumnComboBox.SelectedIndex < 0 Then
      ShowConvertionCostAccountWarning()
      ExpenseAccountMultiColumnComboBox.Focus()
      Exit Sub
    End If

    Dim obj As New ConvertionCost
    If _state = StatusForm.Add Then
      ' An ID already in the table is either replaced with a generated one, if the user agrees, or
      ' stops the save with focus on the ID.
      If SQL.CheckCode(BISFramework.DbTable.ConvertionCost, BISFramework.DbColumns.ConvertionCostID, ConvertionCostIDMultiTypeTextBox.Text) Then
        If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
          ConvertionCostIDMultiTypeTextBox.Text = SQL.GenerateID(BISFramework.DbTable.ConvertionCost, BISFramework.DbColumns.ConvertionCostID, BISFramework.PrimaryColumns.StrConvertionCost)
        Else
          ConvertionCostIDMultiTypeTextBox.Focus()
          Exit Sub
        End If
      End If
    Else

      ' The stored row is read again; if it is gone, the user may save it as a new record, which
      ' switches the form to Add. Otherwise the stored row becomes the base, so its fields not
      ' shown here keep their values.
      obj.ConvertionCostNo = _EditedObject.ConvertionCostNo
      Dim dbObj As ZENTAVIO.ConvertionCost
      dbObj = SQL.SelectObject(Of ZENTAVIO.ConvertionCost)(BISFramework.DbColumns.ConvertionCostNo, _EditedObject.ConvertionCostNo, "")
      If dbObj Is Nothing Then
        If ShowReSave() = MsgBoxResult.Yes Then
          Status = StatusForm.Add
        Else
          Exit Sub
        End If
      Else
        _EditedObject = dbObj
        obj = dbObj
      End If
    End If

    If _state = StatusForm.Add Then
      ' Only new records get a generated number and creation stamps; the branch is copied only
      ' when the login user has one.
      obj.ConvertionCostNo = SQL.GenerateNo(BISFramework.DbTable.ConvertionCost, BISFramework.DbColumns.ConvertionCostNo, BISFramework.PrimaryColumns.StrConvertionCost, 5)
      obj.CreatedBy = SQL.LoginUser.UserName
      obj.CreatedOn = Now()
      If Not SQL.LoginUser.BranchNo Is Nothing Then obj.BranchNo = SQL.LoginUser.BranchNo
    End If

    obj.ConvertionCostID = ConvertionCostIDMultiTypeTextBox.Text
    obj.ConvertionCostName = ConvertionCostNameMultiTypeTextBox.Text
    obj.CostValue = CostValueMultiTypeTextBox.Text
    ' SelectedIndex was checked above to be 0 or more before SelectedValue is used here.
    obj.ExpenseAccountNo = ExpenseAccountMultiColumnComboBox.SelectedValue.ToString
    obj.IsSuspended = IsSuspendedCheckBox.Checked

    obj.UpdateBy = SQL.LoginUser.UserName
    obj.UpdateOn = Now()

    Dim retVal As Boolean = False


    Dim AllObj As New List(Of ConvertionCost)
    ' Add inserts directly; Edit deletes the previous row through the stored procedure, passing
    ' xe, and then saves the new version with that same xe variable.
    If _state = StatusForm.Add Then
      retVal = SQL.SaveConvertionCost(obj, Nothing, True)
    Else
      Dim xe As System.Xml.Linq.XElement = Nothing

      AllObj.Add(_EditedObject)


      SQL.DeleteConvertionCostWithSP(AllObj, xe, False)

      retVal = SQL.SaveConvertionCost(obj, xe, False)
    End If


    If retVal Then
      ' Save-and-continue asks whether to keep entering: Yes marks _HasSaved, switches to Add and
      ' clears the fields; No closes with OK.
      If IsNext Then

        If ShowSaveAndContinue() = MsgBoxResult.Yes Then
          _HasSaved = True
          Status = StatusForm.Add
          _EditedObject = Nothing
          ClearField()
        Else
          Me.DialogResult = Windows.Forms.DialogResult.OK
          Me.Close()
          Exit Sub
        End If
      Else
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
      End If
    Else
      ' On failure the form stays open with the entries unchanged.
      ShowSaveFailed()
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

  ''' <summary>
  ''' Looks up the typed ID and, on a match, switches to Edit and loads that record. It skips the
  ''' lookup while editing if the ID matches the current record, ignoring case and outer spaces (for
  ''' example "cc01 " against "CC01"), and while viewing a log entry.
  ''' </summary>
  Private Sub FindData()
    If _state = StatusForm.Edit Then
      If _EditedObject.ConvertionCostID.ToUpper.Trim = ConvertionCostIDMultiTypeTextBox.Text.Trim.ToUpper Then Exit Sub
    ElseIf _state = StatusForm.View Then
      If Not _EditedUserLog Is Nothing Then Exit Sub
    End If
    Dim obj As ZENTAVIO.ConvertionCost
    ' No match leaves the form and state unchanged, so a new ID typed in Add mode is still saved
    ' as an insert.
    obj = SQL.SelectObject(Of ZENTAVIO.ConvertionCost)(BISFramework.DbColumns.ConvertionCostID, ConvertionCostIDMultiTypeTextBox.Text.Trim, "")
    If Not obj Is Nothing Then
      Status = StatusForm.Edit
      _EditedObject = obj
      LoadData(obj)
    End If

  End Sub

  Private Sub ConvertionCostIDMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ConvertionCostIDMultiTypeTextBox.KeyPress


    ' The Enter key (character 13) runs the same lookup as leaving the field.
    If e.KeyChar = Chr(13) Then
      FindData()
    End If
  End Sub

  Private Sub ConvertionCostIDMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles ConvertionCostIDMultiTypeTextBox.LostFocus

    FindData()
  End Sub

  Private Sub ConvertionCostIDMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles ConvertionCostIDMultiTypeTextBox.TextChanged

  End Sub
End Class
