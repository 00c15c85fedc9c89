' Edits up to four secondary units of a product, each a name and a conversion value shown against
' the master unit. On load, the first four entries of UnitList are copied into four name/value
' text box pairs. Save checks the pairs and rebuilds that same list object in place, then closes
' with DialogResult OK. Close returns Cancel. The caller must set UnitList and MasterUnit before
' the form loads, and reads UnitList back after it closes.
Imports ZENTAVIO

Public Class UnitLevelForm
    ''' <summary>
    ''' Has no initial value. Load loops over it and Save clears it, so the caller must assign a
    ''' list before showing the form.
    ''' </summary>
    Private _UnitList As List(Of ProductUnit)

    ''' <summary>
    ''' Used as the suffix of every value label and as the first entry in Save's duplicate check.
    ''' </summary>
    Private _MasterUnit As String = ""

    Public Property MasterUnit() As String
        Get
            Return Me._MasterUnit
        End Get
        Set(ByVal Value As String)
            Me._MasterUnit = Value
        End Set
    End Property

    Public Property UnitList() As List(Of ProductUnit)
        Get
            Return Me._UnitList
        End Get
        Set(ByVal Value As List(Of ProductUnit))
            Me._UnitList = Value
        End Set
    End Property


    ''' <summary>
    ''' Opacity comes from a percentage setting, so a setting of 80 gives 80 / 100 = 0.8.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor

        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' Only the four value boxes receive the format; the unit name boxes are left alone.
    ''' </summary>
    Public Sub SetCurrencyFormat(ByVal Format As String)
        UnitValue2MultiTypeTextBox.FormatString = Format
        UnitValue3MultiTypeTextBox.FormatString = Format
        UnitValue4MultiTypeTextBox.FormatString = Format
        UnitValue5MultiTypeTextBox.FormatString = Format
    End Sub

    Private Sub SalesPriceLevelForm_Load(ByVal sender As [Object], ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing() Then
            SetStatusLoading()
        End If

        ' The sections cover positive, negative and zero values: up to five decimals with digit
        ' grouping. For example, 1234.5 shows as "1,234.5", 0.123456 rounds to "0.12346", and zero
        ' shows as "0".
        Dim FormatString As String = "#,###0.#####;-#,###0.#####;0"

        SetbuttonBackColor()
        SetCurrencyFormat(FormatString)

        SetFormIcon(Me)

        ' Setting the maximum and minimum size to the current size stops the user from resizing
        ' the form.
        MaximumSize = Size
        MinimumSize = Size


        ' Each label reads " X " followed by the master unit name, e.g. " X PCS".
        Unit1Label.Text = " X " & MasterUnit
        Unit2Label.Text = " X " & MasterUnit
        Unit3Label.Text = " X " & MasterUnit
        Unit4Label.Text = " X " & MasterUnit

        ' Index 0 to 3 fills rows 2 to 5. Entries from index 4 on match no Case and are not shown.
        For ii = 0 To _UnitList.Count - 1
            Select Case ii
                Case 0
                    Unit2MultiTypeTextBox.Text = _UnitList(ii).UnitName
                    ' A zero value is written as the number 0, which becomes the text "0", the
                    ' same as the format's zero section would give.
                    If _UnitList(ii).ConvertionValue = 0 Then
                        UnitValue2MultiTypeTextBox.Text = 0
                    Else
                        UnitValue2MultiTypeTextBox.Text = _UnitList(ii).ConvertionValue.ToString(FormatString)

                    End If

                Case 1
                    Unit3MultiTypeTextBox.Text = _UnitList(ii).UnitName
                    If _UnitList(ii).ConvertionValue = 0 Then
                        UnitValue3MultiTypeTextBox.Text = 0
                    Else
                        UnitValue3MultiTypeTextBox.Text = _UnitList(ii).ConvertionValue.ToString(FormatString)
                    End If

                Case 2
                    Unit4MultiTypeTextBox.Text = _UnitList(ii).UnitName
                    If _UnitList(ii).ConvertionValue = 0 Then
                        UnitValue4MultiTypeTextBox.Text = 0
                    Else
                        UnitValue4MultiTypeTextBox.Text = _UnitList(ii).ConvertionValue.ToString(FormatString)
                    End If

                Case 3
                    Unit5MultiTypeTextBox.Text = _UnitList(ii).UnitName
                    If _UnitList(ii).ConvertionValue = 0 Then
                        UnitValue5MultiTypeTextBox.Text = 0
                    Else
                        UnitValue5MultiTypeTextBox.Text = _UnitList(ii).ConvertionValue.ToString(FormatString)
                    End If

            End Select
        Next


        If Not IsInitializing() Then
            SetStatusReady()
        End If

    End Sub


    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        ' Holds the master unit plus every fully filled row name, for the duplicate check below.
        Dim LUnitList As New List(Of String)

        LUnitList.Add(MasterUnit)

        ' For each row, a name and value together are accepted, and both blank means the row is
        ' skipped. Only one of the two filled shows a warning and returns before UnitList is
        ' touched. Blank rows may sit between filled ones.
        If Unit2MultiTypeTextBox.Text.Trim <> "" AndAlso UnitValue2MultiTypeTextBox.Text.Trim <> "" Then
            LUnitList.Add(Unit2MultiTypeTextBox.Text.Trim)
        ElseIf (Unit2MultiTypeTextBox.Text.Trim <> "" AndAlso UnitValue2MultiTypeTextBox.Text.Trim = "") Or (Unit2MultiTypeTextBox.Text.Trim = "" AndAlso UnitValue2MultiTypeTextBox.Text.Trim <> "") Then
            MessageBox.ShowUnit2Warning()
            Return
        End If

        If Unit3MultiTypeTextBox.Text.Trim <> "" AndAlso UnitValue3MultiTypeTextBox.Text.Trim <> "" Then
            LUnitList.Add(Unit3MultiTypeTextBox.Text.Trim)
        ElseIf (Unit3MultiTypeTextBox.Text.Trim <> "" AndAlso UnitValue3MultiTypeTextBox.Text.Trim = "") Or (Unit3MultiTypeTextBox.Text.Trim = "" AndAlso UnitValue3MultiTypeTextBox.Text.Trim <> "") Then
            MessageBox.ShowUnit3Warning()
            Return
        End If

        If Unit4MultiTypeTextBox.Text.Trim <> "" AndAlso UnitValue4MultiTypeTextBox.Text.Trim <> "" Then
            LUnitList.Add(Unit4MultiTypeTextBox.Text.Trim)
        ElseIf (Unit4MultiTypeTextBox.Text.Trim <> "" AndAlso UnitValue4MultiTypeTextBox.Text.Trim = "") Or (Unit4MultiTypeTextBox.Text.Trim = "" AndAlso UnitValue4MultiTypeTextBox.Text.Trim <> "") Then
            MessageBox.ShowUnit4Warning()
            Return
        End If

        If Unit5MultiTypeTextBox.Text.Trim <> "" AndAlso UnitValue5MultiTypeTextBox.Text.Trim <> "" Then
            LUnitList.Add(Unit5MultiTypeTextBox.Text.Trim)
        ElseIf (Unit5MultiTypeTextBox.Text.Trim <> "" AndAlso UnitValue5MultiTypeTextBox.Text.Trim = "") Or (Unit5MultiTypeTextBox.Text.Trim = "" AndAlso UnitValue5MultiTypeTextBox.Text.Trim <> "") Then
            MessageBox.ShowUnit5Warning()
            Return
        End If


        ' Compares every pair once, ignoring case, so "Box" and "BOX" clash. The master unit takes
        ' part too, so no row may repeat it.
        For lii = 0 To LUnitList.Count - 2
            For ljj = lii + 1 To LUnitList.Count - 1
                If LUnitList(lii).ToUpper = LUnitList(ljj).ToUpper Then
                    MessageBox.ShowUnitCannotSameWarning()

                    Return
                End If
            Next
        Next


        ' Reached only after every row has passed the checks above. The list is then rebuilt in
        ' row order, so blank rows leave no gap: with rows 2 and 4 filled, the list holds two
        ' entries.
        UnitList.Clear()

        If Unit2MultiTypeTextBox.Text.Trim <> "" AndAlso UnitValue2MultiTypeTextBox.Text.Trim <> "" Then
            Dim lProductUnit As New ProductUnit
            lProductUnit.UnitName = Unit2MultiTypeTextBox.Text.Trim
            lProductUnit.ConvertionValue = UnitValue2MultiTypeTextBox.TextToDecimal
            ' A value that converts to zero stops the save. Entries already added from earlier
            ' rows are cleared, and the form stays open with no DialogResult set.
            If lProductUnit.ConvertionValue = 0 Then
                MessageBox.ShowUnitValueCannot0Warning()

                Me.UnitList.Clear()
                Return
            End If
            Me.UnitList.Add(lProductUnit)

        End If

        If Unit3MultiTypeTextBox.Text.Trim <> "" AndAlso UnitValue3MultiTypeTextBox.Text.Trim <> "" Then
            Dim lProductUnit As New ProductUnit
            lProductUnit.UnitName = Unit3MultiTypeTextBox.Text.Trim
            lProductUnit.ConvertionValue = UnitValue3MultiTypeTextBox.TextToDecimal
            If lProductUnit.ConvertionValue = 0 Then
                MessageBox.ShowUnitValueCannot0Warning()
                Me.UnitList.Clear()
                Return
            End If
            Me.UnitList.Add(lProductUnit)
        End If

        If Unit4MultiTypeTextBox.Text.Trim <> "" AndAlso UnitValue4MultiTypeTextBox.Text.Trim <> "" Then
            Dim lProductUnit As New ProductUnit
            lProductUnit.UnitName = Unit4MultiTypeTextBox.Text.Trim
            lProductUnit.ConvertionValue = UnitValue4MultiTypeTextBox.TextToDecimal
            If lProductUnit.ConvertionValue = 0 Then
                MessageBox.ShowUnitValueCannot0Warning()
                Me.UnitList.Clear()
                Return
            End If
            Me.UnitList.Add(lProductUnit)
        End If

        If Unit5MultiTypeTextBox.Text.Trim <> "" AndAlso UnitValue5MultiTypeTextBox.Text.Trim <> "" Then
            Dim lProductUnit As New ProductUnit
            lProductUnit.UnitName = Unit5MultiTypeTextBox.Text.Trim
            lProductUnit.ConvertionValue = UnitValue5MultiTypeTextBox.TextToDecimal
            If lProductUnit.ConvertionValue = 0 Then
                MessageBox.ShowUnitValueCannot0Warning()
                Me.UnitList.Clear()
                Return
            End If
            Me.UnitList.Add(lProductUnit)
        End If

        ' OK tells the caller that UnitList now holds the edited units.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub


    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Cancel closes the form; this handler does not change UnitList.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
