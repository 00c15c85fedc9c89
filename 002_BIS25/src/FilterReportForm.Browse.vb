' Fills the report filter's checked list from a browse dialog when the Browse button is clicked.
' The current report's number picks which entity list BrowseForm2 shows. When the user closes the
' dialog with OK, every check in ChkCombo.VCheckedListBox1 is cleared. Then each entry whose key
' matches an object returned by the dialog is checked again. The filter list is state shared with
' the rest of the form, and each branch casts its DataSource to an IList of one entity type.
' Returned DataRowView and DataRow items are turned into entities through
' SQLFramework.ConvertToObject, so only key values are compared.
Imports BISFramework.ReportFunctions
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraCharts
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit
Imports System.Windows.Forms
Imports System.ComponentModel
Imports DevExpress.XtraRichEdit.API.Native
Imports BISFramework
Imports IxroRel.AdoNetOOP
Imports GarvaRia.Chat
Imports ZENTAVIO

Partial Public Class FilterReportForm
    Inherits XtraForm

    ''' <summary>
    ''' Reads only _Report.ReportNo to choose a branch. There is no Case Else, so a report number
    ''' listed in no Case leaves the filter list untouched and the dialog is never shown. VB runs
    ''' the first Case whose list contains the value. If a ReportTypes member equals a number
    ''' already listed in an earlier Case, the earlier branch handles it and the later entry has no
    ''' effect.
    ''' </summary>
    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click

        ' A new BrowseForm2 is made on each click, before the report number is checked, so one
        ' exists even when no branch matches and nothing is shown.
        Dim BrowseForm As New BrowseForm2
        ' ReportNo is compared by value against integer literals and ReportTypes members alike, so
        ' a ReportTypes entry matches whenever its numeric value equals ReportNo.
        Select Case _Report.ReportNo
            ' Product filter branch. The plain numbers and the two ReportTypes members all lead to
            ' the same product browse. Report 144 further down also fills a Product list, but it
            ' opens the dialog with a different BrowseType.
            Case 9, 12, 18, 19, 20, 21, 27, 30, 33, 53, 58, 70, 80, 95, 103, 104, 105, 123, 126, 130, 132, 194, 205, 207, 208, 223, 224, 226, 231, 234, 239, 249, 256, 261, 314, 318, 323, ReportTypes.Product, ReportTypes.ProdukReport
                ' BrowseType is set before ShowDialog because it is the only property this handler
                ' gives the dialog. Every branch below repeats this step with its own BrowseTypes
                ' member.
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Products
                ' ShowDialog blocks until the dialog closes. Any result other than OK, such as
                ' Cancel or closing the window, skips the whole block, so the earlier checks in
                ' the filter list stay exactly as they were.
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    ' Declared as a non-generic IList so it can hold whatever mix of entity
                    ' objects, DataRowView and DataRow items the dialog hands back.
                    Dim CheckedList As IList
                    ' Every call that starts with a dot inside this block acts on
                    ' ChkCombo.VCheckedListBox1, the list the report filter reads its choices
                    ' from.
                    With ChkCombo.VCheckedListBox1
                        ' DataSource is typed Object, so this assignment is a runtime conversion.
                        ' The list must already be bound to something that implements IList(Of
                        ' Product), or the cast throws. If DataSource is Nothing, dt is Nothing
                        ' and the Count in the clearing loop fails.
                        Dim dt As IList(Of Product) = .DataSource
                        ' Read only after OK, so it holds what the user ticked in the dialog. Its
                        ' items are the inputs to the matching loop below.
                        CheckedList = BrowseForm.CheckedObjects

                        ' Clearing every index first makes the result replace the old selection
                        ' instead of adding to it. Example: ProductNo 5 and 12 are checked and the
                        ' dialog returns 8. The loop unchecks 5 and 12, the next loop checks 8,
                        ' and only 8 stays checked. With an empty dt the loop runs zero times.
                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        ' An empty CheckedList after OK leaves the whole list unchecked, because
                        ' the clearing loop has already run.
                        For Each item In CheckedList
                            ' The explicit = Nothing matters in VB. A local declared inside a loop
                            ' body without an initializer keeps its value from the previous pass,
                            ' so a product from the previous item could otherwise be matched
                            ' again.
                            Dim ist As Product = Nothing
                            ' These three item shapes are the only ones converted: the entity
                            ' itself, a DataRowView, or a DataRow. Any other item type leaves ist
                            ' as Nothing before the key comparison.
                            If TypeOf item Is Product Then
                                ist = CType(item, Product)
                            ElseIf TypeOf item Is DataRowView Then
                                ' A DataRowView is unwrapped to its underlying DataRow first, so
                                ' both row shapes go through the same ConvertToObject(Of Product)
                                ' call. Its result is used only for its ProductNo.
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Product)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ' A bare DataRow is passed straight to ConvertToObject(Of
                                ' Product). As with the DataRowView case, only the key of the
                                ' resulting object is compared below.
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Product)(CType(item, DataRow))
                            End If
                            ' Matching compares ProductNo rather than references, so an object
                            ' rebuilt from a row still finds its entry in dt. The trailing
                            ' Select(Function(x) x) passes each element through unchanged.
                            Dim matches = (From x In dt
                                    Where x.ProductNo = ist.ProductNo).Select(Function(x) x)
                            ' Products the dialog returned that are not in dt are skipped
                            ' silently. Count runs the query once and ToList runs it again, so
                            ' each returned item costs two linear scans of dt.
                            If matches.Count > 0 Then
                                ' If dt holds the same ProductNo more than once, ToList(0) takes
                                ' the first. The key handed to SetItemCheckedByValue comes from
                                ' dt's own object, which the Where clause made equal to
                                ' ist.ProductNo.
                                .SetItemCheckedByValue(matches.ToList(0).ProductNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Brand filter branch for reports 73, 84, 108, 109, 250, 252 and 321. It follows the
            ' same flow as the product branch (clear, then re-check), keyed on BrandNo.
            Case 73, 84, 108, 109, 250, 252, 321
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Brand
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires the filter list to be bound to an IList(Of Brand). A list of
                        ' any other entity type makes this runtime cast throw.
                        Dim dt As IList(Of Brand) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Brand = Nothing
                            If TypeOf item Is Brand Then
                                ist = CType(item, Brand)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Brand)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Brand)(CType(item, DataRow))
                            End If
                            ' Example: the list holds brands 1, 2 and 3, and the dialog returns a
                            ' DataRow whose BrandNo converts to 3. After clearing, only brand 3 is
                            ' checked again, and 1 and 2 stay unchecked.
                            Dim matches = (From x In dt
                                    Where x.BrandNo = ist.BrandNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).BrandNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' First warehouse branch. Reports 331 to 334 further down use the same BrowseType,
            ' list type and WarehouseNo key in a separate Case.
            Case 24, 43, 62, 67, 77, 101, 102, 124, 164, 248, 253, 259, 263, 320
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Warehouse
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must hold Warehouse objects, because WarehouseNo is read from
                        ' each of them during matching.
                        Dim dt As IList(Of Warehouse) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Warehouse = Nothing
                            If TypeOf item Is Warehouse Then
                                ist = CType(item, Warehouse)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Warehouse)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Warehouse)(CType(item, DataRow))
                            End If
                            ' A returned warehouse whose WarehouseNo is absent from dt is ignored,
                            ' so only warehouses already offered in the filter list can end up
                            ' checked.
                            Dim matches = (From x In dt
                                    Where x.WarehouseNo = ist.WarehouseNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).WarehouseNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Serial-number filter branch for reports 44 and 83. Entries are matched on
            ' ProductSerialNumberNo.
            Case 44, 83
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.SerialNumber
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The filter list must be bound to an IList(Of ProductSerialNumber) for
                        ' the cast and the key reads below.
                        Dim dt As IList(Of ProductSerialNumber) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As ProductSerialNumber = Nothing
                            If TypeOf item Is Warehouse Then
                                ist = CType(item, ProductSerialNumber)
                            ElseIf TypeOf item Is DataRowView Then
                                ' Both row shapes are converted with ConvertToObject(Of
                                ' ProductSerialNumber), so the key compared below comes from the
                                ' converted object.
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of ProductSerialNumber)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of ProductSerialNumber)(CType(item, DataRow))
                            End If
                            ' Comparison uses only ProductSerialNumberNo, so two list entries with
                            ' equal numbers cannot both be reached; ToList(0) picks the first.
                            Dim matches = (From x In dt
                                    Where x.ProductSerialNumberNo = ist.ProductSerialNumberNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).ProductSerialNumberNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Salesman filter branch for ten report numbers. Entries are matched on SalesmanNo.
            Case 5, 8, 54, 72, 82, 197, 228, 235, 254, 258
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Salesman
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must hold Salesman objects; clearing walks every index of it
                        ' before any re-check happens.
                        Dim dt As IList(Of Salesman) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Salesman = Nothing
                            If TypeOf item Is Warehouse Then
                                ist = CType(item, Salesman)
                            ElseIf TypeOf item Is DataRowView Then
                                ' DataRowView and DataRow results go through ConvertToObject(Of
                                ' Salesman), and only the resulting SalesmanNo is used.
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Salesman)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Salesman)(CType(item, DataRow))
                            End If
                            ' Example: the list holds salesmen 4 and 9, and the dialog returns
                            ' rows for 9 and 15. Both entries are cleared, 9 is checked again, and
                            ' 15 is skipped because dt has no entry with that number.
                            Dim matches = (From x In dt
                                    Where x.SalesmanNo = ist.SalesmanNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).SalesmanNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Collector filter branch for reports 55 and 198, keyed on CollectorNo.
            Case 55, 198
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Collector
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must be bound to an IList(Of Collector), or the conversion of
                        ' DataSource throws.
                        Dim dt As IList(Of Collector) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Collector = Nothing
                            If TypeOf item Is Collector Then
                                ist = CType(item, Collector)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Collector)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Collector)(CType(item, DataRow))
                            End If
                            ' Matching by CollectorNo lets objects built from dialog rows find
                            ' their list entries, even though they are separate instances.
                            Dim matches = (From x In dt
                                    Where x.CollectorNo = ist.CollectorNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).CollectorNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Customer filter branch, the longest Case list. It continues onto the next line after
            ' the trailing comma, so the three ReportTypes members there belong to this same Case.
            Case 4, 7, 10, 11, 13, 23, 25, 37, 38, 45, 46, 61, 66, 68, 78, 91, 93, 96, 99, 100, 106, 107, 114, 115, 159, 160, 192, 196, 199, 201, 211, 212, 213, 214, 215, 216, 225, 232, 257, 288, 316, 322,
                 ReportTypes.DPPelangganDetailReport, ReportTypes.DPPelangganReport, ReportTypes.ReturPenjualanDetailReport2
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Customer
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires the filter list to hold Customer objects, because CustomerNo is
                        ' read from each entry during matching.
                        Dim dt As IList(Of Customer) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Customer = Nothing
                            If TypeOf item Is Customer Then
                                ist = CType(item, Customer)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Customer)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Customer)(CType(item, DataRow))
                            End If
                            ' Only CustomerNo decides a match. A returned customer missing from
                            ' the list changes nothing, but the clearing loop has already
                            ' unchecked every entry.
                            Dim matches = (From x In dt
                                    Where x.CustomerNo = ist.CustomerNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).CustomerNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Supplier filter branch. The ReportTypes member ReturPembelianDetailReport2 is
            ' matched by value along with the plain numbers.
            Case 14, 15, 16, 17, 22, 26, 31, 32, 35, 36, 47, 48, 60, 90, 92, 94, 97, 191, 233, 262, ReportTypes.ReturPembelianDetailReport2
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Supplier
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must be bound to an IList(Of Supplier) for this cast to
                        ' succeed.
                        Dim dt As IList(Of Supplier) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Supplier = Nothing
                            If TypeOf item Is Supplier Then
                                ist = CType(item, Supplier)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Supplier)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Supplier)(CType(item, DataRow))
                            End If
                            ' Example: the list holds suppliers 2, 6 and 11, and the dialog
                            ' returns Supplier objects 6 and 11. The list ends with exactly 6 and
                            ' 11 checked.
                            Dim matches = (From x In dt
                                    Where x.SupplierNo = ist.SupplierNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).SupplierNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Account filter branch for reports 1, 63 and 210. Entries are matched on AccountNo.
            Case 1, 63, 210
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Account
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The filter list must hold Account objects. The CashBank branch below
                        ' casts to the same list type.
                        Dim dt As IList(Of Account) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Account = Nothing
                            If TypeOf item Is Supplier Then
                                ist = CType(item, Account)
                            ElseIf TypeOf item Is DataRowView Then
                                ' Row results are converted with ConvertToObject(Of Account), and
                                ' only AccountNo is compared.
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Account)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Account)(CType(item, DataRow))
                            End If
                            ' A selected account not present in dt is skipped. Every other account
                            ' in the list stays cleared from the first loop.
                            Dim matches = (From x In dt
                                    Where x.AccountNo = ist.AccountNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).AccountNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Cash and bank filter branch. It opens the dialog with the CashBank browse type but
            ' still expects Account objects, keyed on AccountNo, just like the Account branch.
            Case 28, 39, 40, 41, 42, 51, 52
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.CashBank
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Because this branch casts DataSource to IList(Of Account), the filter
                        ' list must be bound to Account objects even though a different BrowseType
                        ' is used.
                        Dim dt As IList(Of Account) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Account = Nothing
                            If TypeOf item Is Account Then
                                ist = CType(item, Account)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Account)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Account)(CType(item, DataRow))
                            End If
                            ' Matching on AccountNo works whether the dialog returned Account
                            ' objects or rows converted into Account.
                            Dim matches = (From x In dt
                                    Where x.AccountNo = ist.AccountNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).AccountNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Bill-of-material filter branch for reports 119, 125 and 229, keyed on
            ' BillOfMaterialNo.
            Case 119, 125, 229
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.BillofMaterial
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires the list to be bound to an IList(Of BillOfMaterial) so each
                        ' entry exposes BillOfMaterialNo.
                        Dim dt As IList(Of BillOfMaterial) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As BillOfMaterial = Nothing
                            If TypeOf item Is Supplier Then
                                ist = CType(item, BillOfMaterial)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of BillOfMaterial)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of BillOfMaterial)(CType(item, DataRow))
                            End If
                            ' Each returned entry is looked up by BillOfMaterialNo; with duplicate
                            ' numbers in dt, the first one found is the value passed on.
                            Dim matches = (From x In dt
                                    Where x.BillOfMaterialNo = ist.BillOfMaterialNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).BillOfMaterialNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Category filter branch. ReportTypes.ProdukByCategoryReport joins the numeric report
            ' list here.
            Case 75, 86, 89, 98, 317, ReportTypes.ProdukByCategoryReport
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Category
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must hold Category objects; clearing uses its Count and
                        ' matching reads CategoryNo.
                        Dim dt As IList(Of Category) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Category = Nothing
                            If TypeOf item Is Category Then
                                ist = CType(item, Category)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Category)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Category)(CType(item, DataRow))
                            End If
                            ' Example: the list holds categories 10 and 20, and the dialog returns
                            ' a DataRowView for category 20. It is unwrapped, converted, matched,
                            ' and only 20 is checked.
                            Dim matches = (From x In dt
                                    Where x.CategoryNo = ist.CategoryNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).CategoryNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Work-order filter branch for eleven report numbers, keyed on WorkOrderNo.
            Case 116, 120, 129, 131, 135, 137, 138, 143, 147, 149, 150
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.WorkOrder
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The filter list must be bound to an IList(Of WorkOrder) for this branch.
                        Dim dt As IList(Of WorkOrder) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As WorkOrder = Nothing
                            If TypeOf item Is WorkOrder Then
                                ist = CType(item, WorkOrder)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of WorkOrder)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of WorkOrder)(CType(item, DataRow))
                            End If
                            ' Only WorkOrderNo is compared, so a work order rebuilt from a dialog
                            ' row still finds its entry in the list.
                            Dim matches = (From x In dt
                                    Where x.WorkOrderNo = ist.WorkOrderNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).WorkOrderNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Filter branch for reports 157 and 158, using the Shippings2 browse type and list
            ' type. It matches on ShippingNo, the same key name used by the Shipping branch below.
            Case 157, 158
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Shippings2
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must hold Shippings2 objects. A list of Shipping objects would
                        ' fail this cast even though the key name is the same.
                        Dim dt As IList(Of Shippings2) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Shippings2 = Nothing
                            If TypeOf item Is Shippings2 Then
                                ist = CType(item, Shippings2)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Shippings2)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Shippings2)(CType(item, DataRow))
                            End If
                            ' The returned Shippings2 and the list entry are matched by ShippingNo
                            ' alone.
                            Dim matches = (From x In dt
                                    Where x.ShippingNo = ist.ShippingNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).ShippingNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Filter branch for reports 154 and 155, using the shipping browse type with Shipping
            ' objects keyed on ShippingNo.
            Case 154, 155
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.shipping
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires the filter list to be bound to an IList(Of Shipping).
                        Dim dt As IList(Of Shipping) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Shipping = Nothing
                            If TypeOf item Is Shipping Then
                                ist = CType(item, Shipping)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Shipping)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Shipping)(CType(item, DataRow))
                            End If
                            ' A returned shipping whose ShippingNo is missing from dt leaves the
                            ' list with nothing checked for it.
                            Dim matches = (From x In dt
                                    Where x.ShippingNo = ist.ShippingNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).ShippingNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Filter branch for report 221 only, using the Therapyst browse type and TherapystNo
            ' key.
            Case 221
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Therapyst
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must hold Therapyst objects for this cast and the key reads.
                        Dim dt As IList(Of Therapyst) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Therapyst = Nothing
                            If TypeOf item Is Therapyst Then
                                ist = CType(item, Therapyst)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Therapyst)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Therapyst)(CType(item, DataRow))
                            End If
                            ' Example: the list holds entries 1 to 3, and the dialog returns entry
                            ' 2 as a Therapyst object. It passes the first type test unchanged,
                            ' and only 2 ends checked.
                            Dim matches = (From x In dt
                                    Where x.TherapystNo = ist.TherapystNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).TherapystNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Fixed-asset-type filter branch for report 49 only, keyed on FixedAssetTypeNo.
            Case 49
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.FixedAssetType
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The filter list must be bound to an IList(Of FixedAssetType).
                        Dim dt As IList(Of FixedAssetType) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As FixedAssetType = Nothing
                            If TypeOf item Is FixedAssetType Then
                                ist = CType(item, FixedAssetType)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of FixedAssetType)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of FixedAssetType)(CType(item, DataRow))
                            End If
                            ' Matching by FixedAssetTypeNo means the returned objects never need
                            ' to be the same instances that are stored in the list.
                            Dim matches = (From x In dt
                                    Where x.FixedAssetTypeNo = ist.FixedAssetTypeNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).FixedAssetTypeNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Area filter branch for report 218 only, keyed on AreaNo.
            Case 218
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.area
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires an IList(Of Area) behind the filter list.
                        Dim dt As IList(Of Area) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Area = Nothing
                            If TypeOf item Is Area Then
                                ist = CType(item, Area)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Area)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Area)(CType(item, DataRow))
                            End If
                            ' Each returned area is checked in the list only when an entry with
                            ' the same AreaNo exists.
                            Dim matches = (From x In dt
                                    Where x.AreaNo = ist.AreaNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).AreaNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Branch filter for reports 329 and 330 and ReportTypes.LabaRugiBranchReport, keyed on
            ' BranchNo.
            Case 329, 330, ReportTypes.LabaRugiBranchReport
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Branch
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must be bound to an IList(Of Branch) for this cast.
                        Dim dt As IList(Of Branch) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Branch = Nothing
                            If TypeOf item Is Branch Then
                                ist = CType(item, Branch)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Branch)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Branch)(CType(item, DataRow))
                            End If
                            ' Example: the list holds branches 1 and 2, and the dialog returns
                            ' branches 2 and 5. Branch 1 is cleared, 2 is checked again, and 5 is
                            ' skipped.
                            Dim matches = (From x In dt
                                    Where x.BranchNo = ist.BranchNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).BranchNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Second warehouse branch, for reports 331 to 334. It behaves the same as the earlier
            ' warehouse Case: same BrowseType, list type and WarehouseNo key.
            Case 331, 332, 333, 334
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Warehouse
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' As in the first warehouse branch, the list must hold Warehouse objects.
                        Dim dt As IList(Of Warehouse) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Warehouse = Nothing
                            If TypeOf item Is Warehouse Then
                                ist = CType(item, Warehouse)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Warehouse)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Warehouse)(CType(item, DataRow))
                            End If
                            ' Selections are applied by WarehouseNo after every entry has been
                            ' unchecked.
                            Dim matches = (From x In dt
                                    Where x.WarehouseNo = ist.WarehouseNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).WarehouseNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Sales filter branch for reports 69 and 79, keyed on SalesNo.
            Case 69, 79
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Sales
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires the filter list to be bound to an IList(Of Sales).
                        Dim dt As IList(Of Sales) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Sales = Nothing
                            If TypeOf item Is Sales Then
                                ist = CType(item, Sales)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Sales)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Sales)(CType(item, DataRow))
                            End If
                            ' Only SalesNo is compared, so a Sales object rebuilt from a dialog
                            ' row matches its list entry.
                            Dim matches = (From x In dt
                                    Where x.SalesNo = ist.SalesNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).SalesNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Region filter branch for reports 64, 65, 71 and 81, keyed on RegionNo.
            Case 64, 65, 71, 81
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Region
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Region is written with the ZENTAVIO namespace so the name binds to that
                        ' namespace's type instead of any other imported type called Region. The
                        ' list must hold those objects.
                        Dim dt As IList(Of ZENTAVIO.Region) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As ZENTAVIO.Region = Nothing
                            If TypeOf item Is ZENTAVIO.Region Then
                                ist = CType(item, ZENTAVIO.Region)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Region)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Region)(CType(item, DataRow))
                            End If
                            ' A returned region whose RegionNo is absent from dt is skipped, and
                            ' the rest of the list stays cleared.
                            Dim matches = (From x In dt
                                    Where x.RegionNo = ist.RegionNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).RegionNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Customer-type filter branch for reports 74, 85 and 111, keyed on CustomerTypeNo.
            Case 74, 85, 111
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.CustomerType
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must be bound to an IList(Of CustomerType).
                        Dim dt As IList(Of CustomerType) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim cust As CustomerType = Nothing
                            If TypeOf item Is CustomerType Then
                                cust = CType(item, CustomerType)
                            ElseIf TypeOf item Is DataRowView Then
                                cust = CType(SQL, SQLFramework).ConvertToObject(Of CustomerType)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                cust = CType(SQL, SQLFramework).ConvertToObject(Of CustomerType)(CType(item, DataRow))
                            End If
                            ' Example: the list holds types 1, 2 and 3, and the dialog returns
                            ' types 1 and 3. Both are matched by CustomerTypeNo and checked, while
                            ' 2 stays cleared.
                            Dim matches = (From x In dt
                                    Where x.CustomerTypeNo = cust.CustomerTypeNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).CustomerTypeNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Sales-team filter branch for reports 76, 87 and 88, keyed on SalesTeamNo.
            Case 76, 87, 88
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.SalesTeam
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires an IList(Of SalesTeam) behind the filter list.
                        Dim dt As IList(Of SalesTeam) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As SalesTeam = Nothing
                            If TypeOf item Is SalesTeam Then
                                st = CType(item, SalesTeam)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of SalesTeam)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of SalesTeam)(CType(item, DataRow))
                            End If
                            ' The returned team and the list entry only need equal SalesTeamNo
                            ' values to match.
                            Dim matches = (From x In dt
                                    Where x.SalesTeamNo = st.SalesTeamNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).SalesTeamNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Payment-method filter branch for report 59 only, keyed on PaymentMethodNo.
            Case 59
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.PaymentMethod
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must be bound to an IList(Of PaymentMethod) for this cast.
                        Dim dt As IList(Of PaymentMethod) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As PaymentMethod = Nothing
                            If TypeOf item Is PaymentMethod Then
                                st = CType(item, PaymentMethod)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of PaymentMethod)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of PaymentMethod)(CType(item, DataRow))
                            End If
                            ' Each selected payment method re-checks at most one list entry, the
                            ' first with the same PaymentMethodNo.
                            Dim matches = (From x In dt
                                    Where x.PaymentMethodNo = st.PaymentMethodNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).PaymentMethodNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Room filter branch for report 220. The browse type is named Rooms, but the list and
            ' results are Room objects keyed on RoomNo.
            Case 220
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Rooms
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The filter list must hold Room objects.
                        Dim dt As IList(Of Room) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As Room = Nothing
                            If TypeOf item Is Room Then
                                st = CType(item, Room)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of Room)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of Room)(CType(item, DataRow))
                            End If
                            ' Rooms returned by the dialog but missing from dt are ignored after
                            ' the list has been cleared.
                            Dim matches = (From x In dt
                                    Where x.RoomNo = st.RoomNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).RoomNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Supplier-type filter branch for report 110 only, keyed on SupplierTypeNo.
            Case 110
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Suppliertype
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires the list to be bound to an IList(Of SupplierType).
                        Dim dt As IList(Of SupplierType) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As SupplierType = Nothing
                            If TypeOf item Is SupplierType Then
                                st = CType(item, SupplierType)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of SupplierType)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of SupplierType)(CType(item, DataRow))
                            End If
                            ' Example: the list holds supplier types 3 and 4, and the dialog
                            ' returns a DataRow for type 4. It is converted, matched, and only 4
                            ' ends checked.
                            Dim matches = (From x In dt
                                    Where x.SupplierTypeNo = st.SupplierTypeNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).SupplierTypeNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Currency filter branch for report 195 only, keyed on CurrencyNo.
            Case 195
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.currency
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must hold Currency objects for the cast and key reads.
                        Dim dt As IList(Of Currency) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As Currency = Nothing
                            If TypeOf item Is Currency Then
                                st = CType(item, Currency)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of Currency)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of Currency)(CType(item, DataRow))
                            End If
                            ' Only CurrencyNo decides which list entry is checked again.
                            Dim matches = (From x In dt
                                    Where x.CurrencyNo = st.CurrencyNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).CurrencyNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Sales-order filter branch for reports 189, 190 and 238, keyed on SalesOrderNo.
            Case 189, 190, 238
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.SalesOrder
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires an IList(Of SalesOrder) behind the filter list.
                        Dim dt As IList(Of SalesOrder) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As SalesOrder = Nothing
                            If TypeOf item Is SalesOrder Then
                                st = CType(item, SalesOrder)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of SalesOrder)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of SalesOrder)(CType(item, DataRow))
                            End If
                            ' A selected sales order absent from dt is skipped; entries present
                            ' are checked by their own SalesOrderNo.
                            Dim matches = (From x In dt
                                    Where x.SalesOrderNo = st.SalesOrderNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).SalesOrderNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Sales-quotation filter branch for reports 182 and 186, keyed on SalesQuotationNo.
            Case 182, 186
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.SalesQuotation
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The filter list must be bound to an IList(Of SalesQuotation).
                        Dim dt As IList(Of SalesQuotation) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As SalesQuotation = Nothing
                            If TypeOf item Is SalesQuotation Then
                                st = CType(item, SalesQuotation)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of SalesQuotation)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of SalesQuotation)(CType(item, DataRow))
                            End If
                            ' Matching by SalesQuotationNo lets dialog rows, once converted, find
                            ' their list entries.
                            Dim matches = (From x In dt
                                    Where x.SalesQuotationNo = st.SalesQuotationNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).SalesQuotationNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Purchase-order filter branch for reports 187 and 188. It uses the PO browse type
            ' with PurchaseOrder objects keyed on PurchaseOrderNo.
            Case 187, 188
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.PO
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must hold PurchaseOrder objects for this branch.
                        Dim dt As IList(Of PurchaseOrder) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As PurchaseOrder = Nothing
                            If TypeOf item Is PurchaseOrder Then
                                st = CType(item, PurchaseOrder)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of PurchaseOrder)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of PurchaseOrder)(CType(item, DataRow))
                            End If
                            ' Example: the list holds orders 100 and 101, and the dialog returns
                            ' order 101. After clearing, only 101 is checked.
                            Dim matches = (From x In dt
                                    Where x.PurchaseOrderNo = st.PurchaseOrderNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).PurchaseOrderNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Purchase-requisition filter branch for reports 181 and 185, keyed on
            ' PurchaseRequisitionNo.
            Case 181, 185
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.PurchaseRequisition
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires an IList(Of PurchaseRequisition) behind the filter list.
                        Dim dt As IList(Of PurchaseRequisition) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As PurchaseRequisition = Nothing
                            If TypeOf item Is PurchaseRequisition Then
                                st = CType(item, PurchaseRequisition)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of PurchaseRequisition)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of PurchaseRequisition)(CType(item, DataRow))
                            End If
                            ' Each returned requisition is matched by PurchaseRequisitionNo;
                            ' duplicates in dt resolve to the first entry.
                            Dim matches = (From x In dt
                                    Where x.PurchaseRequisitionNo = st.PurchaseRequisitionNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).PurchaseRequisitionNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Shipment filter branch for reports 153 and 156, keyed on ShipmentNo.
            Case 153, 156
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Shipment
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must be bound to an IList(Of Shipment).
                        Dim dt As IList(Of Shipment) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As Shipment = Nothing
                            If TypeOf item Is Shipment Then
                                st = CType(item, Shipment)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of Shipment)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of Shipment)(CType(item, DataRow))
                            End If
                            ' Only ShipmentNo is compared, so the returned object need not be the
                            ' list's own instance.
                            Dim matches = (From x In dt
                                    Where x.ShipmentNo = st.ShipmentNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).ShipmentNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Filter branch for report 144. It uses the AllInventoryItems browse type, but fills
            ' the same Product list, keyed on ProductNo, as the first branch.
            Case 144
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.AllInventoryItems
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Like the first branch, it needs the filter list bound to an IList(Of
                        ' Product).
                        Dim dt As IList(Of Product) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim ist As Product = Nothing
                            If TypeOf item Is Product Then
                                ist = CType(item, Product)
                            ElseIf TypeOf item Is DataRowView Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Product)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                ist = CType(SQL, SQLFramework).ConvertToObject(Of Product)(CType(item, DataRow))
                            End If
                            ' Items returned by this wider browse are checked only if their
                            ' ProductNo already appears in the filter list.
                            Dim matches = (From x In dt
                                    Where x.ProductNo = ist.ProductNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).ProductNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Production filter branch for reports 151 and 152, keyed on ProductionNo.
            Case 151, 152
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Production
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires an IList(Of Production) behind the filter list.
                        Dim dt As IList(Of Production) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As Production = Nothing
                            If TypeOf item Is Production Then
                                st = CType(item, Production)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of Production)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of Production)(CType(item, DataRow))
                            End If
                            ' Example: the list holds productions 7 and 8, and the dialog returns
                            ' 7 and 9. Entry 7 is checked again, 9 is skipped, and 8 stays
                            ' cleared.
                            Dim matches = (From x In dt
                                    Where x.ProductionNo = st.ProductionNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).ProductionNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Production-department filter branch for reports 122 and 145, keyed on
            ' ProductionDepartmentNo.
            Case 122, 145
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.ProductionDepartment
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The filter list must hold ProductionDepartment objects.
                        Dim dt As IList(Of ProductionDepartment) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As ProductionDepartment = Nothing
                            If TypeOf item Is ProductionDepartment Then
                                st = CType(item, ProductionDepartment)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of ProductionDepartment)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of ProductionDepartment)(CType(item, DataRow))
                            End If
                            ' Each returned department re-checks the first list entry with the
                            ' same ProductionDepartmentNo.
                            Dim matches = (From x In dt
                                    Where x.ProductionDepartmentNo = st.ProductionDepartmentNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).ProductionDepartmentNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Work-order-detail filter branch for reports 136, 142 and 230, keyed on
            ' WorkOrderDetailNo.
            Case 136, 142, 230
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.workorderDetail
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires the list to be bound to an IList(Of WorkOrderDetail).
                        Dim dt As IList(Of WorkOrderDetail) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As WorkOrderDetail = Nothing
                            If TypeOf item Is WorkOrderDetail Then
                                st = CType(item, WorkOrderDetail)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of WorkOrderDetail)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of WorkOrderDetail)(CType(item, DataRow))
                            End If
                            ' Matching uses WorkOrderDetailNo only, so detail rows converted from
                            ' the dialog still line up with list entries.
                            Dim matches = (From x In dt
                                    Where x.WorkOrderDetailNo = st.WorkOrderDetailNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).WorkOrderDetailNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Conversion-cost filter branch for report 146 only, keyed on ConvertionCostNo.
            Case 146
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.ConvertionCost
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must hold ConvertionCost objects for this cast.
                        Dim dt As IList(Of ConvertionCost) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As ConvertionCost = Nothing
                            If TypeOf item Is ConvertionCost Then
                                st = CType(item, ConvertionCost)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of ConvertionCost)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of ConvertionCost)(CType(item, DataRow))
                            End If
                            ' A returned entry whose ConvertionCostNo is absent from dt has no
                            ' effect beyond the earlier clearing.
                            Dim matches = (From x In dt
                                    Where x.ConvertionCostNo = st.ConvertionCostNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).ConvertionCostNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Material-result filter branch for reports 118, 128 and 134, keyed on
            ' MaterialResultNo.
            Case 118, 128, 134
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.MaterialResult
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires an IList(Of MaterialResult) behind the filter list.
                        Dim dt As IList(Of MaterialResult) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As MaterialResult = Nothing
                            If TypeOf item Is MaterialResult Then
                                st = CType(item, MaterialResult)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of MaterialResult)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of MaterialResult)(CType(item, DataRow))
                            End If
                            ' Only MaterialResultNo is compared between the dialog's object and
                            ' each list entry.
                            Dim matches = (From x In dt
                                    Where x.MaterialResultNo = st.MaterialResultNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).MaterialResultNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Material-release filter branch for reports 117, 127 and 133, keyed on
            ' MaterialReleaseNo.
            Case 117, 127, 133
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.MaterialRelease
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The filter list must be bound to an IList(Of MaterialRelease).
                        Dim dt As IList(Of MaterialRelease) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As MaterialRelease = Nothing
                            If TypeOf item Is MaterialRelease Then
                                st = CType(item, MaterialRelease)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of MaterialRelease)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of MaterialRelease)(CType(item, DataRow))
                            End If
                            ' Example: the list holds releases 30 and 31, and the dialog returns a
                            ' DataRowView for 30. Only 30 ends checked.
                            Dim matches = (From x In dt
                                    Where x.MaterialReleaseNo = st.MaterialReleaseNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).MaterialReleaseNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Work-order-status filter branch for report 121 only, keyed on WorkOrderStatusNo.
            Case 121
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.WorkOrderStatus
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires the list to hold WorkOrderStatus objects.
                        Dim dt As IList(Of WorkOrderStatus) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As WorkOrderStatus = Nothing
                            If TypeOf item Is WorkOrderStatus Then
                                st = CType(item, WorkOrderStatus)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of WorkOrderStatus)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of WorkOrderStatus)(CType(item, DataRow))
                            End If
                            ' Each selected status is matched to its list entry by
                            ' WorkOrderStatusNo.
                            Dim matches = (From x In dt
                                    Where x.WorkOrderStatusNo = st.WorkOrderStatusNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).WorkOrderStatusNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Ticket filter branch for report 237 only, keyed on TicketNo.
            Case 237
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Ticket
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The list must be bound to an IList(Of Ticket) for this cast.
                        Dim dt As IList(Of Ticket) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As Ticket = Nothing
                            If TypeOf item Is Ticket Then
                                st = CType(item, Ticket)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of Ticket)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of Ticket)(CType(item, DataRow))
                            End If
                            ' Tickets returned by the dialog but missing from dt are skipped
                            ' without any message.
                            Dim matches = (From x In dt
                                    Where x.TicketNo = st.TicketNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).TicketNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Technician filter branch for report 244 only, keyed on TechnicianNo.
            Case 244
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.Technician
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires an IList(Of Technician) behind the filter list.
                        Dim dt As IList(Of Technician) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As Technician = Nothing
                            If TypeOf item Is Technician Then
                                st = CType(item, Technician)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of Technician)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of Technician)(CType(item, DataRow))
                            End If
                            ' Only TechnicianNo decides which list entry is checked again.
                            Dim matches = (From x In dt
                                    Where x.TechnicianNo = st.TechnicianNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).TechnicianNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' Product-combination filter branch for reports 247 and 319. The list holds
            ' ProductCombinationValue objects while dialog results are read as ProductCombination,
            ' and CombinationNo is the key that links the two types.
            Case 247, 319
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.ProductCombination
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' The filter list must be bound to an IList(Of ProductCombinationValue),
                        ' not to a list of ProductCombination.
                        Dim dt As IList(Of ProductCombinationValue) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As ProductCombination = Nothing
                            If TypeOf item Is ProductCombination Then
                                st = CType(item, ProductCombination)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of ProductCombination)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of ProductCombination)(CType(item, DataRow))
                            End If
                            ' A ProductCombination and a ProductCombinationValue match whenever
                            ' their CombinationNo values are equal. Example: combination 12
                            ' selected in the dialog re-checks the list entry with CombinationNo
                            ' 12.
                            Dim matches = (From x In dt
                                    Where x.CombinationNo = st.CombinationNo).Select(Function(x) x)
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).CombinationNo, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
            ' User filter branch for report 313 and ReportTypes.QueueCurrentReport. Unlike every
            ' other branch, it keys on UserName rather than a number.
            Case 313, ReportTypes.QueueCurrentReport
                BrowseForm.BrowseType = BrowseForm2.BrowseTypes.User
                If BrowseForm.ShowDialog = DialogResult.OK Then

                    Dim CheckedList As IList
                    With ChkCombo.VCheckedListBox1
                        ' Requires the list to be bound to an IList(Of User).
                        Dim dt As IList(Of User) = .DataSource
                        CheckedList = BrowseForm.CheckedObjects

                        For i As Integer = 0 To dt.Count - 1
                            .SetItemChecked(i, CheckState.Unchecked)
                        Next

                        For Each item In CheckedList
                            Dim st As User = Nothing
                            If TypeOf item Is User Then
                                st = CType(item, User)
                            ElseIf TypeOf item Is DataRowView Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of User)(CType(item, DataRowView).Row)
                            ElseIf TypeOf item Is DataRow Then
                                st = CType(SQL, SQLFramework).ConvertToObject(Of User)(CType(item, DataRow))
                            End If
                            ' UserName is compared with VB string equality, which follows the
                            ' project's Option Compare setting. Whether case differences still
                            ' count as a match depends on that setting.
                            Dim matches = (From x In dt
                                    Where x.UserName = st.UserName).Select(Function(x) x)
                            ' The UserName passed on is taken from dt's own User object, so the
                            ' checked value is exactly as the list stores it.
                            If matches.Count > 0 Then
                                .SetItemCheckedByValue(matches.ToList(0).UserName, CheckState.Checked)
                            End If
                        Next
                    End With
                End If
        End Select

    End Sub

End Class
