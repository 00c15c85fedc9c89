' Lets the user edit a list of values that travels as one delimited string. The caller sets
' EditedObject and DataType before showing the form. Load splits the string and passes each
' non-blank piece through AddList. The user adds entries from the text box with Enter or OK and
' removes selected rows with Delete. Save joins the list back into EditedObject and sets
' DialogResult to OK, while the Close button sets Cancel.
Imports IxroRel

Public Class ComboValueForm
    ''' <summary>
    ''' Load splits on this separator and Save joins with it, so a value that contains "|" comes
    ''' back as two values the next time the form loads.
    ''' </summary>
    Private Delimiter As String = "|"
    Private _EditedObject As String
    ''' <summary>
    ''' When this is 2, AddList accepts only text that IsNumeric accepts.
    ''' </summary>
    Private _DataType As Byte

    Public Property DataType() As Byte
        Get
            Return _DataType
        End Get
        Set(ByVal value As Byte)
            _DataType = value
        End Set
    End Property

    Public Property EditedObject() As String
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As String)
            _EditedObject = value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Sub SetbuttonBackColor()
        OKButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is treated as a percentage, so 80 gives an opacity of 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult = Windows.Forms.DialogResult.OK Then

        End If
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Me.IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()

        SetFormIcon(Me)

        ' Split of "a||b" gives "a", "" and "b", and the blank middle piece is skipped below. An
        ' empty or Nothing string gives one empty element, so the list stays empty.
        Dim arrayOfStrings As String() = Split(_EditedObject, Delimiter)
        If arrayOfStrings.Count > 0 Then
            For Each text As String In arrayOfStrings
                If text.Trim = "" Then
                Else
                    ' Stored values are checked like typed ones, so with DataType 2 a non-numeric
                    ' stored value shows the warning and is left out of the list.
                    Me.AddList(text)
                End If
            Next
        End If
        ComboValueNameMultiTypeTextBox.Focus()

        If Not Me.IsInitializing Then SetStatusReady()
    End Sub

    Private Sub ClearField()
        ComboValueNameMultiTypeTextBox.Clear()
        ComboValueNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub Save()
        ' Rebuilds the string from scratch. Items "a" and "b" give "a|b", and an empty list gives
        ' "". A delimiter is added only once the string is non-empty, so leading empty items
        ' vanish: items "" and "b" give "b".
        _EditedObject = ""
        If ListComboValueListView.Items.Count > 0 Then
            For Each listviewitem As ListViewItem In ListComboValueListView.Items
                If Not _EditedObject = "" Then _EditedObject &= Delimiter
                _EditedObject &= listviewitem.Text
            Next
        End If
        ' Setting DialogResult on a form shown with ShowDialog closes it, and the caller then
        ' reads EditedObject.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Save()
    End Sub

    Sub AddList(ByVal Text As String)
        ' Blank and duplicate text is not rejected here. Only the numeric check for DataType 2 can
        ' stop an entry.
        If _DataType = 2 Then
            If Not IsNumeric(Text) Then
                MessageBox.ShowValueDataTypeWarning()
                Exit Sub
            End If
        End If
        ListComboValueListView.Items.Add(Text)
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        AddList(ComboValueNameMultiTypeTextBox.Text)
        ComboValueNameMultiTypeTextBox.Clear()
        ComboValueNameMultiTypeTextBox.Focus()
    End Sub

    Private Sub ListComboValueListView_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListComboValueListView.KeyDown
        If e.KeyCode = Keys.Delete Then

            Dim Selected As ListView.SelectedListViewItemCollection = ListComboValueListView.SelectedItems
            For Each listviewitem As ListViewItem In Selected
                ListComboValueListView.Items.Remove(listviewitem)
            Next
        End If
    End Sub

    Private Sub ComboValueNameMultiTypeTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboValueNameMultiTypeTextBox.KeyDown
        ' Enter behaves the same as the OK button: add the text, clear the box and keep focus
        ' there for the next entry.
        If e.KeyCode = Keys.Enter Then
            AddList(ComboValueNameMultiTypeTextBox.Text)
            ComboValueNameMultiTypeTextBox.Clear()
            ComboValueNameMultiTypeTextBox.Focus()
        End If
    End Sub

    Private Sub ComboValueNameMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboValueNameMultiTypeTextBox.TextChanged

    End Sub
End Class
