''' <summary>
''' Edits a formula as text. The functions a formula may call (FormulaFunctionName) are listed
''' beside it, and double-clicking one writes it in at the caret. OK returns the text in
''' RichTextBox1; the caller stores it.
''' </summary>
Public Class FormulaEditorForm

    Public Enum FormulaTypes
        Saleman
        SalesmanOR
        Collector
        Disc
        Delivery
        Lottery
        Poin
        Promo
        Voucher
    End Enum

    ''' <summary>
    ''' What the formula is for; the caller sets it before showing the editor.
    ''' </summary>
    Public Property FormulaType As FormulaTypes

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub FormulaEditorForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetFormIcon(Me)
        FunctionListBox.Items.Clear()
        For Each f In GetType(FormulaFunctionName).GetFields(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
            FunctionListBox.Items.Add(CStr(f.GetValue(Nothing)).Trim)
        Next
    End Sub

    Private Sub FunctionListBox_DoubleClick(sender As Object, e As EventArgs) Handles FunctionListBox.DoubleClick
        If FunctionListBox.SelectedItem Is Nothing Then Return
        RichTextBox1.SelectedText = FunctionListBox.SelectedItem.ToString
        RichTextBox1.Focus()
    End Sub
End Class
