' A dialog for adding or editing a Table record, or for showing the old state saved in a UserLog
' entry. Callers set Status, and EditedObject or EditedUserLog, before the form loads. On load the
' combo boxes are filled and the fields are loaded for Edit or View. Save checks the fields,
' builds the record, and either inserts it under a new number or deletes the stored row and saves
' it again. Closing after any successful save triggers RefreshTable.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports System.Xml.Linq
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class TableForm
    Private _EditedObject As Table
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' Only save-and-continue sets this, so a form that saved and was then closed with Cancel still
    ''' refreshes in FormClosing.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property

    ''' <summary>
    ''' Raised from the Status setter, and only when the value actually changes.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Public Property EditedObject() As Table
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Table)
            _EditedObject = value
        End Set
    End Property
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' Stays None until a caller sets Status; in None or View, Save does nothing.
    ''' </summary>
    Dim _state As StatusForm = StatusForm.None
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal Value As StatusForm)
            ' The event fires before _state is updated, so a handler that reads Status still sees
            ' the old value; the new one arrives as e.
            If Value <> _state Then
                RaiseEvent StatusFormChanged(Me, Value)
            End If
            _state = Value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is treated as a percentage, so 80 gives an opacity of 0.8.
        Me.Opacity = BISFramework.MySettings.Transparancy / 100
    End Sub

    Private Sub TableForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself on close, so callers should read EditedObject and DialogResult
        ' without reopening it.
        Me.Dispose()
    End Sub

    Private Sub TableForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A successful save closes with OK, and save-and-continue sets _HasSaved; Close and the
        ' window button without any save skip the refresh.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshTable()
        End If
    End Sub

    Private Sub TableForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        Binding.BindAreaToComboBox(AreaComboBox)
        Binding.BindTableTypeToComboBox(TableTypeComboBox)
        Binding.BindTableStatusToComboBox(TableStatusMultiColumnComboBox)
        ' Add mode starts with the first status already selected; Edit and View replace this value
        ' further down.
        TableStatusMultiColumnComboBox.SelectedIndex = 0

        If _state = StatusForm.Edit Then
            ' Save and Next are both enabled only when SQL.CanUpdate grants update rights on
            ' tables.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Table, BISFramework.Query.ObjectTypes.FilteredObject)
            NextButton.Enabled = SaveButton.Enabled

            TableTypeComboBox.SelectedValue = _EditedObject.TableTypeNo
            AreaComboBox.SelectedValue = _EditedObject.AreaNo
            TableNameTextBox.Text = _EditedObject.TableName

            TotalPersonTexbox.Text = _EditedObject.TotalPerson
            TableStatusMultiColumnComboBox.SelectedValue = _EditedObject.TableStatusNo
            DescriptionMultiTypeTextBox.Text = _EditedObject.Description
        ElseIf _state = StatusForm.View Then
            ' jika View Log
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' Only the old object of the log entry is shown; any newer state it holds is
                    ' not loaded here.
                    Dim Allobj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    ' object lama
                    LoadLogData(Allobj)
                End If
            End If

            ' Jika tampilan View Log, maka tidak bisa simpan dan edit
            SaveButton.Enabled = False
            NextButton.Enabled = False
        End If

        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' Items that are not Table are skipped; if no Table is found, the fields keep the
            ' values set during load.
            Dim Obj As Table = Allobj.OfType(Of Table).FirstOrDefault
            If Obj Is Nothing Then
                Exit Sub
            End If

            TableTypeComboBox.SelectedValue = Obj.TableTypeNo
            AreaComboBox.SelectedValue = Obj.AreaNo
            TableNameTextBox.Text = Obj.TableName

            TotalPersonTexbox.Text = Obj.TotalPerson
            TableStatusMultiColumnComboBox.SelectedValue = Obj.TableStatusNo
            DescriptionMultiTypeTextBox.Text = Obj.Description
        End If
    End Sub

    ''' <summary>
    ''' Any status other than Add, including View, gets the second title.
    ''' </summary>
    Private Sub TableForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Meja [Baru]"
        Else
            Me.Text = "Meja [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' The combo boxes are left as they are, so the next entry after save-and-continue keeps the
    ''' same area, type and status.
    ''' </summary>
    Private Sub ClearField()
        TotalPersonTexbox.Clear()
        DescriptionMultiTypeTextBox.Clear()
        TableNameTextBox.Clear()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' Save and Next do nothing while the form shows a log entry or has no status.
        If _state <> StatusForm.View And _state <> StatusForm.None Then
            If TableNameTextBox.Text.Trim = "" Then
                ShowTableNameWarning()
                TableNameTextBox.Focus()
                Exit Sub
            End If

            ' IsNumeric also accepts values such as 2.5, which CInt below rounds to 2.
            If TotalPersonTexbox.Text.Trim = "" OrElse Not IsNumeric(TotalPersonTexbox.Text) Then
                ShowTotalPersonWarning()
                TotalPersonTexbox.Focus()
                Exit Sub
            End If

            If AreaComboBox.SelectedValue Is Nothing Then
                ShowAreaNameWarning()
                AreaComboBox.Focus()
                Exit Sub
            End If

            If TableStatusMultiColumnComboBox.SelectedValue Is Nothing Then
                ShowTableStatusWarning()
                TableStatusMultiColumnComboBox.Focus()
                Exit Sub
            End If

            Dim obj As New Table

            If _state = StatusForm.Add Then
                ' A new record gets a number from GenerateNo, and its X and Y are cleared.
                obj.TableNo = SQL.GenerateNo(DbTable.Table, DbColumns.TableNo)
                obj.X = Nothing
                obj.Y = Nothing
            Else
                obj.TableNo = _EditedObject.TableNo

                ' The record is read again by its number so that the edit works on the stored row
                ' and not on a copy that may be stale.
                Dim objCheck As Table = SQL.SelectObject(Of Table)(DbColumns.TableNo, _EditedObject.TableNo, "")
                If objCheck Is Nothing Then
                    ' If the user agrees to save again, Status becomes Add and the save below
                    ' takes the insert path, but obj keeps the old TableNo instead of getting a
                    ' new number.
                    If ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = objCheck
                    ' obj now starts from the stored row, so columns the form does not show, such
                    ' as X and Y, are kept, and only the fields set below are overwritten.
                    obj = objCheck
                End If
            End If

            obj.TableName = TableNameTextBox.Text
            obj.TableTypeNo = CInt(TableTypeComboBox.SelectedValue)
            ' CByte throws OverflowException for values above 255.
            obj.AreaNo = CByte(AreaComboBox.SelectedValue)
            obj.TotalPerson = CInt(TotalPersonTexbox.Text)
            obj.Description = DescriptionMultiTypeTextBox.Text
            obj.TableStatusNo = CByte(TableStatusMultiColumnComboBox.SelectedValue)

            Dim HasSaved As Boolean = False
            Dim ListData As New List(Of Table)
            If _state = StatusForm.Add Then
                HasSaved = SQL.SaveTable(obj, Nothing, True)
            Else
                ' In Edit mode the old row is deleted first and then saved again under the same
                ' TableNo, and doc is passed to both calls.
                Dim doc As XElement = Nothing
                ' hapus data lama
                ListData.Add(_EditedObject)
                SQL.DeleteTableWithSP(ListData, doc, False)
                HasSaved = SQL.SaveTable(obj, doc, False)
            End If

            If HasSaved Then
                If IsNext Then
                    ' Yes keeps the form open in Add mode for another entry; No closes it with OK.
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        ' Dropping the edited object means the next Save takes the Add path only,
                        ' so it never touches the row that was just saved.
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
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    ''' <summary>
    ''' This handler is empty, so the panel paints only with its default drawing.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    ''' <summary>
    ''' This handler is empty, so changing the area has no effect until Save reads
    ''' AreaComboBox.SelectedValue.
    ''' </summary>
    Private Sub AreaComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AreaComboBox.SelectedIndexChanged

    End Sub
End Class
