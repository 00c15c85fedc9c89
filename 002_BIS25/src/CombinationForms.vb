' Presents a product's combinations in a grid for quantity entry and reports their summed quantity
' through Total. The caller either assigns dt with a table from an earlier session, whose sum is
' shown at once, or assigns Product so Load can query its combinations with a blank decimal Qty
' column. Each finished edit in the quantity column recomputes the sum into the label and into the
' _Tot field behind Total. OK and Close set DialogResult so the caller can tell whether to read
' Total and dt.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class CombinationForms
    Private _Product As Product
    Public ReadOnly Property Total As Decimal
        Get
            Return _Tot
        End Get
    End Property

    Public Property Product As Product
        Set(value As Product)
            _Product = value
        End Set
        Get
            Return _Product
        End Get
    End Property
    Private _Tot As Decimal = 0
    Private _dt As DataTable = Nothing
    Public Property dt As DataTable
        Set(value As DataTable)
            _dt = value
        End Set
        Get
            Return _dt
        End Get
    End Property
    Public Sub SetbuttonBackColor()
        OkButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' Settings hold a percentage, so a value of 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub CombinationForms_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        ' Equal minimum and maximum sizes keep the dialog from being resized.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        SetbuttonBackColor()

        QtyColumn.DefaultCellStyle.Format = MySettings.CurrencyFormat
        QtyColumn.ValueType = GetType(Integer)

        QtyLabel.Text = "Qty: 0"

        DataGridView1.AutoGenerateColumns = False
        CombinationNoColumn.DataPropertyName = DbColumns.CombinationNo
        CombinationNameColumn.DataPropertyName = DbColumns.CombinationName
        QtyColumn.DataPropertyName = DbColumns.Qty
        If _dt IsNot Nothing Then
            DataGridView1.DataSource = dt
            ShowQty()
        Else
            ' Product must be set whenever dt is not; single quotes in the product number are
            ' doubled so it stays one SQL string literal.
            _dt = SQL.SelectInherit(EnumSelectInheritType.ProductCombinationView, " WHERE " & DbTable.ProductCombination & "." & DbColumns.ProductNo & "='" & Replace(_Product.ProductNo, "'", "''") & "'", False)

            ' Dropping and re-adding Qty leaves every row with an empty decimal quantity, so the
            ' label's "Qty: 0" and the zero Total stay correct.
            dt.Columns.Remove(DbColumns.Qty)
            dt.Columns.Add(DbColumns.Qty, GetType(Decimal))
            DataGridView1.DataSource = dt

        End If
        If Not IsInitializing Then SetStatusReady()
    End Sub


    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub ShowQty()
        ' SUM yields DBNull when there are no rows or every Qty is empty, which becomes 0. The
        ' label rounds with Convert.ToInt32 while Total keeps the exact sum, so 1.5 plus 2 shows
        ' "Qty: 4" but Total is 3.5.
        Dim dec As Decimal = IIf(IsDBNull(_dt.Compute("SUM(" & DbColumns.Qty & ")", "")), 0, _dt.Compute("SUM(" & DbColumns.Qty & ")", ""))
        QtyLabel.Text = "Qty: " & Convert.ToInt32(dec)
        _Tot = dec
    End Sub
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' Only edits in the quantity column change the sum.
        If e.ColumnIndex = QtyColumn.Index Then
            If _dt IsNot Nothing Then
                ShowQty()
            End If
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
