' Adjustment form setup that applies the shared theme colour and opacity, tracks a status that
' raises StatusFormChanged, and resets fields for a new entry. Closing with OK refreshes the form
' before it is disposed.
Imports ZENTAVIO.AlriVio

Partial Class AdjustmentForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property EditedUserLog As ZENTAVIO.UserLog

    Public Sub SetbuttonBackColor()
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.SplitButton1.BackColor = MainForm.ThemeColor

        Me.SplitButton2.BackColor = MainForm.ThemeColor
        Me.AddButton.BackColor = MainForm.ThemeColor
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.GetClipboardButton.BackColor = MainForm.ThemeColor
        ' Transparancy is read as a percentage, so a setting of 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100

    End Sub

    '================================================================================
    ' PROPERTIES
    '--------------------------------------------------------------------------------

    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(value As StatusForm)
            ' The event fires before _State is updated, so handlers reading Status still see the
            ' old value.
            If (value <> _State) Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing runs before FormClosed, so RefreshForm finishes before Dispose.
        If Me.DialogResult = DialogResult.OK Then
            Call RefreshForm()
        End If
    End Sub
    Private Sub ClearField()

        Me.InfoLabel.Visible = False
        Me.InfoLabel.Text = ""
        ' Each reset asks SQL.GenerateID for a fresh adjustment number.
        Me.AdjustmentNoMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Adjustment, DbColumns.AdjustmentID, PrimaryColumns.StrAdjustmentNo)
        Me.TransferDateTimePicker.Value = Now()
        Me.AdjusmentAccountNoMultiColumnComboBox.SelectedIndex = -1
        Me.DescriptionMultiTypeTextBox.Text = ""
        Me.IsPositiveCheckBox.Checked = False
        Me.VDataGridView1.Rows.Clear()
        ' Rows are cleared and one empty row is added back, so the grid starts with a single blank
        ' row.
        Me.VDataGridView1.Rows.Add()
        Me.AdjustmentNoMultiTypeTextBox.Focus()
        Me.IsPositiveCheckBox.Enabled = True
    End Sub
End Class
