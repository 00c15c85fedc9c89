' Edits one attribute and its list of values, shown in a name box and a grid, in the Add, Edit or
' View mode the caller sets through Status before showing the form. On load, Edit mode rereads the
' attribute from the database and fills the fields, while View mode rebuilds them from the old
' object stored in a user log entry and disables saving. Save checks the input, numbers the new
' value rows, and either inserts a new attribute or deletes the stored one and saves it again with
' its details. Save-and-continue clears the form back to Add mode and sets _HasSaved, so closing
' the form later still refreshes the attribute list.
Option Explicit On

Imports IxroRel.Objects
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Utils
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.AdoNetOOP


Public Class AttributeForm
    ''' <summary>
    ''' In Edit mode the caller must set this with at least AttributeNo. Load and Save replace it
    ''' with the stored record, and it is cleared in View mode when a log is set and after
    ''' save-and-continue.
    ''' </summary>
    Private _EditedObject As ZENTAVIO.Attribute
    ''' <summary>
    ''' The initial None mode loads nothing on Load, and Save ignores it.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set only by save-and-continue and read in FormClosing, so earlier saves still refresh the
    ''' list when the form is later cancelled.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _EditedUserLog As ZENTAVIO.UserLog

    Public Property EditedUserLog() As ZENTAVIO.UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As ZENTAVIO.UserLog)
            _EditedUserLog = value
        End Set
    End Property

    Public Property EditedObject() As ZENTAVIO.Attribute
        Get
            Return _EditedObject
        End Get
        Set(value As ZENTAVIO.Attribute)
            _EditedObject = value
        End Set
    End Property

    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            ' The event is raised only on a real change and before the field is updated, so the
            ' title handler reads the new value from e while _state still holds the old one.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is read as a percentage, so for example a value of 85 gives an opacity of
        ' 0.85.
        Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means this form instance cannot be shown again once it has closed.
        Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The attribute list is refreshed after a save that closes with OK, or when attributes
        ' were saved earlier with save-and-continue, even if the form is then closed with Tutup.
        If DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshaAttribute()
        End If
    End Sub

    Private Sub AttributeForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        SetbuttonBackColor()
        SetFormIcon(Me)

        If _state = StatusForm.Edit Then
            ' NextButton follows the update permission, so a user without it can neither save nor
            ' save-and-continue.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Attribute, ObjectTypes.BISMenu)
            NextButton.Enabled = SaveButton.Enabled

            ' The attribute is reloaded by its number so the form shows the stored values. If the
            ' record no longer exists, the fields stay empty and _EditedObject keeps the caller's
            ' copy.
            Dim loadedObject = SQL.SelectObject(Of ZENTAVIO.Attribute)(DbColumns.AttributeNo, _EditedObject.AttributeNo, "")
            If loadedObject IsNot Nothing Then
                _EditedObject = loadedObject
                LoadData(_EditedObject)
            End If
        ElseIf _state = StatusForm.View Then
            Dim objLst As List(Of Object)
            If _EditedUserLog IsNot Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' The log's old object is XML that is turned back into a list of objects. That
                    ' list holds the Attribute and its AttributeDetail items that LoadLogData
                    ' reads.
                    objLst = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(objLst)
                End If
                _EditedObject = Nothing
            End If

            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        End If

        If Not IsInitializing Then
            SetStatusReady()
        End If

    End Sub

    Sub LoadData(obj As ZENTAVIO.Attribute)
        With obj
            AttributeNameMultiTypeTextBox.Text = .AttributeName
        End With

        ' Each grid row keeps its AttributeDetailNo. Save reuses it for existing values, and
        ' UserDeletingRow uses it to check whether the value is in use.
        Dim objLst = SQL.SelectTable(Of ZENTAVIO.AttributeDetail)(DbColumns.AttributeNo, CObj(obj.AttributeNo), "")
        If objLst IsNot Nothing AndAlso objLst.Count > 0 Then
            For Each objDetail As ZENTAVIO.AttributeDetail In objLst
                Dim index = VDataGridView1.Rows.Add()
                Dim row = VDataGridView1.Rows(index)
                row.Cells(AttributeDetailNoColumn.Index).Value = objDetail.AttributeDetailNo
                row.Cells(AttributeValueColumn.Index).Value = objDetail.AttributeValue
            Next
        End If
    End Sub

    Sub LoadLogData(Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim Attributes = Allobj.OfType(Of ZENTAVIO.Attribute).FirstOrDefault()
            ' Without an Attribute in the log list, nothing is shown, not even the details.
            If Attributes Is Nothing Then
                Exit Sub
            End If
            AttributeNameMultiTypeTextBox.Text = Attributes.AttributeName

            Dim objLst = Allobj.OfType(Of ZENTAVIO.AttributeDetail).ToList()
            If objLst IsNot Nothing AndAlso objLst.Count > 0 Then
                For Each objDetail As ZENTAVIO.AttributeDetail In objLst
                    Dim index = VDataGridView1.Rows.Add()
                    Dim row = VDataGridView1.Rows(index)
                    row.Cells(AttributeDetailNoColumn.Index).Value = objDetail.AttributeDetailNo
                    row.Cells(AttributeValueColumn.Index).Value = objDetail.AttributeValue
                Next
            End If
        End If
    End Sub

    Private Sub Attribute_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        ' Edit, and also None, fall through to the [Ubah] title.
        If e = StatusForm.Add Then
            Text = "Attribute [Baru]"
        ElseIf e = StatusForm.View Then
            Text = "Attribute [View]"
        Else
            Text = "Attribute [Ubah]"
        End If
    End Sub

    Private Sub ClearField()
        AttributeNameMultiTypeTextBox.Clear()
        VDataGridView1.Rows.Clear()

        AttributeNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' Save does nothing in View or None mode, so the buttons can stay wired without extra
        ' checks.
        If _state <> StatusForm.View And _state <> StatusForm.None Then

            If AttributeNameMultiTypeTextBox.Text.Trim() = "" Then
                ShowAttributeNameWarning()
                AttributeNameMultiTypeTextBox.Focus()
                Return
            ElseIf VDataGridView1.RowCount = 1 Then
                If VDataGridView1.Rows(0).IsNewRow Then
                    ShowAttributeValueEmptyWarning()
                    Return
                End If
            End If

            Dim attribute As New ZENTAVIO.Attribute
            ' A new attribute takes the next number from GenerateNo. In Edit mode the number stays
            ' the same and the stored record is read again first.
            If _state = StatusForm.Add Then
                attribute.AttributeNo = SQL.GenerateNo(DbTable.Attribute, DbColumns.AttributeNo)
            Else
                attribute.AttributeNo = _EditedObject.AttributeNo

                Dim NewAttribute = SQL.SelectObject(Of ZENTAVIO.Attribute)(DbColumns.AttributeNo, _EditedObject.AttributeNo, "")
                If NewAttribute Is Nothing Then
                    ' If the record was removed meanwhile, answering Yes switches to Add so the
                    ' insert path below is used, and the attribute keeps its old number.
                    If ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Return
                    End If
                Else
                    _EditedObject = NewAttribute
                    ' Working on a clone of the stored record keeps its other fields and changes
                    ' only the name.
                    attribute = Clone(NewAttribute)
                End If
            End If
            attribute.AttributeName = AttributeNameMultiTypeTextBox.Text

            Dim attributedetailList As New List(Of ZENTAVIO.AttributeDetail)
            ' i starts at the next free detail number and goes up for every row, including rows
            ' that already have a number. For example, if GenerateNo returns 20 and the rows are
            ' [existing 5, new, new], they get 5, 21 and 22.
            Dim i As Integer = SQL.GenerateNo(DbTable.AttributeDetail, DbColumns.AttributeDetailNo)
            For Each row As DataGridViewRow In VDataGridView1.Rows
                ' The placeholder row at the bottom of the grid is never saved.
                If row.IsNewRow Then Continue For

                Dim attDetail As New ZENTAVIO.AttributeDetail
                attDetail.AttributeNo = attribute.AttributeNo
                If row.Cells(AttributeDetailNoColumn.Index).Value IsNot Nothing Then
                    attDetail.AttributeDetailNo = row.Cells(AttributeDetailNoColumn.Index).Value
                Else
                    attDetail.AttributeDetailNo = i
                End If
                attDetail.AttributeValue = row.Cells(AttributeValueColumn.Index).Value
                attributedetailList.Add(attDetail)
                i = i + 1
            Next

            Dim attributeNewList As New List(Of ZENTAVIO.Attribute)
            Dim bErr As Boolean = False
            ' Despite its name, bErr is True when the save succeeded. In Edit mode the stored
            ' attribute is deleted first and saved again with the full detail list. If the delete
            ' returns False, bErr stays False and the failure message is shown.
            If _state = StatusForm.Add Then
                bErr = SQL.SaveAttribute(attribute, attributedetailList, Nothing, True)
            Else
                Dim ErrMessageD As XElement = Nothing
                attributeNewList.Add(_EditedObject)
                If SQL.DeleteAttributeWithSP(attributeNewList, ErrMessageD, False) Then
                    bErr = SQL.SaveAttribute(attribute, attributedetailList, ErrMessageD, False)
                End If
            End If
            If bErr Then 'Jika save berhasil
                If IsNext Then
                    ' Yes keeps the form open in Add mode with empty fields, and No closes it with
                    ' OK as a plain save would.
                    If ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        DialogResult = DialogResult.OK
                        Close()
                    End If
                Else
                    DialogResult = DialogResult.OK
                    Close()

                End If
            Else
                ShowSaveFailed()
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub VDataGridView1_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles VDataGridView1.UserDeletingRow
        Dim Index = e.Row.Index
        Dim rows = VDataGridView1.Rows(Index)
        ' Only rows that already have a stored detail number are checked, so new rows can always
        ' be removed. Removing a row changes nothing in the database until Save writes the details
        ' again.
        If rows.Cells(AttributeDetailNoColumn.Index).Value IsNot Nothing Then
            Dim CountCombination = SQL.SelectRecord("COUNT", DbTable.ProductCombinationDetail,
                                                    DbColumns.AttributeDetailNo, DbColumns.AttributeDetailNo, rows.Cells(AttributeDetailNoColumn.Index).Value)
            ' A value that is still referenced by any product combination detail cannot be deleted
            ' from the grid.
            If CountCombination > 0 Then
                ShowAttributeValueUsedWarning()
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub VDataGridView1_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles VDataGridView1.RowsAdded

    End Sub
  
End Class
