''' <summary>
''' Dialog for editing a promo detail's formula type, discount formula and description. The caller
''' sets EditedObject and Status before showing it. On load, the formula type list is bound first,
''' and only in Edit status are the object's values copied into the controls. Save closes with OK
''' only when a formula type is selected, and Close returns Cancel. The formula button opens a
''' separate editor seeded with the current formula text.
''' </summary>
Public Class PromoDetailForm
    Public Property EditedObject As ZENTAVIO.PromoDetail


    Public Enum StatusForm As Integer
        Add
        Edit
        View
        None
    End Enum
    ''' <summary>
    ''' Defaults to None, so Load fills no fields unless the caller sets Status to Edit before the
    ''' form loads.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None


    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        DiscountFormulaButton.BackColor = MainForm.ThemeColor
        ' Opacity expects 0 to 1, so the percentage setting is scaled; for example, 80 becomes
        ' 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires before _State is updated, so handlers reading Status still see the
            ' old value. Assigning the current value raises nothing.
            If Not (value = _State) Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub ClearField()

    End Sub

    Private Sub CustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
        Else
        End If

    End Sub

    Private Sub PromoDetailForm_Leave(sender As Object, e As EventArgs) Handles Me.Leave

    End Sub

    Private Sub FixedAssetForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Loading and ready status calls are paired, and both are skipped while IsInitializing is
        ' set.
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)


        ' Binding must come before LoadObject so that SelectedValue can match FormulaTypeNo to an
        ' item in the list.
        Binding.BindFormulaTypeToComboBox(FormulaTypeMultiColumnComboBox)

        If _State = StatusForm.Edit Then
            LoadObject(_EditedObject)
        Else

        End If


        If Not IsInitializing Then
            SetStatusReady()
        End If

    End Sub

    Private Sub FixedAssetTypeForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged

    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub LoadObject(obj As ZENTAVIO.PromoDetail)

        FormulaTypeMultiColumnComboBox.SelectedValue = obj.FormulaTypeNo
        DiscountFormulaMultiTypeTextBox.Text = obj.Formula
        DescriptionMultiTypeTextBox.Text = obj.Description

    End Sub
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        ' With no formula type chosen, the form stays open and shows no message.
        If FormulaTypeMultiColumnComboBox.SelectedValue Is Nothing Then
        Else

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub


    Private Sub ShowFormulaEditor(txt As IxroRel.Control.MultiTypeTextBox)
        Dim frm As New BIS25.FormulaEditorForm
        frm.FormulaType = FormulaEditorForm.FormulaTypes.Promo
        frm.RichTextBox1.Text = txt.Text

        ' The text is copied back only on OK, so cancelling the editor leaves the formula
        ' unchanged.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txt.Text = frm.RichTextBox1.Text
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frm.Dispose()
    End Sub


    Private Sub DiscountFormulaButton_Click(sender As Object, e As EventArgs) Handles DiscountFormulaButton.Click
        ShowFormulaEditor(DiscountFormulaMultiTypeTextBox)

    End Sub

    Private Sub DiscountFormulaMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles DiscountFormulaMultiTypeTextBox.TextChanged

    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click

    End Sub
End Class
