' Drives the import dialog's mapping grid, its background worker and its delimiter and header-row
' settings. Each mapping row is a target column definition: a combo cell picks a source column
' number, and a text cell holds a default value. The shared AvailableColumns list is shrunk when a
' source column above 2 is chosen and rebuilt when a combo cell opens, so each such column is
' offered to one row at a time. The import button checks that every row is mapped, disables the
' buttons, clears IsTarikData and starts the worker; completion re-enables the controls and then
' either rebinds the preview grid or reports the import result.
Imports ZENTAVIO.AlriVio

Partial Public Class ImportForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' A UserState of "set" means the percentage is a new maximum, not a position. Any other
    ''' UserState text is shown in Label5 as the current step.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' The maximum is raised before Value is assigned, so Value never exceeds it; for example,
        ' with a maximum of 100, a report of 150 first sets the maximum to 150 and then Value to
        ' 150.
        If ProgressBar1.Maximum < e.ProgressPercentage Then
            ProgressBar1.Maximum = e.ProgressPercentage
        End If

        If e.UserState IsNot Nothing Then
            If e.UserState.ToString = "set" Then
                ProgressBar1.Maximum = e.ProgressPercentage
                Return
            Else
                Label5.Text = e.UserState.ToString
            End If
        Else

        End If
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the worker ends, undoing what ImportButton_Click disabled;
    ''' IsTarikData chooses the retrieve or import outcome, and IsFailed holds the result.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        BrowseButton.Enabled = True
        RetrieveButton.Enabled = True
        ImportButton.Enabled = True
        MappingDataGridView.ReadOnly = False

        MappingDataGridView.ClearSelection()
        ' Needs at least one mapping row. Selecting the first row's default value cell and running
        ' an edit cycle on it fires CellBeginEdit for that text cell, giving it the ValueType of
        ' its definition.
        MappingDataGridView.Rows(0).Cells(DefaultValueColumn.Index).Selected = True
        MappingDataGridView.BeginEdit(False)
        MappingDataGridView.EndEdit()


        If IsTarikData Then
            If Not IsFailed Then
                ' Clearing DataSource first makes the grid rebuild its columns even when dt is the
                ' same table instance as before.
                SourceDataGridView.DataSource = Nothing
                SourceDataGridView.DataSource = dt
            End If
        Else

            If Not IsFailed Then
                MessageBox.ShowImportSuccesedWarning()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                MessageBox.ShowImportFailedWarning()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Row indexes line up with AllColumnDefinition. Text cells get a ValueType from the row's data
    ''' type, so bad input reaches DataError. Combo cells get a rebuilt AvailableColumns list before
    ''' their dropdown opens.
    ''' </summary>
    Private Sub MappingDataGridView_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles MappingDataGridView.CellBeginEdit
        Dim simpleValueCell As DataGridViewCell = MappingDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex)
        If TypeOf simpleValueCell Is DataGridViewTextBoxCell Then
            Dim simpleValueTextCell As DataGridViewTextBoxCell = CType(simpleValueCell, DataGridViewTextBoxCell)
            Select Case AllColumnDefinition(e.RowIndex).DataType
                Case ColumnDefinition.DataTypes.BytesDataType
                    simpleValueTextCell.ValueType = GetType(Byte)
                Case ColumnDefinition.DataTypes.DateDataType
                    simpleValueTextCell.ValueType = GetType(Date)
                Case ColumnDefinition.DataTypes.DecimalDataType
                    simpleValueTextCell.ValueType = GetType(Decimal)
                Case ColumnDefinition.DataTypes.IntegerDataType
                    simpleValueTextCell.ValueType = GetType(Integer)
                Case ColumnDefinition.DataTypes.TextDataType
                    simpleValueTextCell.ValueType = GetType(String)
            End Select



        ElseIf TypeOf simpleValueCell Is DataGridViewComboBoxCell Then
            Dim simpleValueComboBoxCell As DataGridViewComboBoxCell = CType(simpleValueCell, DataGridViewComboBoxCell)

            If simpleValueComboBoxCell.Value IsNot Nothing Then
                Dim colNo As Integer = 0
                colNo = CInt(simpleValueComboBoxCell.Value)
                ' CellEndEdit removed a chosen column above 2 from AvailableColumns, so it is
                ' added back here; otherwise the row's own current value would be missing from its
                ' list.
                If colNo > 2 Then
                    AvailableColumns = AvailableColumns.Union(AllMappingColumns.Where(Function(p) p.No = colNo).OrderBy(Function(x) x.No)).ToList
                ElseIf colNo = 1 Then
                    If Not AllColumnDefinition(e.RowIndex).AllowNull Then
                        If Not AvailableColumns.Any(Function(p) p.No = colNo) Then AvailableColumns.Add(New MappingColumn With {.No = 1, .MappingColumnName = "Abaikan"})
                    Else
                        Dim cx = AvailableColumns.Where(Function(p) p.No = 1).Select(Function(p) p)
                        If cx.Count = 0 Then
                            AvailableColumns.Add(New MappingColumn With {.No = 1, .MappingColumnName = "Abaikan"})
                        End If
                    End If
                End If
            Else
                ' An empty cell on a non-nullable row loses entry 1 so it cannot be chosen; a
                ' nullable row gets entry 1 if it is missing. Entry 2 is left as is.
                If Not AllColumnDefinition(e.RowIndex).AllowNull Then
                    AvailableColumns = AvailableColumns.Where(Function(p) Not p.No = 1).Select(Function(p) p).ToList
                Else
                    Dim cx = AvailableColumns.Where(Function(p) p.No = 1).Select(Function(p) p)
                    If cx.Count = 0 Then
                        AvailableColumns.Add(New MappingColumn With {.No = 1, .MappingColumnName = "Abaikan"})
                    End If
                End If
            End If

            ' Sorting by No keeps the dropdown order stable after the union and add operations
            ' above.
            AvailableColumns = AvailableColumns.OrderBy(Function(p) p.No).ToList

            ' ValueMember "No" makes the cell's Value the integer number that CellEndEdit reads
            ' with CInt.
            With simpleValueComboBoxCell
                .ValueMember = "No"
                .DisplayMember = "MappingColumnName"
                .DataSource = AvailableColumns
            End With

        End If

    End Sub

    Private Sub MappingDataGridView_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles MappingDataGridView.CellContentClick

    End Sub

    ''' <summary>
    ''' Stores the chosen number and its name on the row's definition before any validation, so a
    ''' warning does not undo the stored choice. For example, choosing 5 sets SourceColumnNo to 5,
    ''' copies its name from AllMappingColumns, and removes 5 from AvailableColumns for other rows.
    ''' </summary>
    Private Sub MappingDataGridView_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles MappingDataGridView.CellEndEdit
        If e.ColumnIndex = SourceColumnNameColumn.Index Then
            ' 0 stays the number when the cell is empty, and 0 matches none of the branches below.
            Dim x As New With {.SourceColNo = 0}
            If MappingDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
                x.SourceColNo = CInt(MappingDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            End If

            AllColumnDefinition(e.RowIndex).SourceColumnNo = x.SourceColNo

            Dim cc = AllMappingColumns.Where(Function(p) p.No = x.SourceColNo).Select(Function(p) p)
            If cc.Count > 0 Then
                AllColumnDefinition(e.RowIndex).SourceColumnName = cc.ToList()(0).MappingColumnName
            End If

            ' Number 2 needs a default value in the same row; without one, the warning appears and
            ' the exit also skips the removal step below.
            If x.SourceColNo = 2 Then 'Default Value Only
                If MappingDataGridView.Rows(e.RowIndex).Cells(DefaultValueColumn.Index).Value Is Nothing Then
                    MessageBox.ShowDefaultValueWarning()
                    Exit Sub
                End If
            End If

            ' Rows whose definition disallows null cannot use 1, the ignore entry.
            If Not AllColumnDefinition(e.RowIndex).AllowNull Then
                If x.SourceColNo = 1 Then 'Not allow null
                    MsgBox(AllColumnDefinition(e.RowIndex).DefinitionColumnName & " tidak boleh diabaikan", MsgBoxStyle.Critical, GlobalModule.MessageboxTitle)
                    Exit Sub
                End If
            End If

            If x.SourceColNo > 2 Then
                AvailableColumns = AvailableColumns.Where(Function(p) Not p.No = x.SourceColNo).Select(Function(p) p).ToList
            End If

        ElseIf e.ColumnIndex = DefaultValueColumn.Index Then
        End If

    End Sub

    ''' <summary>
    ''' Cancelling keeps the bad value from being committed; for example, letters typed into a cell
    ''' whose ValueType is Integer show the conversion message here.
    ''' </summary>
    Private Sub MappingDataGridView_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles MappingDataGridView.DataError
        e.Cancel = True
        MsgBox(e.Exception.Message)
    End Sub

    Private Sub MappingDataGridView_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles MappingDataGridView.EditingControlShowing

    End Sub

    Private Sub SourceDataGridView_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles SourceDataGridView.CellContentClick

    End Sub

    Private Sub SourceDataGridView_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles SourceDataGridView.CellFormatting
        ' Each formatting pass writes 1-based row numbers into the row headers, so row index 0
        ' shows "1".
        SourceDataGridView.Rows(e.RowIndex).HeaderCell.Value = (e.RowIndex + 1).ToString()
    End Sub

    Private Sub ImportButton_Click(sender As System.Object, e As System.EventArgs) Handles ImportButton.Click

        ' Commits any open edit first, so the loop below sees the latest combo value.
        MappingDataGridView.EndEdit()

        ' Any unmapped row stops the import before the buttons are disabled, so nothing needs
        ' restoring.
        For i As Integer = 0 To MappingDataGridView.Rows.Count - 1
            Dim r As DataGridViewRow = MappingDataGridView.Rows(i)
            If r.Cells(SourceColumnNameColumn.Index).Value Is Nothing Then
                MessageBox.ShowSourceColumnWarning()
                Return
            End If
        Next

        BrowseButton.Enabled = False
        RetrieveButton.Enabled = False
        ImportButton.Enabled = False

        ' With IsTarikData false, RunWorkerCompleted takes the import branch: on success it shows
        ' the result and closes with OK.
        IsTarikData = False


        BackgroundWorker1.RunWorkerAsync()


    End Sub

    ''' <summary>
    ''' Each checkbox writes its value straight into MySettings when toggled.
    ''' </summary>
    Private Sub ExcelImportFirstRowCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ExcelImportFirstRowCheckBox.CheckedChanged
        MySettings.ExcelImportFirstRow = ExcelImportFirstRowCheckBox.Checked
    End Sub

    Private Sub CSVImportFirstRowCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CSVImportFirstRowCheckBox.CheckedChanged
        MySettings.CSVImportFirstRow = CSVImportFirstRowCheckBox.Checked
    End Sub

    Private Sub TextImportFirstRowCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles TextImportFirstRowCheckBox.CheckedChanged
        MySettings.TEXTImportFirstRow = TextImportFirstRowCheckBox.Checked
    End Sub

    ''' <summary>
    ''' The Enter option stores Chr(13); otherwise the first character of the textbox becomes the
    ''' delimiter.
    ''' </summary>
    Private Sub TextRowEnterRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles TextRowEnterRadioButton.CheckedChanged
        If TextRowEnterRadioButton.Checked Then
            MySettings.TEXTRowDelimiter = Chr(13)
        Else
            MySettings.TEXTRowDelimiter = CChar(TextRowDeliminiterTextBox.Text)
        End If

    End Sub
    ''' <summary>
    ''' Typing here overwrites the delimiter even while the Enter option is checked.
    ''' </summary>
    Private Sub TextRowDeliminiterTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextRowDeliminiterTextBox.TextChanged
        MySettings.TEXTRowDelimiter = CChar(TextRowDeliminiterTextBox.Text)
    End Sub

    Private Sub TextColumnEnterRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles TextColumnEnterRadioButton.CheckedChanged
        If TextColumnEnterRadioButton.Checked Then
            MySettings.TEXTColumnDelimiter = Chr(13)
        Else
            MySettings.TEXTColumnDelimiter = CChar(TextColumnDeliminiterTextBox.Text)
        End If

    End Sub
    Private Sub TextColumnDeliminiterTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextColumnDeliminiterTextBox.TextChanged
        MySettings.TEXTColumnDelimiter = CChar(TextColumnDeliminiterTextBox.Text)
    End Sub

    ''' <summary>
    ''' Works the same way as the text-file handlers, but stores the CSV row delimiter.
    ''' </summary>
    Private Sub CSVRowEnterRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CSVRowEnterRadioButton.CheckedChanged
        If CSVRowEnterRadioButton.Checked Then
            MySettings.CSVRowDelimiter = Chr(13)
        Else
            MySettings.CSVRowDelimiter = CChar(CSVRowDeliminiterTextBox.Text)
        End If

    End Sub

    Private Sub CSVColumnEnterRadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CSVColumnEnterRadioButton.CheckedChanged
        If CSVColumnEnterRadioButton.Checked Then
            MySettings.CSVColumnDelimiter = Chr(13)
        Else
            MySettings.CSVColumnDelimiter = CChar(CSVColumnDeliminiterTextBox.Text)
        End If

    End Sub

    ''' <summary>
    ''' As with the text-file boxes, any edit here replaces the stored CSV delimiter with the box's
    ''' first character.
    ''' </summary>
    Private Sub CSVRowDeliminiterTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles CSVRowDeliminiterTextBox.TextChanged
        MySettings.CSVRowDelimiter = CChar(CSVRowDeliminiterTextBox.Text)
    End Sub

    Private Sub CSVColumnDeliminiterTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles CSVColumnDeliminiterTextBox.TextChanged
        MySettings.CSVColumnDelimiter = CChar(CSVColumnDeliminiterTextBox.Text)
    End Sub
End Class
