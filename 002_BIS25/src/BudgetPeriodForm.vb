' Edits per-period budget amounts in a grid with a labelled opening row that stands for period 0.
' On load the grid is filled from EditedListBudget, or with the opening row plus periods 1 to 12
' at zero when it is Nothing. Save reads every row back into a new list stored in ListBudget and
' returns OK, while Close returns Cancel, so callers set EditedListBudget before showing and read
' ListBudget after OK.
Imports ZENTAVIO

Public Class BudgetPeriodForm
    Public Property EditedListBudget As List(Of BudgetPeriod)
    Public Property ListBudget As List(Of BudgetPeriod)
    Public Sub SetbuttonBackColor()
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is treated as a percentage, so 80 gives an opacity of 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub
    Private Sub BudgetPeriodForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub BudgetPeriodForm_Invalidated(sender As Object, e As System.Windows.Forms.InvalidateEventArgs) Handles Me.Invalidated

    End Sub

    Private Sub BudgetPeriodForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)

        BudgetColumn.ValueType = GetType(System.Decimal)
        BudgetColumn.DefaultCellStyle.Format = DecimalFormat
        ' Clearing first keeps a repeated load from appending rows after existing ones.
        If Me.VDataGridView1.RowCount > 0 Then
            Me.VDataGridView1.DataSource = Nothing
            Me.VDataGridView1.Rows.Clear()
        End If
        If EditedListBudget IsNot Nothing Then
            For Each Item In EditedListBudget
                ' Period 0 is shown as the label text, and save maps that label back to 0.
                If Item.PeriodeNo = 0 Then
                    VDataGridView1.Rows.Add("Saldo Awal", Item.Amount)
                Else
                    VDataGridView1.Rows.Add(Item.PeriodeNo, Item.Amount)
                End If

            Next
        Else
            VDataGridView1.Rows.Add("Saldo Awal", 0)
            For i = 1 To 12
                VDataGridView1.Rows.Add(i, 0)
            Next
        End If
        SetStatusReady()
    End Sub

    Sub save()
        ' Ending the edit pushes a value still being typed in the current cell into the grid
        ' before it is read.
        Me.VDataGridView1.EndEdit()
        Me.VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Dim ListBudget As New List(Of BudgetPeriod)
        For i = 0 To Me.VDataGridView1.RowCount - 1
            Dim bp As New BudgetPeriod
            Dim PeriodColumNumber As Short
            If CStr(VDataGridView1.Item(PeriodColumn.Index, i).Value).Trim() = "Saldo Awal" Then
                PeriodColumNumber = 0
            Else
                ' Any row other than the label must hold text that CShort can convert, or the
                ' conversion throws.
                PeriodColumNumber = CShort(VDataGridView1.Item(PeriodColumn.Index, i).Value)
            End If
            bp.PeriodeNo = PeriodColumNumber
            bp.Amount = CDec(VDataGridView1.Item(BudgetColumn.Index, i).Value)
            bp.BudgetDetailNo = Nothing
            bp.BudgetNo = Nothing
            bp.BudgetPeriodeNo = Nothing
            ListBudget.Add(bp)
        Next
        ' The local variable shadows the property name, so the backing field is set directly.
        Me._ListBudget = ListBudget
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As System.EventArgs) Handles SaveButton.Click
        save()
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub CloseButton_Click(sender As Object, e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
