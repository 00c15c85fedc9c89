' Sets up the import dialog that maps columns of a chosen source file onto the fields of one kind
' of record, picked by _State. On load, ImportForm_Load reads the saved delimiter and first-row
' settings into the controls. It then rebuilds AllColumnDefinition, the list of target fields for
' the current state, and binds it to MappingDataGridView, one row per field. BrowseButton_Click
' records the chosen file in _Path and _FileType. RetrieveButton_Click reruns the load routine so
' the mapping starts fresh, clears the source-column choices, locks the controls and starts
' BackgroundWorker1 with a new dt to read the file.
Imports ZENTAVIO.AlriVio
Imports System.IO

Partial Public Class ImportForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Mapping"

    ''' <summary>
    ''' Rebuilds AllMappingColumns from scratch with two fixed entries numbered 1 and 2, so repeated
    ''' loads never duplicate them.
    ''' </summary>
    Private Sub SetMappingItemColumn()
        ' Clearing first matters because RetrieveButton_Click calls ImportForm_Load again, which
        ' calls this routine a second time on the same list.
        AllMappingColumns.Clear()
        AllMappingColumns.Add(New MappingColumn With {.No = 1, .MappingColumnName = "Abaikan"})
        AllMappingColumns.Add(New MappingColumn With {.No = 2, .MappingColumnName = "Gunakan Nilai Default"})
    End Sub

    ''' <summary>
    ''' The source under which the products being imported (inventory, non-inventory or service)
    ''' keep their custom columns.
    ''' </summary>
    Private ReadOnly Property ProductSource As Byte
        Get
            ' Returned as a Byte so it can be passed straight into the ColumnReference lookup. Any
            ' state that is neither NonInventory nor Jasa falls through to InventoryProduct,
            ' including states such as Customer or Stock that never query product columns.
            If _State = StatusForm.NonInventory Then Return EnumSource.NonInventoryProduct
            If _State = StatusForm.Jasa Then Return EnumSource.ServiceProduct
            Return EnumSource.InventoryProduct
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Also called directly from RetrieveButton_Click, so every step must be safe to repeat: lists
    ''' are cleared before refilling and settings are read again from MySettings.
    ''' </summary>
    Private Sub ImportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The loading and ready status calls around the rebuild are skipped while IsInitializing
        ' is set, so only the status display depends on that flag, not the mapping work.
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        SetbuttonBackColor()

        SetMappingItemColumn()

        SetFormIcon(Me)

        ' Unbinding before the list is rebuilt means the grid reads AllColumnDefinition only once
        ' it is complete, when it is rebound at the end of this routine.
        MappingDataGridView.DataSource = Nothing
        ' With auto-generation off, only the designer's columns appear, and each shows a
        ' ColumnDefinition property only through the DataPropertyName set below.
        MappingDataGridView.AutoGenerateColumns = False

        DefaultValueColumn.DataPropertyName = "DefaultValue"
        DefinitionColumnNameColumn.DataPropertyName = "DefinitionColumnName"

        ' Each source format keeps its own first-row flag in MySettings, so switching between CSV,
        ' text and Excel does not carry one format's choice over to another.
        CSVImportFirstRowCheckBox.Checked = MySettings.CSVImportFirstRow
        TextImportFirstRowCheckBox.Checked = MySettings.TEXTImportFirstRow
        ExcelImportFirstRowCheckBox.Checked = MySettings.ExcelImportFirstRow

        If _State = StatusForm.AkunHistory Then

        Else

        End If

        ' A carriage return stored as the delimiter selects the Enter option. Any other character
        ' selects the custom option and is shown in the text box.
        If MySettings.TEXTColumnDelimiter = ControlChars.Cr Then
            TextColumnEnterRadioButton.Checked = True
        Else
            ' Unlike the row delimiter below, a NullChar column delimiter is not treated as Enter.
            ' It lands here and is placed into the custom text box.
            RadioButton3.Checked = True
            TextColumnDeliminiterTextBox.Text = MySettings.TEXTColumnDelimiter
        End If

        ' Row delimiter has three cases: Cr selects Enter, NullChar is treated as unset, and
        ' anything else is custom.
        If MySettings.TEXTRowDelimiter = ControlChars.Cr Then
            TextRowEnterRadioButton.Checked = True
        ElseIf MySettings.TEXTRowDelimiter = ControlChars.NullChar Then
            ' A NullChar row delimiter is shown as Enter and also written back to MySettings as
            ' Cr. After this load the stored value is Cr, so later loads take the first branch.
            TextRowEnterRadioButton.Checked = True
            MySettings.TEXTRowDelimiter = ControlChars.Cr
        Else
            RadioButton2.Checked = True
            TextRowDeliminiterTextBox.Text = MySettings.TEXTRowDelimiter
        End If

        ' CSV column delimiter follows the same two-way rule as the text column delimiter: Cr
        ' means Enter, everything else goes to the custom box.
        If MySettings.CSVColumnDelimiter = ControlChars.Cr Then
            CSVColumnEnterRadioButton.Checked = True
        Else
            RadioButton5.Checked = True
            CSVColumnDeliminiterTextBox.Text = MySettings.CSVColumnDelimiter
        End If

        ' CSV row delimiter repeats the text row logic, including rewriting a NullChar setting to
        ' Cr.
        If MySettings.CSVRowDelimiter = ControlChars.Cr Then
            CSVRowEnterRadioButton.Checked = True
        ElseIf MySettings.CSVRowDelimiter = ControlChars.NullChar Then
            CSVRowEnterRadioButton.Checked = True
            MySettings.CSVRowDelimiter = ControlChars.Cr
        Else
            RadioButton7.Checked = True
            CSVRowDeliminiterTextBox.Text = MySettings.CSVRowDelimiter
        End If

        ' The list is emptied on every load, so the fields always match the current _State. A
        ' state with no branch below leaves the grid bound to an empty list.
        AllColumnDefinition.Clear()

        ' Inventory, non-inventory and service products share the same five fixed fields and
        ' differ only in which user-defined columns follow, chosen through ProductSource.
        If _State = StatusForm.InventoryProduct OrElse _State = StatusForm.NonInventory OrElse _State = StatusForm.Jasa Then
            ' Fields are added in the order they should appear as mapping rows. Each one starts
            ' with SourceColumnNo 0, and the required ones have AllowNull False.
            Dim ColumnDefinition As ColumnDefinition
            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Kode Produk"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Nama Produk"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)


            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Harga"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)
            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Unit"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)
            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Gudang"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ' Products get extra user-defined fields from ColumnReference rows with SourceNo
            ' ProductSource, after the five fixed fields. These fields all allow null, unlike the
            ' fixed ones.
            Dim Data = SQL.SelectTable(Of ZENTAVIO.ColumnReference)(DbColumns.SourceNo, CObj(ProductSource), "")

            ' One ColumnDefinition per ColumnReference row, appended after the fixed fields. With
            ' no matching rows the product mapping holds just the five fixed fields.
            For i As Integer = 0 To Data.Count - 1
                ColumnDefinition = New ColumnDefinition
                ColumnDefinition.DefinitionColumnName = Data(i).ColumnName
                ' Only Numeric, Varchar and Dates are mapped. A ColumnReference with any other
                ' data type keeps whatever DataType a new ColumnDefinition starts with.
                If Data(i).ColumnDataType = Query.ColumnDataType.Numeric Then 'Numeric
                    ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
                ElseIf Data(i).ColumnDataType = Query.ColumnDataType.Varchar Then 'Teks
                    ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
                ElseIf Data(i).ColumnDataType = Query.ColumnDataType.Dates Then 'Date
                    ColumnDefinition.DataType = ColumnDefinition.DataTypes.DateDataType
                    ' Date fields default to the moment the form loaded, not the moment of import,
                    ' because Date.Now is evaluated here.
                    ColumnDefinition.DefaultValue = Date.Now
                End If

                ' For combo-box inputs, DefaultValue is replaced by the list of allowed values. A
                ' date field with combo values therefore ends up with a String array rather than
                ' the load time.
                If Data(i).InputTypeNo = EnumInputType.ComboBox Then
                    ' Nothing, empty or all-blank ComboValues skip the split, leaving DefaultValue
                    ' as set above, or unset.
                    If Not (Data(i).ComboValues Is Nothing OrElse Data(i).ComboValues.Trim() = "") Then
                        Dim CBValue() As String
                        ' Split with a count of -1 returns every piece, and CompareMethod.Text
                        ' matches the delimiter without regard to case. For example, "A" &
                        ' Delimiter & "B" & Delimiter & "C" gives the three-element array {"A",
                        ' "B", "C"}.
                        CBValue = Split(Data(i).ComboValues.Trim(), Delimiter, -1, CompareMethod.Text)
                        ColumnDefinition.DefaultValue = CBValue
                    End If
                End If
                ' User-defined product fields always allow null, whatever the ColumnReference row
                ' says.
                ColumnDefinition.AllowNull = True
                ColumnDefinition.SourceColumnNo = 0
                AllColumnDefinition.Add(ColumnDefinition)
            Next

        ElseIf _State = StatusForm.Customer Then
            ' Customer and supplier imports use the same six-field layout: code, name, type,
            ' address, phone and currency. Only address and phone may be left empty.
            Dim ColumnDefinition As ColumnDefinition
            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Kode Customer"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Nama Customer"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Jenis Customer"
            ' Typed as an integer, so the mapped source values for this field are expected to be
            ' numeric codes rather than text.
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.IntegerDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Alamat"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.AllowNull = True
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Telp"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.AllowNull = True
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Mata Uang"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.IntegerDataType
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)
        ElseIf _State = StatusForm.Supplier Then
            ' Mirrors the customer branch field for field, differing only in the names of the
            ' first three entries.
            Dim ColumnDefinition As ColumnDefinition
            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Kode Supplier"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Nama Supplier"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Jenis Supplier"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.IntegerDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Alamat"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.AllowNull = True
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Telp"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.AllowNull = True
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Mata Uang"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.IntegerDataType
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)
        ElseIf _State = StatusForm.AkunHistory Then
            ' Account history rows need eight fields. Three come with defaults: Cabang 1, Tanggal
            ' Ref set to the load time, and Rate 1.
            Dim ColumnDefinition As ColumnDefinition
            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Cabang"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.IntegerDataType
            ' A default of 1 lets this field be filled without mapping a source column, if the
            ' "use default" option is picked for it.
            ColumnDefinition.DefaultValue = 1
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "No Akun"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "No Source"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.IntegerDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "No Ref"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Tanggal Ref"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DateDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ' Now is captured once at load, so every imported row that uses this default gets the
            ' same timestamp.
            ColumnDefinition.DefaultValue = Now
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Rate"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ' A rate of 1 is the neutral multiplier, so amounts stay unchanged when no rate column
            ' is mapped.
            ColumnDefinition.DefaultValue = 1
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Debit"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Kredit"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)
        ElseIf _State = StatusForm.Voucher Then
            ' Voucher imports use five required fields. Only the date has a default, the load
            ' time.
            Dim ColumnDefinition As ColumnDefinition
            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "No Jurnal"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Tanggal"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DateDataType
            ColumnDefinition.DefaultValue = Now
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "No Akun"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Debit"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ' The field is named "Credit" here, while the account history branch uses "Kredit".
            ' Code that looks fields up by name must use the exact spelling for each state.
            ColumnDefinition.DefinitionColumnName = "Credit"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)


        ElseIf _State = StatusForm.Adjustment Then
            ' Adjustment imports need ten fields. Only Keterangan, the last one, may be null.
            Dim ColumnDefinition As ColumnDefinition
            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "No Penyesuaian"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Tanggal"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DateDataType
            ColumnDefinition.DefaultValue = Now
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "No Akun"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Tipe Penyesuaian"
            ' Held as a Byte, so mapped values must fit in 0 to 255.
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.ByteDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "No Persediaan"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "No Gudang"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Qty"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Harga"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "No Kombinasi"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.IntegerDataType
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Keterangan"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.AllowNull = True
            AllColumnDefinition.Add(ColumnDefinition)

        ElseIf _State = StatusForm.SalesPriceSchedule Then
            ' Sales price schedules take a date range, product code, price level and price. Both
            ' dates default to the load time, so an unmapped range covers only that single moment.
            Dim ColumnDefinition As ColumnDefinition

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Dari Tanggal"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DefaultValue = Now
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DateDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Sampai Tanggal"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DateDataType
            ColumnDefinition.DefaultValue = Now
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Kode Produk"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Level No"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ' Byte-typed like the adjustment type, so level numbers above 255 cannot be stored.
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.ByteDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Harga"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            AllColumnDefinition.Add(ColumnDefinition)

        ElseIf _State = StatusForm.PurchasePriceSchedule Then

            ' Same layout as the sales schedule but without the level field: four fields in all.
            Dim ColumnDefinition As ColumnDefinition

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Dari Tanggal"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DefaultValue = Now
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DateDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Sampai Tanggal"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DateDataType
            ColumnDefinition.DefaultValue = Now
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Kode Produk"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Harga"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            AllColumnDefinition.Add(ColumnDefinition)

        ElseIf _State = StatusForm.Stock Then

            ' Stock imports need fifteen required fields: branch, product code and name, eight
            ' separate quantity figures, price, unit, warehouse and balance. Only Cabang has a
            ' default, 1.
            Dim ColumnDefinition As ColumnDefinition
            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Cabang"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.IntegerDataType
            ColumnDefinition.DefaultValue = 1
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Kode Produk"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Nama Produk"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Qty RI"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Qty DO"
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Qty Transfer"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Qty Shipped"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Qty Received"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Qty PO"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Qty SO"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Qty"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Harga"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Unit"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)


            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Gudang"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.StringDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

            ColumnDefinition = New ColumnDefinition
            ColumnDefinition.DefinitionColumnName = "Saldo"
            ColumnDefinition.DataType = ColumnDefinition.DataTypes.DecimalDataType
            ColumnDefinition.SourceColumnNo = 0
            ColumnDefinition.AllowNull = False
            AllColumnDefinition.Add(ColumnDefinition)

        End If

        ' Rebinding here is what makes the grid show the rows rebuilt above. When
        ' RetrieveButton_Click calls this routine, the grid again shows one row per field of the
        ' current state.
        MappingDataGridView.DataSource = AllColumnDefinition

        If Not IsInitializing Then
            SetStatusReady()
        End If

    End Sub

    ''' <summary>
    ''' Closing with Cancel tells a caller using ShowDialog that no import was completed.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click

        ' The Using block disposes the dialog once the path and file type have been copied out,
        ' whether or not the user confirmed.
        Using openFileDialog1 As New System.Windows.Forms.OpenFileDialog

            Dim newSetting As FileInfo

            With openFileDialog1

                .AddExtension = True
                .AutoUpgradeEnabled = True
                ' Default filter lists five formats with plain text first. Since FilterIndex is 1,
                ' the dialog opens filtered to .txt files.
                .Filter = "Text Files (*.txt)|*.txt|CSV Files (*.csv)|*.csv|Excel 2003 Files (*.xls)|*.xls|Excel 2007 Files (*.xlsx)|*.xlsx|DBF Files (*.dbf)|*.dbf"

                ' Inventory products get a shorter list that drops plain text and starts with
                ' .xls, so the dialog opens on Excel 2003 files instead.
                If _State = StatusForm.InventoryProduct Then
                    .Filter = "Excel 2003 Files (*.xls)|*.xls|Excel 2007 Files (*.xlsx)|*.xlsx|DBF Files (*.dbf)|*.dbf|CSV Files (*.csv)|*.csv"
                End If

                .FilterIndex = 1
                .Multiselect = False
                .RestoreDirectory = False
                .Title = "Pilih Sumber Data"
                .SupportMultiDottedExtensions = True

                ' On cancel nothing changes: PathTextBox, _Path and _FileType keep their earlier
                ' values.
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                    PathTextBox.Text = .FileName
                    newSetting = New FileInfo(.FileName)

                    ' The xlsx test must come before xls, because "xls" is contained in ".xlsx".
                    ' For "data.xlsx", checking xls first would set XLS and this branch would
                    ' never be reached.
                    If InStr(newSetting.Extension, "xlsx", CompareMethod.Text) > 0 Then
                        _FileType = FileTypes.XLSX
                    ElseIf InStr(newSetting.Extension, "xls", CompareMethod.Text) > 0 Then
                        _FileType = FileTypes.XLS
                    ElseIf InStr(newSetting.Extension, "csv", CompareMethod.Text) > 0 Then
                        _FileType = FileTypes.CSV
                    ElseIf InStr(newSetting.Extension, "dbf", CompareMethod.Text) > 0 Then
                        _FileType = FileTypes.DBF
                    ElseIf InStr(newSetting.Extension, "txt", CompareMethod.Text) > 0 Then
                        ' An extension matching none of the five leaves _FileType at its previous
                        ' value, while _Path below still takes the new file name.
                        _FileType = FileTypes.TextFile
                    End If

                    ' _Path is set from the dialog, not from PathTextBox. Text typed into the box
                    ' later is not copied into _Path here.
                    _Path = .FileName

                End If

            End With

        End Using

    End Sub

    ''' <summary>
    ''' Runs on the form's StatusFormChanged event and titles the window after the record type.
    ''' Voucher, Adjustment and the two price schedule states have no branch, so the title stays as
    ''' it was.
    ''' </summary>
    Private Sub ImportForm_StatusFormChanged(sender As Object, e As ImportForm.StatusForm) Handles Me.StatusFormChanged

        If _State = StatusForm.InventoryProduct Then
            Me.Text = "Import Data Produk"
        ElseIf _State = StatusForm.NonInventory Then
            Me.Text = "Import Data Non Inventory"
        ElseIf _State = StatusForm.Jasa Then
            Me.Text = "Import Data Jasa"
        ElseIf _State = StatusForm.Customer Then
            Me.Text = "Import Data Customer"
        ElseIf _State = StatusForm.Supplier Then
            Me.Text = "Import Data Supplier"
        ElseIf _State = StatusForm.AkunHistory Then
            Me.Text = "Import Data Akun"
        ElseIf _State = StatusForm.Stock Then
            Me.Text = "Import Data Stok"
        End If

    End Sub

    ''' <summary>
    ''' Starts reading the chosen file. A blank or whitespace-only path does nothing, so no worker
    ''' is started without a file.
    ''' </summary>
    Private Sub RetrieveButton_Click(sender As Object, e As EventArgs) Handles RetrieveButton.Click

        If PathTextBox.Text.Trim() = "" Then
            Exit Sub
        End If

        ' Rerunning the load routine rebuilds AllColumnDefinition and rebinds the mapping grid.
        ' Delimiter and first-row controls are reset from MySettings, so changes not yet saved
        ' there are overwritten.
        ImportForm_Load(Me, New EventArgs)

        Dim tempRow As DataGridViewRow

        ' Each row's source-column combo is cleared of both its item list and its selection. A
        ' value left from the previous file could otherwise point to a column the new file lacks.
        For Each tempRow In MappingDataGridView.Rows
            ' The item list is removed before the value so the cell is not left holding a choice
            ' its list does not contain.
            CType(tempRow.Cells(SourceColumnNameColumn.Index), DataGridViewComboBoxCell).DataSource = Nothing
            CType(tempRow.Cells(SourceColumnNameColumn.Index), DataGridViewComboBoxCell).Value = Nothing
            tempRow.Cells(SourceColumnNameColumn.Index).Value = Nothing
        Next

        ' The mapping grid and the three action buttons are locked while the background read runs.
        ' A second click cannot start the worker again, and RunWorkerAsync throws if the worker is
        ' already busy.
        MappingDataGridView.ReadOnly = True
        BrowseButton.Enabled = False
        RetrieveButton.Enabled = False
        ImportButton.Enabled = False
        ' The previous table is disposed and replaced, so rows from an earlier file never mix with
        ' the new read.
        If dt IsNot Nothing Then dt.Dispose()
        dt = New DataTable
        ' The preview grid is unbound before the read so it does not keep showing the disposed
        ' table.
        SourceDataGridView.DataSource = Nothing

        ' IsTarikData is set just before the worker starts, so the worker and its handlers can
        ' tell this run is a data retrieval.
        IsTarikData = True
        BackgroundWorker1.RunWorkerAsync()

    End Sub

End Class
