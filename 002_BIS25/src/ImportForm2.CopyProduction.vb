' Copies selected production documents, or conversion cost records, from the current database into
' another database chosen on this form, or into a local database target. Both methods run in the
' same order. They validate the target, open Sql2 with the current login settings, read the full
' records through SQL from the source, save each one through Sql2, then close Sql2. SQL is the
' read side and Sql2 the write side in both methods. If any record is saved, the form detaches the
' local target, reports success and closes with DialogResult OK; an exception inside the copy is
' shown in full and the form stays open.
Imports DevExpress.XtraEditors
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP

Partial Public Class ImportForm2
    Inherits XtraForm

    ''' <summary>
    ''' Nothing happens unless _SelectedObject holds at least one Production; other item types in
    ''' the selection are dropped by the OfType filter.
    ''' </summary>
    Sub CopyProduction()
        If _SelectedObject Is Nothing Then
            Exit Sub
        End If

        Dim DataToCopy As List(Of Production) = _SelectedObject.OfType(Of Production).ToList
        If DataToCopy Is Nothing OrElse DataToCopy.Count = 0 Then
            Exit Sub
        End If

        ' Starts False and is only set True by a successful save, so it means at least one record
        ' was copied, not all of them.
        Dim success As Boolean = False

        ' These checks apply only to a database target: a combo choice is required, and copying
        ' into the same server and database that is currently open is refused before any
        ' connection is made.
        If LocalDBRadioButton.Checked = False Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            ElseIf CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                ShowImportFailedWarning()
                Exit Sub
            End If
        End If

        Try
            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True

            If LocalDBRadioButton.Checked = False Then
                ' The target connection string is the stored one with "master" replaced by the
                ' chosen database name; if CS does not contain master it is used unchanged, and
                ' for a local target Sql2 keeps its existing connection string.
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            ' Builds the body of an SQL IN list with single quotes doubled; for numbers P1 and O'K
            ' the result is P1','O''K, which the format strings below wrap as IN('P1','O''K').
            Dim StringProductionNoFilter = String.Join("','", DataToCopy.Select(Function(X) Replace(X.ProductionNo, "'", "''")).ToArray())
            Dim sqlProduction As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.Production, DbColumns.ProductionNo, StringProductionNoFilter)
            Dim sqlProductionDetail As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ProductionDetail, DbColumns.ProductionNo, StringProductionNoFilter)
            Dim sqlProductionExpense As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ProductionExpense, DbColumns.ProductionNo, StringProductionNoFilter)
            Dim sqlProductionResult As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ProductionResult, DbColumns.ProductionNo, StringProductionNoFilter)
            Dim sqlProductionSN As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ProductionSN, DbColumns.ProductionNo, StringProductionNoFilter)
            Dim sqlProductionResultSN As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ProductionResultSN, DbColumns.ProductionNo, StringProductionNoFilter)
            Dim sqlProductionResultAccounts As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ProductionResultAccounts, DbColumns.ProductionNo, StringProductionNoFilter)
            Dim sqlProductionDetailCombination As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ProductionDetailCombination, DbColumns.ProductionNo, StringProductionNoFilter)
            Dim sqlProductionResultCombination As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.ProductionResultCombination, DbColumns.ProductionNo, StringProductionNoFilter)

            ' All nine statements are joined into one batch and read through SQL, the source
            ' connection, in a single call; the type arguments are listed in the same order as the
            ' statements.
            Dim FetchData = SQL.SelectTable(Of Production, ProductionDetail, ProductionExpense, ProductionResult, ProductionSN, ProductionResultSN, ProductionResultAccount, ProductionDetailCombination, ProductionResultCombination)(
                sqlProduction & sqlProductionDetail & sqlProductionExpense & sqlProductionResult & sqlProductionSN & sqlProductionResultSN & sqlProductionResultAccounts & sqlProductionDetailCombination & sqlProductionResultCombination)

            ' The mixed result is split back into typed lists by OfType, so a table with no
            ' matching rows gives an empty list here.
            Dim dt As List(Of Production) = FetchData.OfType(Of Production).ToList
            Dim dt_productDetail As List(Of ProductionDetail) = FetchData.OfType(Of ProductionDetail).ToList
            Dim dt_productExpense As List(Of ProductionExpense) = FetchData.OfType(Of ProductionExpense).ToList
            Dim dt_ProductResult As List(Of ProductionResult) = FetchData.OfType(Of ProductionResult).ToList
            Dim dt_ProductionSN As List(Of ProductionSN) = FetchData.OfType(Of ProductionSN).ToList
            Dim dt_ProductionResultSN As List(Of ProductionResultSN) = FetchData.OfType(Of ProductionResultSN).ToList
            Dim dt_ProductionResultAccount As List(Of ProductionResultAccount) = FetchData.OfType(Of ProductionResultAccount).ToList
            Dim dt_ProductionDetailCombination As List(Of ProductionDetailCombination) = FetchData.OfType(Of ProductionDetailCombination).ToList
            Dim dt_ProductionResultCombination As List(Of ProductionResultCombination) = FetchData.OfType(Of ProductionResultCombination).ToList

            Dim ProductSN_Filter As String
            Dim ProductionResultSN_Filter As String
            Dim dt_ProductSN As New List(Of ProductSerialNumber)


            ' Serial master rows are looked up only when at least one ProductionSN row came back;
            ' the condition matches serial numbers from both the input and the result serial
            ' lists, so one fetch serves both loops below.
            If (dt_ProductionSN IsNot Nothing AndAlso dt_ProductionSN.Count > 0) Then
                Dim StringProductSNFilter = String.Join("','", dt_ProductionSN.Select(Function(X) Replace(X.ProductSerialNumberNo, "'", "''")).ToArray())
                ProductSN_Filter = StringProductSNFilter
                Dim StringProductionResultSNFilter = String.Join("','", dt_ProductionResultSN.Select(Function(X) Replace(X.ProductSerialNumberNo, "'", "''")).ToArray())
                ProductionResultSN_Filter = StringProductionResultSNFilter
                dt_ProductSN = SQL.SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo + " IN('" + ProductSN_Filter + "') OR " + DbColumns.ProductSerialNumberNo + " IN('" + ProductionResultSN_Filter + "')", -1, "")
            End If

            ' Each production is saved with its own child rows, filtered by ProductionNo from the
            ' lists fetched above, so no further reads happen inside the loop.
            For Each Production In dt
                If Production Is Nothing Then
                    Continue For
                End If

                SetStatusLoading()

                Dim lstProductionDetail As List(Of ProductionDetail) = dt_productDetail.Where(Function(X) X.ProductionNo = Production.ProductionNo).Select(Function(X) X).ToList
                Dim lstProductionExpense As List(Of ProductionExpense) = dt_productExpense.Where(Function(X) X.ProductionNo = Production.ProductionNo).Select(Function(X) X).ToList
                Dim lstProductionResult As List(Of ProductionResult) = dt_ProductResult.Where(Function(X) X.ProductionNo = Production.ProductionNo).Select(Function(X) X).ToList
                Dim lstProductionResultAccount As List(Of ProductionResultAccount) = dt_ProductionResultAccount.Where(Function(X) X.ProductionNo = Production.ProductionNo).Select(Function(X) X).ToList

                ' These lists are built entry by entry from the detail and result lines below
                ' rather than filtered in one step.
                Dim lstProductSerialNumber As New List(Of ProductSerialNumberInherit)
                Dim lstProductionResultSerialNumber As New List(Of ProductSerialNumberInherit)
                Dim lstProductionDetailCombination As New List(Of ProductionDetailCombination)
                Dim lstProductionResultCombination As New List(Of ProductionResultCombination)

                If lstProductionDetail IsNot Nothing AndAlso lstProductionDetail.Count > 0 Then
                    For Each ProductionDetail In lstProductionDetail
                        ' Only the first serial row for each detail line is used; a detail line
                        ' with several serial rows contributes one entry.
                        Dim ProductSN = dt_ProductionSN.Where(Function(X) X.ProductionNo = ProductionDetail.ProductionNo AndAlso X.ProductionDetailNo = ProductionDetail.ProductionDetailNo).Select(Function(X) X).FirstOrDefault

                        If ProductSN IsNot Nothing Then
                            Dim newDetail As New ProductSerialNumberInherit
                            Dim ProductSerialID = dt_ProductSN.Where(Function(X) X.ProductSerialNumberNo = ProductSN.ProductSerialNumberNo).Select(Function(X) X.ProductSerialNumberID).FirstOrDefault
                            ' The entry needs the ID of the matching serial master row from the
                            ' source; when none matches, Continue For moves to the next detail
                            ' line, so that line's combination row below is not collected either.
                            If ProductSerialID IsNot Nothing Then
                                newDetail.ProductSerialNumberID = ProductSerialID
                            Else
                                Continue For
                            End If
                            ' The copied entry points back to the production through RefNo and to
                            ' the detail line through DetailNo.
                            With newDetail
                                .RefNo = ProductSN.ProductionNo
                                .DetailNo = ProductSN.ProductionDetailNo
                                .ProductSerialNumberNo = ProductSN.ProductSerialNumberNo
                                .Qty = ProductSN.Qty
                            End With
                            lstProductSerialNumber.Add(newDetail)
                        End If

                        ' Only the first combination row per detail line is kept.
                        Dim CombinationDetail = dt_ProductionDetailCombination.Where(Function(X) X.ProductionNo = ProductionDetail.ProductionNo AndAlso X.ProductionDetailNo = ProductionDetail.ProductionDetailNo).Select(Function(X) X).FirstOrDefault

                        If CombinationDetail IsNot Nothing Then
                            lstProductionDetailCombination.Add(CombinationDetail)
                        End If
                    Next
                End If

                If lstProductionResult IsNot Nothing AndAlso lstProductionResult.Count > 0 Then
                    For Each ProductionResult In lstProductionResult
                        ' Result lines follow the same pattern as detail lines, keyed on
                        ' ProductionResultNo instead of ProductionDetailNo, with the same skip
                        ' when no serial master row matches.
                        Dim ProductionResultSN = dt_ProductionResultSN.Where(Function(X) X.ProductionNo = ProductionResult.ProductionNo AndAlso X.ProductionResultNo = ProductionResult.ProductionResultNo).Select(Function(X) X).FirstOrDefault

                        If ProductionResultSN IsNot Nothing Then
                            Dim newDetail As New ProductSerialNumberInherit
                            Dim ProductSerialID = dt_ProductSN.Where(Function(X) X.ProductSerialNumberNo = ProductionResultSN.ProductSerialNumberNo).Select(Function(X) X.ProductSerialNumberID).FirstOrDefault
                            If ProductSerialID IsNot Nothing Then
                                newDetail.ProductSerialNumberID = ProductSerialID
                            Else
                                Continue For
                            End If
                            With newDetail
                                .RefNo = ProductionResultSN.ProductionNo
                                .DetailNo = ProductionResultSN.ProductionResultNo
                                .ProductSerialNumberNo = ProductionResultSN.ProductSerialNumberNo
                                .Qty = ProductionResultSN.Qty
                                ' Unlike detail entries, result serial entries also carry the
                                ' product number of their result line.
                                .ProductNo = ProductionResult.ProductNo
                            End With
                            lstProductionResultSerialNumber.Add(newDetail)
                        End If

                        Dim CombinationDetail = dt_ProductionResultCombination.Where(Function(X) X.ProductionNo = ProductionResult.ProductionNo AndAlso X.ProductionResultNo = ProductionResult.ProductionResultNo).Select(Function(X) X).FirstOrDefault

                        If CombinationDetail IsNot Nothing Then
                            lstProductionResultCombination.Add(CombinationDetail)
                        End If
                    Next
                End If

                ' Saves through Sql2, the target connection. A failed save shows a warning naming
                ' that production and the loop goes on; with three selected productions where only
                ' the second fails, success ends True and the form still closes with OK after the
                ' warning.
                If Not Sql2.SaveProductionWithSP(Production, lstProductionExpense, lstProductionDetail, lstProductionResult, lstProductSerialNumber, lstProductionResultSerialNumber, lstProductionResultAccount,
                                                 lstProductionDetailCombination, lstProductionResultCombination, New List(Of RefProcess), Nothing, True) Then

                    ' The UI is reset after each failure, but the next iteration calls
                    ' SetStatusLoading again while the cursor stays at its default.
                    SetStatusReady()
                    ShowCopyFailedWarning(Production.ProductionNo)
                    Me.Cursor = Cursors.Default
                    PleaseWaitLabel.Visible = False
                Else
                    success = True
                End If
            Next

            ' Reached only when no exception occurred.
            Sql2.Close()

            ' One saved production is enough to take this branch.
            If success Then
                DetachLocalDBTarget()
                SetStatusReady()
                ShowCopySuccess()
                ' DialogResult OK tells the caller that at least one record was copied.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            ' Still runs after Close, and resets the status when no record was saved.
            SetStatusReady()
        Catch ex As Exception
            ' The cleanup after the loop is skipped on an exception, so Sql2 is closed and the
            ' local target detached here; the full exception text, stack trace included, is shown
            ' to the user.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as CopyProduction for ConvertionCost records, but no child lists are built, so one
    ''' query and one save call per record are enough.
    ''' </summary>
    Sub CopyConvertionCost()
        If _SelectedObject Is Nothing Then
            Exit Sub
        End If

        Dim DataToCopy As List(Of ConvertionCost) = _SelectedObject.OfType(Of ConvertionCost).ToList
        If DataToCopy Is Nothing OrElse DataToCopy.Count = 0 Then
            Exit Sub
        End If

        Dim success As Boolean = False

        If LocalDBRadioButton.Checked = False Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            ElseIf CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                ShowImportFailedWarning()
                Exit Sub
            End If
        End If

        Try
            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True

            If LocalDBRadioButton.Checked = False Then
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            ' Despite its name, this filter holds ConvertionCostNo values, quoted and escaped the
            ' same way as the production numbers.
            Dim StringProductionNoFilter = String.Join("','", DataToCopy.Select(Function(X) Replace(X.ConvertionCostNo, "'", "''")).ToArray())
            ' Reads from the source connection SQL and passes condition text rather than a full
            ' statement.
            Dim dt As List(Of ConvertionCost) = SQL.SelectTable(Of ConvertionCost)(DbColumns.ConvertionCostNo + " IN ('" + StringProductionNoFilter + "')", -1, "")

            For Each Cost In dt
                If Cost Is Nothing Then
                    Continue For
                End If

                SetStatusLoading()

                ' Each record is saved by its own call through Sql2; a failure warns with that
                ' record's number and the loop continues with the next one.
                If Not Sql2.SaveConvertionCost(Cost, Nothing, True) Then

                    SetStatusReady()
                    ShowCopyFailedWarning(Cost.ConvertionCostNo)
                    Me.Cursor = Cursors.Default
                    PleaseWaitLabel.Visible = False
                Else
                    success = True
                End If
            Next

            Sql2.Close()

            ' As in CopyProduction, one saved record is enough to report success and close the
            ' form.
            If success Then
                DetachLocalDBTarget()
                SetStatusReady()
                ShowCopySuccess()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If

            SetStatusReady()
        Catch ex As Exception
            ' Cleanup mirrors the production copy: close the target, detach the local target,
            ' reset the UI and show the exception.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MessageboxTitle)
        End Try
    End Sub

End Class
