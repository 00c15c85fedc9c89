' Runs the dialog that adds, edits or views one account record, with the Status property choosing
' the mode. Callers set Status, and EditedObject or EditedUserLog, before showing the form,
' because Load reads _State to decide whether to re-read the account, replay a logged snapshot or
' generate a new ID. Save checks the fields and builds an Account. A new account is inserted; in
' every other mode the stored row is deleted and the account is saved again. Typing or leaving the
' account ID field can switch the form to editing an existing account. Closing after a successful
' save calls RefreshAccount.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Public Class AccountForm


#Region "Define and implement Edit User Log "
  ''' <summary>
  ''' In View mode its OldObject holds the serialized snapshot that Load replays. While it is set,
  ''' FindData does no lookup in View mode.
  ''' </summary>
  Private _EditedUserLog As UserLog
  Public Property EditedUserLog As UserLog
    Get
      Return _EditedUserLog
    End Get
    Set(value As UserLog)
      _EditedUserLog = value
    End Set
  End Property
#End Region

#Region "Define and implement Edited Object "
  ''' <summary>
  ''' In Edit mode Load only uses its AccountNo to fetch the stored row again. Save replaces it with
  ''' a clone of the stored row before deleting, and Next clears it.
  ''' </summary>
  Private _EditedObject As Account
  Public Property EditedObject As Account
    Get
      Return _EditedObject
    End Get
    Set(value As Account)
      _EditedObject = value
    End Set
  End Property
#End Region
  ''' <summary>
  ''' Opacity comes from a percentage setting, so a Transparancy of 85 gives an Opacity of 0.85.
  ''' </summary>
  Public Sub SetbuttonBackColor()
    NextButton.BackColor = MainForm.ThemeColor
    SaveButton.BackColor = MainForm.ThemeColor
    CloseButton.BackColor = MainForm.ThemeColor
    Me.Opacity = MySettings.Transparancy / 100
  End Sub
  ''' <summary>
  ''' LoadData and LoadLogData use the same DecimalFormat when they write Balance, so the typed and
  ''' loaded values share one format.
  ''' </summary>
  Public Sub SetCurrencyFormat()
    BalanceMultiTypeTextBox.FormatString = DecimalFormat
  End Sub
#Region "Define and implement Status form "
  ''' <summary>
  ''' Any value other than Add or View gives the form the edit title. In Save, every value except
  ''' View and None passes validation, and every value except Add takes the delete-then-save path.
  ''' </summary>
  Public Enum StatusForm
    Add = 0
    Edit = 1
    View = 2
    None = 3
    Delete = 4
  End Enum

  ''' <summary>
  ''' The form starts as None, so Save does nothing until a caller picks a mode.
  ''' </summary>
  Private _State As StatusForm = StatusForm.None
  ''' <summary>
  ''' Set after a successful Next save, so FormClosing still refreshes when the dialog later closes
  ''' with Cancel.
  ''' </summary>
  Private _HasSaved As Boolean = False
  Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
  Public Property Status As StatusForm
    Get
      Return _State
    End Get
    Set(value As StatusForm)
      ' The event fires before _State changes, so handlers must read the new value from e rather
      ' than from Status. Assigning the current value raises no event.
      If value <> _State Then
        RaiseEvent StatusFormChanged(Me, value)
      End If
      _State = value
    End Set
  End Property
  ''' <summary>
  ''' The form disposes itself on close, so each opening needs a new instance.
  ''' </summary>
  Private Sub AccountForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
    Me.Dispose()
  End Sub
  Private Sub AccountForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
    If e = StatusForm.Add Then
      Me.Text = "Akun [Baru]"
    ElseIf e = StatusForm.View Then
      Me.Text = "Akun [View]"
    Else
      Me.Text = "Akun [Ubah]"
    End If
  End Sub
#End Region
  Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub LoadData(obj As Account)
    ' Permissions are applied before the null check, so a missing account still leaves Save and
    ' Next in the right state.
    SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Akun, Query.ObjectTypes.Account)
    NextButton.Enabled = SaveButton.Enabled
    If obj Is Nothing Then
      Exit Sub
    End If

    AccountNoMultiTypeTextBox.Text = obj.AccountID
    AccountNameMultiTypeTextBox.Text = obj.AccountName
    AccountTypeIDMultiColumnComboBox.SelectedValue = obj.AccountTypeNo
    IsProductionCheckBox.Checked = obj.IsProduction
    If _EditedObject.ParentAccountNo <> Nothing Then
      SubAccountMultiColumnComboBox.SelectedValue = obj.ParentAccountNo
    Else
      SubAccountMultiColumnComboBox.SelectedIndex = -1
    End If
    IsSuspendCheckBox.Checked = obj.IsSuspended
    BalanceMultiTypeTextBox.Text = obj.Balance.ToString(DecimalFormat)
    DescriptionMultiTypeTextBox.Text = obj.Description
  End Sub
  ''' <summary>
  ''' Takes the first Account in the deserialized list. Unlike LoadData it leaves the buttons alone,
  ''' and it keeps the parent combo unchanged when the snapshot has no parent.
  ''' </summary>
  Private Sub LoadLogData(Allobj As List(Of Object))
    If Allobj Is Nothing OrElse Allobj.Count <= 0 Then
      Exit Sub
    End If

    Dim obj As Account = Allobj.OfType(Of Account).FirstOrDefault
    If obj Is Nothing Then
      Exit Sub
    End If
    AccountNoMultiTypeTextBox.Text = obj.AccountID
    AccountNameMultiTypeTextBox.Text = obj.AccountName
    AccountTypeIDMultiColumnComboBox.SelectedValue = obj.AccountTypeNo
    IsProductionCheckBox.Checked = obj.IsProduction
    If obj.ParentAccountNo <> Nothing Then
      SubAccountMultiColumnComboBox.SelectedValue = obj.ParentAccountNo
    End If
    IsSuspendCheckBox.Checked = obj.IsSuspended
    BalanceMultiTypeTextBox.Text = obj.Balance.ToString(DecimalFormat)
    DescriptionMultiTypeTextBox.Text = obj.Description
  End Sub
  Private Sub AccountForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    If Not IsInitializing Then
      SetStatusLoading()
    End If
    SetFormIcon(Me)
    SetbuttonBackColor()
    SetCurrencyFormat()
    BalanceMultiTypeTextBox.Text = "0"
    ' The combos are bound first so that the SelectedValue assignments in LoadData and LoadLogData
    ' can find matching items.
    BindAccountTypeToComboBox(AccountTypeIDMultiColumnComboBox)
    BindAccountToComboBox(SubAccountMultiColumnComboBox, EnumAccountType.All)
    ' Selecting index 0 raises SelectedIndexChanged, which in Add mode already generates an ID for
    ' the first account type. The Add branch below generates it again.
    AccountTypeIDMultiColumnComboBox.SelectedIndex = 0
    If _State = StatusForm.Edit Then
      ' Re-reads by AccountNo so the fields show stored data. If no row is found, the fields keep
      ' their defaults and the state stays Edit.
      Dim objedit As Account = SQL.SelectObject(Of Account)(DbColumns.AccountNo, _EditedObject.AccountNo, "")
      If Not objedit Is Nothing Then
        _EditedObject = objedit
        LoadData(objedit)
      End If

    ElseIf _State = StatusForm.View Then
      If EditedUserLog IsNot Nothing Then
        If EditedUserLog.OldObject IsNot Nothing Then
          LoadLogData(SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType))
        End If
        ' After a log is replayed there is no live account, and the disabled buttons keep Save
        ' from writing the snapshot.
        _EditedObject = Nothing
      End If
      SaveButton.Enabled = False
      NextButton.Enabled = SaveButton.Enabled
    ElseIf _State = StatusForm.Add Then
      AccountNoMultiTypeTextBox.Text = SQL.GenerateAccountID(CInt(AccountTypeIDMultiColumnComboBox.SelectedValue))
    End If
    If Not IsInitializing Then
      SetStatusReady()
    End If
  End Sub

  Private Sub ClearField()
    ' Rebinding reloads the parent list, so an account saved with Next can be chosen as a parent
    ' for the next one.
    SubAccountMultiColumnComboBox.DataSource = Nothing
    BindAccountToComboBox(SubAccountMultiColumnComboBox, EnumAccountType.All)
    BalanceMultiTypeTextBox.Text = "0"
    AccountTypeIDMultiColumnComboBox.Text = ""
    SubAccountMultiColumnComboBox.Text = ""
    AccountNoMultiTypeTextBox.Text = ""
    AccountNameMultiTypeTextBox.Text = ""
    IsSuspendCheckBox.Checked = False
    DescriptionMultiTypeTextBox.Text = ""
    AccountNoMultiTypeTextBox.Focus()
  End Sub



  Private Sub AccountTypeIDMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AccountTypeIDMultiColumnComboBox.SelectedIndexChanged
    ' Each change of type in Add mode overwrites the account ID with one generated for that type.
    If _State = StatusForm.Add Then
      If AccountTypeIDMultiColumnComboBox.SelectedValue IsNot Nothing Then
        AccountNoMultiTypeTextBox.Text = SQL.GenerateAccountID(CInt(AccountTypeIDMultiColumnComboBox.SelectedValue))
      End If
    End If
  End Sub

  Public Sub Save(ByVal Isnext As Boolean)
    ' View and None make Save do nothing. The checks below run in order, and the first empty
    ' required field stops the save and takes the focus.
    If _State <> StatusForm.View And _State <> StatusForm.None Then
      If AccountNoMultiTypeTextBox.Text.Trim = "" Then
        ShowAccountNoWarning()
        AccountNoMultiTypeTextBox.Focus()
        Exit Sub
      End If
      If AccountNameMultiTypeTextBox.Text.Trim = "" Then
        ShowAccountNameWarning()
        AccountNameMultiTypeTextBox.Focus()
        Exit Sub
      End If

      If AccountTypeIDMultiColumnComboBox.SelectedValue Is Nothing Then
        ShowAccountTypeWarning()
        AccountTypeIDMultiColumnComboBox.Focus()
        Exit Sub
      End If

      Dim obj As New Account
      If _State = StatusForm.Add Then
        ' On a duplicate ID, Yes swaps in a newly generated ID and carries on without checking
        ' that ID again; No returns the user to the field.
        If SQL.CheckCode(DbTable.Account, DbColumns.AccountID, AccountNoMultiTypeTextBox.Text) Then
          If ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
            AccountNoMultiTypeTextBox.Text = SQL.GenerateAccountID(CInt(AccountTypeIDMultiColumnComboBox.SelectedValue))  'Bakal ngisi pake yg baru
          Else
            AccountNoMultiTypeTextBox.Focus()
            Exit Sub
          End If
        End If
      ElseIf _State = StatusForm.Edit Then
        ' obj becomes the stored row, so columns the form does not show, such as balances and
        ' creation stamps, survive the save. If the row is gone, Yes switches to Add and saves the
        ' account as new.
        Dim objedit As Account = SQL.SelectObject(Of Account)(DbColumns.AccountNo, _EditedObject.AccountNo, "")
        If Not objedit Is Nothing Then
          _EditedObject = CType(Objects.Reflection.Clone(objedit), Account)
          obj = objedit
        Else
          If ShowReSave() = MsgBoxResult.Yes Then
            Status = StatusForm.Add
          Else
            Exit Sub
          End If
        End If
        ' The comparison ignores case, so changing only the letter case of the ID skips the
        ' duplicate check.
        If _EditedObject.AccountID.ToUpper <> AccountNoMultiTypeTextBox.Text.ToUpper Then 'Kalo ngubah ID, maka Cek dulu apakah ini ID udah ada
          If SQL.CheckCode(DbTable.Account, DbColumns.AccountID, AccountNoMultiTypeTextBox.Text) Then
            ShowIDHasBeenUsed()
            AccountNoMultiTypeTextBox.Focus()
            Exit Sub
          End If
        End If
      End If

      If _State = StatusForm.Add Then
        ' The internal AccountNo key is generated apart from the user-facing AccountID. A new
        ' account starts with zero balances and the current user's stamps.
        obj.AccountNo = SQL.GenerateNo(DbTable.Account, DbColumns.AccountNo, PrimaryColumns.StrAccountNo, 10)
        obj.Balance = 0
        obj.OpeningBalance = 0
        obj.CreatedBy = SQL.LoginUser.UserName
        obj.CreatedOn = Now()
        obj.UpdateBy = SQL.LoginUser.UserName
        obj.UpdateOn = Now()
      End If
      obj.AccountID = AccountNoMultiTypeTextBox.Text
      obj.AccountName = AccountNameMultiTypeTextBox.Text
      obj.IsSuspended = IsSuspendCheckBox.Checked
      ' CByte raises OverflowException for a type value outside 0 to 255.
      obj.AccountTypeNo = CByte(AccountTypeIDMultiColumnComboBox.SelectedValue)
      obj.IsFiscal = True
      obj.Description = DescriptionMultiTypeTextBox.Text

      obj.IsProduction = IsProductionCheckBox.Checked

      If SubAccountMultiColumnComboBox.SelectedValue Is Nothing Then
        obj.ParentAccountNo = Nothing
      Else
        obj.ParentAccountNo = SubAccountMultiColumnComboBox.SelectedValue.ToString
        Dim parent As Account = SQL.SelectObject(Of Account)(DbColumns.AccountNo, obj.ParentAccountNo, "")
        If parent IsNot Nothing Then
          ' A parent that has no children yet but carries a balance is refused. For example,
          ' TotalChild 0 with Balance 150 shows the warning, while a parent with children or a
          ' zero balance is accepted.
          If parent.TotalChild = 0 AndAlso parent.Balance <> 0 Then
            ShowAccountParentWarning()
            Exit Sub
          End If
        End If
      End If
      Dim issuccess As Boolean = False
      If _State = StatusForm.Add Then
        issuccess = SQL.SaveAccount(obj, Nothing, True)
      Else
        Dim xmlLog As XElement = Nothing
        ' Editing deletes the stored row first and then saves obj again as a whole record. xmlLog
        ' is passed from the delete call to SaveAccount, and False marks this as an edit rather
        ' than an insert.
        ' DeleteAccount, SaveAccount's mirror, takes the balance and the child off the old parents
        ' and keeps the account's journal; SaveAccount puts them on the new ones.
        issuccess = SQL.DeleteAccount(_EditedObject, xmlLog, False) AndAlso
                    SQL.SaveAccount(obj, xmlLog, False)
      End If
      If issuccess Then
        ' With Next, Yes resets the form to Add and keeps it open. No, or a plain Save, closes the
        ' form with OK.
        If Isnext Then
          If ShowSaveAndContinue() = MsgBoxResult.Yes Then
            _HasSaved = True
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
        ShowSaveFailed()
      End If
    End If
  End Sub
  Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
    Save(False)
  End Sub

  Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
    Save(True)
  End Sub

  Private Sub AccountForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Refreshing on OK or after an earlier Next save lets other views pick up the change.
    If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
      RefreshAccount()
    End If
  End Sub

  Private Sub AccountNoMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles AccountNoMultiTypeTextBox.KeyPress
    ' Enter and leaving the field both call FindData, so a single entry can run the lookup twice.
    If e.KeyChar = ChrW(Keys.Enter) Then
      FindData()
    End If
  End Sub
  Private Sub AccountNoMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles AccountNoMultiTypeTextBox.LostFocus
    FindData()
  End Sub

  Private Sub FindData()
    ' An unchanged ID in Edit mode needs no lookup. In View mode with a log, the snapshot must not
    ' be replaced.
    If _State = StatusForm.Edit Then
      If _EditedObject.AccountID.ToUpper.Trim = AccountNoMultiTypeTextBox.Text.Trim.ToUpper Then
        Exit Sub
      End If
    ElseIf _State = StatusForm.View Then
      If _EditedUserLog IsNot Nothing Then
        Exit Sub
      End If
    End If
    ' Looks up by the user-facing AccountID. If no account has that ID, the form and its mode stay
    ' as they are.
    Dim fn = SQL.SelectObject(Of Account)(DbColumns.AccountID, AccountNoMultiTypeTextBox.Text, "")
    If Not fn Is Nothing Then
      Dim qry = ""
      ' The filters are appended as raw WHERE clauses. When both are set, the result is two
      ' account selects joined by UNION.
      If SQL.AccountIn IsNot Nothing AndAlso SQL.AccountIn.Trim <> "" Then
        qry = "SELECT * FROM " + DbTable.Account + " WHERE " + SQL.AccountIn
      End If
      If SQL.AccountTypeIn IsNot Nothing AndAlso SQL.AccountTypeIn.Trim <> "" Then
        If qry <> "" Then
          qry = qry + " UNION "
        End If
        qry = qry + "SELECT * FROM " + DbTable.Account + " WHERE " + SQL.AccountTypeIn
      End If
      Dim objs As List(Of Account) = If(qry = "", New List(Of Account), SQL.SelectData(Of Account)(qry))
      ' A role without account filters reads nothing.
      ' An empty result applies no restriction. Otherwise the found account is loaded only when it
      ' is among the filtered rows.
      If objs.Count > 0 Then
        ' A match on AccountNo against the filtered rows decides whether the found account may be
        ' opened for editing.
        Dim datas = From p In objs Where p.AccountNo = fn.AccountNo Select p
        If datas.Count > 0 Then
          Status = StatusForm.Edit
          _EditedObject = fn
          LoadData(fn)
        Else
          Exit Sub
        End If
      Else
        Status = StatusForm.Edit
        _EditedObject = fn
        LoadData(fn)
      End If
    End If
  End Sub
  Private Sub AccountNoMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles AccountNoMultiTypeTextBox.TextChanged

  End Sub

  Private Sub AccountForm_Layout(sender As Object, e As LayoutEventArgs) Handles MyBase.Layout

  End Sub

End Class
