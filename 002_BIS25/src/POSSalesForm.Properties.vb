' Holds the sales form's edited records and status, applies the theme colour and transparency
' setting, resets the entry fields to their defaults, and refreshes the sales list before the form
' is disposed on close.
Imports ZENTAVIO
Imports BIS.POSBusiness
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraRichEdit.API.Native
Imports IxroRel

Partial Public Class POSSalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property EditedUserLog As UserLog
    Public Property EditedObject As POSSales

    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        SplitButton2.BackColor = MainForm.ThemeColor
        BrowseSupplierButton.BackColor = MainForm.ThemeColor

        ' The setting is divided by 100 for Opacity, so a value of 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100

    End Sub
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' StatusFormChanged fires before _State is assigned, so handlers reading Status still
            ' see the old value, and assigning the same value raises nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The sales list is refreshed when a save closes with OK, or when sales were saved earlier
        ' through save-and-continue, even if the form is then closed with Tutup.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshForm()
        End If
    End Sub
    Private Sub ClearField()
        SupplierMultiColumnComboBox.SelectedValue = -1
        ' The rate is reset to 1 while every amount field goes back to 0.
        RateMultiTypeTextBox.Text = "1"
        IsTaxableCheckBox.Checked = False
        SalesDateTimePicker.Value = Now

        SubTotalMultiTypeTextBox.Text = "0"
        DiscountMultiTypeTextBox.Text = "0"
        DiscountValueMultiTypeTextBox.Text = "0"
        TaxMultiTypeTextBox.Text = "0"
        TaxValueMultiTypeTextBox.Text = "0"
        GrandTotalMultiTypeTextBox.Text = "0"
        DescriptionMultiTypeTextBox.Text = ""
        VDataGridView1.Rows.Clear()
        ' After clearing, one empty row is added so the grid starts with a row ready for the first
        ' item.
        VDataGridView1.Rows.Add()
        QtyReturnColumn.Visible = False
    End Sub
End Class
