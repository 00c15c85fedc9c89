' Gathers shared helpers used by the list and report screens. Some helpers export or print
' DevExpress grids, pivot grids and charts, or save grid layouts. Others handle keys in grids,
' decide whether a query needs a date range, load an image from a URL, check a discount string,
' and recalculate a product's average cost. The export and print helpers switch off
' multi-selection while they run and restore it afterward. The grid-view helpers also reapply the
' find-panel text. CalculateCOGS is separate: it walks a product's average-cost history in order
' and carries a running quantity, cost and balance from each row to the next.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.AdoNetOOP
Partial Public Class BISGlobalFunction
    ''' <summary>
    ''' Returns True only for the query IDs listed in the Case and False for every other value, so
    ''' adding a report that needs a date range means adding its ID here.
    ''' </summary>
    Public Shared Function NeedDateFilter(ByVal QueryID As EnumSelectInheritType) As Boolean
        Select Case QueryID
            Case 219, 203, 201, 200, 197, 189, 183, 180, 179, 176, 174, 171, 165, 164, 138, 135, 134, 136, 133, 132, 131, 130, 129, 128, 127, 126, 116, 115, 112, 67, 63, 52, 48, 202, 178, 137, 141, 6, 7, 8, 9, 10, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 27, 28, 30, 29, 31, 32, 34, 35, 36, 38, 39, 40, 41, 42, 214, 43, 44, 46, 47, 155, 49, 50, 51, 53, 54, 59, 60, 61, 62, 65, 66, 68, 69, 70, 71, 72, 73, 74, 75, 76, 77, 79, 81, 82, 83, 84, 85, 86, 87, 89, 90, 91, 92, 93, 94, 95, 96, 97, 98, 99, 100, 101, 102, 103, 104, 105, 106, 107, 108, 109, 110, 111, 114, 119, 117, 118, 120, 121, 122, 123, 124, 125, 139, 140, 142, 143, 144, 145, 146, 147, 148, 149, 151, 152, 153, 154, 156, 157, 158, 159, 161, 177, 182, 185, 187, 192, 193, 196, 204, 205, 206, 207, 208, 215, 216, 217, 218, 221, 222, 223, 224, 225, 226, 227, 228, 229, 230, 231, 233, 234, 237, 238, 242, 243, 248, 249, 251, 220, 235, 236, 241, 240, 244, 247, 253, 254, 255, 57, 263
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Date1 and Date2 are ByRef and are handed on to ShowPromp, whose result is returned. Queries
    ''' that need no date filter skip the prompt, keep the dates unchanged and return True.
    ''' </summary>
    Public Shared Function PromptDateFilter(ByVal QueryID As EnumSelectInheritType, ByRef Date1 As Date?, ByRef Date2 As Date?) As Boolean
        If NeedDateFilter(QueryID) Then
            Return ShowPromp(Date1, Date2)
        Else : Return True
        End If

    End Function
    ''' <summary>
    ''' Any failure, such as a bad URL, a network error or data that is not an image, is caught and
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function LoadImageOnline(ByVal Url As String) As Bitmap
        Try
            Dim Request As System.Net.WebRequest = System.Net.WebRequest.Create(Url)
            Using Response As System.Net.WebResponse = Request.GetResponse()
                Using Stream As System.IO.Stream = Response.GetResponseStream()
                    Using Source As Bitmap = New Bitmap(Stream)
                        ' A Bitmap built from a stream needs that stream to stay open, so the
                        ' image is copied into a new Bitmap that still works after the Using
                        ' blocks close the response stream.
                        Dim Bitmap As Bitmap = New Bitmap(Source)
                        Return Bitmap
                    End Using
                End Using
            End Using
        Catch e As Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Only runs under the average-cost method. It recomputes QtyLeft, COGS and TotalBalance for
    ''' each history row in order, then writes the final running quantity and average back to the
    ''' product.
    ''' </summary>
    Public Shared Sub CalculateCOGS(ByVal Product As ZENTAVIO.Product, ByVal FromDate As Date?, ByVal ToDate As Date?)
        If GlobalModule.SQL.COGSMethode = Query.EnumCOGSMethod.AVGCOGS Then
            Dim Historys As List(Of ItemHistory) = Nothing
            Dim History As ItemHistory = Nothing
            If FromDate IsNot Nothing AndAlso ToDate IsNot Nothing Then
                Historys = GlobalModule.SQL.SelectAvgHistory(Product.ProductNo, FromDate, ToDate)
                ' The last average record before FromDate is put first in the list, so the loop
                ' starts from the stock position at the start of the range.
                History = GlobalModule.SQL.SelectLastAvgHistory(Product.ProductNo, FromDate.Value.AddDays(-1))
                If History IsNot Nothing Then
                    Historys.Insert(0, History)
                End If
            Else
                ' Without both dates, History stays Nothing, so the running quantity, cost and
                ' balance start from zero at the first row.
                Historys = GlobalModule.SQL.SelectAvgHistory(Product.ProductNo, Nothing, Nothing)
            End If


            If Historys IsNot Nothing Then
                Dim COGS As Decimal = 0
                Dim QTY As Decimal = 0

                Dim InitalTotalBalance As Decimal?
                Dim LastUp As Integer = 0
                Try
                    For i = 0 To Historys.Count - 1

                        Dim Detail As ItemHistory = Historys(i)
                        ' The seed row from before the range is not recalculated. Its quantity,
                        ' cost and balance become the running values, and the loop moves on.
                        If History Is Nothing Then
                        ElseIf History.No = Detail.No Then
                            Qty = History.QtyLeft
                            COGS = History.COGS
                            InitalTotalBalance = History.TotalBalance
                            Continue For
                        End If


                        Dim Avg As COGSAverage = SQL.SelectObject(Of COGSAverage)(DbColumns.No, Detail.No)
                        ' The stored QtyLeft is replaced by the running quantity plus this row's
                        ' movement, so each row depends on every row before it.
                        Avg.QtyLeft = Qty + Avg.QtyIn - Avg.QtyOut
                        If Avg.QtyIn > 0 Then
                            If Avg.QtyLeft > 0 Then
                                If Qty < 0 Then 'Jika Qtylast negative
                                    ' Rows from production output keep the running cost instead of
                                    ' taking their own base price.
                                    If Avg.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.ProductionHasil Then
                                        Avg.COGS = COGS
                                    Else
                                        Avg.COGS = Avg.BasePrice
                                    End If
                                Else
                                    If Avg.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.ProductionHasil Then
                                        Avg.COGS = COGS
                                    Else
                                        ' This is a weighted average. For example, with Qty 10 at
                                        ' COGS 5, QtyIn 20 at BasePrice 8 and no QtyOut, QtyLeft
                                        ' is 30 and COGS = (50 + 160) / 30 = 7. The divisor is
                                        ' always positive on this branch.
                                        Avg.COGS = ((Qty * COGS) + (Avg.QtyIn * Avg.BasePrice)) / Avg.QtyLeft 'Pricelast * Qtylest + basePrice *bis.basecostmodel.QtyIn)/ Avg.QtyLeft
                                    End If
                                End If
                            Else
                                If Avg.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.ProductionHasil Then
                                    Avg.COGS = COGS
                                Else
                                    Avg.COGS = Avg.BasePrice
                                End If
                            End If
                        Else
                            ' A row with no incoming quantity keeps the previous average cost.
                            Avg.COGS = COGS
                        End If
                        If InitalTotalBalance Is Nothing Then
                            ' When no seed balance exists, the opening balance is taken as cost
                            ' times quantity, rounded to 2 places.
                            InitalTotalBalance = SQL.RoundDecimal(COGS * Qty, 2)
                        End If
                        ' Negative stock has no value carried forward, so the opening balance
                        ' becomes zero.
                        If Qty < 0 Then
                            InitalTotalBalance = 0
                        End If
                        If Avg.QtyLeft > 0 Then
                            If Qty < 0 Then
                                ' The negative prior quantity is priced at this row's base price
                                ' and offsets the incoming value. For example, with Qty -5, QtyIn
                                ' 20, BasePrice 8 and no QtyOut, the result is 0 + (-40 + 160) - 0
                                ' = 120, which equals the 15 units left at 8.
                                Avg.TotalBalance = SQL.RoundDecimal(InitalTotalBalance.Value + (SQL.TruncateDecimal(Qty * Avg.BasePrice, 2) + SQL.RoundDecimal(Avg.QtyIn * Avg.BasePrice, 2)) - SQL.TruncateDecimal(Avg.QtyOut * Avg.COGS, 2), 2)
                            Else
                                ' Incoming value is taken from the stored TotalIn, not from QtyIn
                                ' times BasePrice, and outgoing value uses the new average,
                                ' truncated to 2 places.
                                Avg.TotalBalance = SQL.RoundDecimal(InitalTotalBalance.Value + Avg.TotalIn - SQL.TruncateDecimal(Avg.QtyOut * Avg.COGS, 2), 2)
                            End If
                        Else
                            Avg.TotalBalance = 0
                        End If
                        ' Each recalculated row is passed to AddUpdateTransactionObject before its
                        ' values become the running values for the next row.
                        SQL.AddUpdateTransactionObject(Avg)
                        COGS = Avg.COGS
                        Qty = Avg.QtyLeft
                        InitalTotalBalance = Avg.TotalBalance
                    Next
                    ' The product is read again by its number rather than using the passed object,
                    ' and gets the final running quantity and average.
                    Dim P As ZENTAVIO.Product = SQL.SelectObject(Of ZENTAVIO.Product)(DbColumns.ProductNo, Product.ProductNo)
                    If P IsNot Nothing Then
                        ' Negative final stock is given a total value of zero rather than a
                        ' negative one.
                        If Qty < 0 Then
                            P.TotalValue = 0
                        Else
                            P.TotalValue = COGS * Qty
                        End If
                        P.Qty = Qty
                        P.AVGPrice = COGS
                        SQL.AddUpdateTransactionObject(P)
                    End If

                Catch ex As Exception
                    Throw
                End Try

            End If

        End If
    End Sub
    Public Shared Sub Print(ByVal Grid As DevExpress.XtraGrid.Views.Grid.GridView, ByVal IsMultiSelect As Boolean)
        ' Multi-selection is off while the preview is open and is set back to the caller's value
        ' afterward.
        Grid.OptionsSelection.MultiSelect = False
        Grid.AppearancePrint.Row.BackColor = Grid.Appearance.Row.BackColor
        Grid.ShowPrintPreview()
        Grid.OptionsSelection.MultiSelect = IsMultiSelect

        ' Clearing the find text first makes the next assignment a real change, so the grid
        ' applies the saved search again.
        Dim SaveFindFilter As String = Grid.FindFilterText
        Grid.FindFilterText = ""
        Grid.FindFilterText = SaveFindFilter
    End Sub
    Public Shared Sub SaveLayout(ByVal Grid As DevExpress.XtraGrid.Views.Grid.GridView, ByVal LayoutName As String)
        ' StoreAllOptions writes every option group into the layout XML, not just the default
        ' subset.
        Grid.OptionsLayout.StoreAllOptions = True
        ' A new install has no Layout folder until the first layout is saved.
        My.Computer.FileSystem.CreateDirectory(LayoutFolder)
        Grid.SaveLayoutToXml(LayoutName)
        ' The success message appears only if SaveLayoutToXml returned without throwing.
        BIS25.MessageBox.LayoutSaveSuccess()
    End Sub
    ''' <summary>
    ''' When GlobalModule.CopyGridview is False, this blocks Ctrl+C in grid views by marking the key
    ''' as handled. Masking with Keys.KeyCode removes modifier bits, and the exact Modifiers test
    ''' means Ctrl+Shift+C is not blocked.
    ''' </summary>
    Public Shared Sub CheckCopyGridview(obj As Object, ByRef e As KeyEventArgs)
        If TypeOf obj Is DevExpress.XtraGrid.Views.Grid.GridView Then
            If (e.KeyCode And Keys.KeyCode) = Keys.C AndAlso e.Modifiers = Keys.Control Then
                If Not GlobalModule.CopyGridview Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' In a grid, Space toggles selection of the focused row according to its current value in the
    ''' checkbox selector column. Every other key goes to the copy check.
    ''' </summary>
    Public Shared Sub SelectCellBySpace(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Space Then
            ' Space on the selector column itself is left alone here.
            If grid.FocusedColumn.FieldName <> CheckboxSelectorName Then
                ' The cell value is read as Object and converted to Boolean for the test.
                If grid.GetFocusedRowCellValue(CheckboxSelectorName) Then
                    grid.UnselectRow(grid.FocusedRowHandle)
                Else
                    grid.SelectRow(grid.FocusedRowHandle)
                End If
            End If
        Else
            CheckCopyGridview(grid, e)
        End If
    End Sub
    ''' <summary>
    ''' FilterIndex counts from 1 in the order of the Filter string, and each Case matches one
    ''' entry.
    ''' </summary>
    Public Shared Sub Save(ByVal ListView As DevExpress.XtraPivotGrid.PivotGridControl, ByVal IsCheckboxMultiSelect As Boolean)
        Dim SaveFileDialog As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Try
            SaveFileDialog.Filter = "Excel 2003 File (*.xls)|*.xls |PDF File (*.pdf)|*.pdf|Csv File (*.csv)|*.csv|Excel 2007 File (*.xlsx)|*.xlsx|Html File (*.Html)|*.html|MHTML File (*.mht)|*.mht|Rich Text Format (*.rtf)|*.rtf|Text File (*.txt)|*.txt"
            SaveFileDialog.FilterIndex = 1
            SaveFileDialog.Title = "Simpan"
            If SaveFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ListView.OptionsSelection.MultiSelect = False

                Select Case SaveFileDialog.FilterIndex
                    Case 1
                        ListView.ExportToXls(SaveFileDialog.FileName)
                    Case 2
                        ListView.ExportToPdf(SaveFileDialog.FileName)
                    Case 3
                        ListView.ExportToCsv(SaveFileDialog.FileName)
                    Case 4
                        ListView.ExportToXlsx(SaveFileDialog.FileName)
                    Case 5
                        ListView.ExportToHtml(SaveFileDialog.FileName)
                    Case 6
                        ListView.ExportToMht(SaveFileDialog.FileName)
                    Case 7
                        ListView.ExportToRtf(SaveFileDialog.FileName)
                    Case 8
                        ListView.ExportToText(SaveFileDialog.FileName)
                End Select
                ' Multi-selection is turned back on only when the caller asks. Otherwise it stays
                ' off after a save, and a cancelled dialog leaves it as it was.
                If IsCheckboxMultiSelect Then
                    ListView.OptionsSelection.MultiSelect = True
                End If
            End If
        Finally
            ' The dialog is disposed in Finally, so it is released even when an export throws.
            If Not SaveFileDialog Is Nothing Then
                CType(SaveFileDialog, System.IDisposable).Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' There is no multi-selection state to manage here. Each filter index maps to one chart
    ''' export, and option 2 writes a JPEG image.
    ''' </summary>
    Public Shared Sub SaveChart(ByVal ListView As DevExpress.XtraCharts.ChartControl)
        Dim SaveFileDialog As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Try
            SaveFileDialog.Filter = "Html File (*.html)|*.html |JPEG File (*.jpeg)|*.jpeg |PDF File (*.pdf)|*.pdf |Rich Text Format (*.rtf)|*.rtf |Excel 2007 File (*.xls)|*.xls |Excel 2013 File (*.xlsx)|*.xlsx |MHTML File (*.mht)|*.mht"
            SaveFileDialog.FilterIndex = 1
            SaveFileDialog.Title = "Simpan"
            If SaveFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Select Case SaveFileDialog.FilterIndex
                    Case 1
                        ListView.ExportToHtml(SaveFileDialog.FileName)
                    Case 2
                        ListView.ExportToImage(SaveFileDialog.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case 3
                        ListView.ExportToPdf(SaveFileDialog.FileName)
                    Case 4
                        ListView.ExportToRtf(SaveFileDialog.FileName)
                    Case 5
                        ListView.ExportToXls(SaveFileDialog.FileName)
                    Case 6
                        ListView.ExportToXlsx(SaveFileDialog.FileName)
                    Case 7
                        ListView.ExportToMht(SaveFileDialog.FileName)
                End Select

            End If
        Finally
            If Not SaveFileDialog Is Nothing Then
                CType(SaveFileDialog, System.IDisposable).Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the pivot version, this sets multi-selection straight back to IsMultiSelect after
    ''' exporting, and it reapplies the saved find text even when the dialog is cancelled.
    ''' </summary>
    Public Shared Sub Save(ByVal listview As DevExpress.XtraGrid.Views.Grid.GridView, ByVal IsMultiSelect As Boolean)
        Dim SaveFindFilter As String = listview.FindFilterText
        Dim SaveFileDialog As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Try
            SaveFileDialog.Filter = "Excel 2003 File (*.xls)|*.xls |PDF File (*.pdf)|*.pdf|Csv File (*.csv)|*.csv|Excel 2007 File (*.xlsx)|*.xlsx|Html File (*.Html)|*.html|MHTML File (*.mht)|*.mht|Rich Text Format (*.rtf)|*.rtf|Text File (*.txt)|*.txt"
            SaveFileDialog.FilterIndex = 1
            SaveFileDialog.Title = "Simpan"
            If SaveFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                listview.OptionsSelection.MultiSelect = False
                Select Case SaveFileDialog.FilterIndex
                    Case 1
                        listview.ExportToXls(SaveFileDialog.FileName)
                    Case 2
                        listview.ExportToPdf(SaveFileDialog.FileName)
                    Case 3
                        listview.ExportToCsv(SaveFileDialog.FileName)
                    Case 4
                        listview.ExportToXlsx(SaveFileDialog.FileName)
                    Case 5
                        listview.ExportToHtml(SaveFileDialog.FileName)
                    Case 6
                        listview.ExportToMht(SaveFileDialog.FileName)
                    Case 7
                        listview.ExportToRtf(SaveFileDialog.FileName)
                    Case 8
                        listview.ExportToText(SaveFileDialog.FileName)
                End Select
                listview.OptionsSelection.MultiSelect = IsMultiSelect
            End If
        Finally
            If Not SaveFileDialog Is Nothing Then
                CType(SaveFileDialog, System.IDisposable).Dispose()
            End If
        End Try
        ' Clearing and then restoring the find text makes the grid apply the search again after
        ' the export.
        listview.FindFilterText = ""
        listview.FindFilterText = SaveFindFilter
    End Sub
    Public Shared Sub ShowScreenKeyboard()
        ' The on-screen keyboard is started by executable name and found through the system path,
        ' and no handle to the process is kept.
        System.Diagnostics.Process.Start("osk")
    End Sub
    ''' <summary>
    ''' Accepts a chain of discounts joined by "+", where every part must be numeric. For example,
    ''' "10+5" passes, but "10+" fails because its second part is empty.
    ''' </summary>
    Public Shared Function IsDiscountValid(ByVal txt As IxroRel.Control.MultiTypeTextBox) As Boolean
        IsDiscountValid = True
        Dim lcStrings As String()
        Dim x As Integer
        lcStrings = Split(txt.Text, "+")
        For x = 0 To lcStrings.Length - 1
            If IsNumeric(lcStrings(x)) = False Then
                lcStrings = Nothing
                Return False
            End If
        Next x
        lcStrings = Nothing
        Return IsDiscountValid
    End Function
End Class
