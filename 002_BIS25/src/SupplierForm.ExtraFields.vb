' Rebuilds a panel of user-defined extra supplier fields and opens their setup dialog.
' RedrawDatagridview clears the panel and reads the field definitions for the current tab source
' in their configured order. It then looks up each field's stored value and adds a label with an
' input control that fits the field's data type and input type. Each input is named from its order
' number plus ValueBox, so other code can find it by name. The setup button reopens the
' column-setup dialog and refreshes every tab when it is confirmed.
Imports ZENTAVIO
Imports BIS.Hr
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.ReportTools
Imports IxroRel.AdoNetOOP
Imports IxroRel.Security
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class SupplierForm
    Inherits XtraForm

#Region " Deklarasi "

#End Region

#Region "Kolom tambahan"
    Public Sub RedrawDatagridview()
        ' The loading status is only shown outside initialization and is paired with
        ' SetStatusReady at the end.
        If Not IsInitializing Then SetStatusLoading()

        ' Old controls are copied to an array before clearing, so disposing them does not touch
        ' the live collection. When the panel is empty, the array has zero length.
        Dim OldControls(KolomLainPanel.Controls.Count - 1) As Windows.Forms.Control
        KolomLainPanel.Controls.CopyTo(OldControls, 0)
        KolomLainPanel.Controls.Clear()
        For Each OldControl As Windows.Forms.Control In OldControls
            OldControl.Dispose()
        Next
        ' Definitions are filtered by tab source and sorted by OrderNo, which gives the row order.
        ' If there are none, the panel stays empty.
        Dim k = SQL.SelectTable(Of ColumnReference)(DbColumns.SourceNo & " = " & _TabSource & " Order By " & DbColumns.OrderNo)
        If k IsNot Nothing AndAlso k.Count > 0 Then
            _JumlahOrder = k.Count
            Dim Y = 0
            Dim Values As List(Of ColumnReferencesValue) = Nothing
            ' In View state, values come from the ColumnReferencesValue items in SalesObj.
            ' Otherwise they are queried for the edited supplier, with single quotes doubled. With
            ' no source, Values stays Nothing and every input starts blank.
            If _State = StatusForm.View Then
                If SalesObj IsNot Nothing AndAlso SalesObj.Count > 0 Then
                    Values = SalesObj.OfType(Of ZENTAVIO.ColumnReferencesValue).ToList
                End If
            Else
                'ambil dari database
                If _EditedObject IsNot Nothing Then
                    Values = SQL.SelectTable(Of ColumnReferencesValue)(DbColumns.SourceNo & " = " & _TabSource & " AND " & DbColumns.RefNo & " = '" & Replace(_EditedObject.SupplierNo, "'", "''") & "'")
                End If
            End If

            For Each R As ColumnReference In k
                Dim Caption = New Label
                Caption.Text = R.ColumnName
                Dim X = 0
                Caption.Location = New Point(X, Y)
                KolomLainPanel.Controls.Add(Caption)

                Dim InitialValueStr$ = ""
                If Values IsNot Nothing Then
                    ' Values are matched on OrderNo, and if several match, the first one wins.
                    Dim ii = From h In Values Where h.OrderNo = R.OrderNo Select h
                    If ii.Count > 0 Then InitialValueStr = ii.ToList()(0).Value
                End If


                ' Varchar and Numeric fields get a text box or a combo box. Any other input type
                ' leaves only the label on that row.
                If R.ColumnDataType = Query.ColumnDataType.Varchar Then
                    If R.InputTypeNo = EnumInputType.TextBox Then
                        Dim TextBox = New MultiTypeTextBox
                        TextBox.Location = New Point(X + 100, Y)
                        TextBox.TextboxType = MultiTypeTextBox.TextBoxSpecialField.String
                        TextBox.Text = InitialValueStr
                        ' A field with OrderNo 3 gets the name "3" followed by ValueBox.
                        TextBox.Name = R.OrderNo & ValueBox
                        KolomLainPanel.Controls.Add(TextBox)
                    ElseIf R.InputTypeNo = EnumInputType.ComboBox Then
                        Dim TextBox = New MultiColumnComboBox
                        TextBox.Location = New Point(X + 100, Y)
                        ' Each Delimiter-separated piece of ComboValues becomes one list item.
                        Dim arra$() = Split(R.ComboValues, Delimiter)
                        If arra.Count > 0 Then TextBox.Items.AddRange(arra)
                        TextBox.SelectedText = InitialValueStr

                        TextBox.Name = R.OrderNo & ValueBox
                        KolomLainPanel.Controls.Add(TextBox)
                    End If
                ElseIf R.ColumnDataType = Query.ColumnDataType.Numeric Then
                    If R.InputTypeNo = EnumInputType.TextBox Then
                        Dim TextBox = New MultiTypeTextBox
                        TextBox.TextboxType = MultiTypeTextBox.TextBoxSpecialField.Number
                        TextBox.Location = New Point(X + 100, Y)
                        TextBox.Text = InitialValueStr
                        TextBox.Name = R.OrderNo & ValueBox
                        KolomLainPanel.Controls.Add(TextBox)
                    ElseIf R.InputTypeNo = EnumInputType.ComboBox Then
                        Dim TextBox = New MultiColumnComboBox
                        TextBox.Location = New Point(X + 100, Y)
                        Dim arra$() = Split(R.ComboValues, Delimiter)
                        If arra.Count > 0 Then TextBox.Items.AddRange(arra)
                        TextBox.SelectedText = InitialValueStr
                        TextBox.Name = R.OrderNo & ValueBox
                        KolomLainPanel.Controls.Add(TextBox)
                    End If

                ElseIf R.ColumnDataType = Query.ColumnDataType.Dates Then
                    Dim TextBox = New DateTimePicker
                    ' The checkbox lets a date stay empty, and it is left unchecked when no value
                    ' is stored.
                    TextBox.ShowCheckBox = True
                    If Not InitialValueStr.Trim = "" Then
                        TextBox.Checked = True
                        ' Date.Parse uses the current culture and throws on text it cannot read.
                        ' Only the date part is kept.
                        Dim D = Date.Parse(InitialValueStr)
                        TextBox.Value = D.Date
                    Else
                        TextBox.Checked = False
                    End If
                    TextBox.Location = New Point(X + 100, Y)
                    TextBox.Name = R.OrderNo & ValueBox
                    KolomLainPanel.Controls.Add(TextBox)

                End If
                ' Rows are 40 pixels apart, so the third field sits at Y 80. Labels are at X 0 and
                ' inputs at X 100.
                Y = Y + 40
            Next

        End If
        If Not IsInitializing Then SetStatusReady()


    End Sub

    Private Sub SetupButton_Click(sender As Object, e As EventArgs) Handles SetupButton.Click
        Dim X = New SetupColumnForm
        X.TabSource = _TabSource
        ' Tabs refresh only when the dialog returns OK, but the dialog is disposed either way.
        If X.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefreshAllTab()
        End If
        X.Dispose()
    End Sub

#End Region

#Region "Event"

    Public Delegate Sub StatusFormChangedEventHandler(sender As Object, e As StatusForm)

    ''' <summary>
    ''' View makes RedrawDatagridview read values from SalesObj, while Add, Edit and None read them
    ''' from the database.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

#End Region

End Class
