' Sets up the SMS form when it loads, in one of two modes chosen by _IsParameter. Outside
' parameter mode the contact and group selection controls are shown and ToolStrip1 is hidden. In
' parameter mode those controls are hidden and the phone field and message box move up into their
' places. Every toolstrip drop-down is hidden first, and then only the ones that fit _Tipe are
' shown, with their menu items tagged. The phone numbers of the objects in _ObjKontak are joined
' with semicolons into SendToTextBox. For Sales and daily-sales SMS, the message is prefilled from
' a stored setting.
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.Export
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports System.Data

Partial Public Class SMSForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The loading and ready status calls are both guarded by IsInitializing, so they always run as
    ''' a pair or not at all. The ready status is set at the very end, after any database reads
    ''' below.
    ''' </summary>
    Private Sub ReplayForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        Control.CheckForIllegalCrossThreadCalls = False
        CreateComboBox()
        ' The same flag drives all six selection controls, so they are either all shown or all
        ' hidden.
        KontakRadioButton.Visible = Not _IsParameter
        KontakCheckAllCheckBox.Visible = Not _IsParameter
        SelectButton.Visible = Not _IsParameter
        GroupRadioButton.Visible = Not _IsParameter
        GroupCheckBox.Visible = Not _IsParameter
        Button1.Visible = Not _IsParameter
        ' In parameter mode the contact and group choices are hidden, and this leaves the
        ' phone-number option selected. Outside parameter mode it is unchecked.
        NoTeleponRadioButton.Checked = _IsParameter
        ToolStrip1.Visible = _IsParameter
        If _IsParameter Then
            ' Each control takes over the position of a control hidden above, so the layout closes
            ' the gaps the hidden controls leave.
            NoTeleponRadioButton.Location = KontakRadioButton.Location
            SendToTextBox.Location = SelectButton.Location
            Label3.Location = GroupRadioButton.Location
            PesanTextBox.Location = Button1.Location
            ' The height comes from the send button's top edge, not from the text box's new top.
            ' For example, a button at Y = 420 gives a height of 320.
            PesanTextBox.Height = KirimButton.Location.Y - 100
            ' Every type-specific drop-down and the invoice menu are hidden here, and then the
            ' branch below reveals only those for _Tipe. If _Tipe matches no branch, none of them
            ' is shown.
            Supplier1ToolStripDropDownButton.Visible = False
            Supplier2ToolStripDropDownButton.Visible = False
            Customer1ToolStripDropDownButton.Visible = False
            Customer2ToolStripDropDownButton.Visible = False
            ParameterLainToolStripDropDownButton.Visible = False
            ProspectivePelangganToolStripDropDownButton.Visible = False
            CollectorToolStripDropDownButton.Visible = False
            TechnicianToolStripDropDownButton.Visible = False
            SalesmanToolStripDropDownButton.Visible = False
            InvoiceParameterToolStripMenuItem1.Visible = False
            ' Prospective customers get one drop-down. Each item's Tag is "@" followed by a
            ' DbColumns name.
            If _Tipe = EnumTipe.ProspectiveCustomer Then
                ProspectivePelangganToolStripDropDownButton.Visible = True
                NamaPelangganToolStripMenuItem.Tag = "@" & DbColumns.ProspectiveCustomerName
                NamaPerusahaanToolStripMenuItem.Tag = "@" & DbColumns.CompanyName
                AlamatToolStripMenuItem.Tag = "@" & DbColumns.Address
                TglLahirToolStripMenuItem.Tag = "@" & DbColumns.BirthDate
                TeleponToolStripMenuItem.Tag = "@" & DbColumns.Phone
                HPToolStripMenuItem.Tag = "@" & DbColumns.HP
                FaxToolStripMenuItem.Tag = "@" & DbColumns.Fax
                EmailToolStripMenuItem.Tag = "@" & DbColumns.Email
                SalesmanToolStripMenuItem.Tag = "@" & DbColumns.SalesmanName
                WilayahToolStripMenuItem.Tag = "@" & DbColumns.RegionName
                KeteranganToolStripMenuItem.Tag = "@" & DbColumns.Keterangan
                ' For each contact the number is the first of HP, HP2 and HP3 that is not blank
                ' after trimming. The untrimmed value is what gets appended. For example, HP "  "
                ' and HP2 "0812" pick "0812". OfType skips any objects in _ObjKontak that are not
                ' ProspectiveCustomer.
                If _ObjKontak IsNot Nothing AndAlso _ObjKontak.Count > 0 Then
                    ' i counts the numbers already written plus one, not the contacts seen, so a
                    ' contact with no number adds no empty entry such as ";;".
                    Dim i As Integer = 1
                    For Each obj As ProspectiveCustomer In _ObjKontak.OfType(Of ProspectiveCustomer)
                        Dim phoneNo As String = ""
                        If obj.HP IsNot Nothing AndAlso obj.HP.Trim() <> "" Then
                            phoneNo = obj.HP
                        ElseIf obj.HP2 IsNot Nothing AndAlso obj.HP2.Trim <> "" Then
                            phoneNo = obj.HP2
                        ElseIf obj.HP3 IsNot Nothing AndAlso obj.HP3.Trim() <> "" Then
                            phoneNo = obj.HP3
                        End If
                        ' The empty Then branch is how contacts with no usable number are skipped.
                        If phoneNo Is Nothing OrElse phoneNo.Trim() = "" Then
                        Else
                            ' A separator is added before every number except the first, so the
                            ' last number gets no trailing semicolon. Example: three contacts,
                            ' each with a number, give "a;b;c".
                            If i > 1 Then
                                SendToTextBox.Text &= ";"
                            End If
                            SendToTextBox.Text &= phoneNo
                            i += 1
                        End If
                    Next
                End If
            ElseIf _Tipe = EnumTipe.Customer Then
                ' Customers get two field drop-downs plus the drop-down for extra parameters that
                ' is filled from the database below.
                Customer1ToolStripDropDownButton.Visible = True
                Customer2ToolStripDropDownButton.Visible = True
                ParameterLainToolStripDropDownButton.Visible = True
                NoPelangganToolStripMenuItem.Tag = "@" & DbColumns.CustomerNo
                NamaPelangganCToolStripMenuItem.Tag = "@" & DbColumns.CustomerName
                ReferralCToolStripMenuItem.Tag = "@" & DbColumns.ReferralName
                TipePelangganCToolStripMenuItem.Tag = "@" & DbColumns.CustomerTypeName
                NamaPerusahaanCToolStripMenuItem.Tag = "@" & DbColumns.CompanyName
                AlamatCToolStripMenuItem.Tag = "@" & DbColumns.Address
                TglLahirCToolStripMenuItem.Tag = "@" & DbColumns.BirthDate
                TeleponCToolStripMenuItem.Tag = "@" & DbColumns.Phone
                HPCToolStripMenuItem.Tag = "@" & DbColumns.HP
                FaxCToolStripMenuItem.Tag = "@" & DbColumns.Fax
                EmailCToolStripMenuItem.Tag = "@" & DbColumns.Email
                NPWPCToolStripMenuItem.Tag = "@" & DbColumns.NPWP
                NPPKPCToolStripMenuItem.Tag = "@" & DbColumns.NPPKP
                SaldoHutangCToolStripMenuItem.Tag = "@" & DbColumns.Balance
                NoMemberCToolStripMenuItem.Tag = "@" & DbColumns.MemberNo
                TotalPoinCToolStripMenuItem.Tag = "@" & DbColumns.TotalPoint
                SalesmanCToolStripMenuItem.Tag = "@" & DbColumns.SalesmanName
                WilayahCToolStripMenuItem.Tag = "@" & DbColumns.RegionName
                KeteranganCToolStripMenuItem.Tag = "@" & DbColumns.Keterangan
                TermsCToolStripMenuItem.Tag = "@" & DbColumns.TermName
                MataUangCToolStripMenuItem.Tag = "@" & DbColumns.CurrencyName
                LimitHutangCToolStripMenuItem.Tag = "@" & DbColumns.LimitBalance
                LewatHariJatuhTempoCToolStripMenuItem.Tag = "@" & DbColumns.OverdueDays
                AkunDpCToolStripMenuItem.Tag = "@" & DbColumns.DPAccountNo
                ARAccounCToolStripMenuItem.Tag = "@" & DbColumns.ARAccountNo
                AkunDiscPenjualanCToolStripMenuItem.Tag = "@" & DbColumns.PurchaseDiscountAccountNo
                AkunDiscPembayaranCToolStripMenuItem.Tag = "@" & DbColumns.PaymentDiscountAccountNo
                AkunReturJualCToolStripMenuItem.Tag = "@" & DbColumns.PurchaseReturnAccountNo
                AkunSelisihKursCToolStripMenuItem.Tag = "@" & DbColumns.ForeignExchangeAccountNo
                ' These two tags are literal strings rather than DbColumns names.
                AkunDendaCToolStripMenuItem.Tag = "@AkunDenda"
                AkunDiscDendaCToolStripMenuItem.Tag = "@AkunDiscDenda"

                LevelHargaCToolStripMenuItem.Tag = "@" & DbColumns.SalesPriceLevel
                PajakCToolStripMenuItem.Tag = "@" & DbColumns.TaxName
                DiskonCToolStripMenuItem.Tag = "@" & DbColumns.Discount

                ' This reads the ColumnReference rows whose SourceNo equals _TabSource, ordered by
                ' OrderNo. The generated menu items therefore appear in OrderNo order. If no rows
                ' come back, the drop-down keeps only its designer items.
                Dim listP = SQL.SelectTable(Of ColumnReference)(DbColumns.SourceNo & " = " & _TabSource & " Order By " & DbColumns.OrderNo, -1, "")
                If listP IsNot Nothing AndAlso listP.Count > 0 Then
                    For Each colTemp In listP
                        ' Each row becomes a menu item whose text is the column name and whose
                        ' click is handled by setOnclick.
                        Dim men As New ToolStripMenuItem(colTemp.ColumnName, Nothing, AddressOf setOnclick)
                        ' The tag uses the trimmed name while the item's text keeps it as stored.
                        ' For example, " Warna " shows as " Warna " and is tagged "@Warna".
                        men.Tag = "@" & Trim(colTemp.ColumnName)
                        men.Name = colTemp.OrderNo
                        ParameterLainToolStripDropDownButton.DropDownItems.Add(men)
                        ' Each generated item is also kept in validasiParameterLain alongside the
                        ' drop-down.
                        validasiParameterLain.Add(men)
                    Next
                End If

                ' This uses the same HP, HP2, HP3 fallback as prospective customers, applied only
                ' to the Customer objects in _ObjKontak.
                If _ObjKontak IsNot Nothing AndAlso _ObjKontak.Count > 0 Then
                    Dim i As Integer = 1
                    For Each obj As Customer In _ObjKontak.OfType(Of Customer)
                        Dim phoneNo As String = ""
                        If obj.HP IsNot Nothing AndAlso obj.HP.Trim <> "" Then
                            phoneNo = obj.HP
                        ElseIf obj.HP2 IsNot Nothing AndAlso obj.HP2.Trim <> "" Then
                            phoneNo = obj.HP2
                        ElseIf obj.HP3 IsNot Nothing AndAlso obj.HP3.Trim() <> "" Then
                            phoneNo = obj.HP3
                        End If
                        If phoneNo Is Nothing OrElse phoneNo.Trim() = "" Then
                        Else
                            If i > 1 Then
                                SendToTextBox.Text &= ";"
                            End If
                            SendToTextBox.Text &= phoneNo
                            i += 1
                        End If
                    Next
                End If
            ElseIf _Tipe = EnumTipe.Supplier Then
                ' Suppliers get the same database-driven extra parameters as customers, read with
                ' the same query on _TabSource.
                Supplier1ToolStripDropDownButton.Visible = True
                Supplier2ToolStripDropDownButton.Visible = True
                ParameterLainToolStripDropDownButton.Visible = True
                NoSupplierSToolStripMenuItem.Tag = "@" & DbColumns.SupplierNo
                NamaSupplierSToolStripMenuItem.Tag = "@" & DbColumns.SupplierName
                TipeSupplierSToolStripMenuItem.Tag = "@" & DbColumns.SupplierTypeName
                NamaPerusahaanSToolStripMenuItem.Tag = "@" & DbColumns.CompanyName
                AlamatSToolStripMenuItem.Tag = "@" & DbColumns.Address
                TglLahirSToolStripMenuItem.Tag = "@" & DbColumns.BirthDate
                TeleponSToolStripMenuItem.Tag = "@" & DbColumns.Phone
                HPSToolStripMenuItem.Tag = "@" & DbColumns.HP
                FaxSToolStripMenuItem.Tag = "@" & DbColumns.Fax
                TKPSToolStripMenuItem.Tag = "@" & DbColumns.TKP
                SaldoHutangSToolStripMenuItem.Tag = "@" & DbColumns.Balance
                KeteranganSToolStripMenuItem.Tag = "@" & DbColumns.Keterangan
                TermSToolStripMenuItem.Tag = "@" & DbColumns.TermName
                MataUangSToolStripMenuItem.Tag = "@" & DbColumns.CurrencyName
                LimitHutangSToolStripMenuItem.Tag = "@" & DbColumns.LimitBalance
                LewatHariJatuhTempoSToolStripMenuItem.Tag = "@" & DbColumns.OverdueDays
                PajakSToolStripMenuItem.Tag = "@" & DbColumns.TaxName
                AkunDpSToolStripMenuItem.Tag = "@" & DbColumns.DPAccountNo
                AkunApSToolStripMenuItem.Tag = "@" & DbColumns.APAccountNo
                AkunDiscPembayaranSToolStripMenuItem.Tag = "@" & DbColumns.PaymentDiscountAccountNo
                AkunReturBeliSToolStripMenuItem.Tag = "@" & DbColumns.PurchaseReturnAccountNo
                AkunSelisihKursSToolStripMenuItem.Tag = "@" & DbColumns.ForeignExchangeAccountNo

                ' This is the same ColumnReference query and menu building as in the customer
                ' branch.
                Dim listP = SQL.SelectTable(Of ColumnReference)(DbColumns.SourceNo & " = " & _TabSource & " Order By " & DbColumns.OrderNo, -1, "")
                If listP IsNot Nothing AndAlso listP.Count > 0 Then
                    For Each colTemp In listP
                        Dim men As New ToolStripMenuItem(colTemp.ColumnName, Nothing, AddressOf setOnclick)
                        men.Tag = "@" & Trim(colTemp.ColumnName)
                        men.Name = colTemp.OrderNo
                        ParameterLainToolStripDropDownButton.DropDownItems.Add(men)
                        validasiParameterLain.Add(men)
                    Next
                End If

                If _ObjKontak IsNot Nothing AndAlso _ObjKontak.Count > 0 Then
                    Dim i As Integer = 1
                    For Each obj As Supplier In _ObjKontak.OfType(Of Supplier)
                        ' For suppliers only HP is read, and a blank one is left out. HP2 and HP3
                        ' are not consulted.
                        If obj.HP IsNot Nothing AndAlso obj.HP.Trim <> "" Then
                            If i > 1 Then
                                SendToTextBox.Text &= ";"
                            End If
                            SendToTextBox.Text &= obj.HP
                            i += 1
                        End If
                    Next
                End If
            ElseIf _Tipe = EnumTipe.Collector Then
                ' Collectors have a fixed menu with no extra parameters. Only HP is used for their
                ' numbers, and blank ones are skipped.
                CollectorToolStripDropDownButton.Visible = True
                CollectorAddressToolStripMenuItem.Tag = "@" & DbColumns.Address
                CollectorBirthDateToolStripMenuItem.Tag = "@" & DbColumns.BirthDate
                CollectorFaxToolStripMenuItem.Tag = "@" & DbColumns.Fax
                CollectorIDToolStripMenuItem.Tag = "@" & DbColumns.CollectorID
                CollectorNameToolStripMenuItem.Tag = "@" & DbColumns.CollectorName
                CollectorPhoneToolStripMenuItem.Tag = "@" & DbColumns.Phone
                If _ObjKontak IsNot Nothing AndAlso _ObjKontak.Count > 0 Then
                    Dim i As Integer = 1
                    For Each obj As Collector In _ObjKontak.OfType(Of Collector)
                        If obj.HP IsNot Nothing AndAlso obj.HP.Trim <> "" Then
                            If i > 1 Then
                                SendToTextBox.Text &= ";"
                            End If
                            SendToTextBox.Text &= obj.HP
                            i += 1
                        End If
                    Next
                End If
            ElseIf _Tipe = EnumTipe.Technician Then
                ' Technicians follow the collector pattern: a fixed menu, and HP only for the
                ' numbers.
                TechnicianToolStripDropDownButton.Visible = True
                TechnicianAddressToolStripMenuItem.Tag = "@" & DbColumns.Address
                TechnicianBirthDateToolStripMenuItem.Tag = "@" & DbColumns.BirthDate
                TechnicianIDToolStripMenuItem.Tag = "@" & DbColumns.TechnicianID
                TechnicianNameToolStripMenuItem.Tag = "@" & DbColumns.TechnicianName
                TechnicianTypeToolStripMenuItem.Tag = "@" & DbColumns.TechnicianTypeName
                If _ObjKontak IsNot Nothing AndAlso _ObjKontak.Count > 0 Then
                    Dim i As Integer = 1
                    For Each obj As Technician In _ObjKontak.OfType(Of Technician)
                        If obj.HP IsNot Nothing AndAlso obj.HP.Trim <> "" Then
                            If i > 1 Then
                                SendToTextBox.Text &= ";"
                            End If
                            SendToTextBox.Text &= obj.HP
                            i += 1
                        End If
                    Next
                End If
            ElseIf _Tipe = EnumTipe.Salesman Then
                ' Salesmen follow the collector pattern: a fixed menu, and HP only for the
                ' numbers.
                SalesmanToolStripDropDownButton.Visible = True
                SalesmanAddressToolStripMenuItem.Tag = "@" & DbColumns.Address
                SalesmanBirthDateToolStripMenuItem.Tag = "@" & DbColumns.BirthDate
                SalesmanIDToolStripMenuItem.Tag = "@" & DbColumns.SalesmanID
                SalesmanNameToolStripMenuItem.Tag = "@" & DbColumns.SalesmanName
                SalesmanParentSalesmanToolStripMenuItem.Tag = "@" & DbColumns.ParentSalesmanName
                SalesmanTeamToolStripMenuItem.Tag = "@" & DbColumns.SalesTeamName
                If _ObjKontak IsNot Nothing AndAlso _ObjKontak.Count > 0 Then
                    Dim i As Integer = 1
                    For Each obj As Salesman In _ObjKontak.OfType(Of Salesman)
                        If obj.HP IsNot Nothing AndAlso obj.HP.Trim <> "" Then
                            If i > 1 Then
                                SendToTextBox.Text &= ";"
                            End If
                            SendToTextBox.Text &= obj.HP
                            i += 1
                        End If
                    Next
                End If
            ElseIf _Tipe = EnumTipe.Sales Then
                ' In Sales mode most items are tagged with SMSParameter values instead of "@"
                ' column tokens. Only the salesman team item keeps the "@" form. Items also tagged
                ' in other branches are given these values here.
                InvoiceParameterToolStripMenuItem1.Visible = True
                NoPenjualanToolStripMenuItem1.Tag = SMSParameter.SalesNo
                TanggalPenjualanToolStripMenuItem1.Tag = SMSParameter.SalesDate
                NamaPelangganToolStripMenuItem.Tag = SMSParameter.CustomerName
                NoPelangganToolStripMenuItem.Tag = SMSParameter.CustomerID
                TglExpiredToolStripMenuItem.Tag = SMSParameter.SalesExpiredDate
                KeteranganToolStripMenuItem.Tag = SMSParameter.Remarks
                GrandTotalToolStripMenuItem.Tag = SMSParameter.GrandTotal
                MustPayToolStripMenuItem.Tag = SMSParameter.MustPay
                SalesmanTeamToolStripMenuItem.Tag = "@" & DbColumns.SalesTeamName
                If _ObjKontak IsNot Nothing AndAlso _ObjKontak.Count > 0 Then
                    ' Numbers do not come from the Sales objects themselves. Their customer
                    ' numbers are collected and the matching Customer rows are then loaded.
                    Dim listInvoice = _ObjKontak.OfType(Of Sales).ToList()
                    Dim listCust = From obj In listInvoice
                                   Select obj.CustomerNo
                    ' listCust is a query over a list, so it is never Nothing. Its count is above
                    ' zero whenever _ObjKontak holds at least one Sales object.
                    If listCust IsNot Nothing AndAlso listCust.Count > 0 Then
                        ' This builds the body of an IN list. A Nothing number becomes an empty
                        ' string, each single quote is doubled, and the values are joined by
                        ' "','"; the outer quotes are added on the next line. For example, "C01"
                        ' and "O'K" give 'C01','O''K'.
                        Dim listCustomerNoStr As String = String.Join("','", listCust.Select(Function(c) If(c, "").Replace("'", "''")).ToArray)
                        ' The result is kept in _InvoiceCustomer. Because the filter is an IN
                        ' list, a customer with several invoices matches once, so its number is
                        ' written once. The numbers follow the order of the returned rows, not the
                        ' invoice order.
                        _InvoiceCustomer = SQL.SelectTable(Of Customer)(DbColumns.CustomerNo & " IN ('" & listCustomerNoStr & "')", -1, "")
                        Dim i As Integer = 1
                        ' This uses the same HP, HP2, HP3 fallback and semicolon joining as the
                        ' customer branch.
                        For Each obj As Customer In _InvoiceCustomer
                            Dim phoneNo As String = ""
                            If obj.HP IsNot Nothing AndAlso obj.HP.Trim <> "" Then
                                phoneNo = obj.HP
                            ElseIf obj.HP2 IsNot Nothing AndAlso obj.HP2.Trim <> "" Then
                                phoneNo = obj.HP2
                            ElseIf obj.HP3 IsNot Nothing AndAlso obj.HP3.Trim() <> "" Then
                                phoneNo = obj.HP3
                            End If
                            If phoneNo Is Nothing OrElse phoneNo.Trim() = "" Then
                            Else
                                If i > 1 Then
                                    SendToTextBox.Text &= ";"
                                End If
                                SendToTextBox.Text &= phoneNo
                                i += 1
                            End If
                        Next
                    End If
                End If
                ' This runs even when _ObjKontak is empty. The message box is only overwritten
                ' when the setting returns something, otherwise it keeps its current text.
                Dim smsSales = SQL.GetSetting(Query.EnumSettings.SMSSales)
                If smsSales IsNot Nothing Then
                    PesanTextBox.Text = smsSales
                End If
            ElseIf _Tipe = EnumTipe.SMSPenjualanharian Then
                ' Daily-sales SMS fills in no recipients, so the phone field is explicitly enabled
                ' and shown for the numbers to be typed in.
                SendToTextBox.Enabled = True
                SendToTextBox.Visible = True
                ' Grand total uses an "@" column token while the period uses an SMSParameter
                ' value.
                PenjualanHarianGrandTotalToolStripMenuItem.Tag = "@" & DbColumns.GrandTotal
                PeriodeToolStripMenuItem.Tag = SMSParameter.Periode
                ' As in Sales mode, the stored template replaces the message text only when the
                ' setting is not Nothing.
                Dim smsSaleshed = SQL.GetSetting(Query.EnumSettings.SMSSalesHarian)
                If smsSaleshed IsNot Nothing Then
                    PesanTextBox.Text = smsSaleshed
                End If
            End If
        End If
        ' This matches the loading status set at the start under the same IsInitializing guard.
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

End Class
