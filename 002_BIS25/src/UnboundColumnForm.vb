' Collects a name, an unbound type and an expression, then adds a computed column to either a
' pivot grid or a grid view, depending on Type. Callers set Type and the matching PivotGrid or
' Gridview property before the user saves or opens the editor. On load, the type picker gets every
' unbound column type except Bound and defaults to String. Save checks the three inputs, builds a
' hidden field or column with one of two builder functions, then makes it visible at the end of
' its area. The expression button briefly attaches a built column so its editor can run, then
' copies the edited expression back.
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraGrid.Columns

Public Class UnboundColumnForm
    Private pivotGrid_Renamed As DevExpress.XtraPivotGrid.PivotGridControl
    Private _Gridview_Renamed As DevExpress.XtraGrid.Views.Grid.GridView
    Private _type As EnumType

    ''' <summary>
    ''' Pivot starts at 1, so Gridview is 2 and the field's default 0 matches neither branch in Save
    ''' or ExpressionButton_Click.
    ''' </summary>
    Enum EnumType As Byte
        Pivot = 1
        Gridview
    End Enum

    Public Property PivotGrid() As DevExpress.XtraPivotGrid.PivotGridControl
        Get
            Return pivotGrid_Renamed
        End Get
        Set(ByVal value As DevExpress.XtraPivotGrid.PivotGridControl)
            pivotGrid_Renamed = value
        End Set
    End Property

    Public Property Gridview() As DevExpress.XtraGrid.Views.Grid.GridView
        Get
            Return _Gridview_Renamed
        End Get
        Set(ByVal value As DevExpress.XtraGrid.Views.Grid.GridView)
            _Gridview_Renamed = value
        End Set
    End Property

    Public Property Type() As EnumType
        Get
            Return Me._type
        End Get
        Set(ByVal value As EnumType)
            Me._type = value
        End Set
    End Property
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ExpressionButton.BackColor = MainForm.ThemeColor

        ' Opacity runs from 0 to 1, so the stored setting is read as a percentage; for example, 85
        ' gives 0.85.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub
    Private Sub CategoryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once closed, so a closed instance cannot be shown again.
        Me.Dispose()
    End Sub
    Private Sub CategoryForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If IsInitializing = False Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' Pinning both limits to the current size stops the user from resizing the form.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        ' Bound is left out because the new column gets its values from the expression, not from a
        ' data source field.
        Dim exceptEnums() As DevExpress.Data.UnboundColumnType = New DevExpress.Data.UnboundColumnType() {DevExpress.Data.UnboundColumnType.Bound}
        For Each enumValue As DevExpress.Data.UnboundColumnType In [Enum].GetValues(GetType(DevExpress.Data.UnboundColumnType))
            If Array.IndexOf(exceptEnums, enumValue) >= 0 Then
                Continue For
            End If
            UnboundTypeMultiColumnComboBox.Items.Add(enumValue)
        Next

        ' With String preselected, the type check in Save only fires if the selection has been
        ' cleared.
        UnboundTypeMultiColumnComboBox.SelectedItem = DevExpress.Data.UnboundColumnType.String

        SetStatusReady()
    End Sub
    Private Sub ClearField()
        ColumnNameMultiTypeTextBox.Clear()
        ColumnNameMultiTypeTextBox.Focus()
    End Sub
    Private Sub Save(ByVal IsNext As Boolean)
        ' Trim makes whitespace-only input count as empty. Each failed check returns early with
        ' focus on the faulty input, so DialogResult stays unset and the form stays open.
        If ColumnNameMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowColumnNameWarning()
            ColumnNameMultiTypeTextBox.Focus()
            Exit Sub
        End If
        If ExpressionMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowExpressionWarning()
            ExpressionMultiTypeTextBox.Focus()
            Exit Sub
        End If

        If UnboundTypeMultiColumnComboBox.SelectedItem Is Nothing Then
            MessageBox.ShowTypeWarning()
            UnboundTypeMultiColumnComboBox.Focus()
            Exit Sub
        End If

        If Me._type = EnumType.Pivot Then
            Dim Field As PivotGridField = GetNewInvisibleBonusField()

            Field.Visible = True
            ' Using the current data-area field count as the index places the new field last; with
            ' three data fields, it gets index 3.
            Field.AreaIndex = PivotGrid.GetFieldsByArea(DevExpress.XtraPivotGrid.PivotArea.DataArea).Count

            PivotGrid.Fields.Add(Field)
            PivotGrid.BestFit()
        ElseIf Me._type = EnumType.Gridview Then
            Dim Column As GridColumn = GetNewGridInvisibleBonusField()

            Column.Visible = True
            ' Same rule for the grid: with five visible columns, the new one gets visible index 5.
            Column.VisibleIndex = Gridview.VisibleColumns.Count()

            ' No format type means the computed value is shown without numeric or date formatting.
            Column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.None
            Gridview.Columns.Add(Column)

            Column.BestFit()

            Gridview.RefreshData()
        End If

        ' When the form is shown modally, setting this closes it and reports OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
    Private Sub NextButton_Click(sender As Object, e As EventArgs)
        Save(True)
    End Sub
    Private Function GetNewInvisibleBonusField() As PivotGridField
        ' The field caption is the raw entered text, while the Name gets a prefix; "Margin"
        ' becomes "field_Margin".
        Dim f As New PivotGridField(ColumnNameMultiTypeTextBox.Text, PivotArea.DataArea)
        f.Name = "field_" & ColumnNameMultiTypeTextBox.Text
        f.Visible = False
        If UnboundTypeMultiColumnComboBox.SelectedItem IsNot Nothing Then
            f.UnboundType = UnboundTypeMultiColumnComboBox.SelectedItem
        End If

        f.UnboundExpression = ExpressionMultiTypeTextBox.Text

        f.Options.ShowUnboundExpressionMenu = True

        Return f
    End Function
    Private Function GetNewGridInvisibleBonusField() As GridColumn
        Dim Column As New GridColumn
        Column.Name = "field_" & ColumnNameMultiTypeTextBox.Text
        ' FieldName and Name both carry the prefix, and Caption keeps the text as typed.
        Column.FieldName = "field_" & ColumnNameMultiTypeTextBox.Text
        Column.Visible = False
        Column.Caption = ColumnNameMultiTypeTextBox.Text
        If UnboundTypeMultiColumnComboBox.SelectedItem IsNot Nothing Then
            Column.UnboundType = UnboundTypeMultiColumnComboBox.SelectedItem
        End If

        Column.UnboundExpression = ExpressionMultiTypeTextBox.Text

        ' Lets the user reopen the expression editor from the column menu later.
        Column.ShowUnboundExpressionMenu = True
        Return Column
    End Function

    Private Sub ExpressionButton_Click(sender As System.Object, e As System.EventArgs) Handles ExpressionButton.Click
        If Me._type = EnumType.Pivot Then
            Dim Field As PivotGridField = GetNewInvisibleBonusField()

            ' The field is attached only while the editor runs and is removed afterwards, so the
            ' pivot grid is left as it was; only the text box keeps the edited expression.
            PivotGrid.Fields.Add(Field)
            PivotGrid.ShowUnboundExpressionEditor(Field)
            ExpressionMultiTypeTextBox.Text = Field.UnboundExpression
            PivotGrid.Fields.Remove(Field)
        ElseIf Me._type = EnumType.Gridview Then
            Dim Column As GridColumn = GetNewGridInvisibleBonusField()
            Gridview.Columns.Add(Column)
            Gridview.ShowUnboundExpressionEditor(Column)
            ExpressionMultiTypeTextBox.Text = Column.UnboundExpression
            Gridview.Columns.Remove(Column)
        End If
    End Sub
End Class
