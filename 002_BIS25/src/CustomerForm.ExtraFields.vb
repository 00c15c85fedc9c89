' Builds a panel of user-defined extra fields for a customer and opens the dialog that defines
' those fields. RedrawDatagridview reads the field definitions for the current _TabSource and
' takes the stored values either from SalesObj in View mode or from the database by customer
' number otherwise. It then lays out one label and one input control per definition. Each input is
' named from its definition's OrderNo joined to ValueBox, which ties the control back to its
' definition. SetupButton_Click edits the definitions for the same _TabSource and calls
' RefreshAllTab when the dialog returns OK.
Imports ZENTAVIO.AlriVio.Query
Imports CalcEngine
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraEditors

Partial Public Class CustomerForm
    Inherits XtraForm

    Public Sub RedrawDatagridview()
        If IsInitializing = False Then SetStatusLoading()
        ' The controls are copied to an array before clearing, so disposing them does not change
        ' the collection being looped over. Clear only detaches controls, so each one is disposed
        ' explicitly.
        Dim OldControls(KolomLainPanel.Controls.Count - 1) As Windows.Forms.Control
        KolomLainPanel.Controls.CopyTo(OldControls, 0)
        KolomLainPanel.Controls.Clear()
        For Each OldControl As Windows.Forms.Control In OldControls
            OldControl.Dispose()
        Next
        ' Definitions are sorted by OrderNo, so rows appear top to bottom in that order.
        Dim Ref As List(Of ZENTAVIO.ColumnReference) = SQL.SelectTable(Of ZENTAVIO.ColumnReference)(DbColumns.SourceNo & " = " & _TabSource & " Order By " & DbColumns.OrderNo, -1, "")
        If Ref IsNot Nothing AndAlso Ref.Count > 0 Then
            _JumlahOrder = Ref.Count
            Dim Y As Integer = 0

            Dim Values As List(Of ZENTAVIO.ColumnReferencesValue) = Nothing
            ' View mode reuses the ColumnReferencesValue items already held in SalesObj. Other
            ' modes query by customer number, with single quotes doubled to keep the SQL literal
            ' intact.
            If _State = StatusForm.View Then

                If SalesObj IsNot Nothing AndAlso SalesObj.Count > 0 Then

                    Values = SalesObj.OfType(Of ZENTAVIO.ColumnReferencesValue).ToList()
                End If

            Else
                ' With no edited object, as when adding, Values stays Nothing and every input
                ' starts empty.
                If _EditedObject IsNot Nothing Then
                    Values = SQL.SelectTable(Of ZENTAVIO.ColumnReferencesValue)(DbColumns.SourceNo & " = " & _TabSource & " AND " & DbColumns.RefNo & " = '" & Replace(_EditedObject.CustomerNo, "'", "''") & "'", -1, "")

                End If
            End If

            For Each fro As ZENTAVIO.ColumnReference In Ref


                Dim field As New Label
                field.Text = fro.ColumnName

                Dim X As Integer
                X = 0

                field.Location = New Point(X, Y)
                KolomLainPanel.Controls.Add(field)


                Dim ValueText As String = ""
                If Values IsNot Nothing Then
                    ' Only the first value with a matching OrderNo is used, and if none match,
                    ' ValueText stays empty.
                    Dim ValueRg =
                         From h As ZENTAVIO.ColumnReferencesValue In Values
                        Where h.OrderNo = fro.OrderNo

                    If ValueRg.Count > 0 Then
                        ValueText = ValueRg.ToList()(0).Value
                    End If
                End If

                ' A definition whose type and input combination matches no branch gets only its
                ' label, but its row still takes up space.
                If fro.ColumnDataType = Query.ColumnDataType.Varchar Then


                    If fro.InputTypeNo = EnumInputType.TextBox Then
                        Dim Value As New IxroRel.Control.MultiTypeTextBox
                        Value.Location = New Point(X + 100, Y)
                        Value.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
                        Value.Text = ValueText
                        Value.Name = fro.OrderNo & ValueBox
                        KolomLainPanel.Controls.Add(Value)

                    ElseIf fro.InputTypeNo = EnumInputType.ComboBox Then
                        Dim Value As New IxroRel.Control.MultiColumnComboBox
                        Value.Location = New Point(X + 100, Y)
                        ' ComboValues holds the choices joined by Delimiter. For example, if
                        ' Delimiter is ";", then "A;B" yields the items A and B.
                        Dim Added() As String = Split(fro.ComboValues, Delimiter)
                        If Added.Count > 0 Then Value.Items.AddRange(Added)
                        Value.SelectedText = ValueText

                        Value.Name = fro.OrderNo & ValueBox
                        KolomLainPanel.Controls.Add(Value)

                    End If


                ElseIf fro.ColumnDataType = Query.ColumnDataType.Numeric Then

                    If fro.InputTypeNo = EnumInputType.TextBox Then

                        Dim Value As New IxroRel.Control.MultiTypeTextBox
                        Value.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumberIsPositive
                        Value.Location = New Point(X + 100, Y)

                        Value.Text = ValueText
                        Value.Name = fro.OrderNo & ValueBox
                        KolomLainPanel.Controls.Add(Value)

                    ElseIf fro.InputTypeNo = EnumInputType.ComboBox Then
                        Dim Value As New IxroRel.Control.MultiColumnComboBox
                        Value.Location = New Point(X + 100, Y)
                        Dim Added() As String = Split(fro.ComboValues, Delimiter)
                        If Added.Count > 0 Then Value.Items.AddRange(Added)

                        Value.SelectedText = ValueText

                        Value.Name = fro.OrderNo & ValueBox
                        KolomLainPanel.Controls.Add(Value)

                    End If


                ElseIf fro.ColumnDataType = Query.ColumnDataType.Dates Then
                    Dim Value As New DateTimePicker
                    Value.ShowCheckBox = True


                    'Tanggal
                    If ValueText.Trim() <> "" Then
                        Value.Checked = True
                        Dim Tanggal As Date = Date.Parse(ValueText)

                        Value.Value = Tanggal.Date
                    Else
                        Value.Checked = False
                    End If

                    Value.Location = New Point(X + 100, Y)
                    Value.Name = fro.OrderNo & ValueBox
                    KolomLainPanel.Controls.Add(Value)

                End If


                ' Rows are 40 pixels apart, with the label at x 0 and the input at x 100. The
                ' third definition, for example, sits at y 80.
                Y = Y + 40
            Next
        End If
        If IsInitializing = False Then SetStatusReady()
    End Sub

    Private Sub SetupButton_Click(sender As System.Object, e As System.EventArgs) Handles SetupButton.Click
        Dim form As SetupColumnForm
        form = New SetupColumnForm
        form.TabSource = _TabSource
        If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefreshAllTab()
        End If
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here whatever
        ' the result.
        form.Dispose()
    End Sub

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    Public Delegate Sub StatusFormChangedEventHandler(ByVal sender As Object, ByVal e As StatusForm)
End Class
