' Generates a batch of voucher codes into a grid, then either saves them or hands them back to the
' caller, together with the products and categories picked in two selection grids. OKButton_Click
' checks the settings and builds each code from the prefix text plus a random or ascending part.
' It retries until the code is absent from the batch, from TempVoucher in generate-only mode and
' from the Voucher table, then writes one grid row per voucher with the chosen product and
' category lists kept in cell tags. Save reads those rows back into VoucherInherit objects with
' consecutive voucher numbers. It returns them through GenerateResult or stores them with
' SQL.SaveFastVoucher, and does anything only while Status is Add or Edit.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.Linq

Imports DevExpress.XtraGrid.Views.Grid
Public Class FastVoucherForm

#Region "Variabel"
    ''' <summary>
    ''' Voucher being edited; in Edit state Save deletes it through SQL.DeleteVoucherWithSP before
    ''' storing the regenerated batch, and a save-and-continue clears it.
    ''' </summary>
    Dim _EditedObject As Voucher
#End Region


#Region "Property"
    Public Property EditedObject() As Voucher
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As Voucher)
            _EditedObject = value
        End Set
    End Property

    ''' <summary>
    ''' Applies the theme colour to the form's buttons and sets opacity from the transparency
    ''' setting, read as a percentage: a setting of 80 gives 80 / 100 = 0.8, since VB's / divides as
    ''' floating point.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        OKButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        VoucherTypeBrowseButtonButton.BackColor = MainForm.ThemeColor
        CategoryBrowseButton.BackColor = MainForm.ThemeColor
        BranchBrowseButton.BackColor = MainForm.ThemeColor

        Me.Opacity = BISFramework.MySettings.Transparancy / 100


    End Sub

    ''' <summary>
    ''' Vouchers the caller already holds; in generate-only mode OKButton_Click treats any code
    ''' found here, compared in upper case, as taken and generates another.
    ''' </summary>
    Private _TempVoucher As List(Of VoucherInherit)
    ''' <summary>
    ''' Output of generate-only mode: Save puts the built VoucherInherit list here instead of
    ''' writing to the database, then closes the form with OK.
    ''' </summary>
    Private _GenerateResult As List(Of VoucherInherit)
    ''' <summary>
    ''' When True, Save skips the database and fills GenerateResult, and code generation also avoids
    ''' codes in TempVoucher.
    ''' </summary>
    Private _IsOnlyGenerate As Boolean = False
    Public Property TempVoucher() As List(Of VoucherInherit)
        Get
            Return _TempVoucher
        End Get
        Set(ByVal value As List(Of VoucherInherit))
            _TempVoucher = value
        End Set
    End Property

    Public Property GenerateResult() As List(Of VoucherInherit)
        Get
            Return _GenerateResult
        End Get
        Set(ByVal value As List(Of VoucherInherit))
            _GenerateResult = value
        End Set
    End Property

    Public Property IsOnlyGenerate() As Boolean
        Get
            Return _IsOnlyGenerate
        End Get
        Set(ByVal value As Boolean)
            _IsOnlyGenerate = value
        End Set
    End Property
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum

    ''' <summary>
    ''' Raised by the Status setter only when the new value differs from the current one, and before
    ''' the field is updated, so handlers must read the new state from e rather than from Status.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    ''' <summary>
    ''' Starts at None, so Save does nothing until the caller sets Status to Add or Edit; setting
    ''' None again raises no event.
    ''' </summary>
    Dim _State As StatusForm = StatusForm.None
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
#End Region

#Region "Form Events"
    Private Sub FastVoucherForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Closing with OK, which Save sets after a successful save or in generate-only mode, runs
    ''' RefreshVoucher; the Cancel set by CloseButton skips it.
    ''' </summary>
    Private Sub FastVoucherForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshVoucher()
        End If
    End Sub

    Private Sub FastVoucherForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The IsInitializing guard keeps the loading and ready status calls from running while the
        ' form is still being initialised.
        If Not Me.IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        Me.SetbuttonBackColor()

        ' Typed columns and formats let the grid display amounts with DecimalFormat and dates with
        ' the configured date format.
        AmountColumn.ValueType = GetType(Decimal)
        AmountColumn.DefaultCellStyle.Format = DecimalFormat

        ExpiredColumn.ValueType = GetType(DateTime)
        ExpiredColumn.DefaultCellStyle.Format = BISFramework.MySettings.DateFormat

        StartDateColumn.ValueType = GetType(DateTime)
        StartDateColumn.DefaultCellStyle.Format = BISFramework.MySettings.DateFormat

        ' Default code length of 5 characters, prefix included; OKButton_Click rejects lengths
        ' above 20.
        DigitMultiTypeTextBox.Text = "5"



        Binding.BindProductToComboBox(ProductMultiColumnComboBox)
        Binding.BindVoucherTypeToComboBox(VoucherTypeMultiColumnComboBox)
        ' The category combo is filled only with categories whose TotalChild column is 0, the same
        ' filter the category grid uses.
        Dim listCostCenterAll As List(Of Category) = SQL.SelectTable(Of Category)(BISFramework.DbColumns.TotalChild, "0")
        Binding.BindCategoryToComboBox(CategoryMultiColumnComboBox, listCostCenterAll)
        Binding.BindBranchToComboBox(BranchMultiColumnComboBox)
        Binding.BindVoucherKindToComboBox(VoucherKindMultiColumnComboBox)

        MaxUsageMultiTypeTextBox.Text = "1"
        ' Columns must exist before data is bound, because both grids have AutoPopulateColumns
        ' turned off and would otherwise show no columns.
        createColumn()
        RefreshGridViewData()
        If Not Me.IsInitializing Then SetStatusReady()
    End Sub


    Private Sub FastVoucherForm_StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm) Handles Me.StatusFormChanged
        ' Only Add gives the "[Baru]" title; Edit, View and None all give "[Ubah]".
        If e = StatusForm.Add Then
            Me.Text = "Voucher [Baru]"
        Else
            Me.Text = "Voucher [Ubah]"
        End If
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "Function/Sub"
    ''' <summary>
    ''' One shared cryptographic generator serves every code generated by any instance of this form.
    ''' </summary>
    Private Shared ReadOnly SecureRandom As New System.Security.Cryptography.RNGCryptoServiceProvider()

    ''' <summary>
    ''' Returns an index from 0 to count - 1 by reading four random bytes as an unsigned 32-bit
    ''' value and taking it modulo count; count must be at least 1, since a zero count makes the
    ''' modulo throw.
    ''' </summary>
    Private Shared Function SecureRandomIndex(ByVal count As Integer) As Integer
        Dim buffer(3) As Byte
        SecureRandom.GetBytes(buffer)
        Return CInt(BitConverter.ToUInt32(buffer, 0) Mod CUInt(count))
    End Function

    '1 phototicon
    '2 numeric
    '3 mixalpahabet
    '4 uppercase
    '5 lowercase
    '6 uppercase+number
    '7 lowercase+number
    Function RandomString(ByVal RandomType As Byte, ByVal length As Integer) As String
        Dim RandomChar As New System.Text.StringBuilder
        Dim role() As String
        Dim ArrayList As New List(Of String)

        If RandomType = 1 Then
            'phototicon
            Dim roleuppercase() As String = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z", "1", "2", "3", "4", "5", "6", "7", "8", "9", "0"}
            ArrayList.AddRange(roleuppercase)
            Erase roleuppercase
        ElseIf RandomType = 2 Then
            'numeric
            Dim roleNumeric() As String = {"1", "2", "3", "4", "5", "6", "7", "8", "9", "0"}
            ArrayList.AddRange(roleNumeric)
            Erase roleNumeric
        ElseIf RandomType = 3 Then
            'mixalphabet
            Dim roleMixalphabet() As String = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"}
            ArrayList.AddRange(roleMixalphabet)
            Erase roleMixalphabet
        ElseIf RandomType = 4 Then
            'uppercase
            Dim roleuppercase() As String = {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"}
            ArrayList.AddRange(roleuppercase)
            Erase roleuppercase
        ElseIf RandomType = 5 Then
            'lowercase
            Dim roleuppercase() As String = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z"}
            ArrayList.AddRange(roleuppercase)
            Erase roleuppercase
        ElseIf RandomType = 6 Then
            'uppercase + number
            Dim roleuppercase() As String = {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z", "1", "2", "3", "4", "5", "6", "7", "8", "9", "0"}
            ArrayList.AddRange(roleuppercase)
            Erase roleuppercase
        ElseIf RandomType = 7 Then
            'lowercase + number
            Dim roleuppercase() As String = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z", "1", "2", "3", "4", "5", "6", "7", "8", "9", "0"}
            ArrayList.AddRange(roleuppercase)
            Erase roleuppercase
        End If

        ' UBound is the last index, so Randomnum + 1 is the pool size; for type 2 that is 9 + 1 =
        ' 10 and each pick falls in 0 to 9.
        role = ArrayList.ToArray()
        Dim Randomnum As Integer = UBound(role)
        Dim ChosenChar As Integer
        For X = 1 To length
            ChosenChar = SecureRandomIndex(Randomnum + 1)
            RandomChar.Append(role(ChosenChar))
        Next
        Erase role
        Return RandomChar.ToString
    End Function

    ''' <summary>
    ''' Returns the pool size RandomString will use for the current radio buttons, mirroring the
    ''' type choice in OKButton_Click: number and letters gives 62, or 36 with one case; numbers
    ''' give 10; one case gives 26; otherwise 52.
    ''' </summary>
    Private Function RandomPoolSize() As Integer
        If NumberAndAlphabethRadioButton.Checked Then
            If LowerCaseRadioButton.Checked OrElse UpperCaseRadioButton.Checked Then Return 36
            Return 62
        ElseIf NumberRadioButton.Checked Then
            Return 10
        ElseIf LowerCaseRadioButton.Checked OrElse UpperCaseRadioButton.Checked Then
            Return 26
        End If
        Return 52
    End Function

#End Region
#Region "Grid Function"
    ''' <summary>
    ''' Loads the category grid, then the product grid; both read fresh rows from the database on
    ''' each call.
    ''' </summary>
    Private Sub RefreshGridViewData()

        If Not Me.IsInitializing Then SetStatusLoading()
        LoadGridViewCategoryData()
        LoadGridViewProductData()

        If Not Me.IsInitializing Then SetStatusReady()
    End Sub
    Private Sub createColumn()
        CreateProductColumn(Me.ProductGridView)
        CreateCategoryColumn(Me.CategoryGridView)

    End Sub
    ''' <summary>
    ''' Lists only products whose TotalChild and IsSuspended columns are both 0; SQL.ProductInQuery
    ''' then reshapes that condition before the query runs.
    ''' </summary>
    Private Sub LoadGridViewProductData()
        Me.ProductGridView.OptionsBehavior.AutoPopulateColumns = False
        Me.ProductGridView.OptionsMenu.EnableColumnMenu = False


        Dim condition As String
        condition = BISFramework.DbColumns.TotalChild & " =0 AND " & BISFramework.DbColumns.IsSuspended & " =0"
        condition = SQL.ProductInQuery(condition)

        Me.ProductGridControl.DataSource = SQL.SelectTable(Of Product)(condition)


    End Sub

    ''' <summary>
    ''' Adds a hidden ProductNo column and visible ProductID and ProductName columns; ProductID is
    ''' shown under the caption "Product No".
    ''' </summary>
    Private Sub CreateProductColumn(ByVal Gridview As GridView)

        With Gridview.Columns
            Dim tempColumn As New DevExpress.XtraGrid.Columns.GridColumn
            tempColumn.Visible = False ' untuk hidden 
            tempColumn.FieldName = BISFramework.DbColumns.ProductNo
            tempColumn.Caption = "ProductNo"
            .Add(tempColumn)
        End With


        With Gridview.Columns
            Dim tempColumn As New DevExpress.XtraGrid.Columns.GridColumn
            tempColumn.Visible = True
            tempColumn.FieldName = BISFramework.DbColumns.ProductID

            tempColumn.Caption = "Product No"
            .Add(tempColumn)
        End With

        'NAMA
        With Gridview.Columns
            Dim tempColumn As New DevExpress.XtraGrid.Columns.GridColumn
            tempColumn.Visible = True
            tempColumn.FieldName = BISFramework.DbColumns.ProductName
            tempColumn.Caption = "Nama Product"

            .Add(tempColumn)
        End With


    End Sub

    Private Sub CreateCategoryColumn(ByVal Gridview As GridView)


        With Gridview.Columns
            Dim tempColumn As New DevExpress.XtraGrid.Columns.GridColumn
            tempColumn.Visible = True
            tempColumn.FieldName = BISFramework.DbColumns.CategoryNo
            tempColumn.Caption = "No Kategori"
            .Add(tempColumn)
        End With

        'NAMA
        With Gridview.Columns
            Dim tempColumn As New DevExpress.XtraGrid.Columns.GridColumn
            tempColumn.Visible = True
            tempColumn.FieldName = BISFramework.DbColumns.CategoryName
            tempColumn.Caption = "Nama Kategori"
            .Add(tempColumn)
        End With


    End Sub

    ''' <summary>
    ''' Lists categories whose TotalChild column is 0, with the column menu turned off like the
    ''' product grid.
    ''' </summary>
    Private Sub LoadGridViewCategoryData()


        Me.CategoryGridView.OptionsBehavior.AutoPopulateColumns = False
        Me.CategoryGridView.OptionsMenu.EnableColumnMenu = False

        Dim condition As String
        condition = BISFramework.DbColumns.TotalChild & "=0 "

        Me.CategoryGridControl.DataSource = SQL.SelectTable(Of Category)(condition)

    End Sub
#End Region

#Region "Button"
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' The grid is cleared first, so a new press discards the previous batch even if a check
        ' below stops the run.
        VDataGridView2.Rows.Clear()

        Dim NumberNow As Double
        Dim JumlahVoucher As Integer

        Dim ListVoucherCategory As List(Of VoucherCategory)

        Dim ListVoucherProduct As List(Of VoucherProduct)


        ' Ascending order only works with the numbers-only option, and it needs a start number.
        If AscendingRadioButton.Checked = True And NumberRadioButton.Checked = False Then
            MessageBox.ShowNumberOnlyWarning()
            Exit Sub
        End If

        If AscendingRadioButton.Checked Then
            If StartNumberMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowStartNumberWarning()
                Exit Sub
            End If
        End If


        ' Code length must be filled in and at most 20 before anything is generated.
        If DigitMultiTypeTextBox.Text.Trim = "" Then
            MsgBox("")
            Exit Sub
        ElseIf DigitMultiTypeTextBox.TextToInteger > 20 Then
            MsgBox("")
            Exit Sub
        End If

        If VoucherKindMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowVoucherKindWarning()
            VoucherKindMultiColumnComboBox.Focus()
            Exit Sub
        End If


        ' Kind 2 takes its value from the discount box; every other kind needs an amount.
        If VoucherKindMultiColumnComboBox.SelectedValue IsNot Nothing AndAlso CInt(VoucherKindMultiColumnComboBox.SelectedValue) = 2 Then
            If DiscountMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowDiscountEmptyWarning()
                DiscountMultiTypeTextBox.Focus()
                Exit Sub
            End If
        Else
            If AmountTextBoxt.Text.Trim = "" Then
                MessageBox.ShowVoucherAmountWarning()
                AmountTextBoxt.Focus()
                Exit Sub
            End If
        End If

        Dim alfabet = AlpabetTextBox.Text
        ' A non-numeric count moves focus to the count box and stops without a message.
        If Not IsNumeric(JumlahVoucherTextBox.Text) Then
            JumlahVoucherTextBox.Focus()
            Exit Sub
        End If
        JumlahVoucher = CInt(JumlahVoucherTextBox.Text)
        ' Ascending codes count up from this start value, which is kept as a Double across all
        ' vouchers in the batch.
        NumberNow = StartNumberMultiTypeTextBox.TextToDouble
        For i = 1 To JumlahVoucher
            Dim VoucherCode As String
            ' The row is added before its code is chosen, so the batch duplicate check below has
            ' to skip it by index, and it is removed again if no code can be found.
            Dim rowIndex As Integer = VDataGridView2.Rows.Add()

            Dim row As DataGridViewRow = (VDataGridView2.Rows(rowIndex))

            VoucherCode = ""
            ' Holds the distinct codes already tried for this one voucher, used to tell when every
            ' possible random code has been seen.
            Dim TriedCodes As New HashSet(Of String)
            Do
                ' Stops once the distinct tries reach pool size to the power of the random part's
                ' length. With 5 digits, prefix "AB" and numbers only, that is 10 ^ 3 = 1000
                ' codes. A prefix as long as the length gives an exponent of 0, so one try
                ' exhausts it. Ascending numeric codes skip this check, and earlier rows of the
                ' batch stay in the grid.
                If Not (NumberRadioButton.Checked AndAlso AscendingRadioButton.Checked) AndAlso TriedCodes.Count >= Math.Pow(RandomPoolSize(), Math.Max(0, DigitMultiTypeTextBox.TextToInteger - alfabet.Length)) Then
                    VDataGridView2.Rows.RemoveAt(rowIndex)
                    MsgBox("Kode voucher tidak tersedia")
                    Exit Sub
                End If
                ' The random part fills the length left after the prefix; each radio combination
                ' maps to one RandomString type, matching the pool sizes in RandomPoolSize.
                If NumberAndAlphabethRadioButton.Checked Then
                    If LowerCaseRadioButton.Checked Then
                        VoucherCode = alfabet & RandomString(7, DigitMultiTypeTextBox.TextToInteger - alfabet.Length)
                    ElseIf UpperCaseRadioButton.Checked Then
                        VoucherCode = alfabet & RandomString(6, DigitMultiTypeTextBox.TextToInteger - alfabet.Length)
                    Else
                        VoucherCode = alfabet & RandomString(1, DigitMultiTypeTextBox.TextToInteger - alfabet.Length)
                    End If
                Else
                    If NumberRadioButton.Checked Then
                        If AscendingRadioButton.Checked Then
                            ' Ascending codes ignore the digit setting and append the current
                            ' number, e.g. prefix "AB" and start 7 give "AB7", then "AB8"; the
                            ' number advances on every try, so a taken code moves on to the next
                            ' number.
                            VoucherCode = alfabet & NumberNow.ToString
                            NumberNow = NumberNow + 1
                        Else
                            VoucherCode = alfabet & RandomString(2, DigitMultiTypeTextBox.TextToInteger - alfabet.Length)
                        End If
                    ElseIf LowerCaseRadioButton.Checked Then
                        VoucherCode = alfabet & RandomString(5, DigitMultiTypeTextBox.TextToInteger - alfabet.Length)
                    ElseIf UpperCaseRadioButton.Checked Then
                        VoucherCode = alfabet & RandomString(4, DigitMultiTypeTextBox.TextToInteger - alfabet.Length)
                    Else
                        VoucherCode = alfabet & RandomString(3, DigitMultiTypeTextBox.TextToInteger - alfabet.Length)
                    End If
                End If
                TriedCodes.Add(VoucherCode)
                Dim IsInBatch As Boolean = False
                For Each prevRow As DataGridViewRow In VDataGridView2.Rows
                    ' Codes already in the batch are compared ignoring case, so "ab12" counts as a
                    ' duplicate of "AB12".
                    If prevRow.Index <> rowIndex AndAlso String.Equals(CStr(prevRow.Cells(VoucherIdColumn.Index).Value), VoucherCode, StringComparison.OrdinalIgnoreCase) Then
                        IsInBatch = True
                    End If
                Next
                If IsInBatch Then
                    Continue Do
                End If
                If _IsOnlyGenerate Then
                    If _TempVoucher IsNot Nothing Then
                        Dim VoucherTemp = From p As VoucherInherit In _TempVoucher
                                           Where p.VoucherID.ToUpper = VoucherCode.ToUpper
                                           Select p
                        If VoucherTemp.Count > 0 Then
                            Continue Do
                        End If
                    End If
                End If

                ' A code leaves the loop only after it has passed the batch check, the TempVoucher
                ' check in generate-only mode, and this lookup finding no stored voucher with that
                ' VoucherID.
                If SQL.SelectObject(Of Voucher)(BISFramework.DbColumns.VoucherID, VoucherCode) Is Nothing Then
                    Exit Do
                End If
            Loop While True

            ' Fresh lists are made for each voucher, so every row keeps its own copy of the
            ' selected products and categories in its cell tags.
            ListVoucherCategory = New List(Of VoucherCategory)

            ListVoucherProduct = New List(Of VoucherProduct)

            ' Selected product rows are read into VoucherProduct links, skipping rows that
            ' GridView1 reports as group rows.
            For Each rowsIndex In ProductGridView.GetSelectedRows
                If GridView1.IsGroupRow(rowsIndex) Then
                Else
                    Dim voucherProd As New VoucherProduct

                    Dim obj As Object = ProductGridView.GetRow(rowsIndex)
                    ' A grid row can come back as a DataRowView, a DataRow or a Product object,
                    ' and each shape is turned into a ProductNo.
                    If (TypeOf obj Is DataRowView) Then
                        voucherProd.ProductNo = LinQDataset.DataRowToObject(Of Product)(CType(obj, DataRowView).Row).ProductNo
                    ElseIf (TypeOf obj Is DataRow) Then
                        voucherProd.ProductNo = LinQDataset.DataRowToObject(Of Product)(CType(obj, DataRow)).ProductNo
                    Else
                        voucherProd.ProductNo = CType(obj, Product).ProductNo
                    End If
                    ListVoucherProduct.Add(voucherProd)
                End If
            Next

            ' Selected categories are collected the same way as products, into VoucherCategory
            ' links keyed only by CategoryNo for now.
            For Each rowsIndex In CategoryGridView.GetSelectedRows
                If GridView1.IsGroupRow(rowsIndex) Then
                Else

                    Dim voucherCat As New VoucherCategory

                    Dim obj As Object = CategoryGridView.GetRow(rowsIndex)
                    'CategoryGridView
                    If (TypeOf obj Is DataRowView) Then
                        voucherCat.CategoryNo = LinQDataset.DataRowToObject(Of Category)(CType(obj, DataRowView).Row).CategoryNo
                    ElseIf (TypeOf obj Is DataRow) Then
                        voucherCat.CategoryNo = LinQDataset.DataRowToObject(Of Category)(CType(obj, DataRow)).CategoryNo
                    Else
                        voucherCat.CategoryNo = CType(obj, Category).CategoryNo
                    End If
                    ListVoucherCategory.Add(voucherCat)
                End If
            Next

            ' Dates are stored as text in the configured format and turned back into dates by
            ' CDate in Save, so that format must be one CDate can read.
            row.Cells(StartDateColumn.Index).Value = StartDateTimePicker.Value.ToString(MySettings.DateFormat)
            row.Cells(VoucherIdColumn.Index).Value = VoucherCode
            row.Cells(AmountColumn.Index).Value = AmountTextBoxt.TextToDecimal
            If ProductMultiColumnComboBox.SelectedValue IsNot Nothing Then
                row.Cells(ProductNoColumn.Index).Value = ProductMultiColumnComboBox.SelectedValue
                row.Cells(ProductNameColumn.Index).Value = ProductMultiColumnComboBox.Text
            End If
            If VoucherTypeMultiColumnComboBox.SelectedValue IsNot Nothing Then
                row.Cells(VoucherTypeNoColumn.Index).Value = VoucherTypeMultiColumnComboBox.SelectedValue
                row.Cells(VoucherTypeNameColumn.Index).Value = VoucherTypeMultiColumnComboBox.Text
            End If
            If ExpiredDateTime.Checked = True Then
                row.Cells(ExpiredColumn.Index).Value = ExpiredDateTime.Value.ToString(MySettings.DateFormat)
            Else
                row.Cells(ExpiredColumn.Index).Value = Nothing
            End If
            If BranchMultiColumnComboBox.SelectedValue IsNot Nothing Then
                row.Cells(BranchNoColumn.Index).Value = BranchMultiColumnComboBox.SelectedValue
                row.Cells(BranchNameColumn.Index).Value = BranchMultiColumnComboBox.Text
            End If

            If CategoryMultiColumnComboBox.SelectedValue IsNot Nothing Then
                row.Cells(CategoryNoColumn.Index).Value = CategoryMultiColumnComboBox.SelectedValue
                row.Cells(CategoryNameColumn.Index).Value = CategoryMultiColumnComboBox.Text
            End If


            ' The link lists ride in cell tags rather than values; Save reads them back and stamps
            ' each with the row's voucher number.
            row.Cells(ProductNoColumn.Index).Tag = ListVoucherProduct
            row.Cells(CategoryNoColumn.Index).Tag = ListVoucherCategory
            row.Cells(DiscountColumn.Index).Value = DiscountMultiTypeTextBox.Text
            row.Cells(VoucherKindNoColumn.Index).Value = VoucherKindMultiColumnComboBox.SelectedValue
            row.Cells(VoucherKindNameColumn.Index).Value = VoucherKindMultiColumnComboBox.Text

            ' Max usage defaults to 1 when blank, becomes -1 for any negative entry (e.g. "-5"
            ' gives -1), and is otherwise stored as the typed text for Save to convert with CInt.
            If MaxUsageMultiTypeTextBox.Text = "" Then  'minimal 1 kalo ga diisi
                row.Cells(MaxPemakaianColumn.Index).Value = 1
            Else
                If MaxUsageMultiTypeTextBox.TextToInteger < 0 Then  '-1 itu buat unlimited
                    row.Cells(MaxPemakaianColumn.Index).Value = -1
                Else
                    row.Cells(MaxPemakaianColumn.Index).Value = MaxUsageMultiTypeTextBox.Text
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Turns the generated grid rows into vouchers and either returns or stores them. IsNext
    ''' controls whether a successful save offers to continue with a new batch.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        ' Ending and committing the edit pushes any cell still being typed into the grid before
        ' the rows are read.
        VDataGridView2.EndEdit()
        VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
        If Status <> StatusForm.View And Status <> StatusForm.None Then

            If _State = StatusForm.Add OrElse _State = StatusForm.Edit Then
                Dim VOucherNoaa As Integer
                ' Voucher numbers are handed out consecutively from the generated start value,
                ' e.g. a start of 100 gives 100, 101 and 102 for three rows.
                VOucherNoaa = SQL.GenerateNo(BISFramework.DbTable.Voucher, BISFramework.DbColumns.VoucherNo)
                Dim ListVoucherCategory As New List(Of VoucherCategory)
                Dim ListVoucherProduct As New List(Of VoucherProduct)

                Dim ListVoucher2 As New List(Of VoucherInherit)


                For Each row As DataGridViewRow In VDataGridView2.Rows
                    Dim VoucherInheritStats As New VoucherInherit
                    Dim dataGridRow As DataGridViewRow = row
                    ' The grid's blank new-entry row is skipped and takes no voucher number.
                    If dataGridRow.IsNewRow Then
                    Else
                        VoucherInheritStats.VoucherNo = VOucherNoaa
                        VOucherNoaa = VOucherNoaa + 1
                        VoucherInheritStats.VoucherID = CStr(dataGridRow.Cells(Me.VoucherIdColumn.Index).Value)

                        VoucherInheritStats.CreatedBy = SQL.LoginUser.UserName
                        VoucherInheritStats.CreatedOn = Now()
                        VoucherInheritStats.UpdateBy = SQL.LoginUser.UserName
                        VoucherInheritStats.UpdateOn = Now()
                        VoucherInheritStats.IsUsed = False

                        If dataGridRow.Cells(AmountColumn.Index).Value IsNot Nothing Then
                            VoucherInheritStats.Amount = CDec(dataGridRow.Cells(AmountColumn.Index).Value)
                        End If
                        ' Blank or missing product and voucher type cells are stored as Nothing
                        ' rather than as empty text.
                        If dataGridRow.Cells(ProductNoColumn.Index).Value Is Nothing OrElse dataGridRow.Cells(ProductNoColumn.Index).Value.ToString.Trim = "" Then
                            VoucherInheritStats.ProductNo = Nothing
                        Else
                            VoucherInheritStats.ProductNo = dataGridRow.Cells(ProductNoColumn.Index).Value.ToString
                        End If


                        If dataGridRow.Cells(VoucherTypeNoColumn.Index).Value Is Nothing OrElse dataGridRow.Cells(VoucherTypeNoColumn.Index).Value.ToString.Trim = "" Then
                            VoucherInheritStats.VoucherTypeNo = Nothing
                        Else
                            VoucherInheritStats.VoucherTypeNo = dataGridRow.Cells(VoucherTypeNoColumn.Index).Value
                        End If
                        ' Start date is always converted, while expiry, max usage and kind are set
                        ' only when their cells hold a value.
                        VoucherInheritStats.StartDate = CDate(dataGridRow.Cells(StartDateColumn.Index).Value)
                        If dataGridRow.Cells(ExpiredColumn.Index).Value IsNot Nothing Then
                            VoucherInheritStats.ExpiredDate = CDate(dataGridRow.Cells(ExpiredColumn.Index).Value)
                        End If

                        If dataGridRow.Cells(MaxPemakaianColumn.Index).Value IsNot Nothing Then
                            VoucherInheritStats.MaxUsage = CInt(dataGridRow.Cells(MaxPemakaianColumn.Index).Value)
                        End If

                        If dataGridRow.Cells(VoucherKindNoColumn.Index).Value IsNot Nothing Then
                            VoucherInheritStats.VoucherKindNo = CByte(dataGridRow.Cells(VoucherKindNoColumn.Index).Value)
                        End If
                        ' A missing discount is stored as an empty string, while branch and
                        ' category fall back to Nothing.
                        If dataGridRow.Cells(DiscountColumn.Index).Value IsNot Nothing Then
                            VoucherInheritStats.Discount = CStr(dataGridRow.Cells(DiscountColumn.Index).Value)
                        Else
                            VoucherInheritStats.Discount = ""
                        End If

                        If dataGridRow.Cells(BranchNoColumn.Index).Value IsNot Nothing Then
                            VoucherInheritStats.BranchNo = CInt(dataGridRow.Cells(BranchNoColumn.Index).Value)
                        Else
                            VoucherInheritStats.BranchNo = Nothing
                        End If

                        If dataGridRow.Cells(CategoryNoColumn.Index).Value IsNot Nothing Then
                            VoucherInheritStats.CategoryNo = CInt(dataGridRow.Cells(CategoryNoColumn.Index).Value)
                        Else
                            VoucherInheritStats.CategoryNo = Nothing
                        End If

                        ' Each tag entry is copied into a new link carrying this row's voucher
                        ' number, so links stay matched to vouchers across the whole batch.
                        If dataGridRow.Cells(CategoryNoColumn.Index).Tag IsNot Nothing Then
                            Dim BisCategory As List(Of VoucherCategory) = CType(dataGridRow.Cells(CategoryNoColumn.Index).Tag, List(Of VoucherCategory))
                            ListVoucherCategory.AddRange(From p As VoucherCategory In BisCategory Select New VoucherCategory With {.VoucherNo = VoucherInheritStats.VoucherNo, .CategoryNo = p.CategoryNo})
                        End If
                        If dataGridRow.Cells(ProductNoColumn.Index).Tag IsNot Nothing Then
                            Dim BisProduct As List(Of VoucherProduct) = CType(dataGridRow.Cells(ProductNoColumn.Index).Tag, List(Of VoucherProduct))
                            ListVoucherProduct.AddRange(From p As VoucherProduct In BisProduct Select New VoucherProduct With {.VoucherNo = VoucherInheritStats.VoucherNo, .ProductNo = p.ProductNo})
                        End If
                        ListVoucher2.Add(VoucherInheritStats)
                    End If
                Next




                Dim ListEdVouch As New List(Of Voucher)
                Dim IsSuccess As Boolean = False
                If _State = StatusForm.Add Then
                    ' Generate-only mode writes nothing to the database in both Add and Edit
                    ' states; it hands the list back and closes with OK.
                    If _IsOnlyGenerate Then
                        _GenerateResult = ListVoucher2
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                        Exit Sub
                    Else
                        ' In Add state the whole batch with its category and product links goes to
                        ' SQL.SaveFastVoucher, called with True.
                        IsSuccess = SQL.SaveFastVoucher(ListVoucher2, ListVoucherCategory, ListVoucherProduct, True)
                    End If
                Else
                    If _IsOnlyGenerate Then
                        _GenerateResult = ListVoucher2
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                        Exit Sub
                    Else
                        Dim errorMessage As XElement = Nothing
                        ' In Edit state the edited voucher is deleted first, then the new batch is
                        ' saved through the same call with False.
                        ListEdVouch.Add(_EditedObject)
                        SQL.DeleteVoucherWithSP(ListEdVouch, errorMessage, False)
                        IsSuccess = SQL.SaveFastVoucher(ListVoucher2, ListVoucherCategory, ListVoucherProduct, False)
                    End If

                End If


                If IsSuccess Then
                    ' On success with IsNext, answering Yes switches to Add state and clears the
                    ' edited voucher but keeps the form open; any other answer closes with OK.
                    If IsNext Then
                        If MessageBox.ShowSaveAndContinue() = vbYes Then
                            Me.Status = StatusForm.Add
                            _EditedObject = Nothing
                            Exit Sub
                        Else
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        End If
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    MessageBox.ShowSaveFailed()
                End If
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Passes False, so a successful save from this button always closes the form with OK.
        Save(False)
    End Sub
#End Region

#Region "Radio & Combobox"
    Private Sub NumberRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumberRadioButton.CheckedChanged

    End Sub

    Private Sub NumberAndAlphabethRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumberAndAlphabethRadioButton.CheckedChanged

    End Sub

    Private Sub AlphabetRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlphabetRadioButton.CheckedChanged

    End Sub

    Private Sub AscendingRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AscendingRadioButton.CheckedChanged
        ' The start number box is shown and enabled only while ascending order is chosen, matching
        ' the check in OKButton_Click.
        StartNumberMultiTypeTextBox.Visible = AscendingRadioButton.Checked
        StartNumberMultiTypeTextBox.Enabled = AscendingRadioButton.Checked
    End Sub

    Private rnd1 As New Random()
#End Region

#Region "Browse Button"
    ''' <summary>
    ''' Opens the product browser modally; on OK the combo is rebound with the chosen product, then
    ''' selected by its ProductNo, and the browser is disposed whatever the result.
    ''' </summary>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim browse As New BrowseForm
        browse.BrowseType = BrowseForm.BrowseTypes.Products
        If browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim selectedProduct As Product = CType(browse.SelectedObject, Product)
            Binding.RebindingProductComboBox(selectedProduct, ProductMultiColumnComboBox)
            ProductMultiColumnComboBox.SelectedValue = selectedProduct.ProductNo
        End If
        browse.Dispose()
    End Sub

    ''' <summary>
    ''' Same browse pattern as for products, for voucher types selected by VoucherTypeNo.
    ''' </summary>
    Private Sub VoucherTypeBrowseButtonButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoucherTypeBrowseButtonButton.Click
        Dim browse As New BrowseForm
        browse.BrowseType = BrowseForm.BrowseTypes.VoucherType
        If browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim obj As VoucherType = CType(browse.SelectedObject, VoucherType)
            Binding.RebindingVoucherTypeComboBox(obj, VoucherTypeMultiColumnComboBox)
            VoucherTypeMultiColumnComboBox.SelectedValue = obj.VoucherTypeNo
        End If
        browse.Dispose()
    End Sub

    Private Sub VoucherTypeMultiColumnComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoucherTypeMultiColumnComboBox.SelectedIndexChanged

    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click

    End Sub

    ''' <summary>
    ''' Same browse pattern, for branches selected by BranchNo.
    ''' </summary>
    Private Sub BranchBrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BranchBrowseButton.Click
        Dim browse As New BrowseForm
        browse.BrowseType = BrowseForm.BrowseTypes.Branch
        If browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim obj As Branch = CType(browse.SelectedObject, Branch)
            Binding.RebindingBranchComboBox(obj, BranchMultiColumnComboBox)
            BranchMultiColumnComboBox.SelectedValue = obj.BranchNo
        End If
        browse.Dispose()
    End Sub

    ''' <summary>
    ''' Same browse pattern for categories, and a category picked here also clears any selected
    ''' product.
    ''' </summary>
    Private Sub CategoryBrowseButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoryBrowseButton.Click
        Dim browse As New BrowseForm
        browse.BrowseType = BrowseForm.BrowseTypes.Category
        If browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim obj As Category = CType(browse.SelectedObject, Category)
            Binding.RebindingCategoryComboBox(obj, CategoryMultiColumnComboBox)
            CategoryMultiColumnComboBox.SelectedValue = obj.CategoryNo
            ProductMultiColumnComboBox.SelectedIndex = -1
        End If
        browse.Dispose()
    End Sub

    Private Sub ProductMultiColumnComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductMultiColumnComboBox.SelectedValueChanged


    End Sub

    Private Sub CategoryMultiColumnComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CategoryMultiColumnComboBox.SelectedValueChanged

    End Sub


#End Region

End Class
