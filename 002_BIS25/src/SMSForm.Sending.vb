' Collects SMS recipients and message texts, hands them to a sender, and fills the template menu
' and the contact and group pickers. On the send click there are three paths to a list of
' SMSMessageClass items: checked contacts, every contact of the checked groups, or numbers typed
' into SendToTextBox. On the typed-number path in parameter mode, rows related to the objects in
' _ObjKontak are loaded into locKontak first, so that setIsiPesan can build the message text for
' each number. The API setting check runs before any list is built. CreateComboBox must run before
' the pickers are used, since it binds them and creates their popups.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.Query

Partial Public Class SMSForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Only the typed-number path changes the text for each recipient. The contact and group paths
    ''' send PesanTextBox.Text unchanged to every number. After the list is handed to
    ''' SendSMSThreading, the form closes with an OK result.
    ''' </summary>
    Private Sub KirimButton_Click(sender As System.Object, e As System.EventArgs) Handles KirimButton.Click
        Dim ErrMsg As String = ""
        Dim API_Key As String = ""
        Dim Account_SID As String = ""

        ' The key and SID checked here are the values later passed to SendSMSThreading. If the
        ' check fails, nothing is built or sent and the form stays open.
        If Not GlobalModule.SQL.ValidSMSAPISetting(ErrMsg, API_Key, Account_SID) Then
            MessageBox.SMSAPISettingNotValid()
            Exit Sub
        End If

        Dim errors As String = ""
        Dim isErr As Boolean = False

        ' One entry is added per recipient, and duplicates are never removed. A contact who
        ' belongs to two checked groups gets the message twice.
        Dim smsmless As New List(Of SMSMessageClass)

        If KontakRadioButton.Checked Then
            ' Each checked item is cast directly to Contact, so an item of any other type would
            ' raise InvalidCastException.
            Dim cl As IList(Of Object) = ChkCombo.GetCheckedItem
            For t = 0 To cl.Count - 1
                Dim cn = DirectCast(cl(t), Contact)
                Dim s As New SMSMessageClass
                s.Message = PesanTextBox.Text
                s.NoHP = cn.PhoneNumber

                smsmless.Add(s)
            Next


        ElseIf GroupRadioButton.Checked Then
            Dim gr = ChkCombo1.GetCheckedItem
            For i = 0 To gr.Count - 1
                Dim g As ZENTAVIO.Group = DirectCast(gr(i), ZENTAVIO.Group)
                ' Each checked group runs its own SelectContactByGroupNo query, so three checked
                ' groups mean three database calls.
                Dim lcontact = SQL.SelectContactByGroupNo(g.GroupNo)
                For Each c As Contact In lcontact
                    Dim s As New SMSMessageClass
                    s.Message = PesanTextBox.Text
                    s.NoHP = c.PhoneNumber
                    smsmless.Add(s)
                Next
            Next


        Else
            ' The split keeps empty and short pieces, and the length check below drops them. For
            ' example, "081234567890; 0856" gives "081234567890", which is kept, and " 0856",
            ' which trims to 4 characters and is skipped.
            Dim no() As String = SendToTextBox.Text.Split(";"c)
            Dim locKontak As New List(Of Object)
            ' In parameter mode, _Tipe chooses which lookup rows are loaded into locKontak. The
            ' rows are matched on the key values of the objects in _ObjKontak. An empty or Nothing
            ' _ObjKontak loads nothing.
            If _IsParameter Then
                If (_ObjKontak IsNot Nothing AndAlso _ObjKontak.Count > 0) Then
                    If _Tipe = EnumTipe.ProspectiveCustomer Then


                        ' Only region numbers of zero or more are kept. They are joined unquoted,
                        ' so 3 and 7 give "3,7". The "''" default keeps the IN list from being
                        ' empty when no keys qualify.
                        Dim RegionNoList = _ObjKontak.OfType(Of ProspectiveCustomer).Where(Function(q) q.RegionNo >= 0).Select(Function(q) CInt(q.RegionNo))
                        Dim sRegionNoList As String = "''"
                        If Not RegionNoList Is Nothing AndAlso RegionNoList.Count > 0 Then
                            sRegionNoList = String.Join(",", RegionNoList.ToArray())
                        End If

                        ' String keys have single quotes doubled and are joined with "','", and
                        ' the format wraps the result in quotes. For example, S1 and O'N become
                        ' 'S1','O''N'.
                        Dim SalesmanNoList = _ObjKontak.OfType(Of ProspectiveCustomer).Where(Function(q) Not String.IsNullOrEmpty(q.SalesmanNo)).Select(Function(q) q.SalesmanNo.Replace("'", "''"))
                        Dim sSalesmanNoList As String = "''"
                        If Not SalesmanNoList Is Nothing AndAlso SalesmanNoList.Count > 0 Then
                            sSalesmanNoList = String.Join("','", SalesmanNoList.ToArray())
                        End If

                        Dim queryRegion As String = String.Format("select * from {0} where {1} in ({2});", DbTable.Region, DbColumns.RegionNo, sRegionNoList)

                        Dim queryCustomer As String = String.Format("select * from {0} where {1} in ('{2}');", DbTable.Salesman, DbColumns.SalesmanNo, sSalesmanNoList)


                        ' The two statements are sent as one command text, and all returned rows
                        ' are added to locKontak as plain objects.
                        Dim listReturn = SQL.SelectTable(Of Region, Salesman)(queryRegion & queryCustomer)
                        locKontak.AddRange(listReturn)
                    ElseIf _Tipe = EnumTipe.Customer Then


                        ' For customers, seven key lists are built. Each follows the same pattern
                        ' of filter, join and "''" fallback.
                        Dim CustomerNoList = _ObjKontak.OfType(Of Customer).Where(Function(q) Not String.IsNullOrEmpty(q.CustomerNo)).Select(Function(q) q.CustomerNo.Replace("'", "''"))
                        Dim sCustomerNoList As String = "''"
                        If Not CustomerNoList Is Nothing AndAlso CustomerNoList.Count > 0 Then
                            sCustomerNoList = String.Join("','", CustomerNoList.ToArray())
                        End If

                        Dim RegionNoList = _ObjKontak.OfType(Of Customer).Where(Function(q) q.RegionNo >= 0).Select(Function(q) CInt(q.RegionNo))
                        Dim sRegionNoList As String = "''"
                        If Not RegionNoList Is Nothing AndAlso RegionNoList.Count > 0 Then
                            sRegionNoList = String.Join(",", RegionNoList.ToArray())
                        End If

                        Dim SalesmanNoList = _ObjKontak.OfType(Of Customer).Where(Function(q) Not String.IsNullOrEmpty(q.SalesmanNo)).Select(Function(q) q.SalesmanNo.Replace("'", "''"))
                        Dim sSalesmanNoList As String = "''"
                        If Not SalesmanNoList Is Nothing AndAlso SalesmanNoList.Count > 0 Then
                            sSalesmanNoList = String.Join("','", SalesmanNoList.ToArray())
                        End If

                        ' Type, term and currency numbers are taken from every customer without a
                        ' filter, while region and tax numbers must be zero or more.
                        Dim CustomerTypeNoList = _ObjKontak.OfType(Of Customer).Select(Function(q) q.CustomerTypeNo)
                        Dim sCustomerTypeNoList As String = "''"
                        If Not CustomerTypeNoList Is Nothing AndAlso CustomerTypeNoList.Count > 0 Then
                            sCustomerTypeNoList = String.Join(",", CustomerTypeNoList.ToArray())
                        End If

                        Dim TermNoList = _ObjKontak.OfType(Of Customer).Select(Function(q) q.TermNo)
                        Dim sTermNoList As String = "''"
                        If Not TermNoList Is Nothing AndAlso TermNoList.Count > 0 Then
                            sTermNoList = String.Join(",", TermNoList.ToArray())
                        End If

                        Dim CurrencyNoList = _ObjKontak.OfType(Of Customer).Select(Function(q) q.CurrencyNo)
                        Dim sCurrencyNoList As String = "''"
                        If Not CurrencyNoList Is Nothing AndAlso CurrencyNoList.Count > 0 Then
                            sCurrencyNoList = String.Join(",", CurrencyNoList.ToArray())
                        End If

                        Dim TaxNoList = _ObjKontak.OfType(Of Customer).Where(Function(q) q.TaxNo >= 0).Select(Function(q) CInt(q.TaxNo))
                        Dim sTaxNoList As String = "''"
                        If Not TaxNoList Is Nothing AndAlso TaxNoList.Count > 0 Then
                            sTaxNoList = String.Join(",", TaxNoList.ToArray())
                        End If

                        Dim queryCustomer As String = String.Format("select * from {0} where {1} in ('{2}'); ", DbTable.Customer, DbColumns.CustomerNo, sCustomerNoList)
                        Dim queryCustomerType As String = String.Format("select * from {0} where {1} in ({2}); ", DbTable.CustomerType, DbColumns.CustomerTypeNo, sCustomerTypeNoList)
                        Dim querySalesman As String = String.Format("select * from {0} where {1} in ('{2}'); ", DbTable.Salesman, DbColumns.SalesmanNo, sSalesmanNoList)
                        Dim queryRegion As String = String.Format("select * from {0} where {1} in ({2}); ", DbTable.Region, DbColumns.RegionNo, sRegionNoList)
                        Dim queryTerms As String = String.Format("select * from {0} where {1} in ({2}); ", DbTable.Terms, DbColumns.TermNo, sTermNoList)
                        Dim queryCurrency As String = String.Format("select * from {0} where {1} in ({2}); ", DbTable.Currency, DbColumns.CurrencyNo, sCurrencyNoList)
                        Dim queryTax As String = String.Format("select * from {0} where {1} in ({2}); ", DbTable.Tax, DbColumns.TaxNo, sTaxNoList)

                        ' The seven statements are concatenated in the same order as the type
                        ' arguments Customer, CustomerType, Salesman, Region, Term, Currency and
                        ' Tax.
                        Dim listReturn = SQL.SelectTable(Of Customer, CustomerType, Salesman, Region, Term, Currency, Tax)(queryCustomer & queryCustomerType & querySalesman & queryRegion & queryTerms & queryCurrency & queryTax)
                        locKontak.AddRange(listReturn)
                    ElseIf _Tipe = EnumTipe.Supplier Then


                        Dim TermNoList = _ObjKontak.OfType(Of Supplier).Select(Function(q) q.TermNo)
                        Dim sTermNoList As String = "''"
                        If Not TermNoList Is Nothing AndAlso TermNoList.Count > 0 Then
                            sTermNoList = String.Join(",", TermNoList.ToArray())
                        End If

                        Dim CurrencyNoList = _ObjKontak.OfType(Of Supplier).Select(Function(q) q.CurrencyNo)
                        Dim sCurrencyNoList As String = "''"
                        If Not CurrencyNoList Is Nothing AndAlso CurrencyNoList.Count > 0 Then
                            sCurrencyNoList = String.Join(",", CurrencyNoList.ToArray())
                        End If

                        ' TaxNo on Supplier can be Nothing, and those suppliers are left out
                        ' before joining.
                        Dim TaxNoList = _ObjKontak.OfType(Of Supplier).Where(Function(q) q.TaxNo IsNot Nothing).Select(Function(q) CType(q.TaxNo, Integer?))
                        Dim sTaxNoList As String = "''"
                        If Not TaxNoList Is Nothing AndAlso TaxNoList.Count > 0 Then
                            sTaxNoList = String.Join(",", TaxNoList.ToArray())
                        End If

                        Dim SupplierTypeNoList = _ObjKontak.OfType(Of Supplier).Select(Function(q) q.SupplierTypeNo)
                        Dim sSupplierTypeNoList As String = "''"
                        If Not SupplierTypeNoList Is Nothing AndAlso SupplierTypeNoList.Count > 0 Then
                            sSupplierTypeNoList = String.Join(",", SupplierTypeNoList.ToArray())
                        End If


                        Dim querySupplierType As String = String.Format("select * from {0} where {1} in ({2});", DbTable.SupplierTypes, DbColumns.SupplierTypeNo, sSupplierTypeNoList)
                        Dim queryTerms As String = String.Format("select * from {0} where {1} in ({2});", DbTable.Terms, DbColumns.TermNo, sTermNoList)
                        Dim queryCurrency As String = String.Format("select * from {0} where {1} in ({2});", DbTable.Currency, DbColumns.CurrencyNo, sCurrencyNoList)
                        Dim queryTax As String = String.Format("select * from {0} where {1} in ({2});", DbTable.Tax, DbColumns.TaxNo, sTaxNoList)

                        ' For suppliers, only the type, term, currency and tax rows are loaded,
                        ' not the supplier rows.
                        Dim listReturn = SQL.SelectTable(Of SupplierType, Term, Currency, Tax)(querySupplierType & queryTerms & queryCurrency & queryTax)
                        locKontak.AddRange(listReturn)
                    ElseIf _Tipe = EnumTipe.Technician Then
                        Dim listTec As List(Of Technician) = _ObjKontak.OfType(Of Technician).ToList
                        Dim sTypeNoList As String = "''"

                        ' Technicians without a TechnicianTypeNo are skipped. If none has one, the
                        ' "''" fallback stays in the IN clause.
                        Dim TypeNoList = listTec.Where(Function(q) q.TechnicianTypeNo IsNot Nothing).Select(Function(q) CInt(q.TechnicianTypeNo))
                        If TypeNoList IsNot Nothing AndAlso TypeNoList.Count > 0 Then
                            sTypeNoList = String.Join(",", TypeNoList.ToArray())
                        End If

                        ' Unlike the other branches, this one uses the single-type SelectTable
                        ' call with a where-clause fragment. It adds rows only when the result is
                        ' non-empty.
                        Dim tec As List(Of TechnicianType) = SQL.SelectTable(Of TechnicianType)(DbColumns.TechnicianTypeNo & " IN (" & sTypeNoList & ")", -1, "")
                        If tec IsNot Nothing AndAlso tec.Count > 0 Then
                            locKontak.AddRange(tec)
                        End If

                    ElseIf _Tipe = EnumTipe.Salesman Then
                        Dim listSalesman As List(Of Salesman) = _ObjKontak.OfType(Of Salesman).ToList
                        Dim sstNoList As String = "''"

                        ' Salesmen without a SalesTeamNo are skipped, and the remaining team
                        ' numbers are joined unquoted.
                        Dim teamNoList = listSalesman.Where(Function(q) q.SalesTeamNo IsNot Nothing).Select(Function(q) CInt(q.SalesTeamNo))
                        If teamNoList IsNot Nothing AndAlso teamNoList.Count > 0 Then
                            sstNoList = String.Join(",", teamNoList.ToArray())
                        End If

                        Dim ssnoList = listSalesman.Where(Function(q) Not String.IsNullOrEmpty(q.SalesmanNo)).Select(Function(q) q.SalesmanNo.Replace("'", "''"))
                        Dim ssnos As String = "''"

                        If ssnoList IsNot Nothing AndAlso ssnoList.Count > 0 Then
                            ssnos = String.Join("','", ssnoList.ToArray())
                        End If

                        ' Both the salesman rows and their team rows are fetched in one batch and
                        ' appended to locKontak.
                        Dim querSalesman As String = String.Format("Select * from {0} where {1} IN('{2}') ;", DbTable.Salesman, DbColumns.SalesmanNo, ssnos)
                        Dim querySaletTeam As String = String.Format("Select * from {0} where {1} IN({2}) ;", DbTable.SalesTeam, DbColumns.SalesTeamNo, sstNoList)
                        Dim listSales As List(Of Object) = SQL.SelectTable(Of Salesman, SalesTeam)(querSalesman & querySaletTeam)
                        locKontak.AddRange(listSales)
                    End If
                End If

            Else
                If _Tipe = EnumTipe.SMSPenjualanharian Then
                    ' Outside parameter mode, only SMSPenjualanharian loads anything. It loads
                    ' Sales rows whose SalesDate lies between FromDate and ToDate, both bounds
                    ' included, with dates formatted by MySettings.InternationalDateFormat. Every
                    ' other type leaves locKontak empty.
                    Dim listSales As List(Of Sales) = SQL.SelectTable(Of Sales)(DbColumns.SalesDate & " >= '" & Me.FromDate.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & " <= '" & Me.ToDate.ToString(MySettings.InternationalDateFormat) & "'", -1, "")
                    locKontak.AddRange(listSales)
                End If
            End If


            Dim lCC As New List(Of ColumnReferencesValue)
            If _IsParameter Then
                If _TabSource = EnumSource.Sales Or _TabSource = EnumSource.SalesOrder Then
                    ' Column references are read only in parameter mode and only when _TabSource
                    ' is Sales or SalesOrder. Otherwise lCC stays an empty list, not Nothing.
                    lCC = SQL.SelectTable(Of ColumnReferencesValue)(DbColumns.SourceNo & " = " & _TabSource, -1, "")
                End If
            End If

            For i = 0 To no.Length - 1
                Dim noHP As String = no(i).Trim
                ' The length is counted after Trim and includes any leading plus sign. For
                ' example, "+6281234567890" has 14 characters and is kept, while "08123" has 5 and
                ' is skipped.
                If noHP.Length < 9 Then
                    'nomor hp kurang dari 9 digit
                    Continue For
                ElseIf noHP.Length > 14 Then
                    'nomo hp lebih dari 14 digit
                    Continue For
                End If

                'nomor hp valid.. lanjut

                isiPesan = PesanTextBox.Text
                ' isiPesan is reset from PesanTextBox for each number just before this, so
                ' replacements made for one number never carry into the next. ProspectiveCustomer
                ' gets Nothing instead of the column references.
                If _IsParameter Then
                    If _Tipe = EnumTipe.ProspectiveCustomer Then
                        setIsiPesan(noHP, locKontak, Nothing)
                    Else
                        setIsiPesan(noHP, locKontak, lCC)
                    End If
                End If

                If _IsParameter Then
                    ' For the Sales type, the customer is found by comparing HP with the trimmed
                    ' number, and FirstOrDefault picks the first match. Every Sales row of that
                    ' customer then runs ReplaceMessageTemplate on the text left by the previous
                    ' pass.
                    If _Tipe = EnumTipe.Sales Then
                        'sms penjualan ke customer dan salesman terkait
                        Dim invCustomer As ZENTAVIO.Customer = _InvoiceCustomer.Where(Function(q) q.HP = noHP).Select(Function(q) q).FirstOrDefault

                        If invCustomer IsNot Nothing Then

                            Dim listSalesman As List(Of Sales) = _ObjKontak.OfType(Of Sales).Where(Function(q) q.CustomerNo = invCustomer.CustomerNo).ToList

                            For Each p As ZENTAVIO.Sales In listSalesman

                                isiPesan = ReplaceMessageTemplate(isiPesan, invCustomer, True, Nothing, Nothing, Nothing, p)
                            Next
                        End If
                    End If
                End If

                ' Exactly one message is produced per number that passed the length check,
                ' carrying the text built for that number.
                Dim sms As New SMSMessageClass
                sms.Message = isiPesan
                sms.NoHP = noHP

                smsmless.Add(sms)


            Next
            no = Nothing

        End If


        ' The whole list is handed over at once, together with the key, the SID, ErrMsg and
        ' MainForm. An empty list is passed on as it is.
        BISGlobalFunction.SendSMSThreading(smsmless, ErrMsg, API_Key, Account_SID, MainForm)

        If Not String.IsNullOrEmpty(errors) AndAlso errors.Trim <> "" Then
            MsgBox(errors, MsgBoxStyle.Critical)
        End If
        If Not isErr Then
            DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub


    ''' <summary>
    ''' Dispose runs on every close, including the Close call made after a successful send.
    ''' </summary>
    Private Sub ReplayForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' This handler is attached by code, not with Handles. It appends the full template text kept
    ''' in Tag to the end of the message. A click on the parent TemplatesToolStripMenuItem itself is
    ''' ignored.
    ''' </summary>
    Private Sub ts_Click(sender As System.Object, e As System.EventArgs)
        If sender IsNot TemplatesToolStripMenuItem Then
            Dim tsendToTextBoxme As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

            PesanTextBox.Text += tsendToTextBoxme.Tag.ToString
        End If
    End Sub

    ''' <summary>
    ''' The template submenu is rebuilt from the database each time the menu opens. Handlers are
    ''' removed from the old items before Clear, so discarded items stop referring to ts_Click.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim templates = SQL.SelectTable(Of Template)()
        For Each t As ToolStripMenuItem In TemplatesToolStripMenuItem.DropDownItems
            RemoveHandler t.Click, AddressOf ts_Click
        Next
        TemplatesToolStripMenuItem.DropDownItems.Clear()
        ' With zero templates the submenu is left empty after the Clear above.
        If templates.Count > 0 Then
            Dim ts(templates.Count - 1) As ToolStripMenuItem
            For i = 0 To templates.Count - 1
                Dim t As New ToolStripMenuItem
                t.Tag = templates(i).Messages
                ' Only the menu caption is shortened. A 150-character template shows its first 100
                ' characters as Text, while Tag and ToolTipText keep all 150.
                If templates(i).Messages.Length > 100 Then
                    t.Text = Strings.Left(templates(i).Messages, 100)
                Else
                    t.Text = templates(i).Messages
                End If
                t.ToolTipText = templates(i).Messages
                ts(i) = t
                AddHandler t.Click, AddressOf ts_Click
            Next
            ' The items are collected in an array and added in one AddRange call after all
            ' handlers are attached.
            TemplatesToolStripMenuItem.DropDownItems.AddRange(ts)
            ts = Nothing
        End If


    End Sub

    ''' <summary>
    ''' Binds the contact and group pickers from the database and wraps each in its own popup.
    ''' </summary>
    Public Sub CreateComboBox()
        ' DisplayMember and ValueMember are set before DataSource, so the list binds with the
        ' contact name and number columns already in place.
        ChkCombo.VCheckedListBox1.DisplayMember = DbColumns.ContactName
        ChkCombo.VCheckedListBox1.ValueMember = DbColumns.ContactNo

        ChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Contact)()

        ChkCombo1.VCheckedListBox1.DisplayMember = DbColumns.GroupName
        ChkCombo1.VCheckedListBox1.ValueMember = DbColumns.GroupNo
        ChkCombo1.VCheckedListBox1.DataSource = SQL.SelectTable(Of [Group])()

        ' popup and popup1 are created here, so they exist only after CreateComboBox has run.
        popup = New PopupControl.Popup(ChkCombo)
        popup1 = New PopupControl.Popup(ChkCombo1)
    End Sub

End Class
