Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms
Imports IxroRel.Control
Imports Xunit

''' <summary>
''' Controls on a shown form under Xvfb.
''' </summary>
Public Class ControlTests
    Implements IDisposable

    Private ReadOnly _form As New Form()
    Private ReadOnly _culture As CultureInfo = Thread.CurrentThread.CurrentCulture

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        _form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Close()
        _form.Dispose()
        Thread.CurrentThread.CurrentCulture = _culture
    End Sub

    ''' <summary>Types one character through the control's own key handling.</summary>
    Private Class TypingBox
        Inherits MultiTypeTextBox
        Public Function Type(c As Char) As Boolean
            Dim e As New KeyPressEventArgs(c)
            OnKeyPress(e)
            If Not e.Handled Then SelectedText = c
            Return Not e.Handled
        End Function
    End Class

    <Fact>
    Public Sub MultiTypeTextBoxFiltersAndFormats()
        Dim box As New TypingBox With {.TextboxType = MultiTypeTextBox.TextBoxSpecialField.Currency, .FormatString = "#,##0.00", .Reformat = True}
        _form.Controls.Add(box)
        box.Text = "1234.5"
        Assert.Equal("1,234.50", box.Text)
        Assert.Equal(1234.5D, box.TextToDecimal)
        Assert.Equal(1234, box.TextToInteger)

        ' Typing happens with focus, when Reformat leaves the text alone.
        box.Reformat = False
        box.Text = ""
        Assert.False(box.Type("a"c))
        Assert.True(box.Type("-"c))
        Assert.True(box.Type("1"c))
        Assert.False(box.Type("-"c))
        Assert.True(box.Type("."c))
        Assert.False(box.Type("."c))
        Assert.True(box.Type("5"c))
        Assert.Equal("-1.5", box.Text)
        Assert.Equal(0D, New MultiTypeTextBox With {.Text = "abc"}.TextToDecimal)

        box.TextboxType = MultiTypeTextBox.TextBoxSpecialField.Password
        Assert.True(box.UseSystemPasswordChar)
        box.TextboxType = MultiTypeTextBox.TextBoxSpecialField.AutoAllCaps
        Assert.False(box.UseSystemPasswordChar)
        Assert.Equal(CharacterCasing.Upper, box.CharacterCasing)
    End Sub

    <Fact>
    Public Sub TextboxChecksItsRules()
        Dim box As New VTextbox With {.AllowTextEmpty = False, .CueText = "  name  "}
        _form.Controls.Add(box)
        Assert.Equal("name", box.CueText)
        Assert.False(box.Validate())
        Assert.Equal("Please Fill The Textbox", box.ErrorText)
        box.Text = "Ann"
        Assert.True(box.Validate())
        Assert.Equal("", box.ErrorText)

        Dim pair As New TextBoxButtonUserControl()
        _form.Controls.Add(pair)
        pair.Text = "12"
        pair.TextBoxType = MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        Dim inner = pair.Controls.OfType(Of MultiTypeTextBox)().Single()
        Assert.Equal("12", inner.Text)
        Assert.Equal(MultiTypeTextBox.TextBoxSpecialField.NumericOnly, inner.TextboxType)
    End Sub

    Private Class KeyGrid
        Inherits VDataGridView
        Public Sub Press(key As Keys)
            OnKeyUp(New KeyEventArgs(key))
        End Sub
        Public Sub PressDownAndUp(key As Keys)
            OnKeyDown(New KeyEventArgs(key))
            OnKeyUp(New KeyEventArgs(key))
        End Sub
    End Class

    <Fact>
    Public Sub GridNumbersRowsAndDeletesWithTheKey()
        Dim grid As New KeyGrid With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.CellSelect}
        grid.Columns.Add(New VDataGridViewMultiTypeTextBoxColumn With {.Name = "Amount"})
        _form.Controls.Add(grid)
        grid.Rows.Add(3)
        Dim shown = grid.Rows(2).Cells(0).FormattedValue
        Assert.Equal("3", grid.Rows(2).HeaderCell.Value)
        grid.StartFromZero = True
        shown = grid.Rows(2).Cells(0).FormattedValue
        Assert.Equal("2", grid.Rows(2).HeaderCell.Value)

        Dim asked = 0
        AddHandler grid.UserDeletingRow, Sub(s, e)
                                             asked += 1
                                             e.Cancel = (asked = 1)
                                         End Sub
        grid.CurrentCell = grid.Rows(1).Cells(0)
        grid.Press(Keys.Delete)
        Assert.Equal(3, grid.Rows.Count)
        grid.Press(Keys.Delete)
        Assert.Equal(2, grid.Rows.Count)
        grid.AllowUserToDeleteRows = False
        grid.Press(Keys.Delete)
        Assert.Equal(2, grid.Rows.Count)

        ' A row picked by its header is deleted by the grid itself on key down; key up takes no
        ' other row with it.
        grid.AllowUserToDeleteRows = True
        grid.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        grid.Rows.Add(2)
        grid.CurrentCell = grid.Rows(2).Cells(0)
        grid.ClearSelection()
        grid.Rows(2).Selected = True
        grid.PressDownAndUp(Keys.Delete)
        Assert.Equal(3, grid.Rows.Count)
    End Sub

    <Fact>
    Public Sub SplitButtonClicksTheChosenItem()
        Dim preview As New ToolStripMenuItem("Preview"), print As New ToolStripMenuItem("Print")
        Dim clicked As String = Nothing
        AddHandler preview.Click, Sub() clicked = "Preview"
        AddHandler print.Click, Sub() clicked = "Print"
        Dim button As New SplitButton With {.PerformItemClickWhenButtonClick = True}
        button.Items.AddRange({preview, print})
        _form.Controls.Add(button)
        Assert.Equal(-1, button.SelectedIndex)
        button.SelectedIndex = 1
        Assert.Same(print, button.SelectedItems)
        Assert.Equal("Print", button.Text)
        button.PerformClick()
        Assert.Equal("Print", clicked)
        button.PerformItemClickWhenButtonClick = False
        button.SelectedItems = preview
        clicked = Nothing
        button.PerformClick()
        Assert.Null(clicked)
    End Sub

    <Fact>
    Public Sub GridCellsEditThroughTheirControls()
        Dim grid As New VDataGridView With {.Dock = DockStyle.Fill}
        Dim amount As New VDataGridViewMultiTypeTextBoxColumn With {.Name = "Amount", .TextboxType = MultiTypeTextBox.TextBoxSpecialField.Decimal}
        amount.DefaultCellStyle.Format = "N2"
        Dim lookup As New VDataGridViewTextboxButtonColumn With {.Name = "Code", .ButtonText = "?", .MaxLength = 5}
        grid.Columns.AddRange(amount, lookup)
        _form.Controls.Add(grid)
        grid.Rows.Add()

        grid.CurrentCell = grid.Rows(0).Cells(0)
        Assert.True(grid.BeginEdit(True))
        Dim editor = Assert.IsType(Of VDataGridViewMultiTypeTextBoxEditingControl)(grid.EditingControl)
        Assert.Equal(MultiTypeTextBox.TextBoxSpecialField.Decimal, editor.TextboxType)
        editor.Text = "1234.5"
        Assert.True(grid.EndEdit())
        Assert.Equal("1,234.50", grid.Rows(0).Cells(0).Value)

        Dim clicked As VDataGridViewButtonClickedEventArgs = Nothing
        AddHandler grid.TextBoxButtonClicked, Sub(s, e) clicked = e
        grid.CurrentCell = grid.Rows(0).Cells(1)
        Assert.True(grid.BeginEdit(True))
        Dim pair = Assert.IsType(Of VDataGridViewTextBoxButtonEditingControl)(grid.EditingControl)
        Dim button = pair.Controls.OfType(Of Button)().Single()
        Assert.Equal("?", button.Text)
        Assert.Equal(5, pair.MaxLength)
        button.PerformClick()
        Assert.Equal(1, clicked.ColumnIndex)
        Assert.Equal(0, clicked.RowIndex)
        pair.Text = "AB1"
        Assert.True(grid.EndEdit())
        Assert.Equal("AB1", grid.Rows(0).Cells(1).Value)

        ' A column left at the Any type keeps typed words as they are.
        grid.Columns.Add(New VDataGridViewMultiTypeTextBoxColumn With {.Name = "Note"})
        grid.CurrentCell = grid.Rows(0).Cells(2)
        Assert.True(grid.BeginEdit(True))
        grid.EditingControl.Text = "Blue box"
        Assert.True(grid.EndEdit())
        Assert.Equal("Blue box", grid.Rows(0).Cells(2).Value)
    End Sub

    Public Class Account
        Public Property Code As String
        Public Property Name As String
    End Class

    <Fact>
    Public Sub MultiColumnComboBoxReadsTheSelectedRow()
        Dim box As New MultiColumnComboBox With {.DataSource = New List(Of Account) From {New Account With {.Code = "A1", .Name = "Cash"}, New Account With {.Code = "B2", .Name = "Bank"}}}
        _form.Controls.Add(box)
        box.SelectedIndex = 1
        ' An empty BindingColumn reads the row's first property.
        Assert.Equal("B2", box.SelectedRowValue())
    End Sub

    <Fact>
    Public Sub DataTextBoxFindsTheTypedRow()
        Dim accounts As New List(Of Account) From {New Account With {.Code = "A1", .Name = "Cash"}, New Account With {.Code = "B2", .Name = "Bank"}}
        ' Designer code sets the source before the box is on a form, and the members after it.
        Dim box As New DataTextBox With {.DataSource = accounts, .DisplayMember = "Name"}
        _form.Controls.Add(box)
        Assert.Equal(2, box.AutoCompleteCustomSource.Count)
        box.Text = "Bank"
        Assert.Same(accounts(1), box.Value)
        box.Text = "Petty cash"
        Assert.Null(box.Value)
    End Sub
End Class
