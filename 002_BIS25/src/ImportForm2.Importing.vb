' Moves records between the program's own database (SQL) and a second SQL Server database reached
' through Sql2, in the direction chosen by ImportType. Imports read account history, POS sales or
' products from another database, or a LocalDB .mdf file, into SQL for the branch picked in
' FilterMultiColumnComboBox. Copies write the records the caller put in SelectedObject out to the
' chosen database. CS is the state these steps share: opening the database drop-down builds CS
' against master on the chosen server, ImportButton_Click overwrites it for LocalDB, and the
' import and copy methods then swap "master" for the picked database name. Sql2 is disposed
' whenever the form closes.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports BIS.Sales
Imports BIS25.PopupControl
Imports System.Runtime.InteropServices
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Control
Imports IxroRel.AdoNetOOP
Imports IxroRel.SqlServer
Imports DevExpress.Utils
Imports IxroRel

Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Inside this class Type names this enum, not System.Type; ImportButton_Click sends each of
    ''' the thirty values to its own method, and Load switches the form into copy mode for every
    ''' value from CopySales onward except the four import values.
    ''' </summary>
    Enum Type
        ImportAccountHistory = 1
        ImportPOS = 2
        ImportProduct = 3
        ImportRaptorPOS = 4
        CopySales = 5
        CopyPurchases = 6
        CopyJournal = 7
        CopyCustomerDP = 8
        CopySalesQuotation = 9
        CopySalesOrder = 10
        CopyDeliveryOrder = 11
        CopySalesReturn = 12
        CopyCustomerPayment = 13
        CopyShipping2 = 14
        CopyAdjustment = 15
        PurchaseRequisition = 16
        PurchaseOrder = 17
        ReceivedItem = 18
        Receiving = 19
        Receiving2 = 20
        PurchaseReturn = 21
        SupplierPayment = 22
        Production = 23
        SupplierDownPayment = 24
        ConvertionCost = 25
        BillOfMaterial = 26
        WorkOrder = 27
        MaterialRelease = 28
        MaterialResult = 29
        POSSales = 30

    End Enum

    Private WithEvents popup As PopupControl.Popup

    ''' <summary>
    ''' CopyPOSSales takes only the POSSales items from this list through OfType, so items of other
    ''' types are ignored.
    ''' </summary>
    Public Property SelectedObject() As List(Of Object)
    Public Property SelectedPurchase() As List(Of ZENTAVIO.Purchase)
    Public Property SelectedSales() As List(Of ZENTAVIO.Sales)

    ''' <summary>
    ''' Load and ImportButton_Click read it through the _ImportType backing field, so it must be set
    ''' before the form is shown, because Load uses it to lay out the controls.
    ''' </summary>
    Public Property ImportType As Type

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Cancel lets the caller tell this path apart from the OK that a successful import or copy
        ' sets.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads every Product row from the chosen database, with no date filter, and hands the rows to
    ''' SQL.ImportProduct together with the selected branch number.
    ''' </summary>
    Private Sub ImportProduct()
        Dim l As New List(Of ZENTAVIO.Product)
        If Not LocalDBRadioButton.Checked Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            ElseIf CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Exit Sub
            End If
        End If

        If FilterMultiColumnComboBox.SelectedIndex <= -1 Then
            MsgBox("Filter harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
            FilterMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Try
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True
            ' CS points at master after GetDatabase; for example "Initial Catalog=master" becomes
            ' "Initial Catalog=BranchA" when BranchA is picked. Replace changes every occurrence
            ' of "master" in the string.
            Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            Sql2.Open()

            ' The inner Try reports a failed read as an invalid database, which keeps it apart
            ' from errors raised later during the import itself.
            Try
                l = Sql2.SelectTable(Of ZENTAVIO.Product)()
                Sql2.Close()
            Catch ex As Exception
                Sql2.Close()
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
                MsgBox("Database tidak valid.", MsgBoxStyle.Critical, MessageboxTitle)
                Exit Sub
            End Try

            ' When the source has no products, nothing is written, no message appears and the form
            ' stays open.
            If l IsNot Nothing AndAlso l.Count > 0 Then
                ' SelectedValue holds the branch number from the list that Load binds to this
                ' combo box.
                Dim isSucceed As Boolean = SQL.ImportProduct(FilterMultiColumnComboBox.SelectedValue, l)
                If isSucceed Then
                    MessageBox.ShowImportSuccesedWarning()
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    MessageBox.ShowImportFailedWarning()
                    Exit Sub
                End If

                SQL.InsertLog(ZENTAVIO.AlriVio.Query.EnumActionType.Import, Nothing, Nothing, Nothing, "Import Konsolidasi Produk data dengan jumlah data " & l.Count, Nothing, Nothing)
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
            Exit Sub
        End Try
    End Sub

    Private Sub SetButtonBackColor()
        ImportButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseMdfButton.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub ImportButton_Click(sender As Object, e As EventArgs) Handles ImportButton.Click
        ' A LocalDB target replaces the master-based CS from GetDatabase with the .mdf path and
        ' LocalDBTargetName filled into LocalDBConStr, and OpenImportSource then uses that CS
        ' unchanged.
        If LocalDBRadioButton.Checked Then
            CS = String.Format(LocalDBConStr, MdfFileVTextbox.Text, LocalDBTargetName)
        End If

        ' Every enum value has a case; a number outside the enum matches none, and the click then
        ' does nothing.
        Select Case _ImportType
            Case Type.ImportAccountHistory
                ImportAccountHistory()

            Case Type.ImportPOS
                ImportPOS()

            Case Type.ImportProduct
                ImportProduct()

            Case Type.ImportRaptorPOS
                ImportRaptorPOS()

            Case Type.CopySales
                CopySales()

            Case Type.CopyPurchases
                CopyPurchases()

            Case Type.CopyJournal
                CopyJournal()

            Case Type.CopyCustomerDP
                CopyCustomerDP()

            Case Type.CopySalesQuotation
                CopySalesQuotation()

            Case Type.CopySalesOrder
                CopySalesOrder()

            Case Type.CopyDeliveryOrder
                CopyDeliveryOrder()

            Case Type.CopySalesReturn
                CopySalesReturn()

            Case Type.CopyCustomerPayment
                CopyCustomerPayment()

            Case Type.CopyShipping2
                CopyShipping2()

            ' The purchasing and production values lack the Copy prefix in their names but still
            ' dispatch to Copy methods.
            Case Type.SupplierDownPayment
                CopySupplierDownPayment()

            Case Type.PurchaseRequisition
                CopyPurchaseRequisition()

            Case Type.PurchaseOrder
                CopyPurchaseOrder()

            Case Type.ReceivedItem
                CopyReceivedItem()

            Case Type.Receiving
                CopyReceiving()

            Case Type.Receiving2
                CopyReceiving2()

            Case Type.PurchaseReturn
                CopyPurchaseReturn()

            Case Type.SupplierPayment
                CopySupplierPayment()

            Case Type.Production
                CopyProduction()

            Case Type.ConvertionCost
                CopyConvertionCost()

            Case Type.BillOfMaterial
                CopyBillOfMaterial()

            Case Type.WorkOrder
                CopyWorkOrder()

            Case Type.MaterialRelease
                CopyMaterialRelease()

            Case Type.MaterialResult
                CopyMaterialResult()

            Case Type.POSSales
                CopyPOSSales()

            Case Type.CopyAdjustment
                CopyAdjustment()

        End Select
    End Sub

    Private Sub ImportForm2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on every close path, Cancel included, so Sql2 is no longer usable after the
        ' form closes.
        Sql2.Dispose()
    End Sub

    Private Sub ImportForm2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' IsInitializing keeps the status bar untouched while it is set.
        If Not IsInitializing Then SetStatusLoading()

        PleaseWaitLabel.Visible = False

        'set back color
        SetButtonBackColor()

        SetFormIcon(Me)


        ' Setting the minimum and maximum to the designed size stops the user from resizing the
        ' form.
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size


        ServerNameVTextbox.Text = ZENTAVIO.AlriVio.MySettings.DefaultServerName
        FromDateTimePicker.Value = Now()
        ToDateTimePicker.Value = Now()

        ' A product import takes every row regardless of date and has no LocalDB source, so those
        ' controls are switched off.
        If _ImportType = Type.ImportProduct Then
            DateCheckBox.Enabled = False
            FromDateTimePicker.Enabled = False
            ToDateTimePicker.Enabled = False
            LocalDBRadioButton.Visible = False
            LocalDBRadioButton.Enabled = False
        End If

        If _ImportType = Type.ImportRaptorPOS Then
            FilterMultiColumnComboBox.Visible = False
            Label7.Visible = False
            LocalDBRadioButton.Visible = False
            LocalDBRadioButton.Enabled = False
        End If

        ' In copy mode the records come from SelectedObject, so the branch and date filters are
        ' hidden and LocalDB becomes available as a target.
        If _ImportType = Type.CopySales OrElse _ImportType = Type.CopyPurchases OrElse _ImportType = Type.CopyJournal OrElse _ImportType = Type.CopyCustomerDP OrElse _ImportType = Type.CopySalesQuotation OrElse _ImportType = Type.CopySalesOrder OrElse _ImportType = Type.CopyDeliveryOrder OrElse _
                _ImportType = Type.CopySalesReturn OrElse _ImportType = Type.CopyCustomerPayment OrElse _ImportType = Type.CopyShipping2 OrElse _ImportType = Type.CopyAdjustment OrElse _ImportType = Type.PurchaseRequisition OrElse _ImportType = Type.PurchaseOrder OrElse _
                 _ImportType = Type.ReceivedItem OrElse _ImportType = Type.Receiving OrElse _ImportType = Type.Receiving2 OrElse _ImportType = Type.PurchaseReturn OrElse _ImportType = Type.SupplierPayment OrElse _
                 _ImportType = Type.Production OrElse _ImportType = Type.SupplierDownPayment OrElse _ImportType = Type.ConvertionCost OrElse _ImportType = Type.BillOfMaterial OrElse _ImportType = Type.WorkOrder OrElse _ImportType = Type.MaterialRelease OrElse _ImportType = Type.MaterialResult OrElse _ImportType = Type.POSSales Then
            ImportButton.Text = "Copy To"
            FilterMultiColumnComboBox.Visible = False
            Label7.Visible = False
            Label5.Visible = False
            DateCheckBox.Visible = False
            FromDateTimePicker.Visible = False
            Label6.Visible = False
            ToDateTimePicker.Visible = False
            LocalDBRadioButton.Visible = True
            LocalDBRadioButton.Enabled = True
            Me.Text = "Copy To Database"
        End If

        ' The branch list is bound here; its SelectedValue is what the import methods read as
        ' BranchNo.
        Binding.BindBranchToComboBox(FilterMultiColumnComboBox, Nothing)
        ' Only credentials are set at load time; GetDatabase sets the ConnectionString later, when
        ' the drop-down opens.
        Sql2.UseEncryption = True
        Sql2.EncryptedPassword = ZENTAVIO.AlriVio.MySettings.Password
        Sql2.EncryptedUserName = ZENTAVIO.AlriVio.MySettings.UserName

        If Not IsInitializing Then SetStatusReady()

    End Sub

    ''' <summary>
    ''' Runs each time the database list drops down. It rebuilds CS against master on the chosen
    ''' server and refills the list with that server's databases.
    ''' </summary>
    Private Sub GetDatabase()
        ' Starting again from the ConsStr template means the placeholders are present on every
        ' call, even after an earlier call has filled them in.
        CS = ConsStr
        If ServerNameVTextbox.Text.Trim = "" Then
            MsgBox("Server/Host harap diisi.", MsgBoxStyle.Critical, MessageboxTitle)
            If DatabaseComboBox.Text.Trim <> "" Then DatabaseComboBox.Text = ""
            ServerNameVTextbox.Focus()
        Else
            Dim pwd, uid As String
            If NonDefaultRadioButton.Checked Then
                pwd = PasswordMultiTypeTextBox.Text
                uid = UserNameVTextbox.Text
                ' For example, server SRV1 with user u becomes a string with Data Source SRV1,
                ' user u and database master, and GetAllDatabase can then list every database on
                ' SRV1.
                Sql2.ConnectionString = CS.Replace("@datasource", ServerNameVTextbox.Text.Trim).Replace("@username", uid).Replace("@password", pwd).Replace("@dbname", "master")
                CS = Sql2.ConnectionString
            Else
                ' With the default login, the current connection string is reused with
                ' CurrentDatabase swapped for master, so only the database changes and the server
                ' stays the same.
                Sql2.ConnectionString = SQL.ConnectionString.Replace(CurrentDatabase, "master")
                CS = Sql2.ConnectionString
            End If

            PleaseWaitLabel.Visible = True
            Me.Cursor = Cursors.WaitCursor

            ' Clearing drops any earlier pick, so SelectedIndex stays at -1 until the user chooses
            ' again and the import checks reject the run until then.
            DatabaseComboBox.Items.Clear()

            Try
                ' If listing fails, a message appears and the list stays empty.
                DatabaseComboBox.Items.AddRange(Sql2.GetAllDatabase)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, MessageboxTitle)
            End Try

            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
        End If
    End Sub

    Private Sub DatabaseComboBox_DropDown(sender As Object, e As EventArgs) Handles DatabaseComboBox.DropDown
        GetDatabase()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub

    Private Sub FilterMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FilterMultiColumnComboBox.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so the custom server fields can be edited only while
    ''' NonDefault is checked.
    ''' </summary>
    Private Sub NonDefaultRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles DefaultRadioButton.CheckedChanged, NonDefaultRadioButton.CheckedChanged
        ServerNameVTextbox.Enabled = NonDefaultRadioButton.Checked
        UserNameVTextbox.Enabled = NonDefaultRadioButton.Checked
        PasswordMultiTypeTextBox.Enabled = NonDefaultRadioButton.Checked
    End Sub

    ''' <summary>
    ''' The checks and connection ImportProduct makes before it reads the chosen database: a database
    ''' other than the current one (or the Local DB file) and a branch. Sql2 is left open.
    ''' </summary>
    Private Function OpenImportSource() As Boolean
        If Not LocalDBRadioButton.Checked Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Return False
            ElseIf CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Return False
            End If
            ' This is the same master-to-database swap that ImportProduct makes on CS.
            Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
        Else
            ' For LocalDB, CS already holds the .mdf connection built in ImportButton_Click.
            Sql2.ConnectionString = CS
        End If
        ' A branch is required even for a LocalDB source, because every import writes it as
        ' BranchNo.
        If FilterMultiColumnComboBox.SelectedIndex <= -1 Then
            MsgBox("Filter harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
            FilterMultiColumnComboBox.Focus()
            Return False
        End If
        ' On a failed open the cursor is still the default, since the wait cursor is set only
        ' after a successful open and callers reset it in their Finally blocks.
        Try
            Sql2.Open()
        Catch ex As Exception
            MsgBox("Database tidak valid.", MsgBoxStyle.Critical, MessageboxTitle)
            Return False
        End Try
        Me.Cursor = Cursors.WaitCursor
        PleaseWaitLabel.Visible = True
        Return True
    End Function

    ''' <summary>
    ''' The chosen database's account history (within the dates when DateCheckBox is ticked) becomes
    ''' the imported history of the branch in FilterMultiColumnComboBox, each row mapped as a file
    ''' import maps it (ImportForm): its account found here by number or name, or the import stops.
    ''' The branch's imported rows in those dates are replaced in one transaction.
    ''' </summary>
    Private Sub ImportAccountHistory()
        If Not OpenImportSource() Then Exit Sub
        Try
            ' The dates are passed as the parameters {0} and {1} with their time parts dropped,
            ' and both bounds are inclusive.
            Dim Rows = If(DateCheckBox.Checked, Sql2.SelectTable(Of ZENTAVIO.AccountHistory)(DbColumns.RefDate & ">={0} AND " & DbColumns.RefDate & "<={1}", New Object() {FromDateTimePicker.Value.Date, ToDateTimePicker.Value.Date}), Sql2.SelectTable(Of ZENTAVIO.AccountHistory)(""))
            Dim SourceAccounts = Sql2.SelectTable(Of ZENTAVIO.Account)("")
            ' Every read from the source happens before this point, so Sql2 can be closed before
            ' anything is written to SQL.
            Sql2.Close()
            Dim tblAccount = SQL.SelectTable(Of ZENTAVIO.Account)("")
            Dim BranchNo = CInt(FilterMultiColumnComboBox.SelectedValue)
            ' The rows take consecutive numbers: if GenerateNo returns 500, three rows get 500,
            ' 501 and 502.
            Dim no As Long = SQL.GenerateNo(DbTable.ImportAccountHistory, DbColumns.ImportAccountHistoryNo)
            Dim list As New List(Of ZENTAVIO.ImportAccountHistory)
            For Each h In Rows
                Dim src = SourceAccounts.FirstOrDefault(Function(a) a.AccountNo = h.AccountNo)
                ' This takes the first local account, in table order, that either has the same
                ' number or has the source account's name. For example, source account 1101 named
                ' Cash can match local account 1105 named Cash when no local 1101 exists.
                Dim acc = tblAccount.FirstOrDefault(Function(a) a.AccountNo = h.AccountNo OrElse (src IsNot Nothing AndAlso a.AccountName = src.AccountName))
                If acc Is Nothing Then
                    ' Stops at the first row without a match and shows its 1-based position;
                    ' nothing has been deleted or saved at this point.
                    MsgBox("Ada data yang tidak di temukan pada data ke " & list.Count + 1, MsgBoxStyle.Critical, MessageboxTitle)
                    Exit Sub
                End If
                ' AccountID comes from the source account, or falls back to the source number when
                ' the source database has no such account.
                list.Add(New ZENTAVIO.ImportAccountHistory With {.ImportAccountHistoryNo = no + list.Count, .BranchNo = BranchNo, .AccountNo = acc.AccountNo, .AccountID = If(src Is Nothing, h.AccountNo, src.AccountID),
                                                              .SourceNo = h.SourceNo, .RefNo = h.RefNo, .RefID = h.RefID, .RefDate = h.RefDate, .Rate = h.Rate, .Debit = h.Debit, .Credit = h.Credit, .Description = h.Description})
            Next
            ' With no source rows the method returns silently, and Finally still restores the
            ' cursor.
            If list.Count = 0 Then Exit Sub
            ' Without a date filter, the range to replace runs from the earliest to the latest
            ' imported RefDate; rows dated 3 and 9 of a month, for example, clear that branch's
            ' rows from the 3rd to the 9th.
            Dim FromDate = If(DateCheckBox.Checked, FromDateTimePicker.Value.Date, list.Min(Function(x) x.RefDate))
            Dim ToDate = If(DateCheckBox.Checked, ToDateTimePicker.Value.Date, list.Max(Function(x) x.RefDate))
            ' Because of AndAlso, the save runs only if the delete succeeded.
            If SQL.DeleteImportAccountHistory(FromDate, ToDate, BranchNo, False) AndAlso SQL.SaveImportAccountHistory(list, False) Then
                SQL.InsertLog(ZENTAVIO.AlriVio.Query.EnumActionType.Import, Nothing, Nothing, Nothing, "Import Konsolidasi Akun data dengan jumlah data " & list.Count, Nothing, Nothing)
                MessageBox.ShowImportSuccesedWarning()
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                MessageBox.ShowImportFailedWarning()
            End If
        Catch ex As Exception
            Sql2.Close()
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        Finally
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' The chosen database's POS sales of the branch in FilterMultiColumnComboBox (within the dates
    ''' when DateCheckBox is ticked) are saved here through SavePOSSales, each taking a new number.
    ''' </summary>
    Private Sub ImportPOS()
        If Not OpenImportSource() Then Exit Sub
        Try
            ' The parameter array always carries the branch and both dates, but without the date
            ' clause only {0} appears in the text.
            Dim Where = DbColumns.BranchNo & "={0}" & If(DateCheckBox.Checked, " AND " & DbColumns.SalesDate & ">={1} AND " & DbColumns.SalesDate & "<={2}", "")
            Dim [resume] As Boolean = False
            ' Sql2 must stay open for the whole loop, because SavePOSSaleTo reads each sale's
            ' child rows from it.
            For Each Sale In Sql2.SelectTable(Of ZENTAVIO.POSSales)(Where, New Object() {CInt(FilterMultiColumnComboBox.SelectedValue), FromDateTimePicker.Value.Date, ToDateTimePicker.Value.Date})
                Dim SourceNo = Sale.SalesNo
                ' Sql2 is the source and SQL the target, and each sale gets a new number in SQL.
                If SavePOSSaleTo(Sql2, Sale, SQL, True) Then
                    [resume] = True
                Else
                    ' A failed sale is reported under its source number and the loop moves on to
                    ' the next one.
                    MessageBox.ShowCopyFailedWarning(SourceNo.ToString)
                End If
            Next
            Sql2.Close()
            ' Success is reported once at least one sale was saved; if none was saved, the form
            ' stays open with no message.
            If [resume] Then
                MessageBox.ShowImportSuccesedWarning()
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            Sql2.Close()
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        Finally
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' No code in this program says which tables or columns a Raptor POS database holds.
    ''' </summary>
    Private Sub ImportRaptorPOS()
        Throw New NotSupportedException("Importing Raptor POS sales: no code in this program says what a Raptor POS database holds.")
    End Sub

    ''' <summary>
    ''' Copies the POS sales picked in POSSalesTabPage to the chosen database, each through
    ''' Sql2.SavePOSSales under its own number; as CopySupplierPayment, it refuses the database the
    ''' program itself reads.
    ''' </summary>
    Private Sub CopyPOSSales()
        Dim [resume] As Boolean = False
        If Not LocalDBRadioButton.Checked Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical + vbOKOnly, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If
            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Exit Sub
            End If
        End If
        Try
            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True
            If Not LocalDBRadioButton.Checked Then Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            ' The target is given the same log and login users as SQL before opening; the role
            ' setting is copied after Open.
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting
            For Each iSales In _SelectedObject.OfType(Of ZENTAVIO.POSSales)
                ' Each picked sale is read again from the program's database by SalesNo, and one
                ' that is no longer there is skipped without a message.
                Dim oSales = GlobalModule.SQL.SelectObject(Of ZENTAVIO.POSSales)(DbColumns.SalesNo, iSales.SalesNo)
                If oSales Is Nothing Then Continue For
                ' IsNewNo False keeps the sale's own number in the target database.
                If SavePOSSaleTo(GlobalModule.SQL, oSales, Sql2, False) Then
                    [resume] = True
                Else
                    MessageBox.ShowCopyFailedWarning(iSales.SalesNo.ToString)
                End If
            Next
            Sql2.Close()
            If [resume] Then
                ' DetachLocalDBTarget runs on both the success path and the error path.
                DetachLocalDBTarget()
                SetStatusReady()
                MessageBox.ShowCopySuccess()
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
            SetStatusReady()
        Catch ex As Exception
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            MsgBox(ex.ToString, vbCritical, MessageboxTitle)
        Finally
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Reads one POS sale's lines, serials, combinations, tables, split payments and guest from
    ''' Source and saves them with it through Target.SavePOSSales; IsNewNo lets Target number it.
    ''' </summary>
    Private Function SavePOSSaleTo(Source As Query, Sale As ZENTAVIO.POSSales, Target As Query, IsNewNo As Boolean) As Boolean
        ' The serial rows are reshaped into ProductSerialNumberInherit, with SalesDetailNo carried
        ' over as DetailNo.
        Dim SNs = Source.SelectTable(Of ZENTAVIO.POSSN)(DbColumns.SalesNo, Sale.SalesNo).Select(Function(x) New ZENTAVIO.AlriVio.ProductSerialNumberInherit With {.DetailNo = x.SalesDetailNo, .ProductSerialNumberNo = x.ProductSerialNumberNo, .Qty = x.Qty}).ToList
        Dim Details = Source.SelectTable(Of ZENTAVIO.POSSalesDetail)(DbColumns.SalesNo, Sale.SalesNo)
        Dim Combinations = Source.SelectTable(Of ZENTAVIO.POSCombination)(DbColumns.SalesNo, Sale.SalesNo)
        Dim Tables = Source.SelectTable(Of ZENTAVIO.POSTable)(DbColumns.SalesNo, Sale.SalesNo)
        Dim Payments = Source.SelectTable(Of ZENTAVIO.POSMultiPayment)(DbColumns.SalesNo, Sale.SalesNo)
        ' The guest row is keyed on the POSSalesNo column, not on SalesNo.
        Dim Guest = Source.SelectObject(Of ZENTAVIO.POSSalesGuest)(DbColumns.POSSalesNo, Sale.SalesNo)
        ' The number is zeroed only after every child read, because those reads need the original
        ' SalesNo. The caller's Sale object is changed too, so ImportPOS stores SourceNo
        ' beforehand for its failure message.
        If IsNewNo Then Sale.SalesNo = 0
        Return Target.SavePOSSales(Sale, Details, SNs, Combinations, Tables, Payments, Guest, New List(Of RefProcess), Nothing, True)
    End Function
End Class
