' Generates a batch of serial numbers for a product, shows them in a grid and returns them to the
' caller through SN. The caller sets Product before showing the form. OK checks the chosen
' options, then builds each value from the prefix text plus a random, ascending or continued
' numeric part, retrying until the database has no serial number with that ID. Save commits grid
' edits and ends the dialog with OK; Close ends it with Cancel.
Option Explicit On
Option Strict On
Imports IxroRel
Imports IxroRel.Control
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class FastSerialNumberForm

    ''' <summary>
    ''' Product must be set before OK is pressed or CheckBox1 is checked, because both read members
    ''' of _Product without a null check.
    ''' </summary>
    Private _Product As Product
    Public Property Product As Product
        Get
            Return _Product
        End Get
        Set(ByVal value As Product)
            _Product = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the values produced by the most recent OK press, in grid order; OK clears it first, so
    ''' a second press replaces the batch rather than adding to it.
    ''' </summary>
    Private _SN As New List(Of String)
    Public ReadOnly Property SN As List(Of String)
        Get
            Return _SN
        End Get
    End Property

    Public Sub SetbuttonBackColor()
        Me.OKButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is read as a percentage, so a setting of 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
#Region "Declarations"
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Private _State As StatusForm = StatusForm.None
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event is raised before _State is updated and only when the value changes, so
            ' handlers reading Status still see the previous state.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
#End Region

    Private Sub FastVoucherForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FastVoucherForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Status-bar updates are skipped while IsInitializing is set, so loading this form then
        ' leaves the global status alone.
        If Not IsInitializing Then GlobalModule.SetStatusLoading()

        GlobalModule.SetFormIcon(Me)
        SetbuttonBackColor()
        ' Default total length of each serial number, including the prefix.
        Me.DigitMultiTypeTextBox.Text = "5"


        If Not IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    Private Sub FastVoucherForm_StatusFormChanged(ByVal sender As Object, ByVal e As FastSerialNumberForm.StatusForm) Handles Me.StatusFormChanged

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends length characters drawn with Rnd from one of seven pools: 1 mixed-case letters and
    ''' digits, 2 digits, 3 mixed-case letters, 4 upper-case, 5 lower-case, 6 upper-case and digits,
    ''' 7 lower-case and digits. For example, type 2 with length 3 returns three digits. A length of
    ''' zero or less skips the loop and returns an empty string.
    ''' </summary>
    Function RandomString(ByVal RandomType As Byte, ByVal length As Integer) As String
        Dim r As New System.Text.StringBuilder
        Dim rn As New List(Of String)
        If RandomType = 1 Then

            Dim sArray() As String = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z", "1", "2", "3", "4", "5", "6", "7", "8", "9", "0"}
            rn.AddRange(sArray)
            sArray = Nothing

        ElseIf RandomType = 2 Then
            Dim sArray() As String = {"1", "2", "3", "4", "5", "6", "7", "8", "9", "0"}
            rn.AddRange(sArray)
            sArray = Nothing

        ElseIf RandomType = 3 Then
            Dim sArray() As String = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"}
            rn.AddRange(sArray)
            sArray = Nothing

        ElseIf RandomType = 4 Then
            Dim sArray() As String = {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M" _
                , "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"}
            rn.AddRange(sArray)
            sArray = Nothing

        ElseIf RandomType = 5 Then
            Dim sArray() As String = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m" _
                , "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z"}
            rn.AddRange(sArray)
            sArray = Nothing

        ElseIf RandomType = 6 Then
            Dim sArray() As String = {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M" _
                , "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z" _
                , "1", "2", "3", "4", "5", "6", "7", "8", "9", "0"}
            rn.AddRange(sArray)
            sArray = Nothing

        ElseIf RandomType = 7 Then
            Dim sArray() As String = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m" _
                , "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z" _
                , "1", "2", "3", "4", "5", "6", "7", "8", "9", "0"}
            rn.AddRange(sArray)
            sArray = Nothing

        End If

        Dim sArr() As String
        sArr = rn.ToArray
        ' The index expression below is Int(Rnd() * max), where max is the array's upper bound.
        Dim max As Integer = UBound(sArr)

        For i As Integer = 1 To length
            r.Append(sArr(CInt(Int(Rnd() * max))))
        Next i
        sArr = Nothing
        Return r.ToString
    End Function


    Private rnd1 As New Random()
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click

        ' Both the grid and the returned list are reset before validation, so a rejected press
        ' leaves the form with no batch.
        VDataGridView2.Rows.Clear()
        _SN.Clear()
        ' Ascending generation only exists under the Number option, so it is refused in the other
        ' modes.
        If AscendingRadioButton.Checked And (Not NumberRadioButton.Checked) Then
            MessageBox.ShowNumberOnlyWarning()
            Exit Sub
        End If
        If AscendingRadioButton.Checked Then
            If StartNumberMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowStartNumberWarning()
                Exit Sub
            End If
        End If
        If DigitMultiTypeTextBox.Text.Trim = "" Then
            MsgBox("")
            Exit Sub
        End If
        ' The total length, prefix included, may not exceed 20 characters.
        If DigitMultiTypeTextBox.TextToInteger > 20 Then
            MsgBox("")
            Exit Sub
        End If

        If JumlahVoucherTextBox.Text.Trim = "" Then
            MessageBox.ShowVoucherQtyWarning()
            JumlahVoucherTextBox.Focus()
            Exit Sub
        End If

            Dim Alp As String = AlpabetTextBox.Text
            Dim Jumlah As Integer = CInt(JumlahVoucherTextBox.Text)
            Dim StartNumber As Double = StartNumberMultiTypeTextBox.TextToDouble

            ' Read once before the loop; the Continue option then counts upward from this value
            ' for the whole batch.
            Dim MaxID As Integer = SQL.GetMaxProductSerialNumberID(AlpabetTextBox.Text, _Product.ProductNo)
            For i As Integer = 1 To Jumlah
                Dim intRow As Integer

                intRow = VDataGridView2.Rows.Add
                Dim oRow As DataGridViewRow = VDataGridView2.Rows.Item(intRow)

                Dim RandomString As String = ""
                ' Each pass builds one candidate and the loop exits only when the database lookup
                ' finds no matching serial number. Ascending and Continue advance their counters
                ' on every pass, so a collision moves on to the next number instead of repeating
                ' the same one.
                While True
                    ' Character case picks the pool: lower-case gives pool 7, upper-case pool 6,
                    ' otherwise pool 1. The random part's length is the digit count minus the
                    ' prefix length, e.g. 5 digits with prefix "AB" gives 3 random characters.
                    If NumberAndAlphabethRadioButton.Checked Then
                        If LowerCaseRadioButton.Checked Then
                            RandomString = Alp + Me.RandomString(7, DigitMultiTypeTextBox.TextToInteger - Alp.Length)
                        ElseIf UpperCaseRadioButton.Checked Then
                            RandomString = Alp + Me.RandomString(6, DigitMultiTypeTextBox.TextToInteger - Alp.Length)
                        Else
                            RandomString = Alp + Me.RandomString(1, DigitMultiTypeTextBox.TextToInteger - Alp.Length)
                        End If
                    ElseIf NumberRadioButton.Checked Then
                        If AscendingRadioButton.Checked Then
                            ' Uses the double's default text form with no zero padding, so the
                            ' digit count does not shape ascending values.
                            RandomString = Alp + StartNumber.ToString
                            StartNumber += 1
                        ElseIf RandomRadioButton.Checked Then
                            RandomString = Alp + Me.RandomString(2, DigitMultiTypeTextBox.TextToInteger - Alp.Length)
                        ElseIf ContinueRadioButton.Checked Then
                            MaxID += 1
                            Dim t As String = ""
                            ' Builds a format string of zeros, one per remaining position. With 5
                            ' digits, prefix "AB" and MaxID 7 this gives "000" and the value
                            ' "AB007".
                            For a As Integer = 1 To DigitMultiTypeTextBox.TextToInteger - AlpabetTextBox.Text.Length
                                t &= "0"
                            Next
                            RandomString = Alp & MaxID.ToString(t)
                        End If

                    Else
                        ' Letters only: lower-case pool 5, upper-case pool 4, otherwise mixed-case
                        ' pool 3.
                        If LowerCaseRadioButton.Checked Then
                            RandomString = Alp + Me.RandomString(5, DigitMultiTypeTextBox.TextToInteger - Alp.Length)
                        ElseIf UpperCaseRadioButton.Checked Then
                            RandomString = Alp + Me.RandomString(4, DigitMultiTypeTextBox.TextToInteger - Alp.Length)
                        Else
                            RandomString = Alp + Me.RandomString(3, DigitMultiTypeTextBox.TextToInteger - Alp.Length)
                        End If
                    End If

                    ' The candidate is accepted only when no stored ProductSerialNumber has it as
                    ' its ID.
                    If SQL.SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, RandomString, "") Is Nothing Then
                        Exit While
                    End If

                End While

                ' The grid row was added before generation, so rows and _SN entries line up one to
                ' one.
                oRow.Cells(VoucherIdColumn.Index).Value = RandomString
                _SN.Add(RandomString)
            Next
        

    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Ending and committing the edit pushes any cell still being edited into the grid before
        ' the dialog closes. Setting DialogResult on a modal form closes it.
        VDataGridView2.EndEdit()
        VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub NumberRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumberRadioButton.CheckedChanged

    End Sub

    Private Sub NumberAndAlphabethRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumberAndAlphabethRadioButton.CheckedChanged

    End Sub


    Private Sub AlphabetRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlphabetRadioButton.CheckedChanged


    End Sub
    Private Sub AscendingRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AscendingRadioButton.CheckedChanged
        ' The start number box is shown and enabled only while Ascending is selected, matching the
        ' OK check that requires it in that mode.
        StartNumberMultiTypeTextBox.Visible = AscendingRadioButton.Checked
        StartNumberMultiTypeTextBox.Enabled = AscendingRadioButton.Checked
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            ' Uses the product's ID as the serial number prefix; unchecking clears the prefix.
            AlpabetTextBox.Text = _Product.ProductID
        Else
            AlpabetTextBox.Text = ""
        End If

    End Sub
End Class
