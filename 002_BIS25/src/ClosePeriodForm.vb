' Collects a date range and a rate for each currency in a modal dialog. On load it presets the
' range to the whole previous calendar month, applies theme and format settings, and fills the
' grid with one row per currency. OK commits any pending grid edit and returns OK; Close returns
' Cancel.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel

Public Class ClosePeriodForm
  Public Sub SetButtonBackColor()
    CloseButton.BackColor = MainForm.ThemeColor

    OKButton.BackColor = MainForm.ThemeColor

    ' Transparancy is a percentage, so a setting of 80 gives an opacity of 0.8.
    Me.Opacity = MySettings.Transparancy / 100
    FromDateTimePicker.CustomFormat = MySettings.DateFormat
    ToDateTimePicker.CustomFormat = MySettings.DateFormat
  End Sub

  Private Sub OKButton_Click(sender As System.Object, e As System.EventArgs) Handles OKButton.Click
    ' Ending and committing the edit first keeps a rate still being typed from being lost when the
    ' dialog closes.
    VDataGridView1.EndEdit()
    VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)

    DialogResult = Windows.Forms.DialogResult.OK
    Close()
  End Sub

  Private Sub FilterReportForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
    If Not IsInitializing Then
      SetStatusLoading()
    End If

    SetFormIcon(Me)

    Dim dt As DateTime = Now
    ' AddMonths clamps the day, so 31 March becomes 28 or 29 February, and the range runs from the
    ' 1st to the last day of that month.
    dt = dt.AddMonths(-1)

    FromDateTimePicker.Value = New DateTime(dt.Year, dt.Month, 1)
    ToDateTimePicker.Value = New DateTime(dt.Year, dt.Month, Date.DaysInMonth(dt.Year, dt.Month))

    SetButtonBackColor()

    VDataGridView1.AutoGenerateColumns = False

    CurrencyNoColumn.DataPropertyName = DbColumns.CurrencyNo
    CurrencyNameColumn.DataPropertyName = DbColumns.CurrencyName
    RateColumn.DataPropertyName = DbColumns.CurrencyConvertion
    RateColumn.DefaultCellStyle.Format = DecimalFormat
    RateColumn.ValueType = GetType(Decimal)

    For Each r In SQL.SelectTable(Of Currency)(Nothing)
      With VDataGridView1.Rows(VDataGridView1.Rows.Add)
        .Cells(CurrencyNoColumn.Index).Value = r.CurrencyNo
        .Cells(CurrencyNameColumn.Index).Value = r.CurrencyName
        .Cells(RateColumn.Index).Value = 1

        If r.IsDefault Then
          ' The default currency's rate cannot be edited and stays at 1.
          .ReadOnly = True
        End If
      End With
    Next

    SetFormIcon(Me)

    If Not IsInitializing Then
      SetStatusReady()
    End If
  End Sub

  Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
    DialogResult = Windows.Forms.DialogResult.Cancel
    Close()
  End Sub
End Class
